Public Class 分割文本

    ''' <summary>
    ''' Every line of the note that reads the separator ends a piece; each piece that is not blank
    ''' becomes a child record of the selected node, titled with its first line. The note itself is
    ''' left as it is.
    ''' </summary>
    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Dim Separator As String = TextBox_Sep.Text.Trim
        If Separator = "" Then
            MsgBox("请输入分隔行！", , "分割文本")
            Exit Sub
        End If
        Dim Pieces As New List(Of String)
        Dim Piece As String = ""
        For Each Line As String In 绿色笔记.ConText.Lines
            If Line.Trim = Separator Then
                Pieces.Add(Piece)
                Piece = ""
            Else
                Piece = Piece & Line & vbLf
            End If
        Next
        Pieces.Add(Piece)
        Pieces.RemoveAll(Function(p) p.Trim = "")
        If Pieces.Count < 2 Then
            MsgBox("笔记中没有可以分割的分隔行！", , "分割文本")
            Exit Sub
        End If
        Dim ParentNode As TreeNode = 绿色笔记.TreeView_Cata.SelectedNode
        For Each Piece In Pieces
            Piece = Piece.Trim(vbLf(0))
            ' Text becomes RTF through a RichTextBox, the same way 批量导入 stores text files.
            Dim MyRText As New RichTextBox()
            MyRText.Text = Piece
            绿色笔记.AddNode(ParentNode.Name, Piece.Split(vbLf(0))(0).Trim, MyRText.Rtf, 2, 5)
        Next
        ParentNode.Nodes.Add("NULL")
        ParentNode.Collapse()
        ParentNode.Expand()
        Me.Close()
    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub
End Class
