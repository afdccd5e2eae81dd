' Prompts for, sets, changes or clears the password of the Access .mdb file named by
' 绿色笔记.AccessDB, and picks the mode from the form caption (Me.Text). Pass_Form_Load rebuilds the
' two connection strings, then tries to open the file with no password to choose the one-box or
' two-box layout. PassWord runs on OK or Enter and proves each password by opening a real
' connection. On success it writes AccessPassStr and AccessConnectionString back onto 绿色笔记, so
' those two shared fields must always be changed together. Password changes run ALTER DATABASE
' PASSWORD on a mode=12 connection.
Imports System.Data.OleDb
Public Class 密码确认

    ''' <summary>
    ''' Path with no password segment, used to test whether the file opens without one. Field
    ''' initializers run when the form object is created, so Load rebuilds both strings from the
    ''' AccessDB value current when the dialog is shown.
    ''' </summary>
    Dim TestAccessConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\" & My.Forms.绿色笔记.AccessDB & ".mdb;Persist Security Info=False"
    ''' <summary>
    ''' Same path with mode=12, which the ALTER statements below need. Callers append a password
    ''' segment when the file has one.
    ''' </summary>
    Dim AdminAccessConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\" & My.Forms.绿色笔记.AccessDB & ".mdb;mode=12;Persist Security Info=False"

    ''' <summary>
    ''' Under the "密码" caption, cancelling calls End, which stops the whole program rather than just
    ''' this dialog. In every other mode only this form closes.
    ''' </summary>
    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        '如果是处理登录
        If Me.Text = "密码" Then
            End
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Dispatches on Me.Text, so the caller must set the caption before the form loads. Each branch
    ''' reports its own errors by MsgBox, and the outer Try catches anything left over.
    ''' </summary>
    Sub PassWord()
        Try
            Select Case Me.Text
                Case "密码"
                    Try
                        ' Login: builds the shared connection string from the typed text and
                        ' proves it by opening a connection. On success the dialog closes; on
                        ' failure the box is cleared for another attempt.
                        My.Forms.绿色笔记.AccessPassStr = ";jet oledb:database Password =" & TextBox_Pass.Text
                        My.Forms.绿色笔记.AccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\" & My.Forms.绿色笔记.AccessDB & ".mdb;Persist Security Info=False" & My.Forms.绿色笔记.AccessPassStr
                        Dim TestAccess As OleDbConnection = New OleDbConnection(My.Forms.绿色笔记.AccessConnectionString)
                        TestAccess.Open()
                        TestAccess.Dispose()
                        Me.Close()
                    Catch ex As Exception
                        MsgBox(ex.Message, , "登录")
                        TextBox_Pass.Text = ""
                    End Try
                Case "修改密码"
                    Dim AccessPass1 As String
                    ' TextBox_NewPass is only visible when Load could not open the file without a
                    ' password. This branch therefore changes an existing password, and the code
                    ' after it creates a first one.
                    If TextBox_NewPass.Visible = True Then
                        Try
                            ' The typed old password is kept only after it opens the database.
                            Dim TestAccess As OleDbConnection = New OleDbConnection(TestAccessConnectionString & ";jet oledb:database Password =" & TextBox_Pass.Text)
                            TestAccess.Open()
                            TestAccess.Dispose()
                            My.Forms.绿色笔记.AccessPassStr = ";jet oledb:database Password =" & TextBox_Pass.Text
                            '由于有测试部分，这一部分不应该出现异常
                        Catch ex As Exception
                            MsgBox(ex.Message, , "登录")
                            Me.Close()
                            Exit Sub
                        End Try

                        ' Jet takes the new password first and the old one second, each in
                        ' brackets, or the keyword null when empty. For example, new "" with old
                        ' "x" gives "ALTER DATABASE PASSWORD null [x]".
                        If TextBox_NewPass.Text = "" Then
                            AccessPass1 = "null"
                        Else
                            AccessPass1 = "[" & TextBox_NewPass.Text & "]"
                        End If

                        Dim AccessPass2 As String
                        If TextBox_Pass.Text = "" Then
                            AccessPass2 = "null"
                        Else
                            AccessPass2 = "[" & TextBox_Pass.Text & "]"
                        End If

                        Try
                            Dim Str As String
                            Str = "ALTER DATABASE PASSWORD " & AccessPass1 & " " & AccessPass2
                            ' ALTER DATABASE PASSWORD runs only on the mode=12 connection, which
                            ' must also carry the current password to open.
                            ' Using disposes the exclusive connection even when the ALTER fails.
                            Using TestAccess As OleDbConnection = New OleDbConnection(AdminAccessConnectionString & My.Forms.绿色笔记.AccessPassStr)
                                TestAccess.Open()
                                Dim TestCommand As OleDbCommand = New OleDbCommand(Str, TestAccess)
                                TestCommand.ExecuteNonQuery()
                            End Using

                            ' The shared fields switch to the new password only after the ALTER
                            ' succeeds, so a failed change leaves the old working connection
                            ' string in place.
                            My.Forms.绿色笔记.AccessPassStr = ";jet oledb:database Password =" & TextBox_NewPass.Text
                            My.Forms.绿色笔记.AccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\" & My.Forms.绿色笔记.AccessDB & ".mdb;Persist Security Info=False" & My.Forms.绿色笔记.AccessPassStr

                            MsgBox("密码修改成功！")
                            Me.Close()
                        Catch ex As Exception
                            MsgBox(ex.Message)
                            Me.Close()
                            Exit Sub
                        End Try
                        ' Without this exit, the change path would fall through into the
                        ' create-password code below.
                        Exit Sub
                    End If

                    ' One-box change: the file opened without a password, so the old value is null
                    ' and TextBox_Pass holds the new one. For example, "abc" gives "ALTER DATABASE
                    ' PASSWORD [abc] null".
                    If TextBox_Pass.Text = "" Then
                        AccessPass1 = "null"
                    Else
                        AccessPass1 = "[" & TextBox_Pass.Text & "]"
                    End If

                    Try
                        Dim Str As String
                        Str = "ALTER DATABASE PASSWORD " & AccessPass1 & " " & "null"
                        ' No password segment is appended, because Load found that the file opens
                        ' without one.
                        Using TestAccess As OleDbConnection = New OleDbConnection(AdminAccessConnectionString)
                            TestAccess.Open()
                            Dim TestCommand As OleDbCommand = New OleDbCommand(Str, TestAccess)
                            TestCommand.ExecuteNonQuery()
                        End Using

                        My.Forms.绿色笔记.AccessPassStr = ";jet oledb:database Password =" & TextBox_Pass.Text
                        My.Forms.绿色笔记.AccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\" & My.Forms.绿色笔记.AccessDB & ".mdb;Persist Security Info=False" & My.Forms.绿色笔记.AccessPassStr

                        MsgBox("密码创建成功！")
                        Me.Close()
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        Me.Close()
                        Exit Sub
                    End Try
                Case "清除密码"
                    Try
                        ' Clear: the new value is always null and the typed text is the old
                        ' password. For example, "x" gives "ALTER DATABASE PASSWORD null [x]".
                        Dim AccessPass1 As String
                        If TextBox_Pass.Text = "" Then
                            AccessPass1 = "null"
                        Else
                            AccessPass1 = "[" & TextBox_Pass.Text & "]"
                        End If
                        Dim Str As String
                        Str = "ALTER DATABASE PASSWORD " & "null" & " " & AccessPass1
                        ' The connection opens with the stored AccessPassStr from the last
                        ' successful login, not with the typed text. The typed text only goes into
                        ' the ALTER statement.
                        Using TestAccess As OleDbConnection = New OleDbConnection(AdminAccessConnectionString & My.Forms.绿色笔记.AccessPassStr)
                            TestAccess.Open()
                            Dim TestCommand As OleDbCommand = New OleDbCommand(Str, TestAccess)
                            TestCommand.ExecuteNonQuery()
                        End Using

                        ' Both shared fields are reset: the connection string loses its password
                        ' segment, and AccessPassStr keeps the key with an empty value.
                        My.Forms.绿色笔记.AccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\" & My.Forms.绿色笔记.AccessDB & ".mdb;Persist Security Info=False"
                        My.Forms.绿色笔记.AccessPassStr = ";jet oledb:database Password ="

                        MsgBox("密码已经清除，当前密码为空")

                        Me.Close()
                    Catch ex As Exception
                        MsgBox(ex.Message, , "登录")
                    End Try
                ' Any other caption works like login. Once the new string opens, the first root
                ' node of 绿色笔记.TreeView_Cata is collapsed and expanded again.
                Case Else
                    Try
                        My.Forms.绿色笔记.AccessPassStr = ";jet oledb:database Password =" & TextBox_Pass.Text
                        My.Forms.绿色笔记.AccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\" & My.Forms.绿色笔记.AccessDB & ".mdb;Persist Security Info=False" & My.Forms.绿色笔记.AccessPassStr
                        Dim TestAccess As OleDbConnection = New OleDbConnection(My.Forms.绿色笔记.AccessConnectionString)
                        TestAccess.Open()
                        TestAccess.Dispose()

                        My.Forms.绿色笔记.TreeView_Cata.Nodes(0).Collapse()
                        My.Forms.绿色笔记.TreeView_Cata.Nodes(0).Expand()
                        Me.Close()
                    Catch ex As Exception
                        MsgBox(ex.Message, , "登录")
                        TextBox_Pass.Text = ""
                    End Try
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' OK and Enter in either text box all go through PassWord, so every mode behaves the same
    ''' whichever way it is submitted.
    ''' </summary>
    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        PassWord()
    End Sub

    ''' <summary>
    ''' vbCr is the Enter key; other keys are left to the text box.
    ''' </summary>
    Private Sub TextBox_Pass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_Pass.KeyPress
        If e.KeyChar = vbCr Then
            PassWord()
        End If
    End Sub

    Private Sub TextBox_NewPass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox_NewPass.KeyPress
        If e.KeyChar = vbCr Then
            PassWord()
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the form starts osk.exe from the SystemX86 folder, and only when that file
    ''' exists there.
    ''' </summary>
    Private Sub Pass_Form_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        If System.IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\osk.exe") Then
            System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.SystemX86) & "\osk.exe")
        End If

    End Sub

    Private Sub Pass_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Rebuilt here so both strings use the AccessDB value current at show time, not the
            ' value from when the form object was created.
            TestAccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\" & My.Forms.绿色笔记.AccessDB & ".mdb;Persist Security Info=False"
            AdminAccessConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\" & My.Forms.绿色笔记.AccessDB & ".mdb;mode=12;Persist Security Info=False"

            TextBox_Pass.Text = ""
            TextBox_Pass.Focus()
            TextBox_NewPass.Text = ""
            Select Case Me.Text
                Case "密码"
                    单框UI()
                ' The no-password probe sets the layout. A successful open means there is no
                ' password yet, so one box asks for the new one. Any open failure, not only a
                ' wrong password, is taken as an existing password and shows the old/new pair.
                Case "修改密码"
                    Try
                        Dim TestAccess As OleDbConnection = New OleDbConnection(TestAccessConnectionString)
                        TestAccess.Open()
                        TestAccess.Dispose()
                        单框UI()
                        Label1.Text = "当前密码为空，请输入新密码:"
                    Catch ex As Exception
                        双框UI()
                        Label1.Text = "请输入旧密码:"
                    End Try
                ' When the file already opens without a password there is nothing to clear, so the
                ' user is told and the dialog closes at once.
                Case "清除密码"
                    Try
                        Dim TestAccess As OleDbConnection = New OleDbConnection(TestAccessConnectionString)
                        TestAccess.Open()
                        TestAccess.Dispose()
                        MsgBox("当前密码为空，无需清除")
                        Me.Close()
                    Catch ex As Exception
                        单框UI()
                        Label1.Text = "请输入密码:"
                    End Try
                Case Else
            End Select
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' One-box layout: hides the second box and masks the first with "*". The buttons go 8 pixels
    ''' below the first box and the form ends 40 pixels below the buttons.
    ''' </summary>
    Sub 单框UI()
        Label2.Visible = False
        TextBox_NewPass.Visible = False

        TextBox_Pass.PasswordChar = "*"

        Button_OK.Top = TextBox_Pass.Top + TextBox_Pass.Height + 8
        Button_Cancel.Top = TextBox_Pass.Top + TextBox_Pass.Height + 8

        Me.Height = Button_OK.Top + Button_OK.Height + 40
    End Sub

    ''' <summary>
    ''' Two-box layout: shows the second box and places the buttons 8 pixels below it, with the same
    ''' 40-pixel margin under them.
    ''' </summary>
    Sub 双框UI()
        Label2.Visible = True
        TextBox_NewPass.Visible = True

        TextBox_Pass.PasswordChar = ""

        Button_OK.Top = TextBox_NewPass.Top + TextBox_NewPass.Height + 8
        Button_Cancel.Top = TextBox_NewPass.Top + TextBox_NewPass.Height + 8

        Me.Height = Button_OK.Top + Button_OK.Height + 40
    End Sub

End Class
