''' <summary>
''' Checks the main form's menu and columns, the row an ImageItem builds from a file, and the Clear
''' list command. NewImage writes a blank bitmap of the given size and format into the temp folder
''' and returns its path for the row tests to read. The forms made here are new instances, disposed
''' at the end of each test, not the default instance the converter tests fill.
''' </summary>
Public Class MainFrmTests

    Private Shared Function NewImage(ByVal Name As String, ByVal Width As Integer, ByVal Height As Integer, ByVal Format As Imaging.ImageFormat) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Name)
        Using bmp As New Bitmap(Width, Height)
            bmp.Save(path, Format)
        End Using
        Return path
    End Function

    <Fact>
    Public Sub MainFrmHoldsTheFileMenuAndTheFourColumns()
        Using frm As New Img2Ext.MainFrm
            Dim items As New List(Of String)
            For Each itm As Windows.Forms.ToolStripItem In frm.ToolStripDropDownButton1.DropDownItems
                If TypeOf itm Is Windows.Forms.ToolStripMenuItem Then items.Add(itm.Text)
            Next
            ' Only ToolStripMenuItem entries are compared, so separators in the drop-down are not
            ' counted.
            Assert.Equal({"Import images", "Clear list", "MikroC", "MikroBasic", "MikroPascal", "Exit"}, items)
            Assert.Equal({"Image", "Width", "Height", "Path"}, frm.ListView1.Columns.Cast(Of Windows.Forms.ColumnHeader).Select(Function(c) c.Text))
        End Using
    End Sub

    <Fact>
    Public Sub ImageItemFillsTheRowFromTheImage()
        Dim path As String = NewImage("wide.png", 4, 3, Imaging.ImageFormat.Png)
        Dim item As New Img2Ext.ImageItem(path)
        Assert.True(item.Initialized)
        Assert.Equal(path, item.ImagePath)
        ' The first subitem holds the row's Text, so the four values are name, width, height and
        ' path.
        Assert.Equal({"wide.png", "4", "3", path}, item.SubItems.Cast(Of Windows.Forms.ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub ImageItemThrowsOnAFileThatIsNotAnImage()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "bad.bmp")
        File.WriteAllText(path, "not an image")
        ' ThrowsAny accepts any exception type, since the Bitmap constructor decides which one is
        ' raised.
        Assert.ThrowsAny(Of Exception)(Function() New Img2Ext.ImageItem(path))
    End Sub

    <Fact>
    Public Sub ClearListEmptiesTheList()
        Using frm As New Img2Ext.MainFrm
            frm.ListView1.Items.Add(New Img2Ext.ImageItem(NewImage("one.bmp", 2, 2, Imaging.ImageFormat.Bmp)))
            frm.ClearAllToolStripMenuItem.PerformClick()
            Assert.Equal(0, frm.ListView1.Items.Count)
        End Using
    End Sub
End Class
