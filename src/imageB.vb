' Keeps up, down and gray pictures as indexes into ImageList and swaps ImageButton's picture as
' the mouse moves over it and as the enabled flag changes. The three image setters add to
' ImageList and record the new index, with -1 meaning not yet supplied, and every handler checks
' that index before use. status, set through enableButton, gates both the mouse-driven swaps and
' the Clicked event.
Option Strict On
Option Explicit On 

Imports System.ComponentModel

''' <summary>
''' User control that swaps pictures held in ImageList and raises Clicked when its picture box is
''' clicked while enableButton is True.
''' </summary>
Public Class imageB

    Public Event Clicked()
    ''' <summary>
    ''' Index -1 marks an image not yet supplied; each lookup below skips an image still at -1.
    ''' </summary>
    Dim upImage As Integer = -1
    Dim downImage As Integer = -1
    Dim grayImage As Integer = -1
    ''' <summary>
    ''' Backs enableButton; starts True, so the control reacts before enableButton is ever set.
    ''' </summary>
    Dim status As Boolean = True

    Public Property enableButton() As Boolean
        Get
            Return status
        End Get
        Set(ByVal NewValue As Boolean)
            status = NewValue
            ' status is stored first even when the matching image is missing, in which case
            ' picture and cursor stay as they were.
            If NewValue = True And upImage <> -1 Then
                ImageButton.Image = ImageList.Images(upImage)
                ImageButton.Cursor = Cursors.Hand
            ElseIf NewValue = False And grayImage <> -1 Then
                ImageButton.Image = ImageList.Images.Item(grayImage)
                ImageButton.Cursor = Cursors.Default
            End If
        End Set
    End Property

    Public WriteOnly Property setUpImage() As System.Drawing.Image
        Set(ByVal Value As System.Drawing.Image)
            ' Each call adds a slot, so the index is the last one: setting up, down, then gray
            ' gives 0, 1 and 2, and setting one again adds a new slot while the old picture stays
            ' in the list.
            ImageList.Images.Add(Value)
            ' Shown at once, whatever status is.
            ImageButton.Image = Value
            upImage = ImageList.Images.Count - 1
        End Set
    End Property

    Public WriteOnly Property setDownImage() As System.Drawing.Image
        Set(ByVal Value As System.Drawing.Image)
            ImageList.Images.Add(Value)
            downImage = ImageList.Images.Count - 1
        End Set
    End Property
    Public WriteOnly Property setGrayImage() As System.Drawing.Image
        Set(ByVal Value As System.Drawing.Image)
            ImageList.Images.Add(Value)
            grayImage = ImageList.Images.Count - 1
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub ImageButton_Down(ByVal sender As System.Object, ByVal e As _
    System.Windows.Forms.MouseEventArgs) Handles ImageButton.MouseDown
        If upImage <> -1 And status = True Then
            ImageButton.Image = ImageList.Images(upImage)
        End If
    End Sub

    Private Sub ImageButton_Up(ByVal sender As System.Object, ByVal e As _
    System.Windows.Forms.MouseEventArgs) Handles ImageButton.MouseUp
        ' Releasing shows the down image while pressing shows the up image.
        If downImage <> -1 And status = True Then
            ImageButton.Image = ImageList.Images.Item(downImage)
        End If
    End Sub

    Private Sub ImageButton_Over(ByVal sender As System.Object, ByVal e As _
    System.EventArgs) Handles ImageButton.MouseEnter
        ' Hovering shows the down image and leaving restores the up image, both only while
        ' enabled, so a gray picture stays put.
        If downImage <> -1 And status = True Then
            ImageButton.Image = ImageList.Images.Item(downImage)
        End If
    End Sub

    Private Sub ImageButton_Away(ByVal sender As System.Object, ByVal e As _
    System.EventArgs) Handles ImageButton.MouseLeave
        If upImage <> -1 And status = True Then
            ImageButton.Image = ImageList.Images.Item(upImage)
        End If
    End Sub

    Private Sub imageB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    
    End Sub

    Private Sub ImageButton_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ImageButton.Click
        ' A disabled control swallows the click, so Clicked listeners never see it.
        If status = True Then
            RaiseEvent Clicked()
        End If
    End Sub

End Class
