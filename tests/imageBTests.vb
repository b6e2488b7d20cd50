Imports System.Reflection

Public Class imageBTests

    ''' <summary>
    ''' Fills a 100 by 25 bitmap with one flat colour, so any single pixel tells which picture is
    ''' shown.
    ''' </summary>
    Private Shared Function Picture(ByVal colour As Color) As Bitmap
        Dim b As New Bitmap(100, 25)
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(colour)
        End Using
        Return b
    End Function

    ' The control's one child is its picture box; its events are raised through Control's On... methods.
    Private Shared Sub Raise(ByVal button As imageButton2.imageB, ByVal name As String, ByVal e As EventArgs)
        ' GetMethod with NonPublic Or Instance finds Control's protected On plus name method, for
        ' example "MouseEnter" gives OnMouseEnter; invoking it on the picture box raises that
        ' event without a real mouse.
        GetType(Control).GetMethod("On" & name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(button.Controls(0), {e})
    End Sub

    Private Shared Function Shown(ByVal button As imageButton2.imageB) As Color
        ' Samples pixel (50, 12), the middle of a 100 by 25 picture; since every test picture is
        ' one colour, it identifies which one is shown.
        Return CType(CType(button.Controls(0), PictureBox).Image, Bitmap).GetPixel(50, 12)
    End Function

    ''' <summary>
    ''' One left-button press at (5, 5), reused for both MouseDown and MouseUp.
    ''' </summary>
    Private Shared ReadOnly Press As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)

    Private Shared Function Button() As imageButton2.imageB
        Dim b As New imageButton2.imageB()
        b.setUpImage = Picture(Color.Red)
        b.setDownImage = Picture(Color.Blue)
        b.setGrayImage = Picture(Color.Gray)
        Return b
    End Function

    ''' <summary>
    ''' Expects the up picture straight after setting it, after an enter then leave, and after a
    ''' press while the pointer is inside.
    ''' </summary>
    <Fact>
    Public Sub UpPictureIsShownAtOnceAndOnLeaveAndPress()
        Dim b As imageButton2.imageB = Button()
        Assert.Equal(Color.Red.ToArgb(), Shown(b).ToArgb())
        Raise(b, "MouseEnter", EventArgs.Empty)
        Raise(b, "MouseLeave", EventArgs.Empty)
        Assert.Equal(Color.Red.ToArgb(), Shown(b).ToArgb())
        Raise(b, "MouseEnter", EventArgs.Empty)
        Raise(b, "MouseDown", Press)
        Assert.Equal(Color.Red.ToArgb(), Shown(b).ToArgb())
    End Sub

    ''' <summary>
    ''' Expects the down picture while the pointer is over the box, and again after the press is
    ''' released.
    ''' </summary>
    <Fact>
    Public Sub DownPictureIsShownOnEnterAndRelease()
        Dim b As imageButton2.imageB = Button()
        Raise(b, "MouseEnter", EventArgs.Empty)
        Assert.Equal(Color.Blue.ToArgb(), Shown(b).ToArgb())
        Raise(b, "MouseDown", Press)
        Raise(b, "MouseUp", Press)
        Assert.Equal(Color.Blue.ToArgb(), Shown(b).ToArgb())
    End Sub

    ''' <summary>
    ''' While disabled, enter and release must not swap pictures: gray stays and the box's cursor is
    ''' Default; re-enabling must restore the up picture and the Hand cursor.
    ''' </summary>
    <Fact>
    Public Sub DisablingShowsGrayAndStopsSwapsUntilEnabled()
        Dim b As imageButton2.imageB = Button()
        Dim box As Control = b.Controls(0)
        b.enableButton = False
        Raise(b, "MouseEnter", EventArgs.Empty)
        Raise(b, "MouseUp", Press)
        Assert.False(b.enableButton)
        Assert.Equal(Color.Gray.ToArgb(), Shown(b).ToArgb())
        Assert.Equal(Cursors.Default, box.Cursor)
        b.enableButton = True
        Assert.True(b.enableButton)
        Assert.Equal(Color.Red.ToArgb(), Shown(b).ToArgb())
        Assert.Equal(Cursors.Hand, box.Cursor)
    End Sub

    ''' <summary>
    ''' Three clicks with one of them made while disabled must leave the count at 2, not 3.
    ''' </summary>
    <Fact>
    Public Sub ClickOnThePictureRaisesClickedOnlyWhileEnabled()
        Dim b As imageButton2.imageB = Button()
        Dim count As Integer = 0
        AddHandler b.Clicked, Sub() count += 1
        Raise(b, "Click", EventArgs.Empty)
        b.enableButton = False
        Raise(b, "Click", EventArgs.Empty)
        Assert.Equal(1, count)
        b.enableButton = True
        Raise(b, "Click", EventArgs.Empty)
        Assert.Equal(2, count)
    End Sub

    ''' <summary>
    ''' With only the up picture set, disabling has no gray picture to show, so red stays and the
    ''' cursor is still Hand.
    ''' </summary>
    <Fact>
    Public Sub PicturesNotSetLeaveTheShownPictureAsItWas()
        Dim b As New imageButton2.imageB()
        b.setUpImage = Picture(Color.Red)
        Raise(b, "MouseEnter", EventArgs.Empty)
        Raise(b, "MouseUp", Press)
        b.enableButton = False
        Assert.Equal(Color.Red.ToArgb(), Shown(b).ToArgb())
        Assert.Equal(Cursors.Hand, b.Controls(0).Cursor)

        ' A fresh control with only the down picture set: the enter, leave, press and enable steps
        ' must all leave blue shown.
        b = New imageButton2.imageB()
        b.setDownImage = Picture(Color.Blue)
        Raise(b, "MouseEnter", EventArgs.Empty)
        Raise(b, "MouseLeave", EventArgs.Empty)
        Raise(b, "MouseDown", Press)
        b.enableButton = True
        Assert.Equal(Color.Blue.ToArgb(), Shown(b).ToArgb())
    End Sub

End Class
