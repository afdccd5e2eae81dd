Imports System.Reflection
Imports System.Threading
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program as the tests drive it: every form lives on one thread with a message loop, as in
''' the running program, every test starts from a fresh database, and no modal window is left open.
''' </summary>
Module Program
    Private UIThread As Thread
    Private Invoker As Control
    Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ''' <summary>
    ''' Runs the action on the form thread; each modal window it opens (MsgBox, ShowDialog) goes to
    ''' the next answer, or is closed with OK when none is left. Returns the text of each message
    ''' box and the title of each other window, in order.
    ''' </summary>
    Function Dialogs(ByVal Action As Action, ByVal ParamArray Answers() As Action(Of Form)) As List(Of String)
        If UIThread Is Nothing Then StartUI()
        Dim Seen As New List(Of String)
        Dim Answered As New HashSet(Of Form)
        Dim Failure As Exception = Nothing
        Dim Pending = Invoker.BeginInvoke(Sub()
                                       Dim Watch As New Windows.Forms.Timer With {.Interval = 50}
                                       AddHandler Watch.Tick,
                                           Sub()
                                               For Each Window As Form In Application.OpenForms
                                                   If Not Window.Modal OrElse Not Window.Visible OrElse Answered.Contains(Window) Then Continue For
                                                   Answered.Add(Window)
                                                   ' A window shown again after it was closed is answered again.
                                                   AddHandler Window.VisibleChanged, Sub() If Not Window.Visible Then Answered.Remove(Window)
                                                   Dim Text As FieldInfo = Window.GetType().GetField("msgbox_text", Hidden)
                                                   Seen.Add(If(Text Is Nothing, Window.Text, CStr(Text.GetValue(Window))))
                                                   Dim Answer As Action(Of Form) = If(Seen.Count <= Answers.Length, Answers(Seen.Count - 1), Reply(DialogResult.OK))
                                                   ' Answered later, so that a window the answer opens is watched too.
                                                   Invoker.BeginInvoke(Sub()
                                                                           Try
                                                                               Answer(Window)
                                                                           Catch ex As Exception
                                                                               Failure = ex
                                                                               Window.DialogResult = DialogResult.Cancel
                                                                           End Try
                                                                       End Sub)
                                                   Exit For
                                               Next
                                           End Sub
                                       Watch.Start()
                                       Try
                                           Action()
                                       Catch ex As Exception
                                           Failure = ex
                                       Finally
                                           Watch.Dispose()
                                       End Try
                                   End Sub)
        ' A form thread that does not answer fails the test rather than the whole run.
        If Not Pending.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("the form thread did not answer")
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
        Return Seen
    End Function

    Function Reply(ByVal Result As DialogResult) As Action(Of Form)
        Return Sub(Window) Window.DialogResult = Result
    End Function

    ''' <summary>
    ''' Types the file name into a file dialog and presses its Open or Save button.
    ''' </summary>
    Function ChooseFile(ByVal FileName As String) As Action(Of Form)
        Return Sub(Window)
                   Dim Parts = Descendants(Window)
                   ' The second plain box below the file list is the file name; the first is the type.
                   Parts.Where(Function(c) c.GetType() Is GetType(ComboBox))(1).Text = FileName
                   CType(Parts.First(Function(c) TypeOf c Is Button AndAlso {"&Open", "&Save", "Open", "Save"}.Contains(c.Text)), Button).PerformClick()
               End Sub
    End Function

    Private Function Descendants(ByVal Parent As Control) As List(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Descendants(c))).ToList()
    End Function

    ''' <summary>
    ''' Puts the folder into the main form's folder dialog, for a user to accept with OK.
    ''' </summary>
    Sub PickFolder(ByVal Main As 绿色笔记.绿色笔记, ByVal Path As String)
        IO.Directory.CreateDirectory(Path)
        CType(GetType(绿色笔记.绿色笔记).GetField("OneFolderBrowser", Hidden).GetValue(Main), FolderBrowserDialog).SelectedPath = Path
    End Sub

    Function TempFolder() As String
        Return IO.Path.Combine(IO.Path.GetTempPath(), "绿色笔记" & Guid.NewGuid.ToString("N"))
    End Function

    ''' <summary>
    ''' Runs the action on the form thread and fails when it opens any modal window.
    ''' </summary>
    Sub UI(ByVal Action As Action)
        Dim Seen As List(Of String) = Dialogs(Action)
        Assert.True(Seen.Count = 0, "unexpected dialog: " & String.Join(" | ", Seen))
    End Sub

    Private Sub StartUI()
        Dim Ready As New ManualResetEvent(False)
        Dim Failure As Exception = Nothing
        UIThread = New Thread(Sub()
                                  Try
                                      Invoker = New Control()
                                      Invoker.CreateControl()
                                      Dim Handle As IntPtr = Invoker.Handle
                                      ' My.Application.Info describes the entry assembly, which is the
                                      ' test host here: point it at the program, as when part.exe runs.
                                      GetType(ApplicationServices.ApplicationBase).GetField("m_AssemblyInfo", Hidden) _
                                          .SetValue(绿色笔记.My.MyProject.Application, New ApplicationServices.AssemblyInfo(GetType(绿色笔记.绿色笔记).Assembly))
                                  Catch ex As Exception
                                      Failure = ex
                                  Finally
                                      Ready.Set()
                                  End Try
                                  If Failure Is Nothing Then Application.Run()
                              End Sub)
        UIThread.SetApartmentState(ApartmentState.STA)
        UIThread.IsBackground = True
        UIThread.Start()
        If Not Ready.WaitOne(60000) Then Throw New TimeoutException("the form thread did not start")
        If Failure IsNot Nothing Then
            UIThread = Nothing
            Throw New Exception("the form thread did not start: " & Failure.ToString, Failure)
        End If
    End Sub

    ''' <summary>
    ''' Raises an event of a control the way the control itself does, through its On... method.
    ''' </summary>
    Sub Raise(ByVal Target As Object, ByVal Method As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod(Method, Hidden, Nothing, {Args.GetType()}, Nothing).Invoke(Target, {Args})
    End Sub

    ''' <summary>
    ''' A control that the designer declares Private.
    ''' </summary>
    Function Part(ByVal Owner As Object, ByVal Name As String) As Object
        Return GetType(绿色笔记.绿色笔记).GetField("_" & Name, Hidden).GetValue(Owner)
    End Function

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
        Query(Name, IO.File.ReadAllText(IO.Path.Combine(Folder, "Note.sql")))
    End Sub

    ''' <summary>
    ''' The first column of the rows of a query on Name.mdb, read past the program.
    ''' </summary>
    Function Query(ByVal Name As String, ByVal Sql As String) As List(Of Object)
        Dim Rows As New List(Of Object)
        Using Db As New SqliteConnection("Data Source=" & IO.Path.Combine(Folder, Name & ".mdb")), Cmd As SqliteCommand = Db.CreateCommand()
            Db.Open()
            Cmd.CommandText = Sql
            Using Reader As SqliteDataReader = Cmd.ExecuteReader()
                While Reader.Read()
                    Rows.Add(Reader.GetValue(0))
                End While
            End Using
        End Using
        Return Rows
    End Function

    ''' <summary>
    ''' The main form on a fresh Note.mdb, shown once as the program shows it, with the catalog tab
    ''' open and the root selected.
    ''' </summary>
    Function Fresh() As 绿色笔记.绿色笔记
        Dim Main As 绿色笔记.绿色笔记 = Nothing
        UI(Sub()
               NewDatabase("Note")
               SaveSetting("MyNote", "DBSel", "DBName", "Note")
               Main = 绿色笔记.My.MyProject.Forms.绿色笔记
               If Main.Visible Then
                   Main.GetAllDB()
               Else
                   ' The first start of the run begins from no settings, as on a new machine.
                   Try
                       DeleteSetting("MyNote")
                   Catch ex As ArgumentException
                   End Try
                   SaveSetting("MyNote", "DBSel", "DBName", "Note")
                   Main.Show()
               End If
               Main.Tab_Tree.SelectedIndex = 0
               Main.TreeView_Cata.SelectedNode = Main.TreeView_Cata.Nodes(0)
               Main.TreeView_Cata.Nodes(0).Collapse()
               Main.TreeView_Cata.Nodes(0).Expand()
           End Sub)
        Return Main
    End Function

    ''' <summary>
    ''' The node of the same record in the catalog as it is now: reloading a node makes its children anew.
    ''' </summary>
    Function Live(ByVal Main As 绿色笔记.绿色笔记, ByVal Node As TreeNode) As TreeNode
        Return Main.TreeView_Cata.Nodes.Find(Node.Name, True)(0)
    End Function

    ''' <summary>
    ''' Adds a note under the parent through the program and returns its tree node, selected.
    ''' </summary>
    Function Note(ByVal Main As 绿色笔记.绿色笔记, ByVal Parent As TreeNode, ByVal Title As String, ByVal Text As String) As TreeNode
        Dim Node As TreeNode = Nothing
        UI(Sub()
               Dim Rtf As New RichTextBox With {.Text = Text}
               Main.AddNode(If(Parent.Parent Is Nothing, "烂笔头", Parent.Name), Title, Rtf.Rtf, 2, 5)
               ' Reloaded the way 批量导入 reloads a node.
               Parent.Nodes.Add("NULL")
               Parent.Collapse()
               Parent.Expand()
               Node = Parent.Nodes.Cast(Of TreeNode).Last(Function(n) n.Text = Title)
               Main.TreeView_Cata.SelectedNode = Node
           End Sub)
        Return Node
    End Function

    ''' <summary>
    ''' A small picture file of one colour.
    ''' </summary>
    Function Picture(ByVal Colour As Color) As String
        Dim FileName = IO.Path.Combine(IO.Path.GetTempPath(), "pic" & Colour.Name & ".png")
        Using B As New Bitmap(200, 150)
            Using G = Graphics.FromImage(B)
                G.Clear(Colour)
            End Using
            B.Save(FileName, Imaging.ImageFormat.Png)
        End Using
        Return FileName
    End Function
End Module
