''' <summary>
''' One row of the image list: the file name, its width and height in pixels, and its full path.
''' </summary>
Public Class ImageItem
    Inherits ListViewItem

    Public ReadOnly ImagePath As String
    Public ReadOnly Initialized As Boolean = False

    ''' <summary>
    ''' Reads the file as an image and fills the row; a file that is not an image throws.
    ''' </summary>
    Sub New(ByVal Path As String)
        ' The bitmap is disposed at once, so the file is not left open.
        Using bmp As New Bitmap(Path)
            Me.Text = Functions.SplitNameFromPath(Path)
            Me.SubItems.Add(bmp.Width.ToString)
            Me.SubItems.Add(bmp.Height.ToString)
            Me.SubItems.Add(Path)
        End Using
        Me.ImageKey = "image.ico"
        ImagePath = Path
        Initialized = True
    End Sub
End Class
