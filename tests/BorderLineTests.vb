''' <summary>
''' Drives a BorderLine editor on a shared 600 by 600 picture box and checks what it paints by
''' reading the bitmap back. Each test opens the editor with a type number, then works its width
''' box, colour dialog or buttons. Field reads the editor's private pen and graphics by reflection,
''' so a test can keep an old object and show it was disposed once replaced.
''' </summary>
Public Class BorderLineTests
    Dim picture As New PictureBox With {.Image = New Bitmap(600, 600)}
    Dim editor As New BorderLine

    Private Sub Open(ByVal type As Integer)
        editor.SendGraphicsObject(picture, type)
        editor.Show()
    End Sub

    Private Function Pixel(ByVal x As Integer, ByVal y As Integer) As Color
        Return CType(picture.Image, Bitmap).GetPixel(x, y)
    End Function

    ' How many pixels of the column x, from y - 10 to y + 10, are black.
    Private Function Thickness(ByVal x As Integer, ByVal y As Integer) As Integer
        ' Thickness(100, 200) checks y from 190 to 210, so a 5-pixel line centred at 200 gives 5,
        ' and no result exceeds 21.
        Return Enumerable.Range(y - 10, 21).Count(Function(i) Pixel(x, i).ToArgb() = Color.Black.ToArgb())
    End Function

    ' The editor's own field of that name, to see that what it replaces is disposed.
    Private Function Field(ByVal name As String) As Object
        Return GetType(BorderLine).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(editor)
    End Function

    <Fact>
    Sub WidthRedrawsTheLinesAtIt()
        Open(8)
        editor.TextBox1.Text = "5"
        Assert.Equal(5, Thickness(100, 200))
        Assert.Equal(5, Thickness(500, 400))
        Assert.Equal(Color.Black.ToArgb(), Pixel(300, 10).ToArgb())
        Dim pen As Pen = Field("LinePen")
        editor.TextBox1.Text = "2.7"
        Assert.Equal(2, Thickness(100, 200))
        ' Reading a disposed Pen throws ArgumentException, so this shows the pen held before the
        ' width change was disposed.
        Assert.Throws(Of ArgumentException)(Function() pen.Width)
        editor.TextBox1.Text = "a"
        ' Text that is not a number is expected to become 1.
        Assert.Equal("1", editor.TextBox1.Text)
        Assert.Equal(1, Thickness(100, 200))
    End Sub

    ' Opens the colour dialog showing colour, and answers it with its button of that text.
    Private Sub ChooseColour(ByVal colour As Color, ByVal answer As String)
        editor.ColorDialog1.Color = colour
        ' Button1's dialog is modal, so PerformClick blocks; this timer still ticks inside the
        ' modal loop, stops itself so it fires once, and answers the newest open form, taken as
        ' the dialog.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   Dim dialog = Application.OpenForms(Application.OpenForms.Count - 1)
                                   dialog.Controls.OfType(Of Button).First(Function(b) b.Text = answer).PerformClick()
                               End Sub
        timer.Start()
        editor.Button1.PerformClick()
    End Sub

    <Fact>
    Sub ColourDialogOkRecoloursAndCancelKeepsTheColour()
        Open(8)
        ChooseColour(Color.Blue, "Cancel")
        Assert.Equal(Color.Black.ToArgb(), Pixel(100, 200).ToArgb())
        Dim pen As Pen = Field("LinePen")
        ChooseColour(Color.Red, "OK")
        Assert.Equal(Color.Red.ToArgb(), Pixel(100, 200).ToArgb())
        Assert.Throws(Of ArgumentException)(Function() pen.Width)
    End Sub

    <Fact>
    Sub ConfirmWritesTheLinesAndCloses()
        Open(8)
        editor.TextBox1.Text = "3"
        editor.Button2.PerformClick()
        Assert.True(editor.IsDisposed)
        Assert.Equal(3, Thickness(100, 200))
    End Sub

    <Fact>
    Sub ClosingWithoutConfirmRestoresThePicture()
        ' A red strip gives the picture content of its own, so closing can be seen to restore it.
        Using g = Graphics.FromImage(picture.Image)
            g.FillRectangle(Brushes.Red, 0, 0, 50, 600)
        End Using
        Open(8)
        editor.TextBox1.Text = "3"
        editor.Close()
        Assert.Equal(Color.Red.ToArgb(), Pixel(10, 200).ToArgb())
        Assert.Equal(Color.White.ToArgb(), Pixel(100, 200).ToArgb())
    End Sub

    <Fact>
    Sub EachTypeDrawsItsOwnLinesAndATypeWithNoCaseNone()
        ' Read before Open, so it holds the graphics that Open replaces; DpiX throwing afterwards
        ' shows those were disposed.
        Dim offscreen As Graphics = Field("g")
        Open(3)
        Assert.Throws(Of ArgumentException)(Function() offscreen.DpiX)
        editor.TextBox1.Text = "3"
        Assert.Equal(3, Thickness(100, 450))
        Assert.Equal(Color.Black.ToArgb(), Pixel(200, 500).ToArgb())
        Assert.Equal(Color.White.ToArgb(), Pixel(200, 300).ToArgb())
        Assert.Equal(0, Thickness(100, 200))
        picture.Image = New Bitmap(600, 600)
        editor.SendGraphicsObject(picture, 5)
        editor.TextBox1.Text = "2"
        ' Type 5 is expected to draw nothing on the fresh bitmap: each of the 360000 pixels stays
        ' white, with x = i Mod 600 and y = i \ 600.
        Assert.All(Enumerable.Range(0, 600 * 600), Sub(i) Assert.Equal(Color.White.ToArgb(), Pixel(i Mod 600, i \ 600).ToArgb()))
    End Sub
End Class
