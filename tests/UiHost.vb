Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one UI thread, as the program does, and answers its message boxes,
''' input boxes and dialogs the way a user would.
''' </summary>
Public Module UiHost
    Private ui As Thread
    Private host As Control
    Private WithEvents answerer As System.Windows.Forms.Timer
    Private ReadOnly answers As New Queue(Of Object)
    ''' <summary>The texts of the message boxes answered, oldest first.</summary>
    Public ReadOnly Seen As New List(Of String)

    ''' <summary>Runs the action on the UI thread and waits for it; its exception is thrown here.</summary>
    Public Sub OnUi(ByVal action As Action)
        If ui Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            ' Mono's file dialogs open on the desktop folder and stop with a message where there is none.
            Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
            ui = New Thread(Sub()
                                host = New Control()
                                host.CreateControl()
                                Dim h = host.Handle
                                answerer = New System.Windows.Forms.Timer() With {.Interval = 100, .Enabled = True}
                                ready.Set()
                                Application.Run()
                            End Sub)
            ui.SetApartmentState(ApartmentState.STA)
            ui.IsBackground = True
            ui.Start()
            ready.WaitOne()
        End If
        Dim failure As Exception = Nothing
        host.Invoke(New MethodInvoker(Sub()
                                          Try
                                              action()
                                          Catch ex As Exception
                                              failure = ex
                                          End Try
                                      End Sub))
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>The next modal box is answered with this DialogResult, or, for a String, with that text
    ''' typed into its text or file name box and accepted.</summary>
    Public Sub Answer(ByVal ParamArray replies As Object())
        SyncLock answers
            For Each r In replies
                answers.Enqueue(r)
            Next
        End SyncLock
    End Sub

    ''' <summary>Lets the UI thread run its timers and events for the given time.</summary>
    Public Sub Pump(ByVal milliseconds As Integer)
        Dim until = Now.AddMilliseconds(milliseconds)
        While Now < until
            OnUi(Sub() Application.DoEvents())
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>The main window, the program's own default instance.</summary>
    Public ReadOnly Property Main As PQM
        Get
            Return My.MyProject.Forms.PQM
        End Get
    End Property

    ''' <summary>Enables what PRO's licensed branch enables, with the database in a new folder.</summary>
    Public Function Licensed() As String
        Dim folder = NewFolder()
        OnUi(Sub()
                 With Main
                     .DatabaseToolStripMenuItem.Enabled = True
                     .FavoritesToolStripMenuItem.Enabled = True
                     .ReportsToolStripMenuItem.Enabled = True
                     .AddCommentToolStripMenuItem.Enabled = True
                     .TabCleanup.Enabled = True
                     .TabPayments.Enabled = True
                 End With
                 Database.CloseDB()
                 My.Settings.DBDisabled = False
                 My.Settings.Database = folder
                 Database.CreateDatabase(folder)
             End Sub)
        Return folder
    End Function

    ''' <summary>Points the spooler stand-in at a new, empty spool folder (PQM_SPOOL) for this process.</summary>
    Public Function NewSpool() As String
        Dim folder = NewFolder()
        Environment.SetEnvironmentVariable("PQM_SPOOL", folder)
        Return folder
    End Function

    ''' <summary>Runs stubs/pqm-spool with these arguments on the current spool and returns what it printed.</summary>
    Public Function Spool(ByVal ParamArray args As String()) As String
        Dim root = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(root, "stubs", "pqm-spool"))
            root = Path.GetDirectoryName(root.TrimEnd("/"c))
        End While
        Dim start As New ProcessStartInfo(Path.Combine(root, "stubs", "pqm-spool"), String.Join(" ", args.Select(Function(a) "'" & a & "'"))) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(start)
            Dim output = p.StandardOutput.ReadToEnd().Trim()
            p.WaitForExit()
            Return output
        End Using
    End Function

    Public Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "pqm-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Private Sub answerer_Tick(sender As Object, e As EventArgs) Handles answerer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Not f.Visible Then Continue For
            Dim reply As Object = DialogResult.OK
            SyncLock answers
                If answers.Count > 0 Then reply = answers.Dequeue()
            End SyncLock
            Dim text = TryCast(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f), String)
            Seen.Add(If(text, f.Text))
            If TypeOf reply Is String Then
                Dim box = AllControls(f).FirstOrDefault(Function(c) (TypeOf c Is TextBox AndAlso Not CType(c, TextBox).ReadOnly) OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList))
                If box IsNot Nothing Then box.Text = CStr(reply)
                Dim ok = If(TryCast(f.AcceptButton, Button), AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.DialogResult = DialogResult.OK))
                If ok IsNot Nothing Then ok.PerformClick() Else f.DialogResult = DialogResult.OK
            Else
                Dim button = AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.DialogResult = CType(reply, DialogResult))
                If button IsNot Nothing AndAlso text Is Nothing Then button.PerformClick() Else f.DialogResult = CType(reply, DialogResult)
            End If
            Exit For
        Next
    End Sub

    Private Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function
End Module
