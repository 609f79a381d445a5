''' <summary>
''' A form that previews border lines over a picture box's image and either keeps or discards them.
''' SendGraphicsObject must be called first: it saves a white-backed copy of the image to BackUp,
''' points g at the image itself, and records the box and the layout type. The color button and the
''' width box each rebuild LinePen and call LineReflesh, which paints BackUp back before drawing the
''' chosen lines. On closing, BackUp is painted back again. Button2 first copies the lined image
''' into BackUp, so the lines survive closing.
''' </summary>
Public Class BorderLine
    Dim LineColor As Color = Color.Black
    Dim LinePen As Pen = New Pen(LineColor)
    Dim BackUp As Image
    Dim OffScreen As New Bitmap(600, 600)
    ''' <summary>
    ''' Until SendGraphicsObject runs, g draws into this 600x600 bitmap, which is then disposed
    ''' along with g.
    ''' </summary>
    Dim g As Graphics = Graphics.FromImage(OffScreen)
    Dim p As PictureBox
    ''' <summary>
    ''' Picks the line layout in LineReflesh. Values with no Case, such as 5, only restore BackUp.
    ''' </summary>
    Dim type As Integer
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' If the dialog is cancelled, the previous color stays, but the pen is still rebuilt at
        ' the current width.
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            LineColor = ColorDialog1.Color
        End If
        LinePen.Dispose()
        Try
            ' Int truncates, so "2.7" gives width 2. Text that is not a number throws, and the
            ' Catch resets the box to "1".
            LinePen = New Pen(LineColor, CSng(Int(TextBox1.Text)))
        Catch ex As Exception

            TextBox1.Text = "1"
            LinePen.Dispose()
            LinePen = New Pen(LineColor, CSng(Int(TextBox1.Text)))
        End Try
        LineReflesh()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

        LinePen.Dispose()
        Try
            LinePen = New Pen(LineColor, CSng(Int(TextBox1.Text)))
        Catch ex As Exception

            ' Setting the text raises TextChanged again, which builds the pen from "1".
            TextBox1.Text = "1"
            LinePen.Dispose()
            LinePen = New Pen(LineColor, CSng(Int(TextBox1.Text)))
        End Try
        LineReflesh()
     
    End Sub
    Private Function LineReflesh()
        ' Restoring the backup erases the earlier preview, so changing the width or color never
        ' stacks lines.
        If Not BackUp Is Nothing Then
            g.DrawImage(BackUp, 0, 0, BackUp.Width, BackUp.Height)
        End If

        Select Case type
            Case 0
                ' Coordinates assume a 600x600 image. Case 0 draws a full-width line at y=225 and
                ' a vertical line at x=300 from the top down to y=450.
                g.DrawLine(LinePen, 0, 225, 600, 225)
                g.DrawLine(LinePen, 300, 0, 300, 450)
            Case 1
                g.DrawLine(LinePen, 300, 375, 300, 600)
                g.DrawLine(LinePen, 0, 375, 600, 375)
            Case 2
                g.DrawLine(LinePen, 300, 0, 300, 225)
                g.DrawLine(LinePen, 0, 225, 600, 225)
            Case 3
                g.DrawLine(LinePen, 0, 450, 600, 450)
                g.DrawLine(LinePen, 200, 450, 200, 600)
                g.DrawLine(LinePen, 400, 450, 400, 600)
            Case 4
                g.DrawLine(LinePen, 200, 0, 200, 150)
                g.DrawLine(LinePen, 400, 0, 400, 150)
                g.DrawLine(LinePen, 0, 150, 600, 150)
            Case 6
                g.DrawLine(LinePen, 300, 0, 300, 225)
            Case 7
                g.DrawLine(LinePen, 0, 300, 400, 300)
            Case 8
                g.DrawLine(LinePen, 0, 200, 600, 200)
                g.DrawLine(LinePen, 0, 400, 600, 400)
                g.DrawLine(LinePen, 300, 0, 300, 600)
            Case 9
                g.DrawLine(LinePen, 0, 150, 600, 150)
                g.DrawLine(LinePen, 200, 0, 200, 300)
                g.DrawLine(LinePen, 400, 0, 400, 300)
            Case 10
                g.DrawLine(LinePen, 300, 0, 300, 400)
        End Select
        If Not p Is Nothing Then
            p.Refresh()
        End If
    End Function

    Friend Function SendGraphicsObject(ByVal picbox As PictureBox, ByVal type As Integer)
        BackUp = New Bitmap(picbox.Image.Width, picbox.Image.Height)
        Dim g As Graphics = Graphics.FromImage(BackUp)
        ' Filling with white first turns transparent areas white in the backup.
        g.FillRectangle(Brushes.White, 0, 0, picbox.Image.Width, picbox.Image.Height)
        g.DrawImage(picbox.Image, 0, 0, picbox.Image.Width, picbox.Image.Height)
        g.Dispose()
        Me.g.Dispose()
        OffScreen.Dispose()
        ' Later drawing goes straight into picbox.Image, so the preview changes the image itself.
        Me.g = Graphics.FromImage(picbox.Image)
        p = picbox
        Me.type = type
    End Function

    Private Sub BorderLine_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Painting BackUp back removes any lines that Button2 has not kept.
        g.DrawImage(BackUp, 0, 0, BackUp.Width, BackUp.Height)
        p.Refresh()
        p = Nothing
        g.Dispose()
        BackUp.Dispose()
        LinePen.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Copying the lined image into BackUp makes the restore in Closing keep the lines.
        Dim g As Graphics = Graphics.FromImage(BackUp)
        g.FillRectangle(Brushes.White, 0, 0, p.Image.Width, p.Image.Height)
        g.DrawImage(p.Image, 0, 0, p.Image.Width, p.Image.Height)
        g.Dispose()
        Me.Close()
    End Sub
End Class
