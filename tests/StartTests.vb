''' <summary>
''' Checks what the main form restores when it starts. Each test builds one form, writes settings
''' under the MyNote key, then opens a second form that must read them back. A fresh form opens on
''' the catalog root with the Note database chosen. With stored settings, the second form reopens
''' the last note with its caret, size, pin state and picture pane height. With settings wiped, it
''' selects the root, so a new note lands under it.
''' </summary>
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
               ' With a picture the last note's pane stays open at the saved height.
               Main.AddPic({Picture(Color.Red)}, Last.Name)
               SaveSetting("MyNote", "TreeNode", "Selected", Last.Name)
               ' Caret offset 6 in "hello world" puts the caret just before "world".
               SaveSetting("MyNote", "TextMark", "LastText", "6")
               SaveSetting("MyNote", "FormTop", "TopMost", "True")
               SaveSetting("MyNote", "FormSize", "Width", "900")
               SaveSetting("MyNote", "FormSize", "Height", "700")
               SaveSetting("MyNote", "PicNode", "Height", "300")
               ' Stored as a config item rather than a setting; the new form is expected to read
               ' it into NewVerUrl.
               Main.AddCfgItem("NewVerUrl", "http://updates.notes.example/")
               ' A second instance reads everything written above while it starts.
               Using Again As New 绿色笔记.绿色笔记
                   Again.Show()
                   Assert.Equal(Last.Name, Again.TreeView_Cata.SelectedNode.Name)
                   Assert.Equal("hello world", Again.ConText.Text.TrimEnd())
                   Assert.Equal(6, Again.ConText.SelectionStart)
                   Assert.True(Again.TopMost)
                   Assert.Equal(900, Again.Width)
                   Assert.Equal(300, Again.ConBoder.SplitterDistance)
                   Assert.Equal("http://updates.notes.example/", Again.NewVerUrl)
                   Again.NotifyIcon_Key.Visible = False
               End Using
               ' Resets the pin state so forms started by later tests do not open on top.
               SaveSetting("MyNote", "FormTop", "TopMost", "False")
           End Sub)
    End Sub

    <Fact>
    Sub FirstStartSelectsTheRootSoNewAddsUnderIt()
        Fresh()
        UI(Sub()
               ' Wiping every MyNote setting and restoring only the database name leaves no stored
               ' selected node, as on a first run.
               DeleteSetting("MyNote")
               SaveSetting("MyNote", "DBSel", "DBName", "Note")
               Using Again As New 绿色笔记.绿色笔记
                   Again.Show()
                   Again.新建NToolStripButton.PerformClick()
                   Assert.Equal("烂笔头", Again.TreeView_Cata.SelectedNode.Parent.Name)
                   Assert.True(Again.TreeView_Cata.SelectedNode.IsEditing)
                   Again.NotifyIcon_Key.Visible = False
               End Using
           End Sub)
        ' Only one record is stored, and its 目录 column holds the root's name, so the new note sits
        ' directly under the root.
        Assert.Equal({"烂笔头"}, Query("Note", "SELECT 目录 FROM 记录").Cast(Of String))
    End Sub
End Class
