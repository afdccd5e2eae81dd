Imports System.Web

Public Class 提交评论

    ''' <summary>
    ''' The comment is posted the way 分享笔记 posts a note: the same client set-up and address,
    ''' with the program's version as lastver and the comment as appnews.
    ''' </summary>
    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        If TextBox_Comment.Text.Trim = "" Then
            MsgBox("请输入评论内容！", , "提交评论")
            Exit Sub
        End If
        Try
            Dim client As New Net.WebClient
            client.Headers.Add("Content-Type", "application/x-www-form-urlencoded")
            client.Headers.Add("User-Agent", "Mozilla/5.0(iPad; U; CPU iPhone OS 3_2 like Mac OS X; en-us) AppleWebKit/531.21.10 (KHTML, like Gecko) Version/4.0.4 Mobile/7B314 Safari/531.21.10)") '伪装浏览器
            client.Encoding = System.Text.Encoding.UTF8
            client.UploadString("http://share.notes.example", "POST", "appname=MyNote&lastver=" + HttpUtility.UrlEncode(My.Application.Info.Version.ToString, System.Text.Encoding.UTF8) + "&appnews=" + HttpUtility.UrlEncode(TextBox_Comment.Text, System.Text.Encoding.UTF8))
            MsgBox("感谢您的评价！", vbInformation, "提交评论")
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
