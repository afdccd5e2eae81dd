Imports System.Data.Common
Imports System.Data.OleDb

Partial Public Class 绿色笔记
    Inherits System.Windows.Forms.Form

    Friend WithEvents Notify_隐藏窗口 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Notify_退出程序 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon_Key As System.Windows.Forms.NotifyIcon
    Friend WithEvents 关于IToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 帮助HToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 清除格式ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents 还原修改ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents 分享笔记ToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents 导出图库AToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Public Sub SetProcessWorkingSetSize()
        Try
            ' Try to minimize the working set immediately
            Dim p As Process = System.Diagnostics.Process.GetCurrentProcess()
            SetProcessWorkingSetSize(p.Handle, -1, -1)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    '-------------------------------------------------------------------------------
    '向节点写入新记录
    Public Sub AddNode(ByVal Dir As String, ByVal Node As String, ByVal Text As String, _
                        ByVal Pic As Integer, ByVal SPic As Integer)
        Try
            Using MyCnn As New OleDbConnection(AccessConnectionString)
                MyCnn.Open()
                ' The "?" placeholders are positional, so the five parameters below must be added
                ' in the same order as this column list.
                Dim SqlCmd As String = "INSERT INTO 记录(目录,节点,文本,图标,标记) VALUES(?,?,?,?,?)"
                Dim MyCmd As New OleDbCommand(SqlCmd, MyCnn)
                MyCmd.Parameters.AddWithValue("?", If(Dir, ""))
                MyCmd.Parameters.AddWithValue("?", If(Node, ""))
                ' This parameter has no name or type. It is filled by index 2, the third position,
                ' which matches 文本 and receives the RTF body.
                MyCmd.Parameters.Add(New OleDbParameter())
                MyCmd.Parameters(2).Value = Text
                MyCmd.Parameters.AddWithValue("?", Pic)
                MyCmd.Parameters.AddWithValue("?", SPic)
                MyCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, , "保存")
        End Try
    End Sub
    '-------------------------------------------------------------------------------
    '读取节点内容
    Public Sub ReadNode(ByVal SNodeID As String)
        ' The root key "烂笔头" and an empty ID only clear the editor. PicCStr, the picture pane and
        ' the save button are left as they were.
        If SNodeID = "烂笔头" Or SNodeID = "" Then ConText.Text = "" : Exit Sub
        ' Resets the picture state for the new node. PicCStr stays empty unless the 图库 count below
        ' finds rows, and AfterSelect appends it to the status text.
        PicIndex = 0
        PicCStr = ""
        Try
            ' CInt on a non-numeric ID throws here. The error is shown by the first Catch, and the
            ' picture count below still runs.
            Dim ReadRSQL As String = "SELECT * FROM 记录 WHERE 编号=?"
            Dim ReadRCnn As New OleDbConnection(AccessConnectionString)
            ReadRCnn.Open()
            Dim ReadRCmd As New OleDbDataAdapter(ReadRSQL, ReadRCnn)
            ReadRCmd.SelectCommand.Parameters.AddWithValue("?", CInt(SNodeID))
            ' Closing before Fill is harmless: the adapter opens a closed connection for the fill
            ' and closes it again.
            ReadRCnn.Close()
            Dim ReadRTable As New DataSet()
            ReadRCmd.Fill(ReadRTable)
            ' A missing record leaves the whole method. The picture count, the trimming, the
            ' save-button reset and AddMark are all skipped.
            If ReadRTable.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If
            ConText.Rtf = ReadRTable.Tables(0).Rows(0).Item("文本")
            ' A true 照片 flag loads the first stored picture. Otherwise the splitter moves to the
            ' full height, which collapses the picture pane, and the old image is dropped.
            If ReadRTable.Tables(0).Rows(0).Item("照片") Then
                GetPic(SNodeID)
            Else
                ConBoder.SplitterDistance = ConBoder.Height
                PictureNode.Image = Nothing
            End If
            ' The record's 自动缩放 flag picks Zoom or CenterImage, and the menu check mirrors that
            ' choice.
            If ReadRTable.Tables(0).Rows(0).Item("自动缩放") Then
                PictureNode.SizeMode = PictureBoxSizeMode.Zoom
                自动缩放ZToolStripMenuItem.Checked = True
            Else
                PictureNode.SizeMode = PictureBoxSizeMode.CenterImage
                自动缩放ZToolStripMenuItem.Checked = False
            End If
        Catch ex As Exception
            MsgBox("读取记录出错" & vbCrLf & "信息：" & ex.Message, , "读取")
        End Try
        Try
            Dim ReadNPSQL As String = "SELECT * FROM 图库 WHERE 节点=?"
            Dim ReadNPCnn As New OleDbConnection(AccessConnectionString)
            ReadNPCnn.Open()
            Dim ReadNPCmd As New OleDbDataAdapter(ReadNPSQL, ReadNPCnn)
            ' Unlike the 记录 query above, 节点 in 图库 is matched with the ID as a string, not as CInt.
            ReadNPCmd.SelectCommand.Parameters.AddWithValue("?", SNodeID)
            ReadNPCnn.Close()
            Dim ReadNPTable As New DataSet()
            ReadNPCmd.Fill(ReadNPTable)
            Dim LongP As Integer = ReadNPTable.Tables(0).Rows.Count
            ' Exit Try skips the assignment, so a node with no pictures keeps PicCStr empty. With
            ' 3 pictures it becomes ",3", and a node with 2 children then shows "当前:名称 (2,3)".
            If LongP = 0 Then
                Exit Try
            End If
            PicCStr = "," & LongP.ToString
        Catch ex As Exception
            MsgBox("读取图片数量出错" & vbCrLf & "信息：" & ex.Message, , "读取")
        End Try
        ' Trimming runs after every load, whether or not the reads succeeded.
        Call SetProcessWorkingSetSize()
        保存SToolStripButton.Enabled = False
        ' The save button is disabled only after the text and picture have loaded. BeforeSelect
        ' writes the text back only while this button is enabled. On the tree tab, AddMark then
        ' gets today's date, the selected node's text and name, and image indices 2 and 5.
        If Tab_Tree.SelectedIndex = 0 Then AddMark(Format(Now, "yyyy/MM/dd"), TreeView_Cata.SelectedNode.Text, _
                                                   TreeView_Cata.SelectedNode.Name, 2, 5)
    End Sub
    Public Sub GetPic(ByVal SNodeID As String)
        Try
            '冲洗照片
            Dim ReadPhtoSQL As String = "SELECT * FROM 图库 WHERE 节点=?"
            Dim ReadPhtoCnn As New OleDbConnection(AccessConnectionString)
            ReadPhtoCnn.Open()
            Dim ReadPhtoCmd As New OleDbDataAdapter(ReadPhtoSQL, ReadPhtoCnn)
            ' A null ID is turned into an empty string, which matches no 节点 value, so the method
            ' exits at the row check.
            ReadPhtoCmd.SelectCommand.Parameters.AddWithValue("?", If(SNodeID, ""))
            ReadPhtoCnn.Close()
            Dim ReadPhtoTable As New DataSet()
            ReadPhtoCmd.Fill(ReadPhtoTable)
            ' With no picture rows, the previous image and splitter position are kept as they are.
            If ReadPhtoTable.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If
            ' Only the first returned row is shown, and PicID remembers which 图库 row that is.
            PicID = ReadPhtoTable.Tables(0).Rows(0).Item("编号")
            '读取图片
            Dim myPhoto As Object = ReadPhtoTable.Tables(0).Rows(0).Item("图片")
            ' The late-bound field value is used as the byte buffer. The stream is left open
            ' because an Image built from a stream needs that stream for its whole lifetime.
            PictureNode.Image = Image.FromStream(New System.IO.MemoryStream(myPhoto, True), True)
            ' This opens a collapsed picture pane. For example, at a height of 600 any distance
            ' above 575 becomes 200, leaving the picture two thirds of the height.
            If ConBoder.SplitterDistance > ConBoder.Height - 25 Then ConBoder.SplitterDistance = ConBoder.Height / 3
        Catch ex As Exception
            MsgBox("读取图片出错" & vbCrLf & "信息：" & ex.Message, , "读取")
        End Try
    End Sub
#Region "目录树事件"
    'TreeView标签编辑后事件
    Private Sub TreeView_Cata_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView_Cata.AfterLabelEdit
        ' In VB, a Nothing label compares equal to "", so an edit closed without typing is
        ' cancelled too. Root nodes (no parent) can never be renamed.
        If e.Node.Text = e.Label Or e.Label = "" Or e.Node.Parent Is Nothing Then e.CancelEdit = True : Exit Sub
        Cursor = Cursors.WaitCursor
        进度ToolStripProgressBar.Width = Status_Tree.Width - 4
        当前ToolStripStatusLabel.Visible = False
        进度ToolStripProgressBar.Visible = True
        ' A node's Name holds the record's 编号, as set when BeforeExpand builds the children.
        Dim SNodeID As String = e.Node.Name
        Try
            Dim SqlCmd As String = "UPDATE 记录 SET 节点=? WHERE 编号=?"
            Dim MyCnn As New OleDbConnection(AccessConnectionString)
            MyCnn.Open()
            Dim MyCmd As New OleDbCommand(SqlCmd, MyCnn)
            MyCmd.Parameters.AddWithValue("?", e.Label)
            MyCmd.Parameters.AddWithValue("?", CInt(SNodeID))
            MyCmd.ExecuteNonQuery()
            MyCnn.Close()
        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox(ex.Message, , sender.Text)
        End Try
        Refresh()
        Cursor = Cursors.Default
        ' In AfterLabelEdit, e.Node.Text still holds the old name. The status line below therefore
        ' swaps the old name for the new one, so "当前:旧 (0)" becomes "当前:新 (0)".
        TreeView_Cata.SelectedNode = e.Node
        进度ToolStripProgressBar.Value = 0
        进度ToolStripProgressBar.Visible = False
        当前ToolStripStatusLabel.Visible = True
        当前ToolStripStatusLabel.Text = 当前ToolStripStatusLabel.Text.Replace(e.Node.Text, e.Label)
    End Sub
    '开始拖动节点事件
    Private Sub TreeView_Cata_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeView_Cata.ItemDrag
        ' A move needs Ctrl. Without it the drag starts with no allowed effect, so nothing can be
        ' dropped. The dragged node becomes the selected one, which DragDrop moves.
        TreeView_Cata.SelectedNode = e.Item
        If My.Computer.Keyboard.CtrlKeyDown Then
            TreeView_Cata.DoDragDrop(TreeView_Cata.SelectedNode, DragDropEffects.Move)
        Else
            当前ToolStripStatusLabel.Text = "按下Ctrl键以拖动！"
            TreeView_Cata.DoDragDrop(TreeView_Cata.SelectedNode, DragDropEffects.None)
        End If
    End Sub
    '光标进入内部拖动事件
    Private Sub TreeView_Cata_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView_Cata.DragEnter
        ' A drag that carries a tree node is allowed; under Mono its label editor may hold the focus.
        If e.Data.GetDataPresent(GetType(TreeNode)) Then
            e.Effect = DragDropEffects.Move
        Else
            ' Leaving without setting Effect keeps the default None, so any other data cannot be
            ' dropped.
            Return
        End If
    End Sub
    '拖动节点事件
    Private Sub TreeView_Cata_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView_Cata.DragDrop
        With TreeView_Cata
            ' e.X and e.Y are screen coordinates and must be converted before hit-testing the
            ' tree.
            Dim DropPoint As Point = .PointToClient(New Point(e.X, e.Y))
            Dim DropNode As TreeNode = .GetNodeAt(DropPoint.X, DropPoint.Y)
            ' Dropping a node on itself or on its current parent would not change its 目录, so
            ' nothing happens.
            If DropNode Is .SelectedNode Then Exit Sub
            If DropNode Is .SelectedNode.Parent Then Exit Sub
            If .SelectedNode Is Nothing Then Exit Sub
            ' A drop on empty space has no target node.
            If DropNode Is Nothing Then Exit Sub
            Cursor = Cursors.WaitCursor
            ' Walks up from the target's parent toward the root. If the dragged node is an
            ' ancestor, the move would place it inside its own subtree, so it is refused. For
            ' example, dragging A onto A/B/C checks C's parent B, then B's parent A, which
            ' matches.
            Dim ParentCheck As TreeNode = DropNode.Parent
            While Not ParentCheck Is Nothing
                If ParentCheck Is .SelectedNode Then
                    Cursor = Cursors.Default
                    Exit Sub
                End If
                ParentCheck = ParentCheck.Parent
            End While
            Dim newNode As System.Windows.Forms.TreeNode
            ' Clone copies the node together with its child nodes and keeps its Name, so the copy
            ' still maps to the same record.
            newNode = .SelectedNode.Clone
            Dim index As Integer = DropNode.Index
            ' Expanding runs BeforeExpand, which clears and reloads the target's children from the
            ' database before the database move is made. The insert index is therefore clamped: a
            ' target at sibling index 4 with 2 reloaded children gets the copy at position 2.
            DropNode.Expand()
            ' The position is kept within the reloaded children, as Windows' TreeView does.
            DropNode.Nodes.Insert(Math.Min(index, DropNode.Nodes.Count), newNode)
            Dim SNodeID, SParentID As String
            SNodeID = .SelectedNode.Name
            ' The target's Name becomes the moved record's new 目录 value.
            SParentID = DropNode.Name
            进度ToolStripProgressBar.Width = Status_Tree.Width - 4
            当前ToolStripStatusLabel.Visible = False
            进度ToolStripProgressBar.Visible = True
            ' Repainting first lets the progress bar show before the database update runs.
            Refresh()
            NodeMove(SNodeID, SParentID)
            .SelectedNode.Expand()
            ' The original node is removed from its old parent only after the record has been
            ' updated.
            .SelectedNode.Remove()
            DropNode.Expand()
            ' The copy becomes the selection, so AfterSelect reads the moved record through the
            ' copy's Name.
            .SelectedNode = newNode
            Cursor = Cursors.Default
            进度ToolStripProgressBar.Value = 0
            进度ToolStripProgressBar.Visible = False
            当前ToolStripStatusLabel.Visible = True
        End With
    End Sub
    ''' <summary>
    ''' Only the record's 目录 column is changed; the tree is updated by the caller. A null NewDir is
    ''' stored as "", and a non-numeric NodeID fails in CInt and is reported under the title
    ''' NodeMove.
    ''' </summary>
    Public Sub NodeMove(ByVal NodeID As String, ByVal NewDir As String)
        Try
            Dim SqlCmd As String = "UPDATE 记录 SET 目录=? WHERE 编号=?"
            Dim MyCnn As New OleDbConnection(AccessConnectionString)
            MyCnn.Open()
            Dim MyCmd As New OleDbCommand(SqlCmd, MyCnn)
            MyCmd.Parameters.AddWithValue("?", If(NewDir, ""))
            MyCmd.Parameters.AddWithValue("?", CInt(NodeID))
            MyCmd.ExecuteNonQuery()
            MyCnn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "NodeMove")
        End Try
    End Sub
    '选择节点后事件
    Private Sub TreeView_Cata_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Cata.AfterSelect
        Remember = e.Node.Name
        ' ReadNode must run before the status text is built, because it sets PicCStr.
        ReadNode(e.Node.Name)
        当前ToolStripStatusLabel.Text = "当前:" & e.Node.Text & " (" & e.Node.Nodes.Count & PicCStr & ")"
    End Sub
    '新建记录
    Private Sub 新建记录NToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新建记录NToolStripMenuItem.Click, _
                                                新建NToolStripButton.Click, 新建NToolStripMenuItem.Click
        Dim SParentID As String
        ' Under the root, the stored 目录 is the literal "烂笔头"; deeper down it is the selected
        ' node's 编号.
        If TreeView_Cata.SelectedNode.Parent Is Nothing Then
            SParentID = "烂笔头"
        Else
            SParentID = TreeView_Cata.SelectedNode.Name
        End If
        Dim SText As String = "新记录"
        ' A hidden RichTextBox with no text supplies the RTF of an empty document, so the new
        ' record's 文本 can be loaded back through ConText.Rtf.
        Dim MyNoteD As New RichTextBox
        MyNoteD.Text = ""
        Dim SConT As String = MyNoteD.Rtf
        AddNode(SParentID, SText, SConT, 2, 5)
        ' This node carries only text. The collapse and expand that follow run BeforeExpand, which
        ' replaces it with a reloaded node that has the record's 编号 and icons.
        TreeView_Cata.SelectedNode.Nodes.Add(SText)
        If TreeView_Cata.SelectedNode.IsExpanded Then
            TreeView_Cata.SelectedNode.Collapse()
        End If
        TreeView_Cata.SelectedNode.Expand()
        ' The first child whose text is "新记录" is selected and opened for editing. If an older
        ' record already has that name, that record is the one picked. Renaming is committed
        ' through AfterLabelEdit.
        For Each TN As TreeNode In TreeView_Cata.SelectedNode.Nodes
            If TN.Text = SText Then
                TreeView_Cata.SelectedNode = TN
                TN.BeginEdit()
                Exit For
            End If
        Next
    End Sub
    '新建目录
    Private Sub 新建目录NToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新建目录NToolStripMenuItem.Click
        Dim SParentID As String
        If TreeView_Cata.SelectedNode.Parent Is Nothing Then
            SParentID = "烂笔头"
        Else
            SParentID = TreeView_Cata.SelectedNode.Name
        End If
        Dim SText As String = "新目录"
        Dim SConT As String = ""
        ' Same steps as a new record, but with empty text and image indices 0 and 1 instead of 2
        ' and 5.
        AddNode(SParentID, SText, SConT, 0, 1)
        TreeView_Cata.SelectedNode.Nodes.Add(SText)
        If TreeView_Cata.SelectedNode.IsExpanded Then
            TreeView_Cata.SelectedNode.Collapse()
        End If
        TreeView_Cata.SelectedNode.Expand()
        For Each TN As TreeNode In TreeView_Cata.SelectedNode.Nodes
            If TN.Text = SText Then
                TreeView_Cata.SelectedNode = TN
                TN.BeginEdit()
                Exit For
            End If
        Next
    End Sub
    '节点选择前事件
    Private Sub TreeView_Cata_BeforeSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView_Cata.BeforeSelect
        ' Runs before the selection changes, so ConText still holds the content of the node being
        ' left, and that content is written to its record. Root-level nodes and unchanged content
        ' are skipped. An error does not cancel the selection change.
        If TreeView_Cata.SelectedNode Is Nothing Then Exit Sub
        If TreeView_Cata.SelectedNode.Level = 0 Then Exit Sub
        Try
            If 保存SToolStripButton.Enabled = False Then
                Exit Sub
            End If
            Dim MyCnn As New OleDbConnection(AccessConnectionString)
            MyCnn.Open()
            Dim SqlCmd As String = "UPDATE 记录 SET 文本=? WHERE 编号=?"
            Dim MyCmd As New OleDbCommand(SqlCmd, MyCnn)
            MyCmd.Parameters.Add(New OleDbParameter())
            MyCmd.Parameters(0).Value = ConText.Rtf
            MyCmd.Parameters.AddWithValue("?", TreeView_Cata.SelectedNode.Name)
            MyCmd.ExecuteNonQuery()
            MyCnn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "节点保存")
        End Try
    End Sub
    '节点展开前事件
    Private Sub TreeView_Cata_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView_Cata.BeforeExpand
        ' Children are loaded lazily. Each expand drops the current children, including the
        ' placeholder, and rebuilds them from the rows whose 目录 equals this node's 编号.
        Dim SNodeID As String = e.Node.Name
        e.Node.Nodes.Clear()
        Try
            Dim SqlCmd As String = "SELECT * FROM 记录 WHERE 目录=?"
            Dim MyCnn As New OleDbConnection(AccessConnectionString)
            MyCnn.Open()
            Dim MyCmd As New OleDbDataAdapter(SqlCmd, MyCnn)
            MyCmd.SelectCommand.Parameters.AddWithValue("?", SNodeID)
            Dim MyData As New DataSet
            MyCmd.Fill(MyData)
            MyCnn.Close()
            ' With no child rows, the node is left empty, so its expand glyph disappears.
            If MyData.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If
            For IR As Integer = 0 To MyData.Tables(0).Rows.Count - 1
                Dim NewNode As New TreeNode
                NewNode.Name = MyData.Tables(0).Rows(IR).Item("编号")
                NewNode.Text = MyData.Tables(0).Rows(IR).Item("节点")
                NewNode.ImageIndex = MyData.Tables(0).Rows(IR).Item("图标")
                NewNode.SelectedImageIndex = MyData.Tables(0).Rows(IR).Item("标记")
                ' The "Null" placeholder gives every loaded node an expand glyph. It is replaced
                ' as soon as that node is expanded.
                NewNode.Nodes.Add("Null")
                e.Node.Nodes.Add(NewNode)
            Next
        Catch ex As Exception
            MsgBox("读取子节点出错" & vbCrLf & "信息：" & ex.Message, , "读取")
        End Try
    End Sub
    '批量导入TXT文件
    Private Sub 批量导入ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 批量导入ToolStripMenuItem.Click
        ' Import only runs on the tree tab and needs a selected node to be the parent.
        If Tab_Tree.SelectedIndex <> 0 Then Exit Sub
        If TreeView_Cata.SelectedNode Is Nothing Then Exit Sub
        OneFolderBrowser.RootFolder = Environment.SpecialFolder.Desktop
        OneFolderBrowser.ShowNewFolderButton = False
        If OneFolderBrowser.ShowDialog() <> DialogResult.Cancel Then
            进度ToolStripProgressBar.Width = Status_Tree.Width - 4
            当前ToolStripStatusLabel.Visible = False
            进度ToolStripProgressBar.Visible = True
            进度ToolStripProgressBar.Maximum = System.IO.Directory.GetFiles(OneFolderBrowser.SelectedPath).Length + 1
            Refresh()
            进度ToolStripProgressBar.Value = 0
            ' GetFiles lists only the top level of the folder. Files other than .txt and .rtf
            ' still advance the bar but are skipped.
            For Each File As String In System.IO.Directory.GetFiles(OneFolderBrowser.SelectedPath)
                If 进度ToolStripProgressBar.Value < 进度ToolStripProgressBar.Maximum Then _
                    进度ToolStripProgressBar.Value = 进度ToolStripProgressBar.Value + 1
                ' The extension is lowercased before comparing, so ".TXT" and ".Rtf" are also
                ' accepted.
                If System.IO.Path.GetExtension(File).ToLower = ".txt" Then
                    Dim MyRText As New RichTextBox()
                    ' The text is read with the system default encoding and converted to RTF
                    ' through a hidden RichTextBox, so every record body is RTF. The file name
                    ' without its extension becomes the node text.
                    MyRText.Text = System.IO.File.ReadAllText(File, System.Text.Encoding.Default)
                    AddNode(TreeView_Cata.SelectedNode.Name, System.IO.Path.GetFileNameWithoutExtension(File), MyRText.Rtf, 2, 5)
                ElseIf System.IO.Path.GetExtension(File).ToLower = ".rtf" Then
                    ' RTF files are stored as read, without conversion.
                    Dim MyRText As String = System.IO.File.ReadAllText(File, System.Text.Encoding.Default)
                    AddNode(TreeView_Cata.SelectedNode.Name, System.IO.Path.GetFileNameWithoutExtension(File), MyRText, 2, 5)
                End If
            Next
            ' The placeholder makes sure the node has a child to expand even if it had none
            ' before. The collapse and expand then reload it from the database so the imported
            ' records appear.
            TreeView_Cata.SelectedNode.Nodes.Add("NULL")
            TreeView_Cata.SelectedNode.Collapse()
            TreeView_Cata.SelectedNode.Expand()
            当前ToolStripStatusLabel.Visible = True
            进度ToolStripProgressBar.Visible = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Resolves the record's path with GetNodePath and passes it to OpenNode.
    ''' </summary>
    Public Sub FindNode(ByVal NodeID As String)
        OpenNode(GetNodePath(NodeID))
    End Sub
End Class
