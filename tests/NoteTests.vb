''' <summary>
''' Tests of the note editor pane ConText: saving, reverting and auto-saving a note, loading and
''' writing files, the edit commands, find and replace, character and paragraph formats, and
''' inserting times and dates. Notes are created through the program by Note, which adds each one
''' under the catalog root and reloads the root. Because a reload builds the child nodes anew, every
''' later selection goes through Live to find the current node by its Name. All form work happens
''' inside UI, which fails the test if any modal window opens unexpectedly.
''' </summary>
Public Class NoteTests
    <Fact>
    Sub SaveRevertAutoSaveAndSaveOnSwitchingNotes()
        Dim Main = Fresh()
        Dim A = Note(Main, Main.TreeView_Cata.Nodes(0), "a", "first")
        Dim B = Note(Main, Main.TreeView_Cata.Nodes(0), "b", "other")
        UI(Sub()
               ' A was returned before B was added, and adding B reloaded the root, so the old A
               ' node may no longer be in the tree. Live finds the current one.
               Main.TreeView_Cata.SelectedNode = Live(Main, A)
               Main.ConText.Text = "changed"
               Main.还原修改ToolStripButton.PerformClick()
               ' TrimEnd drops any trailing whitespace on the text read back, so only the words
               ' are compared.
               Assert.Equal("first", Main.ConText.Text.TrimEnd())
               Main.ConText.Text = "saved"
               Main.保存SToolStripButton.PerformClick()
               Assert.Equal("已保存！", Main.总字数ToolStripStatusLabel.Text)
               Main.ConText.Text = "auto"
               ' Calling OnTick directly fires the auto-save handler at once, without waiting for
               ' the timer's interval.
               Raise(Main.Timer_AutoSave, "OnTick", EventArgs.Empty)
               Assert.Equal("自动保存！", Main.总字数ToolStripStatusLabel.Text)
               Main.ConText.Text = "kept"
               ' "kept" was never saved explicitly, yet it is back after leaving A and returning.
               ' So moving the selection to another note saves the one being left.
               Main.TreeView_Cata.SelectedNode = Live(Main, B)
               Main.TreeView_Cata.SelectedNode = Live(Main, A)
               Assert.Equal("kept", Main.ConText.Text.TrimEnd())
               ' Left unsaved on purpose, so the next auto-save tick has a change to write.
               Main.ConText.Text = "unsaved"
           End Sub)
        ' An auto-save that cannot reach the database says why and leaves the note unsaved.
        Dim Db = IO.Path.Combine(Folder, "Note.mdb")
        Dim Seen As List(Of String)
        ' With Note.mdb renamed, the program cannot reach its database. Finally restores the file
        ' even if Dialogs throws, so later tests find it again.
        IO.File.Move(Db, Db & ".away")
        Try
            Seen = Dialogs(Sub() Raise(Main.Timer_AutoSave, "OnTick", EventArgs.Empty))
        Finally
            IO.File.Move(Db & ".away", Db)
        End Try
        Assert.Equal(2, Seen.Count)
        UI(Sub()
               ' The label shows the word count again instead of a save message, and the save
               ' button stays enabled, which shows the change was not stored.
               Assert.StartsWith("总字数", Main.总字数ToolStripStatusLabel.Text)
               Assert.True(Main.保存SToolStripButton.Enabled)
           End Sub)
    End Sub

    <Fact>
    Sub OpenFileLoadsRtfReplacesWithTextAndSaveFileWritesBoth()
        Dim Main = Fresh()
        Dim A = Note(Main, Main.TreeView_Cata.Nodes(0), "a", "")
        Dim B = Note(Main, Main.TreeView_Cata.Nodes(0), "b", "")
        Dim Dir = IO.Path.Combine(IO.Path.GetTempPath(), "notefiles")
        IO.Directory.CreateDirectory(Dir)
        UI(Sub()
               Main.TreeView_Cata.SelectedNode = Live(Main, A)
               Main.ConText.Text = "line one" & vbLf & "line two"
               Main.ConText.Select(0, 4)
               Main.ConText.SelectionFont = New Font(Main.ConText.Font, FontStyle.Bold)
               Main.SaveFile(Dir & "\a.txt")
               Main.SaveFile(Dir & "\a.rtf")
               ' Reverting throws away the unsaved typed text, so whatever is on screen afterwards
               ' comes only from the opened file.
               Main.还原修改ToolStripButton.PerformClick()
               ' An opened .rtf is saved like a typed change and is there on coming back.
               Main.OpenFile(Dir & "\a.rtf")
               Main.保存SToolStripButton.PerformClick()
               Main.TreeView_Cata.SelectedNode = Live(Main, B)
               Main.TreeView_Cata.SelectedNode = Live(Main, A)
               Assert.Equal("line one" & vbLf & "line two", Main.ConText.Text.TrimEnd())
               Main.ConText.Select(0, 4)
               Assert.Equal(FontStyle.Bold, Main.ConText.SelectionFont.Style)
               Main.OpenFile(Dir & "\a.txt")
               ' Any doubled carriage return is folded into one before comparing with the CRLF
               ' form of the text file.
               Assert.Equal("line one" & vbCrLf & "line two", Main.ConText.Text.Replace(vbCr & vbCr, vbCr))
           End Sub)
        Assert.Equal("line one" & vbCrLf & "line two", IO.File.ReadAllText(IO.Path.Combine(Dir, "a.txt")))
    End Sub

    <Fact>
    Sub EditCommandsUndoRedoCutCopyPasteAndSelectAll()
        Dim Main = Fresh()
        Note(Main, Main.TreeView_Cata.Nodes(0), "a", "")
        UI(Sub()
               Main.ConText.Text = "abc def"
               Main.全选ACToolStripMenuItem.PerformClick()
               Assert.Equal(7, Main.ConText.SelectionLength)
               Main.ConText.Select(0, 4)
               ' "abc def" has 7 characters. Cutting characters 0 to 3 removes "abc " and leaves
               ' "def" on the clipboard-backed cut.
               Main.剪切UToolStripButton.PerformClick()
               Assert.Equal("def", Main.ConText.Text)
               Main.撤销UToolStripButton.PerformClick()
               Assert.Equal("abc def", Main.ConText.Text)
               Main.重做RToolStripButton.PerformClick()
               Assert.Equal("def", Main.ConText.Text)
               Main.ConText.Select(3, 0)
               ' The caret sits at 3, the end of "def", so pasting the cut "abc " as text gives
               ' "defabc ".
               Main.粘贴文本NCToolStripMenuItem.PerformClick()
               Assert.Equal("defabc ", Main.ConText.Text)
               Main.ConText.Select(0, 3)
               Main.复制CToolStripButton.PerformClick()
               Main.ConText.Select(7, 0)
               ' Only the prefix is checked, because the formatted paste may bring trailing
               ' characters of its own.
               Main.粘贴PToolStripButton.PerformClick()
               Assert.StartsWith("defabc def", Main.ConText.Text)
           End Sub)
    End Sub

    <Fact>
    Sub FindNextReplaceAndReplaceAll()
        Dim Main = Fresh()
        Note(Main, Main.TreeView_Cata.Nodes(0), "a", "")
        UI(Sub()
               Main.ConText.Text = "cat dog cat dog cat"
               Main.ConText.Select(0, 0)
               Main.替换HToolStripMenuItem.PerformClick()
               ' Find and replace opens as a non-modal form owned by Main, which is why it can be
               ' used inside UI and must be closed at the end.
               Dim Find = Main.OwnedForms.OfType(Of 绿色笔记.查找替换).Single()
               Find.TextBox_F.Text = "cat"
               Find.TextBox_R.Text = "cow"
               Find.Button_FNext.PerformClick()
               ' "cat" starts at 0, 8 and 16. With the caret at 0, Find Next selects the match at
               ' 8, not the one at 0. Replace then changes only that selected match.
               Assert.Equal(8, Main.ConText.SelectionStart)
               Find.Button_R.PerformClick()
               Assert.Equal("cat dog cow dog cat", Main.ConText.Text)
               Main.ConText.Select(0, 0)
               Find.Button_RA.PerformClick()
               Assert.Equal("cow dog cow dog cow", Main.ConText.Text)
               Find.Button_FNext.PerformClick()
               Assert.Equal("查找结束！", Find.Label3.Text)
               ' Closed so the owned form does not carry over into later tests on the same main
               ' form.
               Find.Close()
           End Sub)
    End Sub

    <Fact>
    Sub CharacterFormatsFormatPainterAndClearFormatting()
        Dim Main = Fresh()
        Note(Main, Main.TreeView_Cata.Nodes(0), "a", "")
        UI(Sub()
               Main.ConText.Text = "plain bold"
               Main.ConText.Select(6, 4)
               Main.加粗字体ToolStripMenuItem.PerformClick()
               Assert.Equal(FontStyle.Bold, Main.ConText.SelectionFont.Style)
               Main.斜体字体ToolStripMenuItem.PerformClick()
               ' Each style command replaces the style rather than adding to it. Italic after bold
               ' leaves Italic only, and only 加粗倾斜 sets both flags.
               Assert.Equal(FontStyle.Italic, Main.ConText.SelectionFont.Style)
               Main.加粗倾斜ToolStripMenuItem.PerformClick()
               Assert.Equal(FontStyle.Bold Or FontStyle.Italic, Main.ConText.SelectionFont.Style)
               Main.加下划线ToolStripMenuItem.PerformClick()
               Assert.Equal(FontStyle.Underline, Main.ConText.SelectionFont.Style)
               Main.加删除线ToolStripMenuItem.PerformClick()
               Assert.Equal(FontStyle.Strikeout, Main.ConText.SelectionFont.Style)
               Main.ConText.SelectionColor = Color.Red
               Main.清除颜色ToolStripMenuItem.PerformClick()
               Assert.Equal(Color.Black.ToArgb, Main.ConText.SelectionColor.ToArgb)
               ' The painter takes the format at the caret and lays it on the next selection.
               Main.ConText.Select(7, 0)
               ' The caret at 7 lies inside "bold", which now carries Strikeout. The raised
               ' mouse-up after selecting 0 to 5 lays that style on "plain" and unchecks the
               ' painter.
               Main.格式刷ToolStripButton.PerformClick()
               Main.ConText.Select(0, 5)
               Raise(Main.ConText, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
               Assert.Equal(FontStyle.Strikeout, Main.ConText.SelectionFont.Style)
               Assert.False(Main.格式刷ToolStripButton.Checked)
               Main.恢复默认ToolStripMenuItem.PerformClick()
               Assert.Equal(9, Main.ConText.SelectionFont.Size)
               Main.清除格式ToolStripButton.PerformClick()
               Main.ConText.Select(6, 4)
               ' This check reads characters 6 to 9, not the 0 to 5 selection that was active when
               ' 清除格式 was clicked.
               Assert.Equal(FontStyle.Regular, Main.ConText.SelectionFont.Style)
               Assert.Equal("plain bold", Main.ConText.Text)
           End Sub)
    End Sub

    <Fact>
    Sub ParagraphMenuAndDialog()
        Dim Main = Fresh()
        Note(Main, Main.TreeView_Cata.Nodes(0), "a", "")
        UI(Sub()
               Main.ConText.Text = "para"
               Main.ConText.SelectAll()
               Main.自动换行ToolStripMenuItem.PerformClick()
               Assert.False(Main.ConText.WordWrap)
               Main.居中对齐ToolStripMenuItem.PerformClick()
               Assert.Equal(HorizontalAlignment.Center, Main.ConText.SelectionAlignment)
               Main.右对齐ToolStripMenuItem.PerformClick()
               Assert.Equal(HorizontalAlignment.Right, Main.ConText.SelectionAlignment)
               ' Mono's RichTextBox keeps no indents or bullets, so only the alignment reads back there.
               Main.左对齐ToolStripMenuItem.PerformClick()
               Main.段落格式GCToolStripMenuItem.PerformClick()
               Dim Dialog = Application.OpenForms.OfType(Of 绿色笔记.段落格式).Single()
               Assert.Equal(0, Dialog.ComboBox_Align.SelectedIndex)
               ' Index 0 read back as left alignment, and index 2 gives Center once OK is pressed.
               Dialog.ComboBox_Align.SelectedIndex = 2
               Dialog.Button_OK.PerformClick()
               Assert.Equal(HorizontalAlignment.Center, Main.ConText.SelectionAlignment)
               Assert.False(Dialog.Visible)
               Main.自动换行ToolStripMenuItem.PerformClick()
           End Sub)
    End Sub

    <Fact>
    Sub InsertTimeDateAndDateTime()
        Dim Main = Fresh()
        Note(Main, Main.TreeView_Cata.Nodes(0), "a", "")
        UI(Sub()
               Main.ConText.Text = ""
               Dim Before = Now
               Main.时间ToolStripMenuItem.PerformClick()
               Main.ConText.SelectedText = " "
               Main.日期ToolStripMenuItem.PerformClick()
               Main.ConText.SelectedText = " "
               Main.日期时间ToolStripMenuItem.PerformClick()
               ' Both the time before the clicks and the time after are accepted, because the
               ' minute can change between them.
               Dim Times = {Before, Now}.Select(Function(t) Format(t, "HH:mm")).ToList()
               Dim Inserted = Main.ConText.Text.Split(" "c)
               ' The time, the date, and the date-time (itself a date and a time) split on spaces
               ' into exactly 4 parts: time, date, date, time.
               Assert.Equal(4, Inserted.Length)
               Assert.Contains(Inserted(0), Times)
               Assert.Equal(Format(Now, "yy-MM-dd"), Inserted(1))
               Assert.Equal(Inserted(1), Inserted(2))
               Assert.Contains(Inserted(3), Times)
           End Sub)
    End Sub
End Class
