Partial Class imageB
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ImageButton = New System.Windows.Forms.PictureBox()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'ImageButton
        '
        Me.ImageButton.BackColor = System.Drawing.Color.Transparent
        Me.ImageButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ImageButton.Name = "ImageButton"
        Me.ImageButton.Size = New System.Drawing.Size(100, 25)
        Me.ImageButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.ImageButton.TabIndex = 0
        Me.ImageButton.TabStop = False
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList.ImageSize = New System.Drawing.Size(100, 25)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'imageB
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ImageButton})
        Me.Name = "imageB"
        Me.Size = New System.Drawing.Size(112, 40)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents ImageButton As System.Windows.Forms.PictureBox

End Class
