' Stand-in for Windows' System.Printing: a print queue of the spool (see PrintServer.vb) and its
' printer. The printer prints whenever the queue is read: in a queue that is not paused the first job
' that is not paused shows Printing and, 3 seconds after it started, has printed and leaves the queue.
Imports System.IO

Namespace Global.System.Printing

    Public Class PrintQueue
        Implements IDisposable
        Private ReadOnly folder As String
        Public ReadOnly Property Name As String
        Public ReadOnly Property ShareName As String
        Public ReadOnly Property Location As String
        Public ReadOnly Property Comment As String
        Public ReadOnly Property AveragePagesPerMinute As Integer
        Public ReadOnly Property QueueDriver As PrintDriver
        Public ReadOnly Property QueuePort As PrintPort

        ' An unknown queue throws, as the spooler does.
        Public Sub New(server As PrintServer, name As String)
            folder = PrintServer.Child(server.Folder, name)
            If folder Is Nothing Then Throw New InvalidOperationException("The printer " & name & " cannot be found.")
            Dim values = PrintServer.ReadValues(Path.Combine(folder, "queue"))
            Me.Name = Path.GetFileName(folder)
            ShareName = values("share")
            Location = values("location")
            Comment = values("comment")
            AveragePagesPerMinute = CInt(values("ppm"))
            QueueDriver = New PrintDriver With {.Name = values("driver")}
            QueuePort = New PrintPort With {.Name = values("port")}
        End Sub

        Public Sub New(server As PrintServer, name As String, level As Integer, access As PrintSystemDesiredAccess)
            Me.New(server, name)
        End Sub

        ' The queue's files are read afresh each time, so there is no handle to let go of.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Public ReadOnly Property IsPaused As Boolean
            Get
                Return CBool(PrintServer.ReadValues(Path.Combine(folder, "queue"))("paused"))
            End Get
        End Property

        Public ReadOnly Property NumberOfJobs As Integer
            Get
                Return GetPrintJobInfoCollection().Count
            End Get
        End Property

        Public ReadOnly Property QueueStatus As PrintQueueStatus
            Get
                If IsPaused Then Return PrintQueueStatus.Paused
                Return If(GetPrintJobInfoCollection().Any(Function(j) j.JobStatus = PrintJobStatus.Printing), PrintQueueStatus.Printing, PrintQueueStatus.None)
            End Get
        End Property

        Public Sub Pause()
            SetPaused(True)
        End Sub

        Public Sub [Resume]()
            SetPaused(False)
        End Sub

        Private Sub SetPaused(paused As Boolean)
            Dim values = PrintServer.ReadValues(Path.Combine(folder, "queue"))
            values("paused") = paused.ToString().ToLower()
            PrintServer.WriteValues(Path.Combine(folder, "queue"), values)
        End Sub

        ' The jobs by ID, after the printer has done what it has had time for.
        Public Function GetPrintJobInfoCollection() As List(Of PrintSystemJobInfo)
            Dim jobs = Directory.GetFiles(folder, "*.job").Select(Function(f) New PrintSystemJobInfo(f)).OrderBy(Function(j) j.JobIdentifier).ToList()
            If IsPaused Then Return jobs
            For Each job In jobs.ToList()
                If job.JobStatus.HasFlag(PrintJobStatus.Paused) Then Continue For
                If job.JobStatus <> PrintJobStatus.Printing Then
                    job.Print()
                    Exit For
                End If
                If job.Started.AddSeconds(3) > DateTime.UtcNow Then Exit For
                job.Cancel()
                jobs.Remove(job)
            Next
            Return jobs
        End Function
    End Class

    Public Class PrintDriver
        Public Property Name As String
    End Class

    Public Class PrintPort
        Public Property Name As String
    End Class

    <Flags>
    Public Enum PrintQueueStatus
        None = 0
        Paused = 1
        [Error] = 2
        PaperOut = 16
        Busy = 512
        Printing = 1024
        WarmingUp = 65536
        UserIntervention = 1048576
    End Enum

End Namespace
