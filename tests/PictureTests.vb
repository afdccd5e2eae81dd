''' <summary>
''' Tests of the picture pane PictureNode: files dropped on it are stored in the 图库 table, shown,
''' stepped through by clicks, zoomed, and deleted, and the automatic zoom setting is kept per note.
''' Each picture is a single-colour file made by Picture, so the picture on show is told apart by
''' its pixel colour. Clicks, wheel, drag and double-clicks are all fired through Raise on the
''' controls' On... methods.
''' </summary>
Public Class PictureTests
    Private Shared Function Colour(ByVal Main As 绿色笔记.绿色笔记) As Integer
        ' Each test picture is one flat colour, so one pixel shows which file is on screen.
        Return CType(Main.PictureNode.Image, Bitmap).GetPixel(1, 1).ToArgb
    End Function

    ' Moves the mouse to x on the picture and clicks there.
    Private Shared Sub ClickAt(ByVal Main As 绿色笔记.绿色笔记, ByVal X As Integer)
        ' OnClick gets no coordinates, so the position has to come from the mouse move raised just
        ' before it.
        Raise(Main.PictureNode, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, X, 5, 0))
        Raise(Main.PictureNode, "OnClick", EventArgs.Empty)
    End Sub

    <Fact>
    Sub DroppedPicturesAreStoredShownBrowsedZoomedAndDeleted()
        Dim Main = Fresh()
        Dim Node = Note(Main, Main.TreeView_Cata.Nodes(0), "album", "")
        UI(Sub()
               Dim Files = {Picture(Color.Red), Picture(Color.Blue), Picture(Color.Lime)}
               Raise(Main.PictureNode, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, Files), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move))
               Main.TreeView_Cata.SelectedNode = Main.TreeView_Cata.Nodes(0)
               ' Reselecting after going to the root reloads the record together with its three
               ' stored pictures. The label then reads picture 1 of 3.
               Main.TreeView_Cata.SelectedNode = Live(Main, Node)
               Assert.Equal("当前:album (1,3)", Main.当前ToolStripStatusLabel.Text)
               Assert.Equal(Color.Red.ToArgb, Colour(Main))
               Assert.True(Main.ConBoder.SplitterDistance < Main.ConBoder.Height - 25, "the picture pane is open")
               ' The left third steps on, the right third back, both wrapping round.
               Dim Width = Main.PictureNode.Width
               ClickAt(Main, 1)
               Assert.Equal(Color.Blue.ToArgb, Colour(Main))
               ' Starting from blue, the second of three, two steps back go to red and then wrap
               ' round to lime, the last.
               ClickAt(Main, Width - 1)
               ClickAt(Main, Width - 1)
               Assert.Equal(Color.Lime.ToArgb, Colour(Main))
               ' The wheel enlarges the picture as laid out in the pane; a double-click in the
               ' middle folds the pane.
               Raise(Main.ConBoder, "OnSplitterMoved", New SplitterEventArgs(0, 0, 0, 0))
               Dim Height = Main.PictureNode.Height
               Raise(Main.PictureNode, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, Width \ 2, 5, 120))
               Assert.True(Main.PictureNode.Height > Height, "the picture grows: " & Height & " to " & Main.PictureNode.Height)
               Raise(Main.PictureNode, "OnDoubleClick", EventArgs.Empty)
               Assert.Equal(0, Main.ConBoder.SplitterDistance)
               Raise(Main.PictureNode, "OnDoubleClick", EventArgs.Empty)
               Main.删除图片DToolStripMenuItem.PerformClick()
           End Sub)
        ' Only the picture on show, lime, was deleted, so 2 of the 3 rows are left.
        Assert.Equal(2, Query("Note", "SELECT * FROM 图库").Count)
        Dim Seen = Dialogs(Sub() Main.清空图片CToolStripMenuItem.PerformClick())
        Assert.Equal({"确定删除？"}, Seen)
        Assert.Empty(Query("Note", "SELECT * FROM 图库"))
        Assert.Equal({False}, Query("Note", "SELECT 照片 FROM 记录").Cast(Of Boolean))
        UI(Sub() Assert.Null(Main.PictureNode.Image))
    End Sub

    <Fact>
    Sub AutoZoomIsSavedPerRecord()
        Dim Main = Fresh()
        Dim A = Note(Main, Main.TreeView_Cata.Nodes(0), "a", "")
        Dim B = Note(Main, Main.TreeView_Cata.Nodes(0), "b", "")
        UI(Sub()
               Main.TreeView_Cata.SelectedNode = Live(Main, A)
               If Not Main.自动缩放ZToolStripMenuItem.Checked Then Main.自动缩放ZToolStripMenuItem.PerformClick()
               Assert.Equal(PictureBoxSizeMode.Zoom, Main.PictureNode.SizeMode)
               Main.TreeView_Cata.SelectedNode = Live(Main, B)
               Assert.False(Main.自动缩放ZToolStripMenuItem.Checked)
               Main.TreeView_Cata.SelectedNode = Live(Main, A)
               Assert.True(Main.自动缩放ZToolStripMenuItem.Checked)
               Main.自动缩放ZToolStripMenuItem.PerformClick()
               Assert.Equal(PictureBoxSizeMode.CenterImage, Main.PictureNode.SizeMode)
           End Sub)
        ' Both records read False: B was never switched on, and A's setting was switched off again
        ' before the test ended.
        Assert.Equal({False, False}, Query("Note", "SELECT 自动缩放 FROM 记录").Cast(Of Boolean))
    End Sub
End Class
