Public Class StartTests
    <Fact>
    Sub MainFormOpensOnTheCatalogRoot()
        Dim Main = Fresh()
        UI(Sub()
               Assert.True(Main.Visible)
               Assert.Equal("烂笔头", Main.TreeView_Cata.Nodes(0).Text)
               Assert.Equal("Note", Main.Com_DB.Text)
           End Sub)
    End Sub

    <Fact>
    Sub StartRestoresTheLastNoteCaretSizeAndTopMost()
        Dim Main = Fresh()
        Dim Folder = Note(Main, Main.TreeView_Cata.Nodes(0), "folder", "")
        Dim Last = Note(Main, Folder, "last", "hello world")
        UI(Sub()
               SaveSetting("MyNote", "TreeNode", "Selected", Last.Name)
               SaveSetting("MyNote", "TextMark", "LastText", "6")
               SaveSetting("MyNote", "FormTop", "TopMost", "True")
               SaveSetting("MyNote", "FormSize", "Width", "700")
               Main.AddCfgItem("NewVerUrl", "http://updates.notes.example/")
               Using Again As New 绿色笔记.绿色笔记
                   Again.Show()
                   Assert.Equal(Last.Name, Again.TreeView_Cata.SelectedNode.Name)
                   Assert.Equal("hello world", Again.ConText.Text.TrimEnd())
                   Assert.Equal(6, Again.ConText.SelectionStart)
                   Assert.True(Again.TopMost)
                   Assert.Equal(700, Again.Width)
                   Assert.Equal("http://updates.notes.example/", Again.NewVerUrl)
                   Again.NotifyIcon_Key.Visible = False
               End Using
               SaveSetting("MyNote", "FormTop", "TopMost", "False")
           End Sub)
    End Sub
End Class
