' Stand-in for the PrinterQueueWatch component (a Windows printer change monitor): watches the
' printers it is given in the spool of the System.Printing stand-in (stubs/Printing), on a Windows
' Forms timer so that its events come on the UI thread, and raises each event by comparing what it
' sees with what it saw last.
Imports System.ComponentModel
Imports System.Printing

Namespace Global.PrinterQueueWatch

    Public Class PrinterMonitorComponent
        Inherits Component

        Public Event JobAdded As EventHandler(Of PrintJobEventArgs)
        Public Event JobDeleted As EventHandler(Of PrintJobEventArgs)
        Public Event JobSet As EventHandler(Of PrintJobEventArgs)
        Public Event JobWritten As EventHandler(Of PrintJobEventArgs)
        Public Event PrinterInformationChanged As EventHandler(Of PrinterEventArgs)

        Private WithEvents Clock As System.Windows.Forms.Timer
        Private ReadOnly printers As New Dictionary(Of String, Watch)(StringComparer.OrdinalIgnoreCase)

        ' A watched printer: its server and queue, and what was seen last of the queue and its jobs.
        Private Class Watch
            Public Server, Queue As String
            Public Info As String() = {}
            Public Jobs As New Dictionary(Of Integer, PrintJob)
        End Class

        Public Sub New(container As IContainer)
            container.Add(Me)
            Clock = New System.Windows.Forms.Timer(container) With {.Interval = 1000}
        End Sub

        ' A queue name on this machine, or \\server\share.
        Public Sub AddPrinter(name As String)
            Dim w As New Watch With {.Server = Environment.MachineName, .Queue = name}
            If name.StartsWith("\\") Then
                Dim parts As String() = name.Substring(2).Split("\"c)
                w.Server = parts(0)
                w.Queue = New PrintServer("\\" & parts(0)).GetPrintQueues().First(Function(q) String.Equals(q.ShareName, parts(1), StringComparison.OrdinalIgnoreCase)).Name
            End If
            Look(w, False)
            printers(name) = w
            Clock.Start()
        End Sub

        Public Sub RemovePrinter(name As String)
            printers.Remove(name)
        End Sub

        Public Sub Disconnect()
            printers.Clear()
            Clock.Stop()
        End Sub

        Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
            For Each w As Watch In printers.Values.ToList()
                Look(w, True)
            Next
        End Sub

        ' Reads the queue; with raise, reports what changed since the last look. The new state is kept
        ' before any handler runs, so a look from inside a handler reports nothing twice.
        Private Sub Look(w As Watch, raise As Boolean)
            Dim queue As New PrintQueue(New PrintServer("\\" & w.Server), w.Queue)
            Dim seen = w.Jobs, shown = w.Info
            w.Jobs = queue.GetPrintJobInfoCollection().ToDictionary(Function(j) j.JobIdentifier, Function(j) New PrintJob(j, queue.Name))
            w.Info = {queue.QueueStatus.ToString(), w.Jobs.Count.ToString(), String.Join("|", queue.ShareName, queue.Location, queue.Comment, queue.QueueDriver.Name, queue.QueuePort.Name, queue.AveragePagesPerMinute)}
            If Not raise Then Return
            For Each job As PrintJob In seen.Values.Where(Function(j) Not w.Jobs.ContainsKey(j.JobId))
                RaiseEvent JobDeleted(Me, New PrintJobEventArgs(job))
            Next
            For Each job As PrintJob In w.Jobs.Values
                If Not seen.ContainsKey(job.JobId) Then RaiseEvent JobAdded(Me, New PrintJobEventArgs(job))
                If Not seen.ContainsKey(job.JobId) OrElse seen(job.JobId).Written <> job.Written Then RaiseEvent JobWritten(Me, New PrintJobEventArgs(job))
                If seen.ContainsKey(job.JobId) AndAlso seen(job.JobId).Settings <> job.Settings Then RaiseEvent JobSet(Me, New PrintJobEventArgs(job))
            Next
            Dim changed = {"Status", "Jobs", "Settings"}.Where(Function(n, i) shown(i) <> w.Info(i))
            If changed.Any() Then RaiseEvent PrinterInformationChanged(Me, New PrinterEventArgs(queue.Name, String.Join(", ", changed)))
        End Sub
    End Class

    Public Class PrintJob
        Public ReadOnly Property JobId As Integer
        Public ReadOnly Property Document As String
        Public ReadOnly Property PrinterName As String
        Public ReadOnly Property Copies As Integer
        Public ReadOnly Property Duplex As Boolean
        Public ReadOnly Property Color As Boolean
        Public ReadOnly Property MachineName As String
        Public ReadOnly Property JobSize As Integer
        ' What its data and its settings were, to tell a write from a set; any write of the job by
        ' the spooler counts as a set, as a Pause followed by a Resume does on Windows.
        Friend ReadOnly Written, Settings As String

        Friend Sub New(job As PrintSystemJobInfo, printerName As String)
            JobId = job.JobIdentifier
            Document = job.Name
            Me.PrinterName = printerName
            Copies = CInt(job.Value("copies"))
            Duplex = CBool(job.Value("duplex"))
            Color = CBool(job.Value("color"))
            MachineName = job.Value("machine")
            JobSize = job.JobSize
            Written = job.JobSize & "|" & job.NumberOfPages
            Settings = String.Join("|", Document, job.JobStatus, job.Priority, Copies, Duplex, Color, MachineName, job.Submitter, job.Changed.Ticks)
        End Sub
    End Class

    Public Class PrintJobEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrintJob As PrintJob

        Friend Sub New(job As PrintJob)
            PrintJob = job
        End Sub
    End Class

    Public Class PrinterInformation
        Public Property PrinterName As String
    End Class

    Public Class PrinterEventArgs
        Inherits EventArgs
        Public ReadOnly Property PrinterInformation As PrinterInformation
        ' What changed: Status, Jobs (their count) and/or Settings.
        Public ReadOnly Property PrinterChangeFlags As String

        Friend Sub New(printerName As String, changed As String)
            PrinterInformation = New PrinterInformation With {.PrinterName = printerName}
            PrinterChangeFlags = changed
        End Sub
    End Class

End Namespace
