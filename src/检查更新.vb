' A form whose buttons either close it or download the file at the address in Label_Link to a path
' the user chooses.
Imports System.Net.NetworkInformation
Imports System.IO

Public Class 检查更新
    Private Sub Button_Exit_Click(sender As System.Object, e As System.EventArgs) Handles Button_Exit.Click
        Close()
    End Sub

    Private Sub Button_Up_Click(sender As System.Object, e As System.EventArgs) Handles Button_Up.Click
        Try
            Dim F As New SaveFileDialog
            ' Suggests the last segment of the link text as the file name.
            F.FileName = Path.GetFileName(Label_Link.Text)
            F.Title = "保存"
            F.Filter = "所有文件|*.*"
            If Not F.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                ' Uses no credentials, shows a progress window, times out after 10000 ms and
                ' overwrites an existing file.
                My.Computer.Network.DownloadFile(Label_Link.Text, F.FileName, "", "", True, 10000, True)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
