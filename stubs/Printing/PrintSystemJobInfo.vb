' Stand-in for Windows' System.Printing: a job of a spool queue (see PrintServer.vb), as read from
' its file; Pause, Resume and Cancel change or remove that file.
Imports System.IO

Namespace Global.System.Printing

    Public Class PrintSystemJobInfo
        Private ReadOnly file As String
        Private ReadOnly values As Dictionary(Of String, String)
        ' When the spooler last wrote the job: every Pause or Resume counts as a change to it.
        Friend ReadOnly Changed As DateTime

        Friend Sub New(file As String)
            Me.file = file
            Changed = IO.File.GetLastWriteTimeUtc(file)
            values = PrintServer.ReadValues(file)
        End Sub

        ' The job file's value for key: also copies, duplex, color and machine, which the print
        ' monitor stand-in reports.
        Friend Function Value(key As String) As String
            Return values(key)
        End Function

        Public ReadOnly Property JobIdentifier As Integer
            Get
                Return CInt(values("id"))
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return values("document")
            End Get
        End Property

        Public ReadOnly Property JobStatus As PrintJobStatus
            Get
                Return CType([Enum].Parse(GetType(PrintJobStatus), values("status"), True), PrintJobStatus)
            End Get
        End Property

        Public ReadOnly Property Submitter As String
            Get
                Return values("submitter")
            End Get
        End Property

        Public ReadOnly Property TimeJobSubmitted As DateTime
            Get
                Return Utc(values("submitted"))
            End Get
        End Property

        Public ReadOnly Property NumberOfPages As Integer
            Get
                Return CInt(values("pages"))
            End Get
        End Property

        Public ReadOnly Property JobSize As Integer
            Get
                Return CInt(values("bytes"))
            End Get
        End Property

        Public ReadOnly Property Priority As Integer
            Get
                Return CInt(values("priority"))
            End Get
        End Property

        Friend ReadOnly Property Started As DateTime
            Get
                Return Utc(values("started"))
            End Get
        End Property

        Public Sub Pause()
            SetStatus(PrintJobStatus.Paused)
        End Sub

        Public Sub [Resume]()
            If JobStatus.HasFlag(PrintJobStatus.Paused) Then SetStatus(PrintJobStatus.None)
        End Sub

        Public Sub Cancel()
            IO.File.Delete(file)
        End Sub

        ' The printer starts on this job.
        Friend Sub Print()
            values("started") = DateTime.UtcNow.ToString("o")
            SetStatus(PrintJobStatus.Printing)
        End Sub

        Private Sub SetStatus(status As PrintJobStatus)
            values("status") = status.ToString()
            PrintServer.WriteValues(file, values)
        End Sub

        Private Shared Function Utc(text As String) As DateTime
            Return DateTime.Parse(text, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.AdjustToUniversal)
        End Function
    End Class

    <Flags>
    Public Enum PrintJobStatus
        None = 0
        Paused = 1
        [Error] = 2
        Deleting = 4
        Spooling = 8
        Printing = 16
        PaperOut = 64
        Printed = 128
        UserIntervention = 1024
    End Enum

End Namespace
