''' <summary>
''' Drives the main form's search and history tabs. Notes are created under the catalog root, then
''' the checks cover search results, the status text, the note loaded on selection and the jump back
''' to the catalog on double-click. History bookmarks are added with dates relative to now, so the
''' day groups come out the same whatever day the test runs. Deleting one bookmark and then a whole
''' day group is checked afterwards against the bookmark table. Every search step goes through the
''' Search helper.
''' </summary>
Public Class SearchHistoryTests
    ' Types into the search box and presses Enter.
    Private Sub Search(ByVal Main As 绿色笔记.绿色笔记, ByVal Text As String)
        Dim Box As TextBox = Part(Main, "TextBox_FindText")
        Box.Text = Text
        Raise(Box, "OnKeyPress", New KeyPressEventArgs(Chr(13)))
    End Sub

    <Fact>
    Sub SearchFindsByTextOrTitleReadsAndFindsTheNoteAndClearsOnAnEmptyBox()
        Dim Main = Fresh()
        Dim Folder = Note(Main, Main.TreeView_Cata.Nodes(0), "folder", "")
        Dim Deep = Note(Main, Folder, "deep", "the Needle is here")
        Note(Main, Main.TreeView_Cata.Nodes(0), "needle title", "nothing")
        UI(Sub()
               Main.AddPic({Picture(Color.Blue)}, Deep.Name)
               ' Clearing the catalog selection first means the catalog node checked after the
               ' double-click can only have come from the search result.
               Main.TreeView_Cata.SelectedNode = Nothing
               Main.Tab_Tree.SelectedIndex = 1
               Search(Main, "needle")
               Dim Found = Main.TreeView_Seach.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToList()
               ' Matching ignores case: "deep" is found through its body text "Needle", "needle
               ' title" through its title, and the folder with empty text is left out.
               Assert.Equal({"deep", "needle title"}, Found)
               Assert.Equal("共发现2项", Main.当前ToolStripStatusLabel.Text)
               Main.TreeView_Seach.SelectedNode = Main.TreeView_Seach.Nodes(0).Nodes(0)
               ' Selecting a result loads that note's text into the editor; TrimEnd drops any
               ' trailing whitespace before comparing.
               Assert.Equal("the Needle is here", Main.ConText.Text.TrimEnd())
               Assert.Equal("当前:deep (0,1)", Main.当前ToolStripStatusLabel.Text)
               ' The double-click switches back to the catalog tab, index 0, and selects the same
               ' note there.
               Raise(Main.TreeView_Seach, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(Main.TreeView_Seach.SelectedNode, MouseButtons.Left, 2, 0, 0))
               Assert.Equal(0, Main.Tab_Tree.SelectedIndex)
               Assert.Equal(Deep.Name, Main.TreeView_Cata.SelectedNode.Name)
               Main.Tab_Tree.SelectedIndex = 1
               Search(Main, "absent")
               Assert.Equal("共发现0项", Main.当前ToolStripStatusLabel.Text)
               ' Refills the results so the blank search that follows has something to clear; a
               ' box holding only a space counts as empty.
               Search(Main, "needle")
               Search(Main, " ")
               Assert.Equal(0, Main.TreeView_Seach.Nodes(0).Nodes.Count)
           End Sub)
    End Sub

    <Fact>
    Sub HistoryGroupsVisitsByDayFindsTheNoteAndDeletesABookmarkOrAGroup()
        Dim Main = Fresh()
        Dim Today = Note(Main, Main.TreeView_Cata.Nodes(0), "visited", "seen today")
        Dim Old = Note(Main, Main.TreeView_Cata.Nodes(0), "old", "seen before")
        UI(Sub()
               ' Five days back lands in the last of the four groups, as checked below.
               Main.AddMark(Format(Now.AddDays(-5), "yyyy/MM/dd"), "old", Old.Name, 2, 5)
               Main.AddMark(Format(Now.AddDays(-1), "yyyy/MM/dd"), "yesterday", Today.Name & "0", 2, 5)
               Main.Tab_Tree.SelectedIndex = 2
               Dim Days = Main.TreeView_Mark.Nodes(0).Nodes
               ' All four groups are listed even when one, like the third here, has no entries.
               Assert.Equal({"今天", "昨天", "前天", "更早"}, Days.Cast(Of TreeNode).Select(Function(n) n.Text))
               Days(0).Expand()
               Days(3).Expand()
               Assert.Equal({"visited"}, Days(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
               Assert.Equal({"old"}, Days(3).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
               ' Selecting a bookmark loads its note's text, the same way a search result does.
               Main.TreeView_Mark.SelectedNode = Days(0).Nodes(0)
               Assert.Equal("seen today", Main.ConText.Text.TrimEnd())
               Raise(Main.TreeView_Mark, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(Days(0).Nodes(0), MouseButtons.Left, 2, 0, 0))
               Assert.Equal(0, Main.Tab_Tree.SelectedIndex)
               Assert.Equal(Today.Name, Main.TreeView_Cata.SelectedNode.Name)
           End Sub)
        ' Delete on one bookmark, then on the group of the day before.
        Dim Seen = Dialogs(Sub()
                               Main.Tab_Tree.SelectedIndex = 2
                               Dim Days = Main.TreeView_Mark.Nodes(0).Nodes
                               Days(3).Expand()
                               Main.TreeView_Mark.SelectedNode = Days(3).Nodes(0)
                               Raise(Main.TreeView_Mark, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                               Assert.Equal(0, Days(3).Nodes.Count)
                               ' Selecting a group node rather than a bookmark deletes every
                               ' bookmark in that group.
                               Main.TreeView_Mark.SelectedNode = Days(1)
                               Raise(Main.TreeView_Mark, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                           End Sub)
        ' Each delete asked for confirmation once. Afterwards only today's visit is left in the
        ' table: the old bookmark was removed singly and yesterday's went with its group.
        Assert.Equal({"确定删除？", "确定删除？"}, Seen)
        Assert.Equal({"visited"}, Query("Note", "SELECT 名称 FROM 书签").Cast(Of String))
    End Sub
End Class
