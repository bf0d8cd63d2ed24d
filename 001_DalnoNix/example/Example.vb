' DalnoNix 示例: 一个窗体放上本库的每个公共控件, 每个事件在标准输出打印一行.
Module Example

    Private Function Flat(ByVal c As Color, ByVal w As Integer, ByVal h As Integer) As Bitmap
        Dim b As New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(c)
        End Using
        Return b
    End Function

    Private Sub Say(ByVal text As String)
        Console.WriteLine(text)
        Console.Out.Flush()
    End Sub

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Dim form As New Form With {.Text = "DalnoNix", .ClientSize = New Size(640, 480)}

        Dim imgButton As New DalnoNix.BSImgAButton With {.Location = New Point(12, 12)}
        imgButton.CBtnzhengchang = Flat(Color.SteelBlue, 38, 38)
        imgButton.CBtnjinru = Flat(Color.LightSkyBlue, 38, 38)
        imgButton.CBtnanxia = Flat(Color.Navy, 38, 38)
        AddHandler imgButton.Click, Sub() Say("BSImgAButton.Click")
        form.Controls.Add(imgButton)

        Dim panel As New DalnoNix.MyPanel With {.Location = New Point(70, 12), .Size = New Size(160, 60), .BackColor = Color.Gainsboro}
        panel.Controls.Add(New Label With {.Text = "MyPanel child", .Location = New Point(10, 20), .AutoSize = True})
        AddHandler panel.MouseLeave, Sub() Say("MyPanel.MouseLeave")
        form.Controls.Add(panel)

        AddHandler form.Shown, Sub() Say("shown")
        Application.Run(form)
    End Sub

End Module
