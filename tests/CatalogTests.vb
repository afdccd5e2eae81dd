''' <summary>
''' Tests of the note tree TreeView_Cata on the 绿色笔记 form: new records and folders, renaming,
''' deleting, Ctrl-dragging, splitting, merging and stepping between nodes. Each test acts through
''' the form's own menu items, status labels and tree events, then checks the tree and the rows
''' queried from the "Note" database's 记录, 书签 and 图库 tables. Edit and Drag reach into Mono's
''' WinForms internals by reflection to type a label and to stage a Ctrl-drag that the tree would
''' otherwise raise from real input.
''' </summary>
Public Class CatalogTests
    <Fact>
    Sub NewRecordAndNewFolderAreAddedUnderTheSelectedNodeForEditing()
        Dim Main = Fresh()
        UI(Sub()
               Main.新建记录NToolStripMenuItem.PerformClick()
               Assert.Equal("新记录", Main.TreeView_Cata.SelectedNode.Text)
               Assert.True(Main.TreeView_Cata.SelectedNode.IsEditing)
               Main.TreeView_Cata.SelectedNode = Main.TreeView_Cata.Nodes(0)
               Main.新建目录NToolStripMenuItem.PerformClick()
               Assert.Equal("新目录", Main.TreeView_Cata.SelectedNode.Text)
               ' 文件 → 新建 has Ctrl+N of its own; Ctrl+O is 打开's.
               Main.TreeView_Cata.SelectedNode = Main.TreeView_Cata.Nodes(0)
               ' ProcessCmdKey is protected on Form, so it is called by reflection with a
               ' WM_KEYDOWN (&H100) message and Ctrl+N as the key data, the way the form's
               ' shortcut handling receives a real key press.
               GetType(Form).GetMethod("ProcessCmdKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {New Message With {.Msg = &H100, .HWnd = Main.Handle}, Keys.Control Or Keys.N})
               Assert.Equal("新记录", Main.TreeView_Cata.SelectedNode.Text)
           End Sub)
        ' Rows come back in creation order (record, folder, record by Ctrl+N), all filed under
        ' 烂笔头; 图标 then reads 2, 0, 2, so records and folders differ only in that column.
        Assert.Equal({"烂笔头", "烂笔头", "烂笔头"}, Query("Note", "SELECT 目录 FROM 记录").Cast(Of String))
        Assert.Equal({2L, 0L, 2L}, Query("Note", "SELECT 图标 FROM 记录").Cast(Of Long))
    End Sub

    <Fact>
    Sub RenameWritesTheNewTitleAndRejectsAnEmptyOne()
        Dim Main = Fresh()
        Dim Node = Note(Main, Main.TreeView_Cata.Nodes(0), "old", "text")
        UI(Sub()
               Edit(Main, Node, "new")
               ' An empty label is refused: the node keeps "new" and the table still has exactly
               ' one row titled "new".
               Edit(Main, Node, "")
               Assert.Equal("new", Node.Text)
           End Sub)
        Assert.Equal({"new"}, Query("Note", "SELECT 节点 FROM 记录").Cast(Of String))
    End Sub

    ' Types the label into the tree's edit box and ends the edit, as Enter does.
    Private Sub Edit(ByVal Main As 绿色笔记.绿色笔记, ByVal Node As TreeNode, ByVal Label As String)
        Node.BeginEdit()
        ' edit_text_box is a private field of Mono's TreeView; its Text is what EndEdit(False)
        ' commits, False meaning the edit is not cancelled.
        CType(GetType(TreeView).GetField("edit_text_box", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Main.TreeView_Cata), TextBox).Text = Label
        Node.EndEdit(False)
    End Sub

    <Fact>
    Sub DeleteRemovesTheRecordItsChildrenBookmarksAndPictures()
        Dim Main = Fresh()
        Dim Parent = Note(Main, Main.TreeView_Cata.Nodes(0), "parent", "p")
        Dim Child = Note(Main, Parent, "child", "c")
        ' The child gets a picture so 图库 has a row that the delete must also remove.
        UI(Sub() Main.AddPic({Picture(Color.Red)}, Child.Name))
        UI(Sub() Main.TreeView_Cata.SelectedNode = Parent)
        ' The confirmation text is recorded and answered so that the delete goes ahead; deleting
        ' the parent must also take its child, the child's bookmarks and its picture.
        Dim Seen = Dialogs(Sub() Main.删除记录DToolStripMenuItem.PerformClick(), Reply(DialogResult.Yes))
        Assert.Equal({"删除后记录将不可恢复！是否继续？"}, Seen)
        For Each Table In {"记录", "书签", "图库"}
            Assert.Empty(Query("Note", "SELECT * FROM " & Table))
        Next
        UI(Sub() Assert.Equal(0, Main.TreeView_Cata.Nodes(0).Nodes.Count))
    End Sub

    <Fact>
    Sub CtrlDragMovesTheDraggedNodeButNotIntoItsOwnChild()
        Dim Main = Fresh()
        Dim A = Note(Main, Main.TreeView_Cata.Nodes(0), "a", "")
        Dim Inner = Note(Main, A, "inner", "")
        Dim B = Note(Main, Main.TreeView_Cata.Nodes(0), "b", "")
        Dim C = Note(Main, Main.TreeView_Cata.Nodes(0), "c", "")
        UI(Sub()
               Main.TreeView_Cata.SelectedNode = Live(Main, A)
               Main.TreeView_Cata.SelectedNode.Expand()
               ' Dropping A onto its own child Inner is refused, so A's 目录 stays 烂笔头.
               Drag(Main, Live(Main, A), Live(Main, Inner))
               Assert.Equal("烂笔头", Query("Note", "SELECT 目录 FROM 记录 WHERE 编号=" & A.Name)(0))
               Main.TreeView_Cata.SelectedNode = Live(Main, C)
               ' Dropped on B, A's 目录 becomes B's 编号 (B.Name), C is untouched, and Inner still
               ' hangs under A afterwards.
               Drag(Main, Live(Main, A), Live(Main, B))
               Assert.Equal(B.Name, Query("Note", "SELECT 目录 FROM 记录 WHERE 编号=" & A.Name)(0))
               Assert.Equal("烂笔头", Query("Note", "SELECT 目录 FROM 记录 WHERE 编号=" & C.Name)(0))
               Dim Moved = Live(Main, A)
               Moved.Expand()
               Assert.Equal({"inner"}, Moved.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
               ' Under Mono a press on the selected node opens its label editor, which takes the focus.
               Main.TreeView_Cata.SelectedNode = Live(Main, C)
               Live(Main, C).BeginEdit()
               Drag(Main, Live(Main, C), Live(Main, B))
           End Sub)
        Assert.Equal(B.Name, Query("Note", "SELECT 目录 FROM 记录 WHERE 编号=" & C.Name)(0))
    End Sub

    ' The drag as the tree raises it, with Ctrl held: ItemDrag on the node, whose drag loop ends at
    ' the button's release, DragEnter, then DragDrop onto the target.
    Private Sub Drag(ByVal Main As 绿色笔记.绿色笔记, ByVal Node As TreeNode, ByVal Target As TreeNode)
        Const Hidden = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance
        Dim Forms = GetType(Control).Assembly
        ' Mono's X11 backend reads modifier keys from this table. Index 17 is the Ctrl virtual key
        ' and &H80 marks it pressed, so the handler sees Ctrl held during ItemDrag.
        Dim Keyboard = Forms.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", Hidden).GetValue(Nothing)
        Dim KeyState As Byte() = Keyboard.GetType().GetField("key_state_table", Hidden).GetValue(Keyboard)
        Dim MsgType = Forms.GetType("System.Windows.Forms.Msg")
        ' A WM_LBUTTONUP (&H202) is queued before the drag starts, so the drag loop begun in
        ' OnItemDrag finds the button's release and returns.
        Forms.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", Hidden, Nothing, {GetType(IntPtr), MsgType, GetType(IntPtr), GetType(IntPtr)}, Nothing) _
            .Invoke(Nothing, {Main.TreeView_Cata.Handle, [Enum].ToObject(MsgType, &H202), IntPtr.Zero, IntPtr.Zero})
        KeyState(17) = &H80
        Raise(Main.TreeView_Cata, "OnItemDrag", New ItemDragEventArgs(MouseButtons.Left, Node))
        KeyState(17) = 0
        Dim At As Point = Main.TreeView_Cata.PointToScreen(New Point(Target.Bounds.X + 2, Target.Bounds.Y + 2))
        Dim Data As New DataObject(Node)
        ' Key state 8 marks Ctrl in drag events; the point lies 2 pixels inside the target's
        ' bounds, so a hit test there lands on the target node.
        Dim Enter As New DragEventArgs(Data, 8, At.X, At.Y, DragDropEffects.Move, DragDropEffects.None)
        Raise(Main.TreeView_Cata, "OnDragEnter", Enter)
        Assert.Equal(DragDropEffects.Move, Enter.Effect)
        Raise(Main.TreeView_Cata, "OnDragDrop", New DragEventArgs(Data, 8, At.X, At.Y, DragDropEffects.Move, Enter.Effect))
    End Sub

    <Fact>
    Sub SplitMakesAChildOfEachPieceAndRefusesANoteItDoesNotDivide()
        Dim Main = Fresh()
        ' The "----" line divides the note into "one/first" and "two/second". Each piece becomes a
        ' child titled by its first line and keeps that line in its text.
        Dim Node = Note(Main, Main.TreeView_Cata.Nodes(0), "long", "one" & vbLf & "first" & vbLf & "----" & vbLf & "two" & vbLf & "second")
        UI(Sub()
               Main.分割记录FToolStripMenuItem.PerformClick()
               Main.OwnedForms.OfType(Of 绿色笔记.分割文本).Single().Button_OK.PerformClick()
               Assert.Equal({"one", "two"}, Node.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
               Main.TreeView_Cata.SelectedNode = Node.Nodes(1)
               Assert.Equal("two" & vbLf & "second", Main.ConText.Text.TrimEnd())
           End Sub)
        Dim Seen = Dialogs(Sub()
                               Main.分割记录FToolStripMenuItem.PerformClick()
                               Dim Split = Main.OwnedForms.OfType(Of 绿色笔记.分割文本).Single()
                               Split.TextBox_Sep.Text = "===="
                               Split.Button_OK.PerformClick()
                               Split.Close()
                           End Sub)
        ' With "====" as the separator no line matches, so the user is told and no record is
        ' added: only the note and its two pieces remain, 3 rows.
        Assert.Equal({"笔记中没有可以分割的分隔行！"}, Seen)
        Assert.Equal(3, Query("Note", "SELECT * FROM 记录").Count)
    End Sub

    <Fact>
    Sub MergeAppendsTheChildrenAsPlainText()
        Dim Main = Fresh()
        Dim Parent = Note(Main, Main.TreeView_Cata.Nodes(0), "parent", "top")
        Note(Main, Parent, "kid", "kid text")
        UI(Sub()
               Main.TreeView_Cata.SelectedNode = Parent
               Main.合并子级EToolStripMenuItem.PerformClick()
               ' The merged text is the parent's text, a blank line, then each child's title and
               ' text; carriage returns are dropped before the comparison.
               Assert.Equal("top" & vbLf & vbLf & "kid" & vbLf & "kid text", Main.ConText.Text.Replace(vbCr, "").TrimEnd())
           End Sub)
    End Sub

    <Fact>
    Sub StatusBarStepsToThePreviousAndNextNodeAndExpands()
        Dim Main = Fresh()
        Dim A = Note(Main, Main.TreeView_Cata.Nodes(0), "a", "")
        Note(Main, A, "a1", "")
        Dim B = Note(Main, Main.TreeView_Cata.Nodes(0), "b", "")
        UI(Sub()
               Main.TreeView_Cata.SelectedNode = Live(Main, B)
               ' From B the previous node is A, not A's collapsed child; once A is expanded, the
               ' next node is a1.
               Main.上一节ToolStripStatusLabel.PerformClick()
               Assert.Equal("a", Main.TreeView_Cata.SelectedNode.Text)
               Main.展开节点ToolStripStatusLabel.PerformClick()
               Assert.True(Main.TreeView_Cata.SelectedNode.IsExpanded)
               Main.下一节ToolStripStatusLabel.PerformClick()
               Assert.Equal("a1", Main.TreeView_Cata.SelectedNode.Text)
               Assert.Equal("当前:a1 (1)", Main.当前ToolStripStatusLabel.Text)
           End Sub)
    End Sub
End Class
