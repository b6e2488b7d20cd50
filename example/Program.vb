' Example program: one form with an imageB, a check box for enableButton and a label that counts Clicked.
Module Program

    ''' <summary>
    ''' Builds a 100 by 25 bitmap filled with one colour, with the word drawn in white near its
    ''' top-left corner; Main uses it for each of the button's three pictures.
    ''' </summary>
    Function Picture(ByVal colour As Color, ByVal word As String) As Bitmap
        Dim b As New Bitmap(100, 25)
        ' The Using block disposes only the Graphics once drawing ends; the bitmap is returned and
        ' kept as the picture.
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(colour)
            g.DrawString(word, SystemFonts.DefaultFont, Brushes.White, 5, 5)
        End Using
        Return b
    End Function

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the thread that runs the message loop.
    ''' </summary>
    <STAThread>
    Sub Main()
        Dim button As New imageButton2.imageB With {.Location = New Point(10, 10)}
        button.setUpImage = Picture(Color.SteelBlue, "Up")
        button.setDownImage = Picture(Color.DarkGreen, "Down")
        button.setGrayImage = Picture(Color.Gray, "Gray")
        Dim enabled As New CheckBox With {.Text = "enableButton", .Checked = True, .Location = New Point(10, 60)}
        Dim clicks As New Label With {.Text = "Clicked: 0", .Location = New Point(10, 90)}
        Dim count As Integer = 0
        ' Ticking or unticking the check box copies its state straight to the button's
        ' enableButton.
        AddHandler enabled.CheckedChanged, Sub() button.enableButton = enabled.Checked
        ' The lambda captures count, so each Clicked adds one to it and rewrites the label.
        AddHandler button.Clicked, Sub()
                                       count += 1
                                       clicks.Text = "Clicked: " & count
                                   End Sub
        Dim form As New Form With {.Text = "imageB example"}
        form.Controls.AddRange({button, enabled, clicks})
        Application.Run(form)
    End Sub

End Module
