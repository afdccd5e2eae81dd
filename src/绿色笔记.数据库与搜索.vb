' Holds the database, search, settings and housekeeping logic of the main note form, working
' against an Access .mdb file through OLE DB with the connection string kept in
' AccessConnectionString. GetAllDB picks the database at start-up; the other database methods
' build a connection from that field each time they run, and Com_DB_SelectedIndexChanged swaps it
' at run time, testing it and prompting for a password. Node paths built by GetNodePath use the
' same backslash-separated form of record IDs that OpenNode walks in the tree. The remaining code
' posts an update check and rotates status-bar texts scraped from a web page. It also saves window
' and selection state to the registry, hides the form instead of closing it, and detects a second
' copy of the program.
Imports System, System.IO, System.Xml
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Text
Imports System.Net
Imports System.Data.OleDb
Imports System.Text.RegularExpressions

Partial Public Class 绿色笔记
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Name of the database file without folder or ".mdb"; the file is always looked up in the
    ''' application directory.
    ''' </summary>
    Public AccessDB As String
    ''' <summary>
    ''' Jet 4.0 connection string that every query in this class opens; replaced whenever another
    ''' database is chosen.
    ''' </summary>
    Public AccessConnectionString As String
    ''' <summary>
    ''' Saved and restored together with the connection string when a database switch fails.
    ''' </summary>
    Public AccessPassStr As String

    ''' <summary>
    ''' Appended after the child count in the status text when a search result is selected.
    ''' </summary>
    Private PicCStr As String

    '记录选择过的节点
    Public Remember As String = ""
    ''' <summary>
    ''' Remember and MarkRemember are persisted to the registry by SaveReg, which cannot store
    ''' Nothing: both start empty until a node is selected.
    ''' </summary>
    Public MarkRemember As String = ""
    ''' <summary>
    ''' Text of the last search run with Enter, kept separately from the live text box contents.
    ''' </summary>
    Dim SearchStr As String
    ' 广告链接
    Dim ADLink As String
    ''' <summary>
    ''' Scraped status-bar texts, one per line, shown by position with the same ADIndex as the
    ''' matching ADLink entry.
    ''' </summary>
    Dim ADText As String
    ''' <summary>
    ''' Current position in the rotation; the timer advances it and the click handler reads it.
    ''' </summary>
    Dim ADIndex As Integer

    ''' <summary>
    ''' Matches "id=" followed by exactly eleven digits ending at a word boundary; the whole match
    ''' is later used as the query string of the item page.
    ''' </summary>
    Private Const C_REGULAR_Link As String = "id=([0-9]{11})\b"
    ''' <summary>
    ''' Matches either of the two words, a space, then text up to the next double quote or '&lt;'.
    ''' </summary>
    Private Const C_REGULAR_Text As String = "(belvivio|fendevex) ([^""""<]+)"

    ''' <summary>
    ''' Win32 call that sets the minimum and maximum working set size of a process.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="SetProcessWorkingSetSize", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function SetProcessWorkingSetSize(procHandle As IntPtr, min As Integer, max As Integer) As Boolean
    End Function
    ''' <summary>
    ''' Win32 call that registers a system-wide hot key; presses arrive at the window hWnd as
    ''' WM_HOTKEY messages carrying id.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="RegisterHotKey", SetLastError:=True)> _
    Private Shared Function RegisterHotKey(hWnd As IntPtr, id As Integer, fsModifiers As Integer, vk As Integer) As Boolean
    End Function
    <DllImport("user32.dll", EntryPoint:="UnregisterHotKey", SetLastError:=True)> _
    Private Shared Function UnRegisterHotKey(hWnd As IntPtr, id As Integer) As Boolean
    End Function

#Region "查找节点路径"
    '查找节点路径
    Function GetNodePath(ByVal NodeID As String) As String
        ' The root node's ID is its own path.
        If NodeID = "烂笔头" Then
            GetNodePath = "烂笔头"
        Else
            GetNodePath = NodeID
            Dim ConString, DirString As String
            ConString = "SELECT * FROM 记录 WHERE 编号=?"
            ' The connection is closed again before Fill, which still works because
            ' OleDbDataAdapter.Fill opens a closed connection for the query and closes it
            ' afterwards.
            Dim ConnectionAcc = New OleDbConnection(AccessConnectionString)
            ConnectionAcc.Open()
            Dim daAcc As OleDbDataAdapter = New OleDbDataAdapter(ConString, ConnectionAcc)
            daAcc.SelectCommand.Parameters.AddWithValue("?", If(NodeID, ""))
            ConnectionAcc.Close()
            Dim dsb As DataSet = New DataSet
            daAcc.Fill(dsb)
            ' An ID with no record resolves to the root, so a parent that was deleted ends the
            ' chain at the root.
            If dsb.Tables(0).Rows.Count = 0 Then
                GetNodePath = "烂笔头"
            Else
                DirString = CStr(dsb.Tables(0).Rows(0).Item("目录"))
                If DirString <> "烂笔头" Then
                    ' Recurses through the parent column 目录 until the root is reached: if record A
                    ' has parent B and B has parent 烂笔头, the result is "烂笔头\B\A".
                    GetNodePath = GetNodePath(DirString) & "\" & NodeID
                Else
                    ' Direct child of the root: GetNodePath still holds NodeID here, giving
                    ' "烂笔头\NodeID".
                    GetNodePath = "烂笔头" & "\" & GetNodePath
                End If
            End If
        End If
    End Function
#End Region

#Region "打开节点"
    '打开节点
    Public Sub OpenNode(ByVal NodePath As String)
        Try
            If InStr(NodePath, "\") Then '是节点路径
                Dim nodeColl As TreeNodeCollection
                Dim nodes() As String
                Dim fitnode As TreeNode
                ' Segment 0 is the root, so the loop starts at 1 and searches each level only
                ' among the children of the node matched one level up, comparing tree node Name
                ' with the record ID.
                nodes = NodePath.Split("\")
                nodeColl = TreeView_Cata.Nodes(0).Nodes '烂笔头子节点
                fitnode = TreeView_Cata.Nodes(0)
                For i As Integer = 1 To nodes.Count - 1 Step 1
                    For Each fitnode In nodeColl '对第一层所有子节点
                        If fitnode.Name = nodes(i) Then '匹配节点
                            fitnode.Expand()
                            nodeColl = fitnode.Nodes
                            Exit For
                        End If
                    Next
                Next
                TreeView_Cata.SelectedNode = fitnode
            Else
                ' A value with no backslash, such as the bare root ID, selects the root node.
                TreeView_Cata.SelectedNode = TreeView_Cata.Nodes(0)
            End If
            ' Switches to the first tab so the selected node is visible in the directory tree.
            Tab_Tree.SelectedIndex = 0
            TreeView_Cata.Focus()
            SetProcessWorkingSetSize()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "检索树选择后事件"
    '检索树选择后事件
    Private Sub Search_TreeView_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Seach.AfterSelect
        ' Level 0 is the results header node, which has no record to read.
        If TreeView_Seach.SelectedNode.Level = 0 Then
            Exit Sub
        End If
        '读取内容
        ReadNode(e.Node.Name)
        当前ToolStripStatusLabel.Text = "当前:" & e.Node.Text & " (" & e.Node.Nodes.Count & PicCStr & ")"
    End Sub
#End Region

#Region "检索树双击事件"
    '检索树双击事件
    Private Sub Search_TreeView_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView_Seach.NodeMouseDoubleClick
        ' Double-clicking a result jumps to that record; the header node is ignored.
        If e.Node Is TreeView_Seach.Nodes(0) Then Exit Sub
        FindNode(e.Node.Name)
    End Sub
#End Region

#Region "搜索框全选"
    Private Sub TextBox_FindText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_FindText.Click
        TextBox_FindText.SelectAll()
    End Sub
#End Region

#Region "搜索"
    '搜索
    Private Sub TextBox_FindText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_FindText.KeyPress
        ' Only the Enter key starts a search; other keys type normally.
        If e.KeyChar <> vbCr Then
            Exit Sub
        End If
        ' A blank or whitespace-only query just clears the old results.
        If TextBox_FindText.Text.Trim = "" Then
            TreeView_Seach.Nodes(0).Nodes.Clear()
            Exit Sub
        End If
        SearchStr = TextBox_FindText.Text
        TreeView_Seach.Nodes(0).Nodes.Clear()
        Me.Cursor = Cursors.WaitCursor
        进度ToolStripProgressBar.Width = Status_Tree.Width - 4
        当前ToolStripStatusLabel.Visible = False
        进度ToolStripProgressBar.Visible = True
        ' Repaints before the loop, which runs on the UI thread and does not let the form repaint
        ' on its own.
        Me.Refresh()
        Try
            Dim ConString As String = "SELECT * FROM 记录"
            Dim ConnectionAcc = New OleDbConnection(AccessConnectionString)
            ConnectionAcc.Open()
            Dim daAcc As OleDbDataAdapter = New OleDbDataAdapter(ConString, ConnectionAcc)
            Dim ds As DataSet = New DataSet
            daAcc.Fill(ds)
            ConnectionAcc.Close()
            Dim TreeNode As TreeNode
            ' An empty table leaves the try block and goes straight to the shared finishing steps
            ' below.
            If ds.Tables(0).Rows.Count = 0 Then
                Exit Try
            End If
            ' A hidden RichTextBox turns the stored RTF into plain text, so formatting codes never
            ' match the query.
            Dim RichTextTemp = New RichTextBox
            Dim ACText As String
            进度ToolStripProgressBar.Maximum = ds.Tables(0).Rows.Count - 1
            Me.Refresh()
            For Acount = 0 To ds.Tables(0).Rows.Count - 1
                If Acount <= 进度ToolStripProgressBar.Maximum Then
                    进度ToolStripProgressBar.Value = Acount
                End If
                RichTextTemp.Rtf = CStr(ds.Tables(0).Rows(Acount).Item("文本"))
                ' The node title is appended to the body text so a match in either counts.
                ACText = RichTextTemp.Text & ds.Tables(0).Rows(Acount).Item("节点")
                ' Both sides are lowered, making the match case-insensitive; InStr returns a
                ' 1-based position, and any non-zero position counts as a hit.
                If InStr(ACText.ToLower, SearchStr.ToLower) Then
                    TreeNode = New TreeNode
                    TreeNode.Name = CStr(ds.Tables(0).Rows(Acount).Item("编号"))
                    TreeNode.Text = CStr(ds.Tables(0).Rows(Acount).Item("节点"))
                    ' Result nodes take their icon from 图标 and their selected icon from 标记, copied
                    ' from the record.
                    TreeNode.ImageIndex = CInt(ds.Tables(0).Rows(Acount).Item("图标"))
                    TreeNode.SelectedImageIndex = CInt(ds.Tables(0).Rows(Acount).Item("标记"))
                    TreeView_Seach.Nodes(0).Nodes.Add(TreeNode)
                    TreeView_Seach.Nodes(0).Expand()
                End If
            Next
        Catch ex As Exception
            ' After an error, control continues into the finishing steps, which reset the progress
            ' bar and report GetNodeCount(True) minus the header node as the number of hits.
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, , sender.Text)
        End Try
        '搜索完毕
        Me.Cursor = Cursors.Default
        进度ToolStripProgressBar.Value = 0
        进度ToolStripProgressBar.Visible = False
        当前ToolStripStatusLabel.Visible = True
        当前ToolStripStatusLabel.Text = "共发现" & TreeView_Seach.GetNodeCount(True) - 1 & "项"
        SetProcessWorkingSetSize()
    End Sub

#End Region

#Region "更新检查"
    ' 更新检查
    Sub AutoUpDate(ByVal SourceUrlStr As String, ByVal SectionData As String, ByVal VoiceTip As Boolean, ByVal ShowForm As Boolean)
        Try
            Dim request As WebClient
            request = New WebClient
            ' The request body is posted as a form-encoded string in UTF-8.
            request.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
            request.Headers.Add("User-Agent", "Mozilla/5.0(iPad; U; CPU iPhone OS 3_2 like Mac OS X; en-us) AppleWebKit/531.21.10 (KHTML, like Gecko) Version/4.0.4 Mobile/7B314 Safari/531.21.10)")
            request.Encoding = Encoding.UTF8
            Dim UploadData As String
            UploadData = request.UploadString(SourceUrlStr, "POST", _
                                              "appname=MyNote&section=all")
            Dim VerStr As String
            Dim VerSourse As String
            VerStr = My.Application.Info.Version.ToString

            '获取版本号
            ' The reply is expected as fields separated by "|": field 1 is the version, 2 the
            ' update notes and 3 the link. A reply with fewer fields throws and ends in the
            ' message box.
            If InStr(UploadData, "|") Then
                ' Index 1 is the second field; index 0 before the first "|" is not read.
                VerSourse = UploadData.Split("|")(1)
            Else
                VerSourse = ""
            End If
            ' An empty version field, or a reply with no "|", fills the dialog with failure texts
            ' instead.
            If VerSourse <> "" Then
                检查更新.TextBox_Cur.Text = VerStr
                检查更新.TextBox_New.Text = VerSourse
                检查更新.TextBox_Up.Text = UploadData.Split("|")(2)
                检查更新.Label_Link.Text = UploadData.Split("|")(3)
            Else
                检查更新.TextBox_New.Text = "获取版本失败……"
                检查更新.TextBox_Up.Text = "获取更新信息失败……"
            End If
            ' The dialog fields are filled either way; it is shown only when ShowForm is set.
            If ShowForm = True Then
                检查更新.ShowDialog()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
#End Region

#Region "广告栏点击"
    ' 广告栏点击
    Private Sub RichTextStatu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 总字数ToolStripStatusLabel.Click
        ' ADLink stays Nothing until GetUrl has found at least one link.
        If ADLink Is Nothing Then
            Exit Sub
        End If
        ' Items are split on vbCr and trimmed, which drops the vbLf that GetUrl put between
        ' entries. An empty item opens the shop home page instead of an item page.
        If ADLink.Split(vbCr)(ADIndex).Trim = "" Then
            Process.Start("http://notes-shop.example/")
        Else
            Process.Start("http://item.taobao.com/item.htm?" & ADLink.Split(vbCr)(ADIndex).Trim)
        End If
    End Sub
#End Region

#Region "广告计数循环"
    ' 广告计数循环
    Private Sub AD_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer_Author.Tick
        Try
            ADIndex = ADIndex + 1
            ' Wraps back to the first entry after the last link; if ADText has fewer entries, the
            ' lookup throws and the catch shows the fixed fallback text.
            If ADIndex = ADLink.Split(vbCr).Count Then
                ADIndex = 0
            End If
            总字数ToolStripStatusLabel.Text = ADText.Split(vbCr)(ADIndex).Trim
        Catch ex As Exception
            总字数ToolStripStatusLabel.Text = "感谢使用陈恩点笔记软件！"
        End Try
    End Sub
#End Region

#Region "获取淘宝广告"
    '获取淘宝广告
    Sub GetUrl(ByVal MainPage As String)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' 网络读取
            Dim url As Uri
            ' Any failure while fetching or parsing is swallowed, leaving the cursor reset and the
            ' rotation unchanged.
            url = New Uri(MainPage)
            Dim myRequest As HttpWebRequest
            myRequest = DirectCast(WebRequest.Create(url), HttpWebRequest)
            myRequest.Method = "GET"
            Dim myResponse As HttpWebResponse
            myResponse = CType(myRequest.GetResponse, HttpWebResponse)
            myRequest.KeepAlive = False
            Dim sr As StreamReader
            ' Encoding.Default decodes the page with the system's ANSI code page.
            sr = New StreamReader(myResponse.GetResponseStream(), System.Text.Encoding.Default)
            Dim MainCon As String
            MainCon = sr.ReadToEnd()
            myResponse.Close()
            If MainCon <> "" Then
                Dim TitleRegex As New Regex(C_REGULAR_Link, RegexOptions.IgnoreCase) ' RegexOptions.IgnoreCase为不区分大小写
                Dim Titlematche As MatchCollection = TitleRegex.Matches(MainCon)
                If Titlematche.Count > 0 Then
                    For Each NMatch As Match In Titlematche
                        ' InStr is a substring test, so a match already contained anywhere in the
                        ' list is not added again.
                        If InStr(ADLink, NMatch.Value) = 0 Then
                            ' On the first match ADLink is Nothing, so the list starts with CR LF;
                            ' the Trim below removes that leading pair.
                            ADLink = ADLink & vbCr & vbLf & NMatch.Value
                        End If
                    Next
                End If
                Dim TextRegex As New Regex(C_REGULAR_Text, RegexOptions.IgnoreCase)
                Dim Textmatche As MatchCollection = TextRegex.Matches(MainCon)
                If Textmatche.Count > 0 Then
                    For Each NMatch As Match In Textmatche
                        Dim ADSouse As String = NMatch.Value
                        If InStr(ADText, ADSouse) = 0 Then
                            ADText = ADText & vbCr & vbLf & ADSouse
                        End If
                    Next
                    ' The rotation timer starts only once some text has been collected.
                    If ADText.Length > 0 Then
                        ADText = ADText.Trim
                        ADLink = ADLink.Trim
                        Timer_Author.Enabled = True
                    End If
                    SetProcessWorkingSetSize()
                End If
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "获取所有数据库"
    '获取所有数据库
    Sub GetAllDB()
        ' Every .mdb file in the application directory becomes a choice, listed without its
        ' extension.
        Dim FILES() As String = Directory.GetFiles(My.Application.Info.DirectoryPath, "*.mdb")
        Com_DB.Items.Clear()
        For ix = 0 To FILES.Length - 1
            Com_DB.Items.Add(Path.GetFileNameWithoutExtension(FILES(ix)))
        Next
        ' Reads the name that SaveReg stored under DBSel/DBName, defaulting to "Note".
        Dim LastDb = GetSetting("MyNote", "DBSel", "DBName", "Note")
        ' A stored name is used only if its file still exists; otherwise the first listed database
        ' is chosen.
        If File.Exists(My.Application.Info.DirectoryPath & "\" & LastDb & ".mdb") Then '读取
            Com_DB.Text = LastDb
            AccessDB = LastDb
            AccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & _
        "\" & AccessDB & ".mdb;Persist Security Info=False"
        Else
            Com_DB.SelectedIndex = 0
            AccessDB = Com_DB.Text
            AccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & _
        "\" & AccessDB & ".mdb;Persist Security Info=False"
        End If
    End Sub
#End Region

#Region "转换数据库"
    '转换数据库
    Private Sub Com_DB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This handler has no Handles clause; it is attached with AddHandler, as the restore step
        ' below does.
        Try
            If File.Exists(My.Application.Info.DirectoryPath & "\" & Com_DB.Text & ".mdb") Then '选择为数据库文件
                ' 暂存
                Dim DBTemp As String
                ' The current database, connection string and password are saved so a failed
                ' switch can be undone.
                DBTemp = AccessDB
                Dim ConTemp As String = AccessConnectionString, PassTemp As String = AccessPassStr
                '读取
                AccessDB = Com_DB.Text
                AccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                    My.Application.Info.DirectoryPath & "\" & AccessDB & _
                    ".mdb;Persist Security Info=False"
                ' A first open that fails is taken to mean a password is needed, and the password
                ' dialog is shown.
                Try
                    Dim myCon = New OleDbConnection(AccessConnectionString)
                    myCon.Open()
                    myCon.Close()
                    TreeView_Cata.Nodes(0).Collapse()
                    TreeView_Cata.Nodes(0).Expand()
                Catch ex As Exception
                    密码确认.单框UI()
                    密码确认.Label1.Text = "请输入密码："
                    密码确认.Text = AccessDB
                    密码确认.ShowDialog()
                End Try
                '测试读取
                Try
                    ' This second open decides the outcome: success keeps the new database,
                    ' failure restores the old one.
                    Dim myCon = New OleDbConnection(AccessConnectionString)
                    myCon.Open()
                    myCon.Close()
                Catch ex As Exception
                    '还原
                    ' The database switched back to keeps its connection and password, and is not asked for again.
                    RemoveHandler Com_DB.SelectedIndexChanged, AddressOf Com_DB_SelectedIndexChanged
                    ' The handler is detached while the box text is set back, so restoring the
                    ' name does not trigger another switch.
                    Com_DB.Text = DBTemp
                    AddHandler Com_DB.SelectedIndexChanged, AddressOf Com_DB_SelectedIndexChanged
                    AccessDB = DBTemp
                    AccessConnectionString = ConTemp
                    AccessPassStr = PassTemp
                    Exit Sub
                End Try
            End If

        Catch ex As Exception
            MsgBox("错误：" & ex.Message, , ex.Source)
        End Try
        ' 清空
        ConText.Clear()
        PictureNode.Image = Nothing
        ' Pushes the splitter as far down as the container height allows, collapsing the lower
        ' panel.
        ConBoder.SplitterDistance = ConBoder.Height
    End Sub
#End Region

#Region "读登录设置"
    '读登录设置
    Public Function ReadCfg(ByVal ItemStr As String) As String
        ' Missing items and any database error both return "", so callers cannot tell them apart.
        Try
            Dim ConString As String
            ConString = "SELECT 设置 FROM 配置 WHERE 项目=?"
            Dim Connection = New OleDbConnection(AccessConnectionString)
            Connection.Open()
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(ConString, Connection)
            da.SelectCommand.Parameters.AddWithValue("?", If(ItemStr, ""))
            Connection.Close()
            Dim ds As DataSet = New DataSet
            da.Fill(ds)
            If ds.Tables(0).Rows.Count = 0 Then
                Return ""
            Else
                ' Column 0 is 设置, the only column selected.
                Return ds.Tables(0).Rows(0).Item(0).ToString
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function
#End Region

#Region "保存登录设置"
    ' 保存登录设置
    Public Sub SaveCfg(ByVal ItemStr As String, ByVal CfgStr As String)
        Dim ConString As String
        Dim ConnectionAcc As OleDbConnection
        Try
            '读取数据库节点
            ConString = "SELECT 设置 FROM 配置 WHERE 项目=?"
            ConnectionAcc = New OleDbConnection(AccessConnectionString)
            ConnectionAcc.Open()
            Dim daAcc As OleDbDataAdapter = New OleDbDataAdapter(ConString, ConnectionAcc)
            daAcc.SelectCommand.Parameters.AddWithValue("?", If(ItemStr, ""))
            ConnectionAcc.Close()
            Dim dsb As DataSet = New DataSet
            daAcc.Fill(dsb)
            If dsb.Tables(0).Rows.Count = 0 Then
                AddCfgItem(ItemStr, CfgStr)
            End If
        Catch ex As Exception
        End Try
        Dim strsql As String
        Dim myCmd As OleDbCommand
        Dim MyCon As OleDbConnection
        Try
            ' 更新数据
            strsql = "UPDATE 配置 SET 设置=? WHERE 项目=?"
            MyCon = New OleDbConnection(AccessConnectionString)
            MyCon.Open()
            myCmd = New OleDbCommand(strsql, MyCon)
            ' OLE DB parameters are positional, so the value must be added before the item name to
            ' match the order of the ? marks.
            myCmd.Parameters.AddWithValue("?", If(CfgStr, ""))
            myCmd.Parameters.AddWithValue("?", If(ItemStr, ""))
            myCmd.ExecuteNonQuery()
            MyCon.Close()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

#Region "添加配置项目"
    '添加配置项目
    Public Sub AddCfgItem(ByVal ItemStr As String, ByVal CfgStr As String)
        Try
            '打开数据库
            Dim MyCon As OleDbConnection = New OleDbConnection(AccessConnectionString)
            MyCon.Open()
            '添加
            Dim StrSql As String = "INSERT INTO 配置(项目,设置) VALUES(?,?)"
            Dim MyCmd As OleDbCommand = New OleDbCommand(StrSql, MyCon)
            ' Item then value, in the same order as the column list.
            MyCmd.Parameters.AddWithValue("?", If(ItemStr, ""))
            MyCmd.Parameters.AddWithValue("?", If(CfgStr, ""))
            MyCmd.ExecuteNonQuery()
            '返回
            MyCon.Close()
        Catch ex As Exception
            MsgBox(ex.Message, , "保存")
        End Try
    End Sub
#End Region

#Region "保存程序参数"
    '保存程序参数
    Public Sub SaveReg()
        ' 保存最后所写的地方
        SaveSetting("MyNote", "TextMark", "LastText", ConText.SelectionStart)

        '保存窗体是否置顶
        SaveSetting("MyNote", "FormTop", "TopMost", TopMost)
        '窗体大小
        If Me.WindowState = FormWindowState.Normal Then
            ' Size is stored only in the normal state, so maximized or minimized bounds never
            ' overwrite the restore size.
            SaveSetting("MyNote", "FormSize", "Width", Width)
            SaveSetting("MyNote", "FormSize", "Height", Height)
        End If
        SaveSetting("MyNote", "PicNode", "Height", ConBoder.SplitterDistance)


        '记录选择
        SaveSetting("MyNote", "TreeNode", "Selected", Remember)
        SaveSetting("MyNote", "TreeNode", "MarkSelected", MarkRemember)

        '保存最后的数据库
        SaveSetting("MyNote", "DBSel", "DBName", Com_DB.Text)
    End Sub
#End Region

#Region "窗口关闭"
    '窗口关闭
    Private Sub Main_Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Settings are saved before hiding, while the controls still hold their values.
        SaveReg() '保存设置
        '隐藏窗口
        Notify_隐藏窗口.Checked = True
        保存SToolStripButton_Click(sender, e)
        Me.Visible = False
        SetProcessWorkingSetSize()
        ' Every close request is cancelled here, so the form is only hidden and the process keeps
        ' running.
        e.Cancel = True
    End Sub
#End Region

#Region "密码检查"
    '密码检查
    Public Sub PassWordTest()
        ' A failed open is taken to mean a password is required, and the password dialog is shown.
        Try
            Dim testcon = New OleDbConnection(AccessConnectionString)
            testcon.Open()
            testcon.Close()
        Catch ex As Exception
            密码确认.单框UI()
            密码确认.Label1.Text = "请输入密码："
            密码确认.Text = "密码"
            密码确认.ShowDialog()
        End Try
    End Sub
#End Region

#Region "密码检查失败，退出程序"
    ' 密码检查失败，退出程序
    Public Sub PassWordCheck()
        ' Unlike PassWordTest, a failed open ends the whole process with End instead of asking
        ' again.
        Try
            Dim testcon = New OleDbConnection(AccessConnectionString)
            testcon.Open()
            testcon.Close()
        Catch ex As Exception
            End
        End Try
    End Sub
#End Region

    '检测重复运行窗体并返回
    Shared Function RunningInstance() As Boolean
        ' Reports whether another process with the same name was started from this same executable
        ' file.
        Dim currentProcess As Process = Process.GetCurrentProcess()
        'Get applications with same process name
        Dim processes As Process() = Process.GetProcessesByName(currentProcess.ProcessName())
        For Each _process As Process In processes
            'Ignore current process. 
            If _process.Id <> currentProcess.Id Then
                'Make sure that the process is running from the exe file. 
                If System.Reflection.Assembly.GetExecutingAssembly().Location.Replace("/", "\") = _process.MainModule.FileName Then '泛指路径
                    Return True
                End If
            End If
        Next
        Return False
    End Function
End Class
