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
End Class
