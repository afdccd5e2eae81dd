' The form is the main window of a note program that keeps each note as RTF in the 记录 table of an
' OLE DB database, matching each row's 编号 to a catalogue tree node's Name. On load it connects to
' the database, runs the password steps, and restores window size, splitter, selected node, caret
' and TopMost from registry settings. Tab_Tree switches between the catalogue (0), search results
' (1) and marks (2), and only tab 0 can be saved. Edits in ConText enable the save button and
' start Timer_AutoSave, whose tick runs the same save handler. OpenFile, SaveFile and ExText move
' note text to and from files, and deletion goes through DelNode.
Option Explicit On
Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports System.Text
Partial Public Class 绿色笔记
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Start page read from the "MyPage" config key and handed to GetUrl during load.
    ''' </summary>
    Dim MyPage As String
    ''' <summary>
    ''' The dialogs are fields rather than locals, so they keep their last file name or folder
    ''' between uses, which the open handler relies on.
    ''' </summary>
    Dim OneOpenFileDialog As New OpenFileDialog
    Dim OneFontDialog As New FontDialog
    Dim OneSaveFileDialog As New SaveFileDialog
    Dim OneFolderBrowser As New FolderBrowserDialog
    ''' <summary>
    ''' Format-painter state: captured by the 格式刷 click and applied on the next mouse-up in ConText.
    ''' </summary>
    Dim TempFont As Font
    Dim TempColor As Color

    ''' <summary>
    ''' When RunningInstance reports another copy, a VBScript is written that sends an F4 keystroke
    ''' and then deletes its own file. The script is launched, and End stops this process at once.
    ''' </summary>
    Private Sub Form_GetKill_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load '删除多实例
        If RunningInstance() Then
            Dim FilePath As String
            Dim IniStr As String
            IniStr = "Dim WshShell" & vbCrLf & _
           "Set WshShell = WScript.CreateObject(""wscript.shell"") " & vbCrLf & _
           "  WshShell.SendKeys( ""{F4}"")" & vbCrLf & _
            "Set ObjFSO = CreateObject(""Scripting.FileSystemObject"")" & vbCrLf & _
           "ObjFSO.DeleteFile Wscript.ScriptFullName"
            ' The script goes to the user's Templates folder, and append=False overwrites any
            ' leftover copy.
            FilePath = (Environment.GetFolderPath(Environment.SpecialFolder.Templates) & "\Temp.vbs")
            FileIO.FileSystem.WriteAllText(FilePath, IniStr, False, System.Text.Encoding.Default)
            ' Starting a .vbs path relies on the shell's file association to run it with the
            ' script host.
            Process.Start(FilePath)
            End
        End If
    End Sub
    ''' <summary>
    ''' Order matters: the database list and password checks run before config values and note
    ''' content are read. Any exception shows a message and the help dialog, then ends the program.
    ''' </summary>
    Sub Main_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            GetAllDB()
            PassWordTest()
            PassWordCheck()
            MyPage = ReadCfg("MyPage")
            NewVerUrl = ReadCfg("NewVerUrl")
            Call GetUrl(MyPage) '获取数据库启动页面
            Notify_隐藏窗口.Checked = False '标记窗口隐藏未启用
            NotifyIcon_Key.Visible = True '专门显示的托盘图标
            PictureNode.AllowDrop = True '允许将图片放入文本

            ' Val turns the stored string into a number, and missing keys fall back to 800×600.
            Me.Height = Val(GetSetting("MyNote", "FormSize", "Height", "600"))
            Me.Width = Val(GetSetting("MyNote", "FormSize", "Width", "800"))
            ' The default is the control's current height, so the first run keeps the designer
            ' layout; the stored string is converted to Integer implicitly.
            ConBoder.SplitterDistance = GetSetting("MyNote", "PicNode", "Height", ConBoder.Height) '获取保存尺寸
            Me.Refresh()

            ' Selecting tab 2 and then tab 0 fires SelectedIndexChanged twice: it refreshes the
            ' mark tree's root, then loads the selected catalogue note if one exists.
            Tab_Tree.SelectedIndex = 2 '默认弹出目录
            Tab_Tree.SelectedIndex = 0
            TreeView_Cata.Sort() '创建开始节点
            ' A placeholder child gives the root something to expand before its real children are
            ' present.
            TreeView_Cata.Nodes(0).Nodes.Add("NULL")
            TreeView_Cata.Nodes(0).Expand()

            Dim FindNodeStr As String
            ' With no saved node the root is selected, as Windows' tree view does when it takes the focus.
            FindNodeStr = GetSetting("MyNote", "TreeNode", "Selected", "烂笔头")
            FindNode(FindNodeStr) '获取保存节点

            ' The caret offset is stored as a string and implicitly converted; "0" puts it at the
            ' start.
            ConText.SelectionStart = GetSetting("MyNote", "TextMark", "LastText", "0")
            ' The string converts to Boolean, so the default "0" means False.
            TopMost = GetSetting("MyNote", "FormTop", "TopMost", "0")
            ' The handler is attached last, so index changes made to Com_DB earlier in loading do
            ' not trigger it.
            AddHandler Com_DB.SelectedIndexChanged, AddressOf Com_DB_SelectedIndexChanged
        Catch ex As Exception
            MsgBox("请尝试重新运行程序,或联系作者。", MsgBoxStyle.Information, "出错了")
            帮助信息.ShowDialog()
            End
        End Try

    End Sub
    ''' <summary>
    ''' Settings are saved and the tray icon is hidden before End, because End skips normal form
    ''' closing. The current note is saved in between.
    ''' </summary>
    Private Sub 退出XToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出XToolStripMenuItem.Click
        SaveReg()
        NotifyIcon_Key.Visible = False
        保存SToolStripButton_Click(sender, e)
        End
    End Sub

    ''' <summary>
    ''' The dialog is seeded with the selection's font and colour. HideSelection=False keeps the
    ''' selection highlighted while the dialog has focus.
    ''' </summary>
    Private Sub 格式字体_ToolStrip_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 格式字体ToolStripButton.ButtonClick, 字体格式WCToolStripMenuItem.Click
        ConText.HideSelection = False
        OneFontDialog.ShowColor = True
        OneFontDialog.Font = ConText.SelectionFont
        OneFontDialog.Color = ConText.SelectionColor
        If OneFontDialog.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            ConText.SelectionFont = OneFontDialog.Font
            ConText.SelectionColor = OneFontDialog.Color
        End If
    End Sub

    ''' <summary>
    ''' 段落格式 is shown modeless, so the selection must stay visible while it is open.
    ''' </summary>
    Private Sub 段落格式_ToolStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 段落格式ToolStripButton.ButtonClick, 段落格式GCToolStripMenuItem.Click
        ConText.HideSelection = False
        段落格式.Show()
    End Sub
    Private Sub 帮助LToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 帮助LToolStripButton.Click
        帮助信息.ShowDialog()
    End Sub
    ''' <summary>
    ''' A drop without a file list returns early. When several files are dropped, only the first is
    ''' opened.
    ''' </summary>
    Private Sub ConText_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ConText.DragDrop '拖动文件到文本框执行事件
        Try
            Dim FileList As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            If FileList Is Nothing Then
                e.Effect = DragDropEffects.Move
                Exit Sub
            End If
            e.Effect = DragDropEffects.None
            OpenFile(FileList(0))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub ConText_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles ConText.LinkClicked
        ' The link text is passed to the shell, which opens it with the default handler for that
        ' kind of link.
        Process.Start(e.LinkText) '点击文章中的连接时打开网页
    End Sub
    ''' <summary>
    ''' Saves in two separate updates: first PictureNode's zoom mode as 自动缩放, then ConText.Rtf as
    ''' 文本, both keyed by CDbl of the node Name. Nothing is written when no node is selected, when
    ''' the search or mark tab is active, or when the root node "烂笔头" is selected.
    ''' </summary>
    Private Sub 保存SToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存SToolStripButton.Click, 保存SToolStripMenuItem.Click
        If TreeView_Cata.SelectedNode Is Nothing Then Exit Sub
        If Tab_Tree.SelectedIndex <> 0 Or TreeView_Cata.SelectedNode.Name = "烂笔头" Then
            总字数ToolStripStatusLabel.Text = "不可编辑！"
            Exit Sub
        End If
        ' A red status label blocks saving entirely; the colour is set outside this file.
        If 总字数ToolStripStatusLabel.ForeColor = Color.Red Then Exit Sub
        Dim SaveStr As String
        Try '数据库设置图片零时储存的默认缩放状态
            Dim AccessCmd As OleDbCommand
            Dim SaveCon As OleDbConnection
            ' The zoom flag is written even when the save button is disabled, because that check
            ' comes only in the second block.
            If PictureNode.SizeMode = PictureBoxSizeMode.Zoom Then
                SaveStr = "UPDATE 记录 SET 自动缩放=True WHERE 编号=?"
            Else
                SaveStr = "UPDATE 记录 SET 自动缩放=False WHERE 编号=?"
            End If
            SaveCon = New OleDbConnection(AccessConnectionString)
            Using SaveCon
                SaveCon.Open()
                AccessCmd = New OleDbCommand(SaveStr, SaveCon)
                AccessCmd.Parameters.Add("?", OleDbType.Double).Value = CDbl(TreeView_Cata.SelectedNode.Name)
                AccessCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' The auto-save timer is a sender with no Text, so the title is fixed.
            MsgBox(ex.Message, , "保存")
        End Try
        Try '保存文本内容
            ' A disabled button means no edit since the last load or save. Exit Sub here also
            ' skips the "已保存！" status update.
            If 保存SToolStripButton.Enabled = False Then Exit Sub
            Dim SaveCon As OleDbConnection
            SaveCon = New OleDbConnection(AccessConnectionString)
            Using SaveCon
                SaveCon.Open()
                SaveStr = "UPDATE 记录 SET 文本=? WHERE 编号=?"
                Dim AccessCmd As New OleDbCommand(SaveStr, SaveCon)
                ' OleDb binds "?" placeholders by position, so the text parameter must be added
                ' before the 编号 parameter.
                AccessCmd.Parameters.Add(New OleDbParameter)
                AccessCmd.Parameters(0).Value = ConText.Rtf
                AccessCmd.Parameters.Add("?", OleDbType.Double).Value = CDbl(TreeView_Cata.SelectedNode.Name)
                AccessCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' The note stays unsaved: the status and the save button are left as they are.
            MsgBox(ex.Message, , "保存")
            Exit Sub
        End Try
        总字数ToolStripStatusLabel.Text = "已保存！"
        保存SToolStripButton.Enabled = False
    End Sub
    ''' <summary>
    ''' The selection is collapsed to the caret first, so the captured colour and font are those at
    ''' the caret position.
    ''' </summary>
    Private Sub 格式刷_ToolStrip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 格式刷ToolStripButton.Click
        ConText.SelectionLength = 0
        TempColor = ConText.SelectionColor
        TempFont = ConText.SelectionFont
    End Sub
    ''' <summary>
    ''' If the brush button is checked, the selection just made with the mouse takes the captured
    ''' format. The button is then unchecked, so each pick applies once.
    ''' </summary>
    Private Sub ConText_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ConText.MouseUp
        If 格式刷ToolStripButton.Checked = True Then
            ConText.SelectionColor = TempColor
            ConText.SelectionFont = TempFont
            格式刷ToolStripButton.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' The status becomes "自动保存！" only when the save reached its success line. The timer is then
    ''' stopped until the next edit restarts it.
    ''' </summary>
    Private Sub AutoSave_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_AutoSave.Tick
        保存SToolStripButton_Click(sender, e)
        If 总字数ToolStripStatusLabel.Text = "已保存！" Then 总字数ToolStripStatusLabel.Text = "自动保存！"
        Timer_AutoSave.Enabled = False
    End Sub
    ''' <summary>
    ''' Format "Standard" adds group separators and two decimals, and Left drops the last three
    ''' characters. For example, a length of 12345 gives "12,345.00" and then "12,345".
    ''' </summary>
    Private Sub ConText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConText.TextChanged
        If Tab_Tree.SelectedIndex = 0 Then
            保存SToolStripButton.Enabled = True
        End If
        总字数ToolStripStatusLabel.Text = "总字数:" & Strings.Left(Format(ConText.Text.Length, "Standard"), Format(ConText.Text.Length, "Standard").Length - 3)
        ' Setting Enabled only when it is off means later edits do not restart the interval, so
        ' the save comes one interval after the first unsaved edit.
        If Timer_AutoSave.Enabled = False Then Timer_AutoSave.Enabled = True
    End Sub
    ''' <summary>
    ''' The extension is lowercased, so ".RTF" also saves as RTF. Any other extension writes plain
    ''' text in the system default ANSI encoding.
    ''' </summary>
    Sub SaveFile(ByVal FileName As String) '保存
        Try
            Me.Cursor = Cursors.WaitCursor
            Try
                Select Case IO.Path.GetExtension(FileName).ToLower
                    Case ".rtf"
                        ConText.SaveFile(FileName)
                    Case Else
                        ' RichTextBox text uses LF line breaks; replacing them with CRLF gives
                        ' Windows-style lines in the text file.
                        IO.File.WriteAllText(FileName, ConText.Text.Replace(vbLf, vbCrLf), System.Text.Encoding.Default)
                End Select
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' An .rtf file replaces the content. A known image type is pasted at the caret. Anything else
    ''' is read as default-encoding text and replaces the content, dropping all formatting.
    ''' </summary>
    Sub OpenFile(ByVal FileName As String) '打开
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim Extension As String
            Extension = IO.Path.GetExtension(FileName).ToLower
            If Extension = ".rtf" Then
                ConText.LoadFile(FileName)
                ' Mono's RichTextBox raises no TextChanged for LoadFile, so the change is marked here.
                ConText_TextChanged(ConText, EventArgs.Empty)
            Else
                ' InStr returns a positive position when found; for example, ".png" is found at 9.
                ' The empty-extension test is needed because InStr reports a match for an empty
                ' search string.
                If Extension <> "" AndAlso InStr(".bmp.jpg.png.gif", Extension) Then
                    Try
                        Dim TempImage As Image = Image.FromFile(FileName)
                        ' The clipboard carries the image into the paste and is cleared
                        ' afterwards, so its earlier contents do not survive.
                        Clipboard.SetDataObject(TempImage)
                        Dim Format As DataFormats.Format = DataFormats.GetFormat(DataFormats.Bitmap)
                        ConText.Paste(Format)
                        ' Image.FromFile keeps the file open until the image is disposed.
                        TempImage.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                    Clipboard.Clear()
                Else
                    ConText.Text = IO.File.ReadAllText(FileName, System.Text.Encoding.Default)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub 粘贴VCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 粘贴PToolStripMenuItem.Click, 粘贴PCToolStripMenuItem.Click, 粘贴PToolStripButton.Click
        ConText.Paste()
    End Sub
    ''' <summary>
    ''' Only the clipboard's plain text replaces the selection, so pasted formatting is dropped.
    ''' </summary>
    Private Sub 粘贴文本_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 粘贴文本NCToolStripMenuItem.Click '粘贴文本
        ConText.SelectedText = Clipboard.GetText
    End Sub
    Private Sub 复制CCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 复制CToolStripButton.Click, 复制CCToolStripMenuItem.Click, 复制CToolStripMenuItem.Click
        ConText.Copy()
    End Sub
    Private Sub 全选ACToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全选ACToolStripMenuItem.Click, 全选AToolStripMenuItem.Click
        ConText.SelectAll()
    End Sub
    Private Sub 剪切XCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 剪切TCToolStripMenuItem.Click, 剪切UToolStripButton.Click, 剪切TToolStripMenuItem.Click
        ConText.Cut()
    End Sub
    ''' <summary>
    ''' The one 查找替换 form serves both find and replace, and the two options pick its mode. Show(Me)
    ''' opens it modeless and owned by this form.
    ''' </summary>
    Private Sub 替换_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 替换HCToolStripMenuItem.Click, 替换HToolStripMenuItem.Click
        查找替换.替换.Checked = True
        查找替换.查找.Checked = False
        查找替换.Show(Me)
    End Sub
    Private Sub 查找_Tool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 查找FToolStripMenuItem.Click, 查找FCToolStripMenuItem.Click
        查找替换.查找.Checked = True
        查找替换.替换.Checked = False
        查找替换.Show(Me)
    End Sub

    ''' <summary>
    ''' Switching to tab 0 and ensuring a selected node makes the opened content land in a catalogue
    ''' note.
    ''' </summary>
    Private Sub 打开OToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打开OToolStripButton.Click, 打开OToolStripMenuItem.Click
        Try
            Tab_Tree.SelectTab(0)
            If TreeView_Cata.SelectedNode Is Nothing Then TreeView_Cata.SelectedNode = TreeView_Cata.Nodes(0)
            ' Dir returns "" when the remembered file no longer exists, so the dialog does not
            ' start from a stale name.
            If Dir(OneOpenFileDialog.FileName) = "" Then OneOpenFileDialog.FileName = ""
            OneOpenFileDialog.Title = "打开"
            OneOpenFileDialog.Filter = "文本文档|*.txt|Rtf文档|*.rtf|图片文件|*.jpg;*.gif;*.png;*.bmp|所有文件|*.*"
            If OneOpenFileDialog.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                OpenFile(OneOpenFileDialog.FileName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub 另存为AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 另存为AToolStripMenuItem.Click
        Try
            ' The node's caption, passed through CheckPath, becomes the suggested file name.
            OneSaveFileDialog.FileName = CheckPath(TreeView_Cata.SelectedNode.Text)
            OneSaveFileDialog.Title = "保存"
            OneSaveFileDialog.Filter = "文本文档|*.txt|Rtf文档|*.rtf"
            If OneSaveFileDialog.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                SaveFile(OneSaveFileDialog.FileName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub 撤销_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 撤销UToolStripButton.Click, 撤消UToolStripMenuItem.Click, 撤销UCToolStripMenuItem.Click
        ConText.Undo()
    End Sub

    Private Sub 重做_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 重做RToolStripButton.Click, 重做RToolStripMenuItem.Click
        ConText.Redo()
    End Sub
    ''' <summary>
    ''' Reloads the selected note from the database, discarding unsaved edits.
    ''' </summary>
    Private Sub 还原修改ToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 还原修改ToolStripButton.Click
        ReadNode(TreeView_Cata.SelectedNode.Name)
    End Sub

    ''' <summary>
    ''' Moves only among visible nodes and only on the catalogue tab; at either end of the list it
    ''' does nothing.
    ''' </summary>
    Private Sub NodePre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上一节ToolStripStatusLabel.Click '上个节点
        If Tab_Tree.SelectedIndex <> 0 Then Exit Sub
        If TreeView_Cata.SelectedNode.PrevVisibleNode Is Nothing Then Exit Sub
        TreeView_Cata.SelectedNode = TreeView_Cata.SelectedNode.PrevVisibleNode
    End Sub
    Private Sub NodeNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 下一节ToolStripStatusLabel.Click '下个节点
        If Tab_Tree.SelectedIndex <> 0 Then Exit Sub
        If TreeView_Cata.SelectedNode.NextVisibleNode Is Nothing Then Exit Sub
        TreeView_Cata.SelectedNode = TreeView_Cata.SelectedNode.NextVisibleNode
    End Sub
    Private Sub NodeExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 展开节点ToolStripStatusLabel.Click '展开节点
        If Tab_Tree.SelectedIndex <> 0 Then Exit Sub
        If TreeView_Cata.SelectedNode.IsExpanded = True Then
            TreeView_Cata.SelectedNode.Collapse()
        Else
            TreeView_Cata.SelectedNode.Expand()
        End If
    End Sub

    ''' <summary>
    ''' Expand followed by Collapse leaves the node collapsed, but lets any expand-time handling run
    ''' before the child count is checked. A count of 0 or 1 asks for confirmation.
    ''' </summary>
    Private Sub 导出EToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出EToolStripMenuItem.Click
        If TreeView_Cata.SelectedNode Is Nothing Then Exit Sub
        TreeView_Cata.SelectedNode.Expand()
        TreeView_Cata.SelectedNode.Collapse()
        If TreeView_Cata.SelectedNode.Nodes.Count <= 1 Then
            If MsgBox("当前记录的子记录数量较少，确定导出？", MsgBoxStyle.OkCancel, "警告") = MsgBoxResult.Cancel Then Exit Sub
        End If
        OneFolderBrowser.RootFolder = Environment.SpecialFolder.Desktop
        OneFolderBrowser.ShowNewFolderButton = False
        If OneFolderBrowser.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            ' The tree is hidden during export because ExText expands nodes while it walks them.
            TreeView_Cata.Visible = False
            进度ToolStripProgressBar.Visible = True
            Me.Cursor = Cursors.WaitCursor

            ExText(TreeView_Cata.SelectedNode, OneFolderBrowser.SelectedPath)

            TreeView_Cata.Visible = True
            进度ToolStripProgressBar.Visible = False
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Walks the subtree depth first. Each child's record is looked up by CDbl of its Name, and a
    ''' non-blank 文本 is written to PathStr\FullPath.rtf. The child is then expanded and, if it has
    ''' children, handled the same way. The progress bar is reset on every call, so it shows
    ''' position within the current sibling list; with three siblings it reads 1, 2, 3.
    ''' </summary>
    Sub ExText(ByVal ParentNode As TreeNode, ByVal PathStr As String) '导出文段
        进度ToolStripProgressBar.Value = 0
        Dim ChildNode As TreeNode
        For Each ChildNode In ParentNode.Nodes
            当前ToolStripStatusLabel.Text = "当前：" & ChildNode.Text
            Me.Refresh()
            进度ToolStripProgressBar.Maximum = ParentNode.Nodes.Count
            If 进度ToolStripProgressBar.Value < 进度ToolStripProgressBar.Maximum Then 进度ToolStripProgressBar.Value += 1
            Dim ConAccess As OleDbConnection '读取文本
            Dim AccessAdp As OleDbDataAdapter
            Try
                Dim SqlStr As String
                SqlStr = "SELECT * FROM 记录 WHERE 编号=?"
                ConAccess = New OleDbConnection(AccessConnectionString)
                ConAccess.Open()
                AccessAdp = New OleDbDataAdapter(SqlStr, ConAccess)
                AccessAdp.SelectCommand.Parameters.Add("?", OleDbType.Double).Value = CDbl(ChildNode.Name)
                ' Closing first does not stop Fill, which opens and closes a closed connection
                ' itself.
                ConAccess.Close()
                Dim ObjDs As New DataSet
                AccessAdp.Fill(ObjDs)
                ' A child with no record writes no file; its siblings are still exported.
                If ObjDs.Tables(0).Rows.Count = 0 Then Exit Try
                Dim Text1 As String
                Text1 = ObjDs.Tables(0).Rows(0).Item("文本").ToString
                If Text1.Trim <> "" Then
                    Dim DirStr As String
                    ' FullPath joins node captions with the tree's separator, so levels become
                    ' folders. For example, "C:\Out" and "Root\A\B" give "C:\Out\Root\A\B.rtf".
                    DirStr = PathStr & "\" & ChildNode.FullPath & ".rtf"
                    If Not Directory.Exists(IO.Path.GetDirectoryName(DirStr)) Then System.IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(DirStr))
                    ' The stored RTF string is written as text with LF changed to CRLF.
                    IO.File.WriteAllText(DirStr, Text1.Replace(vbLf, vbCrLf), System.Text.Encoding.Default)
                End If
            Catch ex As Exception
                MsgBox("导出失败：" & vbCrLf & ex.Message & vbCrLf & "可以尝试另存为")
            End Try
            ' Expanding first makes the child's own children present before the recursion test.
            ChildNode.Expand()
            If ChildNode.Nodes.Count > 0 Then
                ExText(ChildNode, PathStr)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Any tab change disables saving. Tab 1 loads only level-1 results and shows the hit's caption
    ''' with its child count followed by PicCStr. Tab 2 collapses and re-expands the mark tree's
    ''' root.
    ''' </summary>
    Private Sub Tab_Tree_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tab_Tree.SelectedIndexChanged
        保存SToolStripButton.Enabled = False
        Select Case Tab_Tree.SelectedIndex
            Case 0
                If TreeView_Cata.SelectedNode IsNot Nothing Then
                    ReadNode(TreeView_Cata.SelectedNode.Name)
                End If
            Case 1
                If TreeView_Seach.SelectedNode Is Nothing Then Exit Sub
                If TreeView_Seach.SelectedNode.Level <> 1 Then Exit Sub
                ReadNode(TreeView_Seach.SelectedNode.Name)
                当前ToolStripStatusLabel.Text = "当前:" & TreeView_Seach.SelectedNode.Text & " (" & TreeView_Seach.SelectedNode.Nodes.Count & PicCStr & ")"
            Case 2
                TreeView_Mark.Nodes(0).Collapse()
                TreeView_Mark.Nodes(0).Expand()
        End Select
    End Sub

    ''' <summary>
    ''' Records whose 目录 equals the selected node's Name are fetched, and each one's RTF is turned
    ''' into plain text through a throwaway RichTextBox. The row's 节点 value and that text are
    ''' appended to ConText.Text, which also strips the editor's existing formatting. The Name goes
    ''' in as a string here, unlike the CDbl keys used elsewhere.
    ''' </summary>
    Private Sub 合并子级EToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 合并子级EToolStripMenuItem.Click
        Try
            内容ToolStripProgressBar.Width = Status_ConText.Width
            占位符ToolStripStatusLabel.Visible = False
            内容ToolStripProgressBar.Visible = True
            内容ToolStripProgressBar.Maximum = TreeView_Cata.SelectedNode.Nodes.Count
            Dim Sqlstr As String
            Sqlstr = "SELECT * FROM 记录 WHERE 目录=?"
            Dim AccessCon As OleDbConnection
            Dim AccessAdp As OleDbDataAdapter
            AccessCon = New OleDbConnection(AccessConnectionString)
            AccessCon.Open()
            AccessAdp = New OleDbDataAdapter(Sqlstr, AccessCon)
            AccessAdp.SelectCommand.Parameters.AddWithValue("?", TreeView_Cata.SelectedNode.Name)
            Dim ObjDs As New DataSet
            AccessAdp.Fill(ObjDs)
            AccessCon.Close()
            ' With no child rows, the status strip is restored and nothing is merged.
            If ObjDs.Tables(0).Rows.Count = 0 Then 内容ToolStripProgressBar.Visible = False : 占位符ToolStripStatusLabel.Visible = True : Exit Sub
            Me.Refresh()
            For index As Integer = 0 To ObjDs.Tables(0).Rows.Count - 1 Step 1
                ' Maximum comes from the tree's child count, which can differ from the row count;
                ' the test keeps Value from passing Maximum.
                If index <= 内容ToolStripProgressBar.Maximum Then 内容ToolStripProgressBar.Value = index
                Dim TempRichText As New RichTextBox
                TempRichText.Rtf = ObjDs.Tables(0).Rows(index).Item("文本").ToString
                ConText.Text = ConText.Text & vbCrLf & ObjDs.Tables(0).Rows(index).Item("节点") & vbCrLf & TempRichText.Text
                TempRichText.Dispose()
            Next
            内容ToolStripProgressBar.Value = 0
            内容ToolStripProgressBar.Visible = False
            占位符ToolStripStatusLabel.Visible = True
        Catch ex As Exception
            MsgBox("合并节点出错：" & vbCrLf & "信息：" & vbCrLf & ex.Message, , "读取")
        End Try
    End Sub

    ''' <summary>
    ''' The Delete key goes through the same confirmation path as the menu item.
    ''' </summary>
    Private Sub TreeView_Cata_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TreeView_Cata.KeyDown
        If e.KeyCode = Keys.Delete Then 删除记录DToolStripMenuItem_Click(sender, e)
    End Sub
    ''' <summary>
    ''' The root cannot be deleted, and "No" in the prompt cancels. The Name is read before DelNode
    ''' runs, while a progress bar temporarily replaces the 当前 label.
    ''' </summary>
    Private Sub 删除记录DToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除记录DToolStripMenuItem.Click
        If TreeView_Cata.SelectedNode Is TreeView_Cata.Nodes(0) Then Exit Sub
        If MsgBox("删除后记录将不可恢复！是否继续？", MsgBoxStyle.YesNo, "警告") = MsgBoxResult.No Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim NodeStr As String
        NodeStr = TreeView_Cata.SelectedNode.Name
        进度ToolStripProgressBar.Width = Status_Tree.Width - 4
        当前ToolStripStatusLabel.Visible = False
        进度ToolStripProgressBar.Visible = True
        Me.Refresh()
        DelNode(NodeStr)
        进度ToolStripProgressBar.Value = 0
        进度ToolStripProgressBar.Visible = False
        当前ToolStripStatusLabel.Visible = True
        ' Clearing the editor raises TextChanged, so the save button and the auto-save timer react
        ' before the node is removed from the tree.
        ConText.Text = ""
        TreeView_Cata.SelectedNode.Remove()
        Me.Cursor = Cursors.Default
    End Sub

End Class
