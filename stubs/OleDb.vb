' Stand-in for the Jet engine (Provider=Microsoft.Jet.OLEDB.4.0), which exists only on Windows.
' These classes take the place of System.Data.OleDb inside the program and keep the .mdb file as
' an SQLite database through Mono.Data.Sqlite. Only the members the program calls are here; the
' database password is kept inside the file, in the table MSysPassword.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Double] = 5
    End Enum

    Public Class OleDbConnection
        Implements IDisposable

        Private ReadOnly ConnectionString As String
        Friend Engine As SqliteConnection

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetDateDiff))
            SqliteFunction.RegisterFunction(GetType(JetToday))
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>
        ''' The value of one keyword of the connection string, found without regard to case or to the
        ''' spaces around the keyword; Nothing when it is missing.
        ''' </summary>
        Private Function Setting(ByVal Key As String) As String
            For Each Item As String In ConnectionString.Split(";"c)
                Dim i As Integer = Item.IndexOf("="c)
                If i > 0 AndAlso String.Equals(Item.Substring(0, i).Trim, Key, StringComparison.OrdinalIgnoreCase) Then Return Item.Substring(i + 1)
            Next
            Return Nothing
        End Function

        Public Sub Open()
            ' The program joins the folder and the file name with "\".
            Dim FileName As String = Setting("Data Source").Replace("\"c, IO.Path.DirectorySeparatorChar)
            If Not IO.File.Exists(FileName) Then Throw New Exception("Could not find file '" & FileName & "'.")
            Engine = New SqliteConnection("Data Source=" & FileName)
            Engine.Open()
            Dim Password As String = StoredPassword()
            If Password <> "" AndAlso If(Setting("Jet OLEDB:Database Password"), "") <> Password Then
                Close()
                Throw New Exception("Not a valid password.")
            End If
        End Sub

        Private Function StoredPassword() As String
            Using Cmd As SqliteCommand = Engine.CreateCommand()
                Cmd.CommandText = "SELECT Password FROM MSysPassword WHERE EXISTS (SELECT 1 FROM sqlite_master WHERE name='MSysPassword')"
                Try
                    Return If(TryCast(Cmd.ExecuteScalar(), String), "")
                Catch ex As SqliteException
                    ' No password was ever set: the table does not exist.
                    Return ""
                End Try
            End Using
        End Function

        ''' <summary>
        ''' ALTER DATABASE PASSWORD: Jet allows it only on an exclusive connection (mode=12) and only
        ''' with the current password as the old one. Nothing as the new password clears it.
        ''' </summary>
        Friend Sub ChangePassword(ByVal NewPassword As String, ByVal OldPassword As String)
            If Trim(Setting("Mode")) <> "12" Then Throw New Exception("Cannot change password on a shared open database.")
            If If(OldPassword, "") <> StoredPassword() Then Throw New Exception("Not a valid password.")
            For Each Sql As String In {"CREATE TABLE IF NOT EXISTS MSysPassword(Password TEXT)", "DELETE FROM MSysPassword", "INSERT INTO MSysPassword VALUES(?)"}
                Using Cmd As SqliteCommand = Engine.CreateCommand()
                    Cmd.CommandText = Sql
                    Cmd.Parameters.Add(New SqliteParameter With {.Value = If(NewPassword, "")})
                    Cmd.ExecuteNonQuery()
                End Using
            Next
        End Sub

        Public Sub Close()
            If Engine IsNot Nothing Then Engine.Dispose()
            Engine = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Shared Sub ReleaseObjectPool()
            SqliteConnection.ClearAllPools()
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly Items As New List(Of OleDbParameter)

        Public Function Add(ByVal Parameter As OleDbParameter) As OleDbParameter
            Items.Add(Parameter)
            Return Parameter
        End Function

        ''' <summary>
        ''' Parameters are bound by position, so the name is not kept; SQLite stores the value as the
        ''' caller has already converted it.
        ''' </summary>
        Public Function Add(ByVal Name As String, ByVal Type As OleDbType) As OleDbParameter
            Return Add(New OleDbParameter)
        End Function

        Public Function AddWithValue(ByVal Name As String, ByVal Value As Object) As OleDbParameter
            Return Add(New OleDbParameter With {.Value = Value})
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Integer) As OleDbParameter
            Get
                Return Items(Index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
    End Class

    Public Class OleDbCommand
        Friend ReadOnly CommandText As String
        Friend ReadOnly Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
            Me.CommandText = CommandText
            Me.Connection = Connection
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Dim Password As Match = Regex.Match(CommandText, "^\s*ALTER\s+DATABASE\s+PASSWORD\s+(\[[^\]]*\]|null)\s+(\[[^\]]*\]|null)\s*$", RegexOptions.IgnoreCase)
            If Password.Success Then
                Connection.ChangePassword(PasswordWord(Password.Groups(1).Value), PasswordWord(Password.Groups(2).Value))
                Return 0
            End If
            Using Cmd As SqliteCommand = Prepare()
                Return Cmd.ExecuteNonQuery()
            End Using
        End Function

        ' A password word is [text] or null.
        Private Shared Function PasswordWord(ByVal Word As String) As String
            If Word.ToLower = "null" Then Return Nothing
            Return Word.Substring(1, Word.Length - 2)
        End Function

        ''' <summary>
        ''' Jet SQL as SQLite runs it: #date# literals become SQLite's date text, and a string bound
        ''' to a date/time column of an INSERT is converted to a date the way Jet converts it.
        ''' True, False, ? markers, DATEDIFF and Date() need no change.
        ''' </summary>
        Friend Function Prepare() As SqliteCommand
            If Connection.Engine Is Nothing Then Throw New InvalidOperationException("The connection is closed.")
            Dim Cmd As SqliteCommand = Connection.Engine.CreateCommand()
            Cmd.CommandText = Regex.Replace(CommandText, "#([^#]+)#", AddressOf DateLiteral)
            Dim DateMarks As List(Of Integer) = DateParameters()
            For i As Integer = 0 To Parameters.Count - 1
                Dim Value As Object = Parameters(i).Value
                If DateMarks.Contains(i) AndAlso Value IsNot Nothing Then Value = JetDate(Value)
                Cmd.Parameters.Add(New SqliteParameter With {.Value = If(Value, DBNull.Value)})
            Next
            Return Cmd
        End Function

        ' A #date# literal as SQLite's date text; Jet refuses one that is no date.
        Private Shared Function DateLiteral(ByVal Literal As Match) As String
            If Not IsDate(Literal.Groups(1).Value) Then Throw New Exception("Syntax error in date in query expression '" & Literal.Value & "'.")
            Return "'" & JetDate(Literal.Groups(1).Value) & "'"
        End Function

        ' Jet's date/time values as SQLite keeps them.
        Friend Shared Function JetDate(ByVal Value As Object) As String
            Return Format(CDate(Value), "yyyy-MM-dd HH:mm:ss")
        End Function

        ' The positions of the ? markers of an INSERT whose column is declared DATETIME.
        Private Function DateParameters() As List(Of Integer)
            Dim Marks As New List(Of Integer)
            Dim Insert As Match = Regex.Match(CommandText, "^\s*INSERT\s+INTO\s+([^\s(]+)\s*\(([^)]*)\)\s*VALUES\s*\((.*)\)\s*$", RegexOptions.IgnoreCase)
            If Not Insert.Success Then Return Marks
            Dim DateColumns As New List(Of String)
            Using Cmd As SqliteCommand = Connection.Engine.CreateCommand()
                Cmd.CommandText = "PRAGMA table_info(" & Insert.Groups(1).Value & ")"
                Using Reader As SqliteDataReader = Cmd.ExecuteReader()
                    While Reader.Read()
                        If CStr(Reader("type")).ToUpper = "DATETIME" Then DateColumns.Add(CStr(Reader("name")))
                    End While
                End Using
            End Using
            Dim Columns() As String = Insert.Groups(2).Value.Split(","c)
            Dim Values() As String = Insert.Groups(3).Value.Split(","c)
            Dim Mark As Integer = 0
            For i As Integer = 0 To Values.Length - 1
                If Values(i).Trim <> "?" Then Continue For
                If DateColumns.Contains(Columns(i).Trim) Then Marks.Add(Mark)
                Mark += 1
            Next
            Return Marks
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public ReadOnly Property SelectCommand As OleDbCommand

        Public Sub New(ByVal CommandText As String, ByVal Connection As OleDbConnection)
            SelectCommand = New OleDbCommand(CommandText, Connection)
        End Sub

        ''' <summary>
        ''' Adds the rows as a new table. A closed connection is opened for the query and closed
        ''' again, as Jet's adapter does.
        ''' </summary>
        Public Function Fill(ByVal DataSet As DataSet) As Integer
            Dim Connection As OleDbConnection = SelectCommand.Connection
            Dim WasClosed As Boolean = Connection.Engine Is Nothing
            If WasClosed Then Connection.Open()
            Try
                Dim Table As New DataTable("Table")
                Using Cmd As SqliteCommand = SelectCommand.Prepare(), Reader As SqliteDataReader = Cmd.ExecuteReader()
                    For i As Integer = 0 To Reader.FieldCount - 1
                        Table.Columns.Add(Reader.GetName(i), Reader.GetFieldType(i))
                    Next
                    Dim Values(Reader.FieldCount - 1) As Object
                    While Reader.Read()
                        Reader.GetValues(Values)
                        Table.Rows.Add(Values)
                    End While
                End Using
                DataSet.Tables.Add(Table)
                Return Table.Rows.Count
            Finally
                If WasClosed Then Connection.Close()
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Jet's DATEDIFF(interval, date1, date2), which is VBA's DateDiff.
    ''' </summary>
    <SqliteFunction(Name:="DATEDIFF", Arguments:=3, FuncType:=FunctionType.Scalar)> _
    Friend Class JetDateDiff
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal Args() As Object) As Object
            Return DateDiff(CStr(Args(0)), CDate(Args(1)), CDate(Args(2)))
        End Function
    End Class

    ''' <summary>
    ''' Jet's Date(): today, with no time.
    ''' </summary>
    <SqliteFunction(Name:="DATE", Arguments:=0, FuncType:=FunctionType.Scalar)> _
    Friend Class JetToday
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal Args() As Object) As Object
            Return OleDbCommand.JetDate(Today)
        End Function
    End Class

End Namespace
