' Wires the note window's tray icon, tree selection and global hotkeys. Selecting a node in the
' mark tree records it and loads notes for leaf nodes. Double-clicking a leaf looks it up in the
' catalogue tree. Tray menu items and left clicks toggle visibility and topmost, and exit saves
' window and tree state before ending the process. Hotkeys are registered on load by numeric id
' and unregistered on close. WndProc matches WM_HOTKEY messages against those same ids. Toolbar
' handlers strip formatting and post the current note to a web endpoint.
Imports System.IO.File
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Imports Microsoft.Office.Interop.Access
Imports System.Linq
Imports System.Data.SqlClient
Imports System.Text
Imports System.Web
Partial Public Class 绿色笔记
    Inherits System.Windows.Forms.Form

    '以下为全局热键响应事件代码
    Public Const WM_HOTKEY As Integer = &H312 '热键消息因子 0x0312
    '1<<0为Alt 1<<1为Ctrl 1<<2为Shift 1<<3为Win徽标根据规则相加可组合任意组合热键。
    Private Sub TreeView_Mark_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Mark.AfterSelect
        ' The name is remembered on every selection so the exit handler can save it, whatever
        ' level the node is at.
        MarkRemember = e.Node.Name
        ' Only level-2 nodes are notes; levels 0 and 1 are grouping nodes, so nothing is loaded
        ' for them.
        If e.Node.Level = 2 Then '如果选中一个项再读取节点文件
            ReadNode(e.Node.Name)
        End If
        当前ToolStripStatusLabel.Text = "当前:" & e.Node.Text & " (" & e.Node.Nodes.Count & PicCStr & ")"
    End Sub
    Private Sub TreeView_Mark_NodeMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView_Mark.NodeMouseDoubleClick
        ' The empty branches guard the case with no selection and the case of a non-leaf node;
        ' both do nothing.
        If TreeView_Mark.SelectedNode Is Nothing Then '防止除空时出错
        ElseIf TreeView_Mark.SelectedNode.Level <> 2 Then '最终节点
        Else
            FindNode(e.Node.Name) '查找数据源笔记节点
            ' FindNode is expected to select the matching node in TreeView_Cata, so a missing
            ' selection or a different name means the original note no longer exists.
            If TreeView_Cata.SelectedNode IsNot Nothing AndAlso TreeView_Cata.SelectedNode.Name = e.Node.Name Then '判断树1选中的笔记是否存在同名节点
                Tab_Tree.SelectedIndex = 0 '存在同名节点时，转到树1所在的页
            Else
                MsgBox("原始记录不存在！")
                Status_Tree.Text = "空链接"
            End If
        End If
    End Sub
    '=============以下为托盘菜单事件代码=============
    Private Sub Notify_退出程序_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Notify_退出程序.Click
        ' All settings are written as strings under the MyNote key; WindowState and TopMost are
        ' saved through CStr.
        SaveSetting("MyNote", "TextMark", "LastText", CStr(ConText.SelectionStart))
        SaveSetting("MyNote", "FormTop", "TopMost", CStr(TopMost))
        SaveSetting("MyNote", "FormSize", "Width", CStr(Width)) '退出前记录窗体大小。
        SaveSetting("MyNote", "FormSize", "Height", CStr(Height))
        SaveSetting("MyNote", "FormSize", "State", CStr(WindowState))
        SaveSetting("MyNote", "TreeNode", "Selected", Remember) '退出前记录上次访问全部文件节点位置
        SaveSetting("MyNote", "TreeNode", "MarkSelected", MarkRemember)  '退出前记录上次选择的标记分类位置
        ' The tray icon is hidden before End so it does not stay in the notification area after
        ' the process stops.
        NotifyIcon_Key.Visible = False
        End  '强制退出进程，以免其它事件还在执行的问题，必须放在最后。
    End Sub
    Private Sub Notify_隐藏窗口_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Notify_隐藏窗口.Click
        ' Visibility follows the item's Checked state as it stands when the handler runs, and the
        ' state is set again to match.
        If Notify_隐藏窗口.Checked = True Then
            Me.Visible = False '如果已选择再次选中可以隐藏
            Notify_隐藏窗口.Checked = True
        Else
            Me.Visible = True
            Notify_隐藏窗口.Checked = False
        End If
    End Sub
    Private Sub Notify_保持置顶_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Notify_保持置顶.Click
        Try
            If Notify_保持置顶.Checked = True Then
                Me.Visible = True '置顶前先显示窗体
                Me.TopMost = True
            Else
                Me.TopMost = False '没有置顶就得取消绝对置顶，因为已经退出程序就没有显示了故去掉显示语句
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , ex.Source)
        End Try
    End Sub
    Private Sub NotifyIcon_Key_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon_Key.MouseClick
        ' Right clicks fall through with no action; a minimized window is restored before any hide
        ' or show toggle.
        If e.Button <> Windows.Forms.MouseButtons.Left Then  '只响应左键[因为默认右键已经有菜单了]
        ElseIf Me.WindowState = FormWindowState.Minimized Then  '冬眠时显示
            Me.WindowState = FormWindowState.Normal
        ElseIf Me.Visible = True Then  '可见时隐藏
            Notify_隐藏窗口.Checked = True
            Me.Visible = False
        Else  '隐藏时显示
            Notify_隐藏窗口.Checked = False
            Me.Visible = True
        End If
    End Sub
    '以下为帮助菜单的事件
    Private Sub Notify_联系作者_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Notify_联系作者.Click
        帮助信息.ShowDialog()
    End Sub
    Private Sub HotKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '第一个参数存放标识句柄，第二个参数存放热键标识，第三个开关修饰键，第四个存放规定热键虚拟键值
        RegisterHotKey(Handle, 1, 0, Keys.F4)
        RegisterHotKey(Handle, 2, 2, Keys.D1)
        RegisterHotKey(Handle, 3, 2, Keys.D2)
        RegisterHotKey(Handle, 4, 2, Keys.D3)
        RegisterHotKey(Handle, 5, 2, Keys.D4)
        RegisterHotKey(Handle, 6, 1, Keys.D4)
        RegisterHotKey(Handle, 7, 1, Keys.D3)
    End Sub
    Private Sub HotKey_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        '第一个参数存放标识句柄，第二个参数存放热键标识
        UnRegisterHotKey(Handle, 1)
        UnRegisterHotKey(Handle, 2)
        UnRegisterHotKey(Handle, 3)
        UnRegisterHotKey(Handle, 4)
        UnRegisterHotKey(Handle, 5)
        UnRegisterHotKey(Handle, 6)
        UnRegisterHotKey(Handle, 7)
    End Sub
    Protected Overrides Sub WndProc(ByRef m As Message) '重载WndPro方法，用于处理windows消息
        If m.Msg = WM_HOTKEY Then '如果是热键消息
            ' WParam carries the id passed at registration, so each Case number must equal a
            ' RegisterHotKey id.
            Select Case m.WParam
                Case 1  '为了隐藏窗口或回来
                    ' Hidden takes priority over minimized. A hidden window is shown first, even
                    ' if it is minimized, and a second press then restores it.
                    If Me.Visible = False Then '隐藏的时候才呈现
                        Me.Visible = True
                        Notify_隐藏窗口.Checked = False
                    ElseIf WindowState = FormWindowState.Minimized Then '冬眠时
                        WindowState = FormWindowState.Normal
                    Else '如果已经显示的要隐藏
                        Me.Visible = False
                        Notify_隐藏窗口.Checked = True
                    End If
                Case 2  '为了关闭电脑
                    ' Runs the system shutdown command with no confirmation.
                    Shell("shutdown -s")
                Case 3  '为了重启
                    Shell("shutdown -r")
            End Select
        End If
        ' Every message, hotkey or not, still goes to the base handler.
        MyBase.WndProc(m) '调用默认方法处理
    End Sub
    ''' <summary>
    ''' Copies the whole box to the clipboard, collapses the selection, then sends Ctrl+V to
    ''' whichever control has focus.
    ''' </summary>
    Sub CopyPaste(ByVal Box As RichTextBox)  '粘贴功能
        Box.SelectAll()
        Box.Copy()
        Box.SelectionLength = 0
        SendKeys.SendWait("^v")
    End Sub
    Private Sub 帮助HToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 帮助HToolStripMenuItem.Click
        帮助信息.ShowDialog()
    End Sub
    Private Sub 清除格式ToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 清除格式ToolStripButton.Click
        ' Reassigning plain Text drops all rich formatting while keeping the characters.
        Dim c As String = ConText.Text
        ConText.Clear()
        ConText.Text = c
    End Sub
    Private Sub 分享笔记ToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 分享笔记ToolStripButton.Click
        'POST 数据到服务器
        Dim client As System.Net.WebClient
        Try
            client = New Net.WebClient
            client.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
            client.Headers.Add("User-Agent", "Mozilla/5.0(iPad; U; CPU iPhone OS 3_2 like Mac OS X; en-us) AppleWebKit/531.21.10 (KHTML, like Gecko) Version/4.0.4 Mobile/7B314 Safari/531.21.10)") '伪装浏览器
            client.Encoding = System.Text.Encoding.UTF8
            ' Posts the selected catalogue node's text and the note body as URL-encoded UTF-8 form
            ' fields. Line feeds become CRLF and apostrophes become a full-width quote first. A
            ' null selection throws here and is caught below.
            client.UploadString("http://share.notes.example", "POST", "appname=MyNote&appicon=01&lastver=" + HttpUtility.UrlEncode(TreeView_Cata.SelectedNode.Text, System.Text.Encoding.UTF8) + "&appnews=" + HttpUtility.UrlEncode(ConText.Text.Replace(vbLf, vbCrLf).Replace("'", "‘"), System.Text.Encoding.UTF8))
            MsgBox("分享让世界更美好！", vbInformation, "感谢您的分享")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
