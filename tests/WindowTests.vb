''' <summary>
''' Checks the main window's show and hide paths: closing, the tray icon and its menu, the F4 hotkey
''' message and the help entry points. Closing is expected to hide the form rather than end it,
''' after saving the selected node, the database name and the editor text. Each toggle is driven
''' twice to prove it both hides and shows. The help test answers every help window through the
''' callback passed to Dialogs and expects the same window from three menu items.
''' </summary>
Public Class WindowTests
    <Fact>
    Sub ClosingSavesTheSettingsAndTheNoteAndHidesToTheTray()
        Dim Main = Fresh()
        Dim Node = Note(Main, Main.TreeView_Cata.Nodes(0), "a", "")
        UI(Sub()
               ' Typed but never saved; the close must write it, as the query after the block
               ' checks.
               Main.ConText.Text = "unsaved"
               Main.Close()
               Assert.False(Main.Visible)
               ' The tray menu's hide item is ticked, matching the hidden form.
               Assert.True(Main.Notify_隐藏窗口.Checked)
               Assert.Equal(Node.Name, GetSetting("MyNote", "TreeNode", "Selected"))
               Assert.Equal("Note", GetSetting("MyNote", "DBSel", "DBName"))
               Main.Show()
           End Sub)
        Assert.Contains("unsaved", CStr(Query("Note", "SELECT 文本 FROM 记录")(0)))
    End Sub

    <Fact>
    Sub TrayIconAndMenuShowHideAndKeepOnTop()
        Dim Main = Fresh()
        UI(Sub()
               ' The same left click toggles visibility each time.
               Dim Click = New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
               Raise(Main.NotifyIcon_Key, "OnMouseClick", Click)
               Assert.False(Main.Visible)
               Raise(Main.NotifyIcon_Key, "OnMouseClick", Click)
               Assert.True(Main.Visible)
               Main.Notify_保持置顶.PerformClick()
               Assert.True(Main.TopMost)
               Main.Notify_保持置顶.PerformClick()
               Assert.False(Main.TopMost)
               Main.Notify_隐藏窗口.PerformClick()
               Assert.False(Main.Visible)
               Main.Notify_隐藏窗口.PerformClick()
               Assert.True(Main.Visible)
           End Sub)
    End Sub

    <Fact>
    Sub HotkeyF4HidesAndShowsTheWindow()
        Dim Main = Fresh()
        UI(Sub()
               ' Only id 1 (F4): ids 2 and 3 shut the machine down.
               Dim Hotkey = Message.Create(Main.Handle, 绿色笔记.绿色笔记.WM_HOTKEY, New IntPtr(1), IntPtr.Zero)
               ' WndProc is protected, so it is reached through reflection, with the hotkey
               ' message built by hand.
               Dim WndProc = GetType(绿色笔记.绿色笔记).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
               WndProc.Invoke(Main, {Hotkey})
               Assert.False(Main.Visible)
               WndProc.Invoke(Main, {Hotkey})
               Assert.True(Main.Visible)
           End Sub)
    End Sub

    <Fact>
    Sub HelpShowsTheProgramAndItsKeys()
        Dim Main = Fresh()
        Dim Seen = Dialogs(Sub()
                               Main.帮助LToolStripButton.PerformClick()
                               Main.帮助HToolStripMenuItem.PerformClick()
                               Main.Notify_联系作者.PerformClick()
                           End Sub,
                           Sub(Window)
                               Dim Help = CType(Window, 绿色笔记.帮助信息)
                               ' The label carries the program's assembly version after its name.
                               Assert.Equal("绿色笔记  版本 " & GetType(绿色笔记.绿色笔记).Assembly.GetName().Version.ToString, Help.Label1.Text)
                               Assert.Contains("Ctrl+F", Help.TextBox_Help.Text)
                               Help.Button_OK.PerformClick()
                           End Sub)
        ' All three entry points open the same help window.
        Assert.Equal({"帮助", "帮助", "帮助"}, Seen)
    End Sub
End Class
