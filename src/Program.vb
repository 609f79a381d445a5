''' <summary>
''' Shows a 600-pixel window holding a blank bitmap, and hands it, with a type number from the first
''' argument or else 0, to an owned BorderLine editor.
''' </summary>
Module Program
    Sub Main(ByVal args As String())
        Dim main As New Form
        main.ClientSize = New Size(600, 600)
        Dim picture As New PictureBox
        picture.Dock = DockStyle.Fill
        picture.Image = New Bitmap(600, 600)
        main.Controls.Add(picture)
        Dim editor As New BorderLine
        editor.SendGraphicsObject(picture, If(args.Length > 0, CInt(args(0)), 0))
        main.Show()
        editor.Show(main)
        Application.Run(main)
    End Sub
End Module
