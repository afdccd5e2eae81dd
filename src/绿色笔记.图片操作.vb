' Keeps each tree node's pictures and records in an Access database through OleDb, and handles the
' picture box that shows, pages through and exports them. Every database step opens its own
' connection from AccessConnectionString. Every step catches its own error and reports it in a
' message box, so a failed step does not stop the steps after it. Picture rows in 图库 are tied to a
' node by its 节点 column, and the node's 照片 flag in 记录 is kept alongside them. PicIndex and PicID
' are the shared paging state between clicks on the picture box.
Option Explicit On
Imports System.Web
Imports System.Data.OleDb
Imports System.IO

Partial Public Class 绿色笔记
    Inherits System.Windows.Forms.Form

#Region "树目录"
    ''' <summary>
    ''' Deletes the node's 记录 row, then its bookmarks, then its 图库 pictures, then every child whose
    ''' 目录 equals NodeID, by calling itself once for each child. Children are found through their
    ''' own 目录 column, so deleting the parent row first does not hide them. A non-numeric NodeID
    ''' makes CInt throw in the first step, which is reported, and the later steps still run with
    ''' the string value.
    ''' </summary>
    Public Sub DelNode(NodeID As String) '删除节点
        '先删除图片集内容，再删除目录内容，最后删除自身

        '删除实体
        Try
            Dim comm As String = "DELETE FROM 记录 WHERE 编号=?"
            Dim OleDbConnection1 As New OleDbConnection(AccessConnectionString)
            OleDbConnection1.Open()
            Dim OleDbCommand1 As New OleDbCommand(comm, OleDbConnection1)
            ' 编号 is matched as an integer here, while 书签 and 图库 are matched on the raw string.
            OleDbCommand1.Parameters.AddWithValue("?", CInt(NodeID))
            OleDbCommand1.ExecuteNonQuery()
            OleDbConnection1.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "DelNode")
        End Try
        '删除书签 
        Try
            Dim comm As String = "DELETE FROM 书签 WHERE 节点=?"
            Dim OleDbConnection1 As New OleDbConnection(AccessConnectionString)
            OleDbConnection1.Open()
            Dim OleDbCommand1 As New OleDbCommand(comm, OleDbConnection1)
            OleDbCommand1.Parameters.AddWithValue("?", NodeID)
            OleDbCommand1.ExecuteNonQuery()
            OleDbConnection1.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "DelNodeMark")
        End Try
        '删除图库 
        Try
            Dim comm As String = "DELETE FROM 图库 WHERE 节点=?"
            Dim OleDbConnection1 As New OleDbConnection(AccessConnectionString)
            OleDbConnection1.Open()
            Dim OleDbCommand1 As New OleDbCommand(comm, OleDbConnection1)
            OleDbCommand1.Parameters.AddWithValue("?", NodeID)
            OleDbCommand1.ExecuteNonQuery()
            OleDbConnection1.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "DelNodePic")
        End Try

        '删除子节点
        Try
            Dim comm As String = "SELECT * FROM 记录 WHERE 目录=?"
            Dim OleDbConnection1 As New OleDbConnection(AccessConnectionString)
            OleDbConnection1.Open()
            Dim myAccessDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(comm, OleDbConnection1)
            myAccessDataAdapter.SelectCommand.Parameters.AddWithValue("?", NodeID)
            ' Closing before Fill is harmless because the adapter opens a closed connection itself
            ' and closes it again when done.
            OleDbConnection1.Close()
            Dim DS As DataSet = New DataSet()
            myAccessDataAdapter.Fill(DS)

            ' A leaf node ends the recursion here, so the progress bar is only touched when there
            ' are children.
            If DS.Tables(0).Rows.Count = 0 Then Exit Sub
            进度ToolStripProgressBar.Maximum = DS.Tables(0).Rows.Count - 1
            Me.Refresh()
            For i As Integer = 0 To DS.Tables(0).Rows.Count - 1
                ' The guard keeps Value within the bar's range, since assigning a Value above
                ' Maximum would throw.
                If i <= 进度ToolStripProgressBar.Maximum Then
                    进度ToolStripProgressBar.Value = i
                End If
                DelNode(CStr(DS.Tables(0).Rows(i).Item("编号")))
            Next
        Catch ex As Exception
            MsgBox(ex.Message, , "DelNodeChild")
        End Try

    End Sub
#End Region
#Region "分割记录"
    Private Sub 分割记录FToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 分割记录FToolStripMenuItem.Click '功能转移
        ' Splitting only applies in record mode, which is tab index 0.
        If Tab_Tree.SelectedIndex <> 0 Then  '判定是记录模式
            Exit Sub
        End If
        分割文本.Show(Me)
    End Sub
#End Region
End Class

Partial Public Class 绿色笔记
#Region "图片操作"
    ''' <summary>
    ''' PicIndex keeps its value between clicks and is not reset here when another node is selected.
    ''' </summary>
    Dim PicIndex As Integer '导航图片的索引
    Dim PicID As Integer '导航图片的标识
    Private Sub PictureNode_DragEnter(sender As Object, e As DragEventArgs) Handles PictureNode.DragEnter '将文件拖到节点就添加照片
        ' Move is allowed on entry so that the drop event fires at all.
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub PictureNode_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles PictureNode.DragDrop
        Try
            ' Data that is not a file list yields Nothing, and the drop is then ignored.
            Dim FileList As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            If FileList Is Nothing Then
                e.Effect = DragDropEffects.Move
                Exit Sub
            End If
            e.Effect = DragDropEffects.None  ''覆盖去除移动图片的效果
            ' Pictures go to the node selected in the tree, not to a node under the drop point.
            AddPic(FileList, TreeView_Cata.SelectedNode.Name)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub 添加照片AP_Click(sender As Object, e As EventArgs) Handles 添加照片AToolStripMenuItem.Click '节点照片处理代码
        ' Dir returns an empty string when the last chosen file no longer exists, so the stale
        ' name is cleared before the dialog opens.
        If Dir(OneOpenFileDialog.FileName) = "" Then OneOpenFileDialog.FileName = ""
        OneOpenFileDialog.Title = "打开"
        OneOpenFileDialog.Multiselect = True
        OneOpenFileDialog.Filter = "图片文件|*.jpg;*.gif;*.png;*.bmp|所有文件|*.*"
        If OneOpenFileDialog.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            内容ToolStripProgressBar.Width = Status_ConText.Width '￣ワ￣ 进度条的宽度
            总字数ToolStripStatusLabel.Visible = False
            内容ToolStripProgressBar.Visible = True
            Me.Refresh()
            ' Several files may be chosen at once, and AddPic advances 内容ToolStripProgressBar once
            ' for each file.
            AddPic(OneOpenFileDialog.FileNames, TreeView_Cata.SelectedNode.Name)
            内容ToolStripProgressBar.Value = 0
            总字数ToolStripStatusLabel.Visible = True
            内容ToolStripProgressBar.Visible = False
        End If
        保存SToolStripButton_Click(sender, e)
        ' The save and the reload run even when the dialog was cancelled.
        ReadNode(TreeView_Cata.SelectedNode.Name)
    End Sub
    ''' <summary>
    ''' Inserts one 图库 row for each path, each in its own connection, and then sets 照片=1 on the
    ''' node. A file that cannot be read is reported and skipped, and the flag is still set
    ''' afterwards. For three files the bar runs 0, 1, 2 with Maximum 2.
    ''' </summary>
    Public Sub AddPic(FileName() As String, NodeID As String) '添加照片，每个节点允许有多个照片
        内容ToolStripProgressBar.Maximum = FileName.Count - 1
        Me.Refresh()
        For i As Integer = 0 To FileName.Count - 1
            If i <= 内容ToolStripProgressBar.Maximum Then 内容ToolStripProgressBar.Value = i
            Try
                Using OleDbConnection1 As New OleDbConnection(AccessConnectionString)
                    OleDbConnection1.Open()
                    Dim Source As String = FileName(i)
                    Dim b() As Byte

                    b = My.Computer.FileSystem.ReadAllBytes(Source)

                    Dim comm As String = "INSERT INTO 图库(节点,图片) VALUES(?,?)"
                    Dim cmdOleDb As New OleDbCommand(comm, OleDbConnection1)
                    cmdOleDb.Parameters.AddWithValue("?", NodeID)
                    ' The blob parameter is added without a type, so OleDb infers it from the byte
                    ' array assigned next.
                    cmdOleDb.Parameters.Add(New OleDbParameter)
                    cmdOleDb.Parameters(1).Value = b
                    cmdOleDb.ExecuteNonQuery()
                End Using
            Catch ex As Exception
                MsgBox(ex.Message, , "AddPic")
            End Try
        Next          '写入
        '修改节点为包含图片
        Try
            Dim comm As String = "UPDATE 记录 SET 照片=1 WHERE 编号=?"
            Dim OleDbConnection1 As New OleDbConnection(AccessConnectionString)
            OleDbConnection1.Open()
            Dim OleDbCommand1 As New OleDbCommand(comm, OleDbConnection1)
            OleDbCommand1.Parameters.AddWithValue("?", CInt(NodeID))
            OleDbCommand1.ExecuteNonQuery()
            OleDbConnection1.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "AddPic")
        End Try

    End Sub
    ''' <summary>
    ''' Only clears the node's 照片 flag. The 图库 rows are left in place, unlike 清除照片DP_Click.
    ''' </summary>
    Public Sub DelPic(NodeID As String)  '根据指定节点移除照片
        Try
            Dim comm As String = "UPDATE 记录 SET 照片=0 WHERE 编号=?"
            Dim OleDbConnection1 As New OleDbConnection(AccessConnectionString)
            OleDbConnection1.Open()
            Dim OleDbCommand1 As New OleDbCommand(comm, OleDbConnection1)
            OleDbCommand1.Parameters.AddWithValue("?", CInt(NodeID))
            OleDbCommand1.ExecuteNonQuery()
            OleDbConnection1.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "DelPic")
        End Try
    End Sub
    Private Sub 清除照片DP_Click(sender As Object, e As EventArgs) Handles 清除照片DToolStripMenuItem.Click
        ' Pressing Cancel leaves both tables untouched.
        If MsgBox("确定删除？", MsgBoxStyle.OkCancel, "警告") = MsgBoxResult.Cancel Then Exit Sub
        Dim NodeID As String = TreeView_Cata.SelectedNode.Name
        ' Rows are removed first and the flag cleared second, and ReadNode then shows the emptied
        ' node.
        Try
            Dim comm As String = "DELETE FROM 图库 WHERE 节点=?"
            Dim OleDbConnection1 As New OleDbConnection(AccessConnectionString)
            OleDbConnection1.Open()
            Dim OleDbCommand1 As New OleDbCommand(comm, OleDbConnection1)
            OleDbCommand1.Parameters.AddWithValue("?", NodeID)
            OleDbCommand1.ExecuteNonQuery()
            OleDbConnection1.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , sender.Text)
        End Try
        Try
            Dim comm As String = "UPDATE 记录 SET 照片=0 WHERE 编号=?"
            Dim OleDbConnection1 As New OleDbConnection(AccessConnectionString)
            OleDbConnection1.Open()
            Dim OleDbCommand1 As New OleDbCommand(comm, OleDbConnection1)
            OleDbCommand1.Parameters.AddWithValue("?", CInt(NodeID))
            OleDbCommand1.ExecuteNonQuery()
            OleDbConnection1.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , sender.Text)
        End Try
        ReadNode(NodeID)
    End Sub

    Private Sub PictureNode_Click(sender As Object, e As EventArgs) Handles PictureNode.Click '节点浏览图片
        Dim NodeID As String = TreeView_Cata.SelectedNode.Name
        ' The cursor set in PictureNode_MouseMove decides the direction. PanWest moves forward
        ' through the rows and PanEast moves back, and each click reloads the node's pictures from
        ' the database.
        If CType(sender.Cursor, Cursor) = Cursors.PanWest Then
            Try
                Dim comm As String = "SELECT * FROM 图库 WHERE 节点=?"
                Dim OleDbConnection1 As New OleDbConnection(AccessConnectionString)
                OleDbConnection1.Open()
                Dim myAccessDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(comm, OleDbConnection1)
                myAccessDataAdapter.SelectCommand.Parameters.AddWithValue("?", NodeID)
                Dim DS As DataSet = New DataSet()
                myAccessDataAdapter.Fill(DS)
                OleDbConnection1.Close()
                If DS.Tables(0).Rows.Count = 0 Then Exit Sub
                ' The index wraps at the end. With 3 pictures and PicIndex 2, it becomes 3, which
                ' equals the count, so it wraps to 0.
                PicIndex = PicIndex + 1
                If PicIndex = DS.Tables(0).Rows.Count Then PicIndex = 0
                ' PicID keeps the 编号 of the row now shown.
                PicID = CInt(DS.Tables(0).Rows(PicIndex).Item("编号")) '记录编号
                Dim bin As Object
                bin = DS.Tables(0).Rows(PicIndex).Item("图片")
                ' The stored bytes are decoded straight from memory, and the PictureBox keeps the
                ' resulting image.
                PictureNode.Image = Image.FromStream(New MemoryStream(CType(bin, Byte()), True), True)
            Catch ex As Exception
                MsgBox(ex.Message, , sender.Text)
            End Try
        ElseIf CType(sender.Cursor, Cursor) = Cursors.PanEast Then
            Try
                Dim comm As String = "SELECT * FROM 图库 WHERE 节点=?"
                Dim OleDbConnection1 As New OleDbConnection(AccessConnectionString)
                OleDbConnection1.Open()
                Dim myAccessDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(comm, OleDbConnection1)
                myAccessDataAdapter.SelectCommand.Parameters.AddWithValue("?", NodeID)
                Dim DS As DataSet = New DataSet()
                myAccessDataAdapter.Fill(DS)
                OleDbConnection1.Close()
                If DS.Tables(0).Rows.Count = 0 Then Exit Sub

                '获取下一张
                PicIndex = PicIndex - 1
                ' Wraps backward. With 3 pictures and PicIndex 0, it becomes -1, and so it is set
                ' to 2.
                If PicIndex < 0 Then PicIndex = DS.Tables(0).Rows.Count - 1
                PicID = CInt(DS.Tables(0).Rows(PicIndex).Item("编号")) '记录编号

                Dim bin As Object

                bin = DS.Tables(0).Rows(PicIndex).Item("图片")
                PictureNode.Image = Image.FromStream(New MemoryStream(CType(bin, Byte()), True), True)
            Catch ex As Exception
                MsgBox(ex.Message, , sender.Text)
            End Try
        End If
        ' Runs after every click, including clicks in the middle third and clicks that found no
        ' pictures.
        Me.SetProcessWorkingSetSize()
    End Sub
    Private Sub PictureNode_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureNode.MouseMove
        ' While the left button is held the cursor is left as it is, so a drag does not switch the
        ' paging direction.
        If e.Button() = Windows.Forms.MouseButtons.Left Then Exit Sub ''''编辑器，然后按住左键不能拖动
        ' When the picture box is larger than the panel, the cursor zones are not updated.
        If (PictureNode.Width > ConBoder.Panel2.Width) Or (PictureNode.Height > ConBoder.Panel2.Height) Then Exit Sub '' 大于显示时直接跳过，小于时需要检查鼠标不在中央附近
        ' The width is split into thirds. For a width of 300, x below 100 pages one way, x above
        ' 200 pages the other, and the middle shows the default cursor.
        If e.X < sender.width / 3 Then
            sender.Cursor = Cursors.PanWest
        ElseIf e.X > 2 * (sender.width) / 3 Then
            sender.Cursor = Cursors.PanEast
        Else
            sender.Cursor = Cursors.Default
        End If
    End Sub
    '保存缩放情况
    Private Sub 自动缩放AS_Click(sender As Object, e As EventArgs) Handles 自动缩放ZToolStripMenuItem.Click
        ' Both branches reset the box to fill Panel2. Only the SizeMode differs, Zoom when checked
        ' and CenterImage when not.
        If 自动缩放ZToolStripMenuItem.Checked Then
            PictureNode.SizeMode = PictureBoxSizeMode.Zoom
            PictureNode.Top = 0
            PictureNode.Left = 0
            PictureNode.Height = ConBoder.Panel2.Height
            PictureNode.Width = ConBoder.Panel2.Width
        Else
            PictureNode.SizeMode = PictureBoxSizeMode.CenterImage
            PictureNode.Top = 0
            PictureNode.Left = 0
            PictureNode.Height = ConBoder.Panel2.Height
            PictureNode.Width = ConBoder.Panel2.Width

        End If
        Try
            ' The layout change above happens in any mode, but the choice is stored on the node
            ' only in record mode.
            If Tab_Tree.SelectedIndex <> 0 Then '判定是记录模式
                Exit Sub
            End If
            Dim NodeID As String = TreeView_Cata.SelectedNode.Name
            Dim comm As String
            ' The stored value follows the SizeMode just applied, so it matches the menu check.
            If PictureNode.SizeMode = PictureBoxSizeMode.Zoom Then
                comm = "UPDATE 记录 SET 自动缩放=True WHERE 编号=?"
            Else
                comm = "UPDATE 记录 SET 自动缩放=False WHERE 编号=?"
            End If
            Dim OleDbConnection1 As New OleDbConnection(AccessConnectionString)
            OleDbConnection1.Open()
            Dim OleDbCommand1 As New OleDbCommand(comm, OleDbConnection1)
            OleDbCommand1.Parameters.AddWithValue("?", CInt(NodeID))
            OleDbCommand1.ExecuteNonQuery()
            OleDbConnection1.Close()
        Catch ex As Exception
            MsgBox("保存图片出错" & vbCrLf & "信息：" & ex.Message, , "保存")
        End Try
    End Sub
    Private Sub 导出图片EP_Click(sender As Object, e As EventArgs) Handles 导出图片EToolStripMenuItem.Click '导出图片
        Try
            ' The node title is stripped of characters that are not allowed in a file name before
            ' it is used as the default name.
            OneSaveFileDialog.FileName = CheckPath(TreeView_Cata.SelectedNode.Text)
            OneSaveFileDialog.Title = "保存"
            OneSaveFileDialog.Filter = "图片文件|*.jpg;*.gif;*.png;*.bmp|所有文件|*.*"
            If OneSaveFileDialog.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                ' A node with no picture shown leaves Image as Nothing, and the resulting
                ' exception is reported by the Catch.
                PictureNode.Image.Save(OneSaveFileDialog.FileName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Removes each of the nine characters that Windows forbids in file names. Spaces and other
    ''' text are kept, so "a/b:c?" becomes "abc". An empty title gives an empty name.
    ''' </summary>
    Public Function CheckPath(FileNameStr As String) As String '检查文件名是否合法 ：/ \ : * ? " < > |
        FileNameStr = FileNameStr.Replace("/", "")
        FileNameStr = FileNameStr.Replace("\", "")
        FileNameStr = FileNameStr.Replace(":", "")
        FileNameStr = FileNameStr.Replace("?", "")
        FileNameStr = FileNameStr.Replace("*", "")
        FileNameStr = FileNameStr.Replace("|", "")
        FileNameStr = FileNameStr.Replace("<", "")
        FileNameStr = FileNameStr.Replace(">", "")
        FileNameStr = FileNameStr.Replace("""", "")
        Return FileNameStr
    End Function
    Private Sub 全部导出AP_Click(sender As Object, e As EventArgs) Handles 全部导出AToolStripMenuItem.Click '导出图库所有图片—
        Try
            OneFolderBrowser.RootFolder = Environment.SpecialFolder.Desktop
            OneFolderBrowser.ShowNewFolderButton = True
            OneFolderBrowser.Description = "选择保存的路径"
            If OneFolderBrowser.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                Dim SavePath As String = OneFolderBrowser.SelectedPath
                Try
                    Dim NodeID As String = TreeView_Cata.SelectedNode.Name
                    Dim Comm As String = "SELECT * FROM 图库 WHERE 节点=?"
                    Dim OleDbConnection1 = New OleDbConnection(AccessConnectionString)
                    OleDbConnection1.Open()
                    Dim myAccessDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(Comm, OleDbConnection1)
                    myAccessDataAdapter.SelectCommand.Parameters.AddWithValue("?", NodeID)
                    ' The connection is closed before Fill, and Fill reopens it for the query.
                    OleDbConnection1.Close()
                    Dim DS As New DataSet
                    myAccessDataAdapter.Fill(DS)
                    内容ToolStripProgressBar.Width = Status_ConText.Width '￣ワ￣ 进度条的宽度
                    总字数ToolStripStatusLabel.Visible = False
                    内容ToolStripProgressBar.Visible = True
                    Me.Refresh()
                    ' With no rows, the status label is restored before leaving, so the bar does
                    ' not stay visible.
                    If DS.Tables(0).Rows.Count = 0 Then 总字数ToolStripStatusLabel.Visible = True : 内容ToolStripProgressBar.Visible = False : Exit Sub
                    内容ToolStripProgressBar.Maximum = DS.Tables(0).Rows.Count - 1
                    For i As Integer = 0 To DS.Tables(0).Rows.Count - 1
                        If i <= 内容ToolStripProgressBar.Maximum Then 内容ToolStripProgressBar.Value = i
                        Dim bin As Object = DS.Tables(0).Rows(i).Item("图片")
                        Dim t As Image = Image.FromStream(New MemoryStream(CType(bin, Byte()), True), True)
                        ' Files are named from the node title plus the row position, for example
                        ' Trip0.jpg and Trip1.jpg. The .jpg suffix does not change the format
                        ' written. Image.Save takes its path as it is, so it is joined with Path.Combine.
                        t.Save(Path.Combine(SavePath, CheckPath(TreeView_Cata.SelectedNode.Text) & i & ".jpg"))
                        ' Each image is disposed right after it is saved, so only one decoded
                        ' picture is held at a time.
                        t.Dispose()
                    Next
                    内容ToolStripProgressBar.Value = 0
                    总字数ToolStripStatusLabel.Visible = True
                    内容ToolStripProgressBar.Visible = False
                Catch ex As Exception
                    MsgBox(ex.Message, , sender.Text)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Exports every row of 图库, whatever node it belongs to. The files are still named after the
    ''' selected node's title plus the row position, so two nodes with two pictures each give the
    ''' title followed by 0 to 3.
    ''' </summary>
    Private Sub 导出图库AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 导出图库AToolStripMenuItem.Click
        Try
            OneFolderBrowser.RootFolder = Environment.SpecialFolder.Desktop
            OneFolderBrowser.ShowNewFolderButton = True
            OneFolderBrowser.Description = "选择保存的路径"
            If OneFolderBrowser.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                Dim SavePath As String = OneFolderBrowser.SelectedPath
                Try
                    Dim NodeID As String = TreeView_Cata.SelectedNode.Name

                    Dim Comm As String = "SELECT * FROM 图库"
                    Dim OleDbConnection1 = New OleDbConnection(AccessConnectionString)
                    OleDbConnection1.Open()
                    Dim myAccessDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(Comm, OleDbConnection1)
                    ' As in 全部导出AP_Click, Fill reopens the connection.
                    OleDbConnection1.Close()
                    Dim DS As New DataSet
                    myAccessDataAdapter.Fill(DS)
                    内容ToolStripProgressBar.Width = Status_ConText.Width '￣ワ￣ 进度条的宽度
                    总字数ToolStripStatusLabel.Visible = False
                    内容ToolStripProgressBar.Visible = True
                    Me.Refresh()
                    ' An empty gallery restores the status label and ends without writing files.
                    If DS.Tables(0).Rows.Count = 0 Then 总字数ToolStripStatusLabel.Visible = True : 内容ToolStripProgressBar.Visible = False : Exit Sub
                    内容ToolStripProgressBar.Maximum = DS.Tables(0).Rows.Count - 1
                    For i As Integer = 0 To DS.Tables(0).Rows.Count - 1
                        If i <= 内容ToolStripProgressBar.Maximum Then 内容ToolStripProgressBar.Value = i
                        Dim bin As Object = DS.Tables(0).Rows(i).Item("图片")
                        Dim t As Image = Image.FromStream(New MemoryStream(CType(bin, Byte()), True), True)
                        ' Files in the chosen folder that already have these names are overwritten
                        ' by Image.Save.
                        t.Save(Path.Combine(SavePath, CheckPath(TreeView_Cata.SelectedNode.Text) & i & ".jpg"))
                        t.Dispose()
                    Next
                    内容ToolStripProgressBar.Value = 0
                    总字数ToolStripStatusLabel.Visible = True
                    内容ToolStripProgressBar.Visible = False
                Catch ex As Exception
                    MsgBox(ex.Message, , sender.Text)
                End Try
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' This menu item opens the same file dialog and follows the same add, save and reload path as
    ''' 添加照片AP_Click.
    ''' </summary>
    Private Sub 添加图片AT_Click(sender As Object, e As EventArgs) Handles 添加图片TToolStripMenuItem.Click
        添加照片AP_Click(sender, e)
    End Sub

End Class
