' Stand-in for Microsoft Access' automation object (Microsoft.Office.Interop.Access), a host
' program that is not here. Only what 压缩数据 calls: CompactRepair writes a compacted copy of the
' database through the same SQLite engine as the Jet stand-in, and Quit closes nothing.
Imports Mono.Data.Sqlite

Namespace Global.Microsoft.Office.Interop.Access

    Public Enum AcQuitOption
        acQuitSaveAll = 1
    End Enum

    Public Class Application
        Public Sub CompactRepair(ByVal SourceFile As String, ByVal DestinationFile As String, ByVal LogFile As Boolean)
            SourceFile = SourceFile.Replace("\"c, IO.Path.DirectorySeparatorChar)
            DestinationFile = DestinationFile.Replace("\"c, IO.Path.DirectorySeparatorChar)
            If Not IO.File.Exists(SourceFile) Then Throw New Exception("Could not find file '" & SourceFile & "'.")
            If IO.File.Exists(DestinationFile) Then Throw New Exception("The file '" & DestinationFile & "' already exists.")
            Using Source As New SqliteConnection("Data Source=" & SourceFile), Cmd As SqliteCommand = Source.CreateCommand()
                Source.Open()
                Cmd.CommandText = "VACUUM INTO ?"
                Cmd.Parameters.Add(New SqliteParameter With {.Value = DestinationFile})
                Cmd.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub Quit(ByVal Options As AcQuitOption)
        End Sub
    End Class

End Namespace
