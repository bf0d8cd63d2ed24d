Imports ALLENEX.BSOther
Imports System.Media

Namespace ALLENEX
Public Class BSMusic

    ''' <summary>
    ''' Shared across all instances, so each New replaces both players for every caller; the
    ''' functions below create a missing player lazily, so no instance is required.
    ''' </summary>
    Private Shared player_true As SoundPlayer
    Private Shared player_error As SoundPlayer

    Public Sub New()
        player_true = New SoundPlayer(My.Resources.dalnonix_true)
        player_error = New SoundPlayer(My.Resources.dalnonix_error)
    End Sub

    Public Shared Function Trueduang() As Boolean
        Try
            If player_true Is Nothing Then player_true = New SoundPlayer(My.Resources.dalnonix_true)
            ' Play returns once playback starts, so True only means the sound began; any exception
            ' while loading or playing returns False instead.
            player_true.Play()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function Errorduang() As Boolean
        Try
            If player_error Is Nothing Then player_error = New SoundPlayer(My.Resources.dalnonix_error)
            player_error.Play()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
End Namespace
