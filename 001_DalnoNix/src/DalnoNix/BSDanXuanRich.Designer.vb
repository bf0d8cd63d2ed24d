Namespace DalnoNix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BSDanXuanRich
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MyPanel1 = New DalnoNix.MyPanel()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.BsRadioButton1 = New DalnoNix.BS.Framework.WindowUI.Controls.BSRadioButton()
        Me.MyPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MyPanel1
        '
        Me.MyPanel1.Controls.Add(Me.RichTextBox1)
        Me.MyPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyPanel1.Location = New System.Drawing.Point(27, 0)
        Me.MyPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.MyPanel1.Name = "MyPanel1"
        Me.MyPanel1.Size = New System.Drawing.Size(302, 22)
        Me.MyPanel1.TabIndex = 1
        '
        'RichTextBox1
        '
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.RichTextBox1.DetectUrls = False
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.RichTextBox1.ShortcutsEnabled = False
        Me.RichTextBox1.Size = New System.Drawing.Size(302, 22)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.TabStop = False
        Me.RichTextBox1.Text = ""
        '
        'BsRadioButton1
        '
        Me.BsRadioButton1.AutoCheck = False
        Me.BsRadioButton1.AutoSize = True
        Me.BsRadioButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BsRadioButton1.Dock = System.Windows.Forms.DockStyle.Left
        Me.BsRadioButton1.Location = New System.Drawing.Point(5, 0)
        Me.BsRadioButton1.MaxRadius = 8
        Me.BsRadioButton1.MinimumSize = New System.Drawing.Size(22, 22)
        Me.BsRadioButton1.MinRadius = 4
        Me.BsRadioButton1.Name = "BsRadioButton1"
        Me.BsRadioButton1.Size = New System.Drawing.Size(22, 22)
        Me.BsRadioButton1.TabIndex = 0
        Me.BsRadioButton1.TabStop = True
        Me.BsRadioButton1.UseVisualStyleBackColor = True
        '
        'BSDanXuanRich
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.MyPanel1)
        Me.Controls.Add(Me.BsRadioButton1)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DoubleBuffered = True
        Me.Name = "BSDanXuanRich"
        Me.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.Size = New System.Drawing.Size(329, 22)
        Me.MyPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BsRadioButton1 As BS.Framework.WindowUI.Controls.BSRadioButton
    Friend WithEvents MyPanel1 As DalnoNix.MyPanel
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
End Class
End Namespace
