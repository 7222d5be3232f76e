''' <summary>
''' Example program for the request controls: one form that hosts a RequestPage. Start it in the
''' folder that holds XmlTemplates (out/).
''' </summary>
Module Program

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Dim form As New Form With {.Text = "JALRERA.MsgSender", .Size = New Drawing.Size(740, 640)}
        form.Controls.Add(New JALRERA.MsgSender.RequestPage With {.Dock = DockStyle.Fill})
        Application.Run(form)
    End Sub
End Module
