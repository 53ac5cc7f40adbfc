Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test on one thread, as the program runs on its main thread, and answers the modal
''' windows that the program opens, so that no test waits on one.
''' </summary>
Public Module UI

    Private ReadOnly work As New BlockingCollection(Of Action)
    Private uiThread As Thread
    Private WithEvents watcher As System.Windows.Forms.Timer
    Private ReadOnly answers As New Queue(Of Object)
    ' Windows being answered; an answer may open another one, which the next tick answers.
    Private ReadOnly answering As New HashSet(Of Form)

    ''' <summary>
    ''' Caption and text of each modal window answered, in order.
    ''' </summary>
    Public ReadOnly Said As New List(Of String)

    ''' <summary>
    ''' Folder of this run's application data and test files.
    ''' </summary>
    Public ReadOnly Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "archiver-tests-" & Process.GetCurrentProcess().Id)

    Public Sub Run(ByVal action As Action)
        SyncLock work
            If uiThread Is Nothing Then
                uiThread = New Thread(Sub()
                                          For Each a As Action In work.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub)
                uiThread.IsBackground = True
                uiThread.SetApartmentState(ApartmentState.STA)
                uiThread.Start()
                work.Add(AddressOf start)
            End If
        End SyncLock
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        work.Add(Sub()
                     Try
                         answers.Clear()
                         Said.Clear()
                         action()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' The program's main window, as My.Application makes it, opened once in a fresh
    ''' application-data folder.
    ''' </summary>
    Private Sub start()
        IO.Directory.CreateDirectory(Folder)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Folder)
        watcher = New System.Windows.Forms.Timer With {.Interval = 50}
        watcher.Start()
        InfothekArchiver.My.MyProject.Forms.FormMDI.Show()
        Application.DoEvents()
    End Sub

    Public ReadOnly Property Main As FormMDI
        Get
            Return InfothekArchiver.My.MyProject.Forms.FormMDI
        End Get
    End Property

    ''' <summary>
    ''' Queues the answers to the next modal windows: a button's text ("Yes", "No", "Cancel"), a
    ''' text to type into an input box or file dialog before its OK, or an Action(Of Form) for
    ''' the program's own dialogs. A window with no queued answer gets its first button.
    ''' </summary>
    Public Sub Answer(ByVal ParamArray replies() As Object)
        For Each r As Object In replies
            answers.Enqueue(r)
        Next
    End Sub

    ''' <summary>
    ''' True when a message seen since the test began contains the text.
    ''' </summary>
    Public Function Saw(ByVal text As String) As Boolean
        Return Said.Exists(Function(s) s.Contains(text))
    End Function

    Private Sub watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles watcher.Tick
        Dim modal As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not answering.Contains(f))
        If modal Is Nothing Then Exit Sub
        answering.Add(modal)
        ' The program leaves its dialogs to the finalizer, where Mono's Form.Dispose lays out the
        ' owner window from the finalizer thread and may end the test run.
        GC.SuppressFinalize(modal)
        Dim field As FieldInfo = modal.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim text As String = If(field Is Nothing, String.Join(" ", controls(modal).OfType(Of Label).Select(Function(l) l.Text)), CStr(field.GetValue(modal)))
        Said.Add(modal.Text & ": " & text)
        Dim reply As Object = If(answers.Count > 0, answers.Dequeue(), Nothing)
        ' The answer runs after this tick, so that the timer ticks for a window it opens.
        modal.BeginInvoke(New Action(Sub()
                                         Try
                                             answer(modal, reply, field IsNot Nothing)
                                         Finally
                                             answering.Remove(modal)
                                         End Try
                                     End Sub))
    End Sub

    Private Sub answer(ByVal modal As Form, ByVal reply As Object, ByVal isMessageBox As Boolean)
        Dim buttons As List(Of Button) = controls(modal).OfType(Of Button).Where(Function(b) b.Visible).ToList()
        If TypeOf reply Is Action(Of Form) Then
            CType(reply, Action(Of Form))(modal)
        ElseIf reply Is Nothing Then
            If buttons.Count > 0 AndAlso isMessageBox Then buttons(0).PerformClick() Else modal.Close()
        ElseIf buttons.Exists(Function(b) b.Text = CStr(reply)) Then
            buttons.First(Function(b) b.Text = CStr(reply)).PerformClick()
        Else
            Dim box As Control = controls(modal).FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList))
            box.Text = CStr(reply)
            buttons.First(Function(b) b.Text = "OK" OrElse b.Text = "Open" OrElse b.Text = "Save").PerformClick()
        End If
    End Sub

    Private Function controls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(controls(c)))
    End Function

End Module

''' <summary>
''' Test databases, made the way a user makes them.
''' </summary>
Public Module Databases

    ''' <summary>
    ''' Builds name.mdb through Setup → Advanced → New database with the fields Title (text 50),
    ''' Pages (whole number), Price (decimal), Filed (date) and Done (yes/no), which opens it; then
    ''' stores the rows given as {DOC, Title, Pages, Price, Filed, Done}.
    ''' </summary>
    Public Function NewDatabase(ByVal name As String, ByVal ParamArray rows()() As Object) As String
        Dim file As String = IO.Path.Combine(UI.Folder, name & ".mdb")
        ' A test of another class may have used the name.
        IO.File.Delete(file)
        Dim form As New FormCreateDB
        form.Show()
        form.TextBoxDatabase.Text = file
        form.TextBoxTablename.Text = "Docs"
        Dim boxes As Control() = form.Panel1.Controls.Cast(Of Control)().ToArray()
        Dim fields() As String = {"Title", "Pages", "Price", "Filed", "Done"}
        For i As Integer = 0 To 4
            boxes(i * 3).Text = fields(i)
            CType(boxes(i * 3 + 1), ComboBox).SelectedIndex = i
        Next
        form.ButtonCreate.PerformClick()
        Dim c As New System.Data.OleDb.OleDbConnection(connectionstring)
        c.Open()
        For Each row As Object() In rows
            Dim cmd As New System.Data.OleDb.OleDbCommand("INSERT INTO [Docs] ([DOC],[Title],[Pages],[Price],[Filed],[Done]) VALUES (?,?,?,?,?,?)", c)
            For Each value As Object In row
                cmd.Parameters.AddWithValue("?", If(value, DBNull.Value))
            Next
            cmd.ExecuteNonQuery()
        Next
        c.Close()
        Return IO.Path.ChangeExtension(file, ".xml")
    End Function

    ''' <summary>
    ''' The first value that a query on the open database gives.
    ''' </summary>
    Public Function Scalar(ByVal sql As String) As Object
        Dim c As New System.Data.OleDb.OleDbConnection(connectionstring)
        c.Open()
        Try
            Return New System.Data.OleDb.OleDbCommand(sql, c).ExecuteScalar()
        Finally
            c.Close()
        End Try
    End Function

End Module
