'主要模块
Imports System.IO
Imports System.Data.OleDb
Partial Public Class 绿色笔记
    Inherits System.Windows.Forms.Form

    Public NewVerUrl As String  '新版本下载地址
    ''' <summary>
    ''' Holds the pointer's X position inside PictureNode at the last mouse-down. The drag handler
    ''' subtracts the current X from it to get how far to move the picture; PY does the same for Y.
    ''' </summary>
    Private PX As Integer
    Private PY As Integer

    '删除照片
    Private Sub 删除图片DP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除图片DToolStripMenuItem.Click
        ' Runs three steps, each in its own Try so a failure in one still lets the next run. First
        ' it deletes the 图库 row numbered PicID. Then it counts the 图库 rows left for the selected
        ' node, and it calls DelPic only when none remain. Last, it rereads the node.
        Dim myComm As OleDbCommand
        Dim Sql As String
        Dim myOleDbConnection As OleDbConnection
        Try '删除图片
            ' PicID is written straight into the statement text, so it must be a bare number for
            ' 编号 to match.
            Sql = "DELETE FROM 图库 WHERE 编号=" & PicID
            myOleDbConnection = New OleDbConnection(AccessConnectionString)
            ' Using disposes the connection at End Using, which closes it even when
            ' ExecuteNonQuery throws.
            Using myOleDbConnection
                myOleDbConnection.Open()
                myComm = New OleDbCommand(Sql, myOleDbConnection)
                myComm.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' The message box title is the text of the clicked menu item, read late-bound from
            ' sender.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sender.Text)
        End Try
        Try '删除照片文件
            ' This query runs after the delete, so a count of zero means the row just removed was
            ' the node's last picture.
            Sql = "SELECT * FROM 图库 WHERE 节点=?"
            myOleDbConnection = New OleDbConnection(AccessConnectionString)
            Using myOleDbConnection
                myOleDbConnection.Open()
                Dim mySDA As New OleDbDataAdapter(Sql, myOleDbConnection)
                ' OLE DB binds ? placeholders by position, so the "?" name given to AddWithValue
                ' does not matter; only the order does.
                mySDA.SelectCommand.Parameters.AddWithValue("?", TreeView_Cata.SelectedNode.Name)
                Dim myDs As New DataSet
                mySDA.Fill(myDs)
                If myDs.Tables(0).Rows.Count = 0 Then
                    DelPic(TreeView_Cata.SelectedNode.Name)
                End If
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, sender.Text)
        End Try
        ' Runs whether or not either Try failed. TreeView_Cata.SelectedNode must be set here,
        ' because this line sits outside any Try.
        ReadNode(TreeView_Cata.SelectedNode.Name) '刷新节点
    End Sub
    '右键菜单
    Private Sub 清空图片DA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 清空图片CToolStripMenuItem.Click
        清除照片DP_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The grab point is in PictureNode's own coordinates, so it stays valid while the picture
    ''' moves under the pointer.
    ''' </summary>
    Private Sub PictureNode_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureNode.MouseDown
        PX = e.X
        PY = e.Y
    End Sub

    Private Sub PictureNode_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureNode.DoubleClick
        ' Toggling acts only while the picture shows the default cursor, which the wheel handler
        ' sets.
        If CType(sender.Cursor, System.Windows.Forms.Cursor) = Cursors.Default Then
            ' A splitter distance under 25 counts as collapsed and opens to a third of the height;
            ' for example, a height of 600 opens to 200. Any larger distance collapses to 0.
            If ConBoder.SplitterDistance < 25 Then
                ConBoder.SplitterDistance = ConBoder.Height / 3 '展开
            Else
                ConBoder.SplitterDistance = 0 '折叠
            End If
        End If
    End Sub
    '鼠标移动
    Private Sub PictureNodeR_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureNode.MouseMove
        ' Panning happens only while the left button is held.
        If e.Button <> MouseButtons.Left Then Exit Sub
        ' If the picture fits inside Panel2 both ways there is nothing to pan. If it overflows
        ' either way, both axes below are adjusted.
        If PictureNode.Width <= ConBoder.Panel2.Width And PictureNode.Height <= ConBoder.Panel2.Height Then Exit Sub
        ' PX - e.X is how far the pointer moved left of the grab point. There are three cases. If
        ' the move would open a gap on the right, the right edge is pinned to the panel. If the
        ' new Left is still negative, it is used, and it snaps to 0 within 10 pixels. Otherwise
        ' Left is pinned at 0. Example: panel 400, picture 600, Left -100, PX 50, e.X 80 gives a
        ' new Left of -70.
        If PictureNode.Width + PictureNode.Left - (PX - e.X) < ConBoder.Panel2.Width Then
            PictureNode.Left = ConBoder.Panel2.Width - PictureNode.Width
        ElseIf PictureNode.Left - (PX - e.X) < 0 Then
            PictureNode.Left = PictureNode.Left - (PX - e.X)
            If Math.Abs(PictureNode.Left) < 10 Then PictureNode.Left = 0

        Else
            PictureNode.Left = 0

        End If
        ' Same three cases as the horizontal pass, using Top, Height and PY.
        If PictureNode.Height + PictureNode.Top - (PY - e.Y) < ConBoder.Panel2.Height Then
            PictureNode.Top = ConBoder.Panel2.Height - PictureNode.Height
        ElseIf PictureNode.Top - (PY - e.Y) < 0 Then
            PictureNode.Top = PictureNode.Top - (PY - e.Y)
            If Math.Abs(PictureNode.Top) < 10 Then PictureNode.Top = 0
        Else
            PictureNode.Top = 0
        End If
    End Sub
    '图片大小控制
    Private Sub PictureNode_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureNode.MouseWheel
        ' Each wheel notch switches the box to Zoom so the image scales with it, and it unchecks
        ' automatic scaling so the chosen size is kept.
        Dim ShowJ, i As Integer
        sender.Cursor = Cursors.Default
        If PictureNode.SizeMode <> PictureBoxSizeMode.Zoom Then
            PictureNode.SizeMode = PictureBoxSizeMode.Zoom
        End If
        If 自动缩放ZToolStripMenuItem.Checked Then 自动缩放ZToolStripMenuItem.Checked = False
        ' Scrolling up runs eleven steps. Each step grows the box by 1% and moves Top and Left
        ' back by half a percent of the new size, so it grows about its centre. A height of 500
        ' grows by about 5 per step to about 556.
        If e.Delta > 0 Then
            For ShowJ = 0 To 10
                ' This is the upper limit: growth stops once the box is more than five times the
                ' image's pixel height. PictureNode.Image must be set, or this line throws.
                If PictureNode.Height > PictureNode.Image.Height * 5 Then Exit Sub
                PictureNode.Height = PictureNode.Height * 1.01
                PictureNode.Width = PictureNode.Width * 1.01
                PictureNode.Top = PictureNode.Top - PictureNode.Height * 0.005
                PictureNode.Left = PictureNode.Left - PictureNode.Width * 0.005
            Next
        Else
            ' Scrolling down shrinks each side only while its far edge still reaches past the
            ' panel edge. It shifts Top and Left only while they stay at or below 0, so the
            ' picture never gets smaller than the panel.
            For i = 0 To 10
                If PictureNode.Height / 1.01 + PictureNode.Top > ConBoder.Panel2.Height Then PictureNode.Height = PictureNode.Height / 1.01
                If PictureNode.Top + PictureNode.Height * 0.005 <= 0 Then PictureNode.Top = PictureNode.Top + PictureNode.Height * 0.005
                If PictureNode.Width / 1.01 + PictureNode.Left > ConBoder.Panel2.Width Then PictureNode.Width = PictureNode.Width / 1.01
                If PictureNode.Left + PictureNode.Width * 0.005 <= 0 Then PictureNode.Left = PictureNode.Left + PictureNode.Width * 0.005
                ' Once a side is within 10 pixels of the panel size, it snaps to fill the panel
                ' exactly and its offset resets to 0.
                If Math.Abs(PictureNode.Height - ConBoder.Panel2.Height) < 10 Then
                    PictureNode.Height = ConBoder.Panel2.Height
                    PictureNode.Top = 0
                End If
                If Math.Abs(PictureNode.Width - ConBoder.Panel2.Width) < 10 Then
                    PictureNode.Width = ConBoder.Panel2.Width
                    PictureNode.Left = 0
                End If
            Next
        End If
    End Sub

    Private Sub PictureNodeR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureNode.Click
        ' MouseWheel is delivered to the focused control, so clicking the picture gives it focus
        ' for wheel zooming.
        PictureNode.Focus()
    End Sub

    Private Sub MainFormR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On load the picture fills Panel2 from its top-left corner.
        PictureNode.Top = 0
        PictureNode.Left = 0
        PictureNode.Height = ConBoder.Panel2.Height
        PictureNode.Width = ConBoder.Panel2.Width
    End Sub

    Private Sub Main_Form_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any resize throws away the zoom and pan, and the picture fills Panel2 again.
        PictureNode.Top = 0
        PictureNode.Left = 0
        PictureNode.Height = ConBoder.Panel2.Height
        PictureNode.Width = ConBoder.Panel2.Width

    End Sub

    ''' <summary>
    ''' This handles both splitters and resets the picture the same way as a resize, because moving
    ''' either one changes Panel2's size.
    ''' </summary>
    Private Sub ConBoder_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles FormBoder.SplitterMoved, ConBoder.SplitterMoved
        PictureNode.Top = 0
        PictureNode.Left = 0
        PictureNode.Height = ConBoder.Panel2.Height
        PictureNode.Width = ConBoder.Panel2.Width
    End Sub
    '关闭数据库
    Public Sub CloseDB()
        ' Returns once the open database's lock file is gone, or after ten passes or an error when
        ' another program keeps it. Each pass opens and disposes a connection and then releases
        ' the OLE DB pool, so pooled handles to the file are dropped.
        Dim Passes As Integer = 0
        ' The lock file is looked for in the application folder, named after AccessDB with the
        ' .ldb extension. The pass counter caps the loop at ten whatever the file check says.
        Do While File.Exists(My.Application.Info.DirectoryPath & "\" & AccessDB & ".ldb") = True And Passes < 10
            Passes += 1
            Try
                Dim myAccess As New OleDbConnection(AccessConnectionString)
                myAccess.Open()
                myAccess.Dispose()
                OleDb.OleDbConnection.ReleaseObjectPool()
            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Do
            End Try
        Loop
    End Sub
#Region "主菜单"


    '菜单 - 更改密码
    Private Sub 修改密码Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 修改密码XToolStripMenuItem.Click
        ' CloseDB runs first, so the lock file is gone or ten passes have run before the dialog
        ' opens. The dialog's Text is set before ShowDialog.
        CloseDB()
        密码确认.Text = "修改密码"
        密码确认.ShowDialog()
    End Sub
    '菜单 - 清除密码
    Private Sub 清除密码Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 清除密码QToolStripMenuItem.Click
        ' Same order as the password change; only the Text given to the dialog differs.
        CloseDB()
        密码确认.Text = "清除密码"
        密码确认.ShowDialog()

    End Sub
    '菜单 - 压缩数据库
    Private Sub 压缩数据Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 压缩数据CToolStripMenuItem.Click
        ' The form is hidden and the database released before Access compacts the file. Access
        ' writes a compacted copy to AccessTempDB.mdb. The original goes to the recycle bin, and
        ' the copy is renamed into its place. Sizes are reported in units of 1,000,000 bytes.
        Me.Visible = False '隐藏主窗体
        CloseDB()
        Dim objAccess As New Microsoft.Office.Interop.Access.Application '创建对象
        Try
            Dim newlen As Double
            Dim folder As String
            ' With the ".00" format, 12,345,678 bytes shows as "12.35". A value below one shows
            ' with no leading zero, such as ".50".
            Dim filesize As Double = FileLen(My.Application.Info.DirectoryPath & "\" & AccessDB & ".mdb") / 1000000 '压缩前数据库大小
            folder = Environment.GetFolderPath(Environment.SpecialFolder.Personal) '获取My_Documents的路径
            ' A file already at the temp path is removed first, so the compacted copy can be
            ' written there.
            If File.Exists(My.Application.Info.DirectoryPath & "\AccessTempDB.mdb") Then _
                DeleteToRecycleBin(My.Application.Info.DirectoryPath & "\AccessTempDB.mdb") '删除文件
            Cursor = Cursors.WaitCursor '修改光标形状
            ' The False argument asks for no log file. The original file is left untouched until
            ' this call has produced the copy.
            objAccess.CompactRepair(My.Application.Info.DirectoryPath & "\" & AccessDB & ".mdb", My.Application.Info.DirectoryPath & "\AccessTempDB.mdb", False) '压缩数据库
            objAccess.Quit(Microsoft.Office.Interop.Access.AcQuitOption.acQuitSaveAll)
            ' Clearing the reference after Quit lets the Catch tell whether Access still needs
            ' quitting.
            objAccess = Nothing
            ' The original is removed only after the compacted copy exists. File.Move then gives
            ' the copy the original's name.
            DeleteToRecycleBin(My.Application.Info.DirectoryPath & "\" & AccessDB & ".mdb") '删除文件
            File.Move(My.Application.Info.DirectoryPath & "\AccessTempDB.mdb", My.Application.Info.DirectoryPath & "\" & AccessDB & ".mdb")
            newlen = FileLen(My.Application.Info.DirectoryPath & "\" & AccessDB & ".mdb") / 1000000 '压缩后数据库大小
            Cursor = Cursors.Default
            MsgBox("你将原数据库从" & Format(filesize, ".00") & "M压缩到了" & Format(newlen, ".00") & "M", MsgBoxStyle.OkOnly, "压缩成功")
        Catch ex As Exception
            ' On any failure, Access is quit if it is still held, the cursor is restored and the
            ' message is shown. The form becomes visible again after the Try either way.
            If objAccess IsNot Nothing Then objAccess.Quit(Microsoft.Office.Interop.Access.AcQuitOption.acQuitSaveAll)
            objAccess = Nothing
            Cursor = Cursors.Default
            MsgBox(ex.Message)
        End Try
        Me.Visible = True '显示主窗体
    End Sub
    '使用评价
    Private Sub 使用评价PToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 使用评价PToolStripMenuItem.Click
        '评价软件
        提交评论.Show(Me)

    End Sub

    Private Sub 检查更新_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 检查更新NToolStripMenuItem.Click
        AutoUpDate(NewVerUrl, "All", False, True)
    End Sub

    Private Sub 自动换行ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 自动换行ToolStripMenuItem.Click
        If Not 自动换行ToolStripMenuItem.Checked Then
            ConText.WordWrap = False
        Else
            ConText.WordWrap = True
        End If
    End Sub

    Private Sub 居中对齐ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 居中对齐ToolStripMenuItem.Click
        ConText.SelectionAlignment = HorizontalAlignment.Center
    End Sub

    Private Sub 左对齐ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 左对齐ToolStripMenuItem.Click
        ConText.SelectionAlignment = HorizontalAlignment.Left
    End Sub

    Private Sub 右对齐ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 右对齐ToolStripMenuItem.Click
        ConText.SelectionAlignment = HorizontalAlignment.Right
    End Sub

    Private Sub 作为上标ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 作为上标ToolStripMenuItem.Click
        ' The offset is in pixels: 5 raises the selection above the baseline and -5 lowers it,
        ' without changing the font size.
        ConText.SelectionCharOffset = 5
    End Sub

    Private Sub 作为下标ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 作为下标ToolStripMenuItem.Click
        ConText.SelectionCharOffset = -5
    End Sub

    Private Sub 首行缩进ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 首行缩进ToolStripMenuItem.Click
        ' The paragraph starts 24 pixels in. A hanging indent of -24 puts its following lines back
        ' at the left edge, which gives a first-line indent.
        ConText.SelectionIndent = 24
        ConText.SelectionHangingIndent = -24
    End Sub

    Private Sub 项目符号ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 项目符号ToolStripMenuItem.Click
        ' This only switches bullets on; no entry in this file turns them off.
        ConText.SelectionBullet = True
    End Sub

    Private Sub 加粗字体ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 加粗字体ToolStripMenuItem.Click
        ' The new font carries only this style, so making text bold also removes italic or
        ' underline. Bold plus italic has its own entry. A selection of several fonts has no
        ' SelectionFont and takes the box's font.
        ConText.SelectionFont = New Font(If(ConText.SelectionFont, ConText.Font), FontStyle.Bold)
    End Sub

    Private Sub 斜体字体ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 斜体字体ToolStripMenuItem.Click
        ConText.SelectionFont = New Font(If(ConText.SelectionFont, ConText.Font), FontStyle.Italic)
    End Sub

    Private Sub 加粗倾斜ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 加粗倾斜ToolStripMenuItem.Click
        ConText.SelectionFont = New Font(If(ConText.SelectionFont, ConText.Font), FontStyle.Bold Or FontStyle.Italic)
    End Sub

    Private Sub 加下划线ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 加下划线ToolStripMenuItem.Click
        ConText.SelectionFont = New Font(If(ConText.SelectionFont, ConText.Font), FontStyle.Underline)
    End Sub

    Private Sub 加删除线ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 加删除线ToolStripMenuItem.Click
        ConText.SelectionFont = New Font(If(ConText.SelectionFont, ConText.Font), FontStyle.Strikeout)
    End Sub

    Private Sub 恢复默认ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 恢复默认ToolStripMenuItem.Click
        ' This resets to a fixed 9-point 宋体 rather than to the box's own Font, and it drops every
        ' style.
        ConText.SelectionFont = New Font("宋体", 9, FontStyle.Regular)
    End Sub

    Private Sub 清除颜色ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 清除颜色ToolStripMenuItem.Click
        ' The text becomes black whatever the box's ForeColor is.
        ConText.SelectionColor = Color.Black
    End Sub

    Private Sub 时间ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 时间ToolStripMenuItem.Click
        ' The text replaces the current selection, or goes in at the caret when nothing is
        ' selected. The time uses a 24-hour clock; the date items use a two-digit year and
        ' zero-padded month and day.
        ConText.SelectedText = Format(Now, "HH:mm")
    End Sub

    Private Sub 日期ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 日期ToolStripMenuItem.Click
        ConText.SelectedText = Format(Now, "yy-MM-dd")
    End Sub

    Private Sub 日期时间ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 日期时间ToolStripMenuItem.Click
        ConText.SelectedText = Format(Now, "yy-MM-dd HH:mm")
    End Sub

    Private Sub 自定义图片ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 自定义图片ToolStripMenuItem.Click
        Try
            ' Tab 0 must exist, and the catalogue tree must have a first node for the fallback
            ' selection to work.
            Tab_Tree.SelectTab(0) '转到目录界面，否则更新时左边会变
            If TreeView_Cata.SelectedNode Is Nothing Then TreeView_Cata.SelectedNode = TreeView_Cata.Nodes(0)
            ' Dir returns an empty string for a path that does not exist, so a remembered file
            ' that has gone is cleared before the dialog opens.
            If Dir(OneOpenFileDialog.FileName) = "" Then OneOpenFileDialog.FileName = ""
            OneOpenFileDialog.Title = "插入"
            OneOpenFileDialog.Filter = "图片文件|*.jpg;*.gif;*.png;*.bmp|所有文件|*.*"
            If OneOpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            OpenFile(OneOpenFileDialog.FileName)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region
    '加载历史 
    Private Sub TreeView_Mark_BeforeExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView_Mark.BeforeExpand
        ' The tree is built on demand. Clearing first drops the "NULL" placeholder and any earlier
        ' load, so every expand rebuilds the branch from scratch.
        e.Node.Nodes.Clear()
        If e.Node.Level = 0 Then
            For i As Integer = 0 To 2
                Dim Node_0 As New TreeNode
                ' Nodes for today and the two days before are named with their date as yyyy/MM/dd.
                ' The level-1 query and the Delete key both put this name inside #...# as a date
                ' literal.
                Node_0.Name = Format(DateAdd(DateInterval.Day, 0 - i, Now), "yyyy/MM/dd")
                Select Case i
                    Case 0
                        Node_0.Text = "今天"
                    Case 1
                        Node_0.Text = "昨天"
                    Case 2
                        Node_0.Text = "前天"
                End Select
                ' A placeholder child makes the node show an expand sign before its bookmarks are
                ' loaded.
                Node_0.Nodes.Add("NULL")
                e.Node.Nodes.Add(Node_0)
            Next
            Dim NodeZ As New TreeNode '以前标签或者历史标签
            NodeZ.Text = "更早"
            NodeZ.Name = "更早"
            NodeZ.Nodes.Add("NULL")
            e.Node.Nodes.Add(NodeZ)
        ElseIf e.Node.Level = 1 Then
            Try '读取当日标签列表
                Dim Sql As String
                If e.Node.Name = "更早" Then '读取以前的标签列表
                    ' "更早" takes the rows whose 日期 is three or more days before Access's Date(),
                    ' which starts right after the three day nodes.
                    Sql = "SELECT * FROM 书签 WHERE DATEDIFF('d',日期,Date()) >= 3 ORDER BY 编号 DESC"
                Else
                    Sql = "SELECT * FROM 书签 WHERE 日期 = #" & e.Node.Name & "# ORDER BY 编号 DESC"
                End If
                Dim myAccess As New OleDbConnection(AccessConnectionString)
                myAccess.Open()
                Dim mySDA As New OleDbDataAdapter(Sql, myAccess)
                Dim myDs As New DataSet
                mySDA.Fill(myDs)
                myAccess.Close()
                ' With no rows the node stays empty, because its placeholder was already cleared.
                If myDs.Tables(0).Rows.Count = 0 Then Exit Sub
                ' Rows come newest 编号 first. Each value is converted implicitly, so a null in any
                ' of the four columns throws into the Catch, and the nodes added before it stay in
                ' the tree.
                For l As Integer = 0 To myDs.Tables(0).Rows.Count - 1
                    Dim LinkNode As New TreeNode  '添加节点
                    LinkNode.Name = myDs.Tables(0).Rows(l).Item("节点")
                    LinkNode.Text = myDs.Tables(0).Rows(l).Item("名称")
                    LinkNode.ImageIndex = myDs.Tables(0).Rows(l).Item("图标")
                    LinkNode.SelectedImageIndex = myDs.Tables(0).Rows(l).Item("标记")
                    e.Node.Nodes.Add(LinkNode)
                Next
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sender.Text)
            End Try
        End If
    End Sub

    Private Sub TreeView_Mark_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView_Mark.KeyDown
        ' This acts on TreeView_Mark.SelectedNode, which must be set when Delete is pressed.
        If e.KeyCode = Keys.Delete Then '删除标签树
            If MsgBox("确定删除？", MsgBoxStyle.OkCancel, "警告") = MsgBoxResult.Cancel Then Exit Sub
            Dim LinkStr As String
            ' The first statement removes a single bookmark keyed by this name. For a group node the
            ' second removes the whole group by date, "更早" or "历史".
            LinkStr = TreeView_Mark.SelectedNode.Name
            Try '数据库删除行
                Dim Sql As String
                Sql = "DELETE FROM 书签 WHERE 节点=?"
                Dim myOleDbConnection As New OleDbConnection(AccessConnectionString)
                myOleDbConnection.Open()
                Dim myComm As New OleDbCommand(Sql, myOleDbConnection)
                myComm.Parameters.AddWithValue("?", LinkStr)
                myComm.ExecuteNonQuery()
                myOleDbConnection.Close()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, sender.Text)
            End Try
            ' A bookmark (level 2) has no group to remove, so it is taken off the tree.
            If TreeView_Mark.SelectedNode.Level = 2 Then
                TreeView_Mark.SelectedNode.Remove()
            Else
                Try '数据库删除行
                    Dim Sql As String
                    Select Case LinkStr
                        Case "更早"
                            Sql = "DELETE FROM 书签 WHERE DATEDIFF('d',日期,Date()) >= 3"
                        Case "历史"
                            Sql = "DELETE FROM 书签"
                        Case Else
                            ' Any other name is treated as a day node's date and placed inside
                            ' #...# as a date literal.
                            Sql = "DELETE FROM 书签 WHERE 日期=#" & LinkStr & "#"
                    End Select

                    Dim myOleDbConnection As New OleDbConnection(AccessConnectionString)
                    myOleDbConnection.Open()
                    Dim myComm As New OleDbCommand(Sql, myOleDbConnection)
                    myComm.ExecuteNonQuery()
                    myOleDbConnection.Close()
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, sender.Text)
                End Try
                ' Collapsing a group means the next expand reloads from the database, so removed
                ' entries disappear.
                TreeView_Mark.SelectedNode.Collapse()
            End If
            ' The text box is emptied after every confirmed delete, whatever kind of node was
            ' removed.
            ConText.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Writes one bookmark row, first removing any row with the same 节点, so each link appears once
    ''' and its latest visit sets its date. Each of the steps catches its own error, reports it in
    ''' Status_Tree and lets the next step run. When ImageIndex is 0, the new row's 节点 is then
    ''' replaced by its own 编号.
    ''' </summary>
    Public Sub AddMark(ByVal NodeDate As String, ByVal NodeText As String, ByVal LinkStr As String, ByVal ImageIndex As Integer, ByVal SImageIndex As String)
        Dim IDNum As String = ""
        Try
            Dim Sql As String
            Sql = "DELETE FROM 书签 WHERE 节点=?" '删除已有记录
            Dim myOleDbConnection As New OleDbConnection(AccessConnectionString)
            myOleDbConnection.Open()
            Dim myComm As New OleDbCommand(Sql, myOleDbConnection)
            myComm.Parameters.AddWithValue("?", LinkStr)
            myComm.ExecuteNonQuery()
            myOleDbConnection.Close()
        Catch ex As Exception
            Status_Tree.Text = "记忆记录历史失败！(CODE:ADDMARK)"
        End Try
        Try '数据库添加行
            ' ImageIndex is written into the text as a number; for example, 3 gives
            ' VALUES(?,?,?,3,?). The four placeholders are bound in order to 日期, 名称, 节点 and 标记.
            Dim Sql As String = "INSERT INTO 书签(日期,名称,节点,图标,标记) VALUES(?,?,?," & ImageIndex & ",?)"
            Dim myOleDbConnection As New OleDbConnection(AccessConnectionString)
            myOleDbConnection.Open()
            Dim myComm As New OleDbCommand(Sql, myOleDbConnection)
            myComm.Parameters.AddWithValue("?", NodeDate)
            myComm.Parameters.AddWithValue("?", NodeText)
            myComm.Parameters.AddWithValue("?", LinkStr)
            myComm.Parameters.AddWithValue("?", SImageIndex)
            myComm.ExecuteNonQuery()
            myOleDbConnection.Close()
        Catch ex As Exception
            Status_Tree.Text = "记忆记录历史失败！(CODE:ADDMARK)"
        End Try
        ' Only entries with ImageIndex 0 get their own 编号 as their 节点. For example, a new row
        ' numbered 57 ends with 节点 '57', quoted so that it is stored as text.
        If ImageIndex = 0 Then
            Try '获取ID号
                Dim Sql As String
                Sql = "SELECT * FROM 书签 ORDER BY 编号"
                Dim myOleDbConnection As New OleDbConnection(AccessConnectionString)
                myOleDbConnection.Open()
                Dim mySDA As New OleDbDataAdapter(Sql, myOleDbConnection)
                Dim myDs As New DataSet
                mySDA.Fill(myDs)
                myOleDbConnection.Close()
                ' An empty table returns here, skipping the update.
                If myDs.Tables(0).Rows.Count = 0 Then Exit Sub
                ' Takes the highest 编号, from the last row of the whole table in 编号 order, as the
                ' id of the row just inserted.
                IDNum = myDs.Tables(0).Rows(myDs.Tables(0).Rows.Count - 1).Item("编号")
            Catch ex As Exception
                Status_Tree.Text = "记忆记录历史失败！(CODE:GETID)"
            End Try
            Try '前置ID号
                Dim Sql As String
                Sql = "UPDATE 书签 SET 节点= '" & IDNum & "' WHERE 编号 = " & IDNum
                Dim myOleDbConnection As New OleDbConnection(AccessConnectionString)
                myOleDbConnection.Open()
                Dim myComm As New OleDbCommand(Sql, myOleDbConnection)
                myComm.ExecuteNonQuery()
                myOleDbConnection.Close()
            Catch ex As Exception
                Status_Tree.Text = "记忆记录历史失败！(CODE:UPDATE)"
            End Try
        End If
    End Sub

End Class
