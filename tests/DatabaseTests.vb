''' <summary>
''' Tests of the database-level commands: password create, ask, change and clear, switching between
''' database files, compacting, and configuration items. Each test starts from Fresh, which rebuilds
''' Note.mdb beside the program and hands back the one shared main form. Commands run through
''' Dialogs, which records every modal window in the order it opens and answers each with the next
''' given action, falling back to OK. Results are checked twice: once as that list of window texts,
''' and once by reading the database files directly with Query.
''' </summary>
Public Class DatabaseTests
    ' Types the password into the password dialog and presses 确定.
    Private Shared Function Type(ByVal Password As String, Optional ByVal NewPassword As String = Nothing) As Action(Of Form)
        ' The window is cast to 绿色笔记.密码确认, so this answer only fits that dialog. Any other window
        ' throws here, and Dialogs then records the exception as the test's failure and cancels
        ' the window. When NewPassword is Nothing, TextBox_NewPass is left as it is, so the same
        ' helper serves both a one-box create and a two-box change.
        Return Sub(Window)
                   Dim Dialog = CType(Window, 绿色笔记.密码确认)
                   Dialog.TextBox_Pass.Text = Password
                   If NewPassword IsNot Nothing Then Dialog.TextBox_NewPass.Text = NewPassword
                   Dialog.Button_OK.PerformClick()
               End Sub
    End Function

    <Fact>
    Sub PasswordIsCreatedAskedAtLoginChangedAndCleared()
        Dim Main = Fresh()
        ' Only one answer is given, so the success message box that follows gets the default OK.
        ' Seen therefore holds the dialog title and then the message text.
        Dim Seen = Dialogs(Sub() Main.修改密码XToolStripMenuItem.PerformClick(), Type("abc"))
        Assert.Equal({"修改密码", "密码创建成功！"}, Seen)
        ' Switching to a protected database, and logging in, ask for its password; a wrong one
        ' shows the engine's message and clears the box.
        Seen = Dialogs(Sub()
                           Main.GetAllDB()
                           Main.PassWordTest()
                       End Sub,
                       Sub(Window)
                           Type("wrong")(Window)
                           ' The message box for the wrong password opens inside
                           ' Button_OK.PerformClick. The third answer, Reply(OK), closes it before
                           ' this line runs. The fourth window also types a wrong password first,
                           ' and its nested message box, with no answer left, is closed by the
                           ' default OK.
                           Assert.Equal("", CType(Window, 绿色笔记.密码确认).TextBox_Pass.Text)
                           CType(Window, 绿色笔记.密码确认).Button_Cancel.PerformClick()
                       End Sub,
                       Reply(DialogResult.OK),
                       Sub(Window)
                           Type("wrong")(Window)
                           Type("abc")(Window)
                       End Sub)
        Assert.Equal({"Note", "Not a valid password.", "密码", "Not a valid password."}, Seen)
        Seen = Dialogs(Sub() Main.修改密码XToolStripMenuItem.PerformClick(),
                       Sub(Window)
                           Assert.True(CType(Window, 绿色笔记.密码确认).TextBox_NewPass.Visible)
                           Type("abc", "xyz")(Window)
                       End Sub)
        Assert.Equal({"修改密码", "密码修改成功！"}, Seen)
        ' A wrong old password is refused once and leaves the right one in use.
        Seen = Dialogs(Sub() Main.修改密码XToolStripMenuItem.PerformClick(), Type("zzz", "new"))
        Assert.Equal({"修改密码", "Not a valid password."}, Seen)
        Seen = Dialogs(Sub() Main.清除密码QToolStripMenuItem.PerformClick(), Type("xyz"))
        Assert.Equal({"清除密码", "密码已经清除，当前密码为空"}, Seen)
        ' A lock file that another program keeps holds the dialog back only for a while.
        Dim Lock = IO.Path.Combine(Folder, "Note.ldb")
        ' The empty Note.ldb is removed in Finally, so a failing or timed-out Dialogs cannot leave
        ' it behind for later tests that share Folder.
        IO.File.WriteAllText(Lock, "")
        Try
            Seen = Dialogs(Sub() Main.清除密码QToolStripMenuItem.PerformClick())
        Finally
            IO.File.Delete(Lock)
        End Try
        Assert.Equal({"清除密码", "当前密码为空，无需清除"}, Seen)
        ' Run under UI, so after clearing the password, login must open no window at all.
        UI(Sub()
               Main.GetAllDB()
               Main.PassWordTest()
           End Sub)
    End Sub

    <Fact>
    Sub SwitchingTheDatabaseShowsItsNotes()
        Dim Main = Fresh()
        NewDatabase("Other")
        UI(Sub()
               Main.GetAllDB()
               Main.Com_DB.SelectedItem = "Other"
               Assert.Equal("Other", Main.AccessDB)
           End Sub)
        Note(Main, Main.TreeView_Cata.Nodes(0), "elsewhere", "")
        ' The note was added while Other was selected, so it lands only in Other.mdb and Note.mdb
        ' stays empty.
        Assert.Single(Query("Other", "SELECT * FROM 记录"))
        Assert.Empty(Query("Note", "SELECT * FROM 记录"))
        UI(Sub()
               Main.Com_DB.SelectedItem = "Note"
               Assert.Equal(0, Main.TreeView_Cata.Nodes(0).Nodes.Count)
               ' The extra file is deleted and the list reloaded, so later tests, which use the
               ' same Folder, do not find Other.mdb.
               IO.File.Delete(IO.Path.Combine(Folder, "Other.mdb"))
               Main.GetAllDB()
           End Sub)
    End Sub

    <Fact>
    Sub CancellingAProtectedDatabaseKeepsTheProtectedOneOpen()
        Dim Main = Fresh()
        NewDatabase("Locked")
        UI(Sub() Main.GetAllDB())
        ' Note.mdb now has the password abc, so selecting it back inside the next Dialogs call
        ' opens the "Note" dialog, answered with Type("abc").
        Dialogs(Sub() Main.修改密码XToolStripMenuItem.PerformClick(), Type("abc"))
        Dim Seen = Dialogs(Sub()
                               Main.Com_DB.SelectedItem = "Locked"
                               Main.修改密码XToolStripMenuItem.PerformClick()
                               Main.Com_DB.SelectedItem = "Note"
                               Main.Com_DB.SelectedItem = "Locked"
                           End Sub, Type("lock"), Reply(DialogResult.OK), Type("abc"), Sub(Window) CType(Window, 绿色笔记.密码确认).Button_Cancel.PerformClick())
        ' Selecting Locked the first time opens nothing, because it has no password yet. The two
        ' windows that follow come from creating "lock" on it. Only the last two selections ask
        ' for a password, and the last one is cancelled.
        Assert.Equal({"修改密码", "密码创建成功！", "Note", "Locked"}, Seen)
        UI(Sub() Assert.Equal("Note", Main.AccessDB))
        Note(Main, Main.TreeView_Cata.Nodes(0), "still readable", "")
        Assert.Single(Query("Note", "SELECT * FROM 记录"))
        IO.File.Delete(IO.Path.Combine(Folder, "Locked.mdb"))
    End Sub

    <Fact>
    Sub CompactingReplacesTheDatabaseAndPutsTheOldOneInTheTrash()
        Dim Main = Fresh()
        ' A 300000-character body gives the file enough space that, once this note is deleted, the
        ' compacted copy is measurably smaller.
        Dim Big = Note(Main, Main.TreeView_Cata.Nodes(0), "big", New String("x"c, 300000))
        Note(Main, Main.TreeView_Cata.Nodes(0), "small", "kept")
        UI(Sub() Main.DelNode(Big.Name))
        Dim Trash = TempFolder()
        ' XDG_DATA_HOME points the freedesktop trash at a fresh folder. The moved file is then
        ' found under Trash/files, and its record under Trash/info.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Trash)
        Dim Seen = Dialogs(Sub() Main.压缩数据CToolStripMenuItem.PerformClick())
        Assert.Single(Seen)
        Assert.StartsWith("你将原数据库从", Seen(0))
        Dim Old = New IO.FileInfo(IO.Path.Combine(Trash, "Trash", "files", "Note.mdb"))
        Assert.True(Old.Exists)
        Assert.Contains("Path=" & Folder & "/Note.mdb", IO.File.ReadAllText(IO.Path.Combine(Trash, "Trash", "info", "Note.mdb.trashinfo")))
        ' The compacted file now sits at the old path, and the trashed original is the larger of
        ' the two.
        Assert.True(New IO.FileInfo(IO.Path.Combine(Folder, "Note.mdb")).Length < Old.Length)
        Assert.Equal({"small"}, Query("Note", "SELECT 节点 FROM 记录").Cast(Of String))
        UI(Sub() Assert.True(Main.Visible))
        ' A file that is not there is not moved, and the call says so.
        Assert.NotEqual(0, 绿色笔记.ModuleRecycleBin.DeleteToRecycleBin(Folder & "\Missing.mdb"))
    End Sub

    <Fact>
    Sub ConfigItemsAreAddedReadAndUpdated()
        Dim Main = Fresh()
        UI(Sub()
               Assert.Equal("", Main.ReadCfg("Theme"))
               Main.SaveCfg("Theme", "green")
               Main.SaveCfg("Theme", "blue")
               Assert.Equal("blue", Main.ReadCfg("Theme"))
           End Sub)
        ' Exactly one row after two saves of the same key, so the second SaveCfg updates the
        ' existing row instead of adding one.
        Assert.Single(Query("Note", "SELECT * FROM 配置"))
    End Sub
End Class
