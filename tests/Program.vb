Imports System.Threading
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program as the tests drive it: every form lives on one thread with a message loop, as in
''' the running program, and every test starts from a fresh database.
''' </summary>
Module Program
    Private UIThread As Thread
    Private Invoker As Control

    ''' <summary>
    ''' Runs the action on the form thread and returns its exception, if any, to the test.
    ''' </summary>
    Sub UI(ByVal Action As Action)
        If UIThread Is Nothing Then
            Dim Ready As New ManualResetEvent(False)
            UIThread = New Thread(Sub()
                                      Invoker = New Control()
                                      Invoker.CreateControl()
                                      Dim Handle As IntPtr = Invoker.Handle
                                      Ready.Set()
                                      Application.Run()
                                  End Sub)
            UIThread.SetApartmentState(ApartmentState.STA)
            UIThread.IsBackground = True
            UIThread.Start()
            Ready.WaitOne()
            ' My.Application.Info describes the entry assembly, which is the test host here: point
            ' it at the program, as when part.exe runs.
            UI(Sub() GetType(ApplicationServices.ApplicationBase).GetField("m_AssemblyInfo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                         .SetValue(绿色笔记.My.MyProject.Application, New ApplicationServices.AssemblyInfo(GetType(绿色笔记.绿色笔记).Assembly)))
        End If
        Dim Failure As Exception = Nothing
        Invoker.Invoke(Sub()
                           Try
                               Action()
                           Catch ex As Exception
                               Failure = ex
                           End Try
                       End Sub)
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ReadOnly Property Folder As String
        Get
            Return IO.Path.GetDirectoryName(GetType(绿色笔记.绿色笔记).Assembly.Location)
        End Get
    End Property

    ''' <summary>
    ''' Makes the database file Name.mdb anew from the schema that ships with the program.
    ''' </summary>
    Sub NewDatabase(ByVal Name As String)
        Dim FileName As String = IO.Path.Combine(Folder, Name & ".mdb")
        If IO.File.Exists(FileName) Then IO.File.Delete(FileName)
        Using Db As New SqliteConnection("Data Source=" & FileName), Cmd As SqliteCommand = Db.CreateCommand()
            Db.Open()
            Cmd.CommandText = IO.File.ReadAllText(IO.Path.Combine(Folder, "Note.sql"))
            Cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' The main form on a fresh Note.mdb, shown once as the program shows it, with the catalog tab
    ''' open and the root selected.
    ''' </summary>
    Function Fresh() As 绿色笔记.绿色笔记
        Dim Main As 绿色笔记.绿色笔记 = Nothing
        UI(Sub()
               NewDatabase("Note")
               Main = 绿色笔记.My.MyProject.Forms.绿色笔记
               If Not Main.Visible Then
                   SaveSetting("MyNote", "DBSel", "DBName", "Note")
                   SaveSetting("MyNote", "TreeNode", "Selected", "")
                   Main.Show()
               End If
               Main.Tab_Tree.SelectedIndex = 0
               Main.TreeView_Cata.Nodes(0).Collapse()
               Main.TreeView_Cata.Nodes(0).Expand()
               Main.TreeView_Cata.SelectedNode = Main.TreeView_Cata.Nodes(0)
           End Sub)
        Return Main
    End Function

    ''' <summary>
    ''' Runs the action on the form thread and answers every modal window it opens (MsgBox,
    ''' ShowDialog) with Reply; returns the texts of the message boxes and the titles of the others.
    ''' </summary>
    Function Answering(ByVal Reply As DialogResult, ByVal Action As Action) As List(Of String)
        Dim Seen As New List(Of String)
        Dim Closer As Windows.Forms.Timer = Nothing
        UI(Sub()
               Closer = New Windows.Forms.Timer With {.Interval = 50}
               AddHandler Closer.Tick, Sub()
                                           For Each Window As Form In Application.OpenForms
                                               If Window.Modal AndAlso Window.Visible Then
                                                   Dim Text = Window.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                   Seen.Add(If(Text Is Nothing, Window.Text, CStr(Text.GetValue(Window))))
                                                   Window.DialogResult = Reply
                                                   Exit For
                                               End If
                                           Next
                                       End Sub
               Closer.Start()
           End Sub)
        Try
            UI(Action)
        Finally
            UI(Sub() Closer.Dispose())
        End Try
        Return Seen
    End Function
End Module
