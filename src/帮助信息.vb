''' <summary>
''' Shows the application's product name and version in a label when the form loads, and closes on
''' OK.
''' </summary>
Public Class 帮助信息

    Private Sub Help_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = My.Application.Info.ProductName & "  版本 " & My.Application.Info.Version.ToString
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        Me.Close()
    End Sub
End Class
