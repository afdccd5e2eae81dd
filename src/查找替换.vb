''' <summary>
''' Find and replace dialog that searches the text box on the 绿色笔记 form and edits it by replacing
''' the current selection. Two checked controls switch between a find-only layout and a replace
''' layout. Find Next searches from one past the selection start. Replace and Replace All search
''' from the selection start itself, so an already selected match gets replaced.
''' </summary>
Public Class 查找替换

    Private Sub 替换_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 替换.Click
        替换.Checked = True
        查找.Checked = False
        替换UI()
    End Sub

    Private Sub 查找_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 查找.Click
        替换.Checked = False
        查找.Checked = True
        查找UI()
    End Sub


    ''' <summary>
    ''' The layout follows whichever mode is checked at load time, and the editor's current
    ''' selection becomes the search text.
    ''' </summary>
    Private Sub Replace_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If 查找.Checked = True Then
            查找UI()
        Else
            替换UI()
        End If
        TextBox_F.Focus()
        TextBox_F.Text = 绿色笔记.ConText.SelectedText
    End Sub

    Public Sub 查找UI()
        Label2.Visible = False
        TextBox_R.Visible = False
        Button_R.Visible = False
        Button_RA.Visible = False
        ' Find Next sits 5 pixels under the search box and the form ends 35 pixels below it, so
        ' the hidden replace controls leave no gap.
        Button_FNext.Top = TextBox_F.Top + TextBox_F.Height + 5
        Me.Height = Button_FNext.Top + Button_FNext.Height + 35
        Label3.Top = Button_FNext.Top
    End Sub
    Public Sub 替换UI()
        Label2.Visible = True
        TextBox_R.Visible = True
        Button_R.Visible = True
        Button_RA.Visible = True
        Button_FNext.Top = TextBox_R.Top + TextBox_R.Height + 5
        Button_RA.Top = Button_FNext.Top + Button_FNext.Height + 5
        Button_R.Top = Button_FNext.Top + Button_FNext.Height + 5
        Me.Height = Button_RA.Top + Button_RA.Height + 35
        Label3.Top = Button_FNext.Top
    End Sub

    ''' <summary>
    ''' Finds from 起点 and selects the match. Mono's RichTextBox.Find only returns where the match
    ''' is, where Windows' also selects it, and replacing works on the selection.
    ''' </summary>
    Private Function FindText(ByVal 起点 As Integer) As Integer
        FindText = 绿色笔记.ConText.Find(TextBox_F.Text, 起点, RichTextBoxFinds.None)
        If FindText <> -1 Then 绿色笔记.ConText.Select(FindText, TextBox_F.Text.Length)
    End Function

    Private Sub Button_FNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_FNext.Click
        ' Adding 1 skips the match selected last time: with a match at 10, the next search starts
        ' at 11.
        Dim 起点 As Integer = 绿色笔记.ConText.SelectionStart + 1
        ' OrElse keeps Find from being called with a start past the end of the text.
        If 起点 > 绿色笔记.ConText.TextLength OrElse FindText(起点) = -1 Then Label3.Text = "查找结束！"
    End Sub

    Private Sub Button_R_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_R.Click
        If FindText(绿色笔记.ConText.SelectionStart) = -1 Then
            Label3.Text = "查找结束！"
        Else
            绿色笔记.ConText.SelectedText = TextBox_R.Text
        End If
    End Sub

    Private Sub Button_RA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_RA.Click
        ' Setting SelectedText leaves the caret after the inserted text, so each pass resumes past
        ' the last replacement.
        Do While FindText(绿色笔记.ConText.SelectionStart) <> -1
            绿色笔记.ConText.SelectedText = TextBox_R.Text
        Loop
    End Sub
End Class
