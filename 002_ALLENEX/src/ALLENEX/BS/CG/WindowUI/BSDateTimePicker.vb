' A date picker that shows and exchanges its value as text in one shared custom pattern, falling
' back to the current time on bad input.
Namespace ALLENEX.BS.CG.WindowUI
    Public Class BSDateTimePicker
        Inherits DateTimePicker

        Sub New()
            MyBase.New()
            Me.Format = DateTimePickerFormat.Custom
            Me.CustomFormat = RA.CustomFormat_DatePicker
        End Sub

        <System.ComponentModel.Browsable(True)>
        Public Overrides Property Text As String
            Get
                Try
                    Return Me.Value.ToString(RA.CustomFormat_DatePicker)
                Catch ex As Exception
                    Return Now.ToString(RA.CustomFormat_DatePicker)
                End Try
            End Get
            Set(ByVal value As String)
                Try
                    ' Parsing, formatting and reparsing trims Value to what the pattern shows.
                    Me.Value = Convert.ToDateTime(Convert.ToDateTime(value).ToString(RA.CustomFormat_DatePicker))
                Catch ex As Exception
                    ' Unparsable or empty text sets the current time instead of raising.
                    Me.Value = Convert.ToDateTime(Now.ToString(RA.CustomFormat_DatePicker))
                End Try

            End Set
        End Property

    End Class
End Namespace
