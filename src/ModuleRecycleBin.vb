' Sends one path to the Windows shell file-operation API as a delete with undo allowed, so the
' item goes to the Recycle Bin without a confirmation prompt. The structure is a Unicode,
' sequentially laid out class, so it is passed by reference and read back after the call.
Imports Microsoft.VisualBasic
Imports System.Security.Principal
Imports System.Runtime.InteropServices
Module ModuleRecycleBin
#Region "删除文件入回收站"
    Public Const FO_DELETE As Integer = &H3 '文件操作：删除
    Public Const FOF_NOCONFIRMATION As Short = &H10 '不显示确认对话框
    Public Const FOF_ALLOWUNDO As Short = &H40 '删除到回收站
    '结构体
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> _
    Public Class SHFILEOPSTRUCT
        Public hwnd As IntPtr
        Public wFunc As UInteger
        Public pFrom, pTo As String
        Public fFlags As UShort
        Public fAnyOperationsAborted As Integer
        Public hNameMappings As IntPtr
        Public lpszProgressTitle As String
    End Class
    <DllImportAttribute("shell32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)> _
    Public Function SHFileOperation(<[In](), Out()> ByVal sfo As SHFILEOPSTRUCT) As Integer
    End Function '删除文件到回收站函数
    Public Function DeleteToRecycleBin(ByVal path As String) As Integer
        Dim shfop As New SHFILEOPSTRUCT()
        With shfop
            .wFunc = FO_DELETE
            ' The shell reads pFrom as a list of paths closed by a double null, so one null is
            ' appended here after the string's own terminator.
            .pFrom = path & vbNullChar
            .pTo = Nothing
            .fFlags = FOF_ALLOWUNDO Or FOF_NOCONFIRMATION
        End With '操作
        ' Returns the shell's result code unchanged; zero means success.
        DeleteToRecycleBin = SHFileOperation(shfop)
    End Function
#End Region
End Module
