Namespace DalnoNix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BSIcoAndTxtButton
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.jinru = New System.Windows.Forms.Timer(Me.components)
        Me.likai = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'jinru
        '
        Me.jinru.Interval = 10
        '
        'likai
        '
        Me.likai.Interval = 10
        '
        'BSIcoAndTxtButton
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DoubleBuffered = True
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "BSIcoAndTxtButton"
        Me.Size = New System.Drawing.Size(182, 39)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents jinru As System.Windows.Forms.Timer
    Friend WithEvents likai As System.Windows.Forms.Timer

End Class
End Namespace
