' Stand-in for Windows' System.Printing (the print spooler and its printers): the members the
' program calls, kept in a spool folder so that a shell can feed it (see stubs/pqm-spool). Its root
' is $PQM_SPOOL (default ~/.pqm-spool); it holds a folder per server, in it a folder per queue with a
' key=value file "queue" (share, location, comment, driver, port, ppm, paused) and a key=value file
' "<id>.job" per job (id, document, submitter, machine, pages, copies, duplex, color, bytes,
' priority, submitted, status and, while printing, started). Names match case-insensitively.
Imports System.IO

Namespace Global.System.Printing

    Public Class PrintServer
        Implements IDisposable
        Friend ReadOnly Folder As String

        ' An unknown server throws, as the spooler does.
        Public Sub New(path As String)
            Dim root As String = Environment.GetEnvironmentVariable("PQM_SPOOL")
            If String.IsNullOrEmpty(root) Then root = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".pqm-spool")
            Folder = Child(root, path.TrimStart("\"c))
            If Folder Is Nothing Then Throw New InvalidOperationException("The print server " & path & " cannot be found.")
        End Sub

        ' The spool is read afresh each time, so there is no handle to let go of.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        Public Function GetPrintQueues() As PrintQueueCollection
            Dim queues As New PrintQueueCollection
            For Each dir As String In Directory.GetDirectories(Folder).OrderBy(Function(d) d)
                queues.Add(New PrintQueue(Me, IO.Path.GetFileName(dir)))
            Next
            Return queues
        End Function

        ' The folder of that name in parent, whatever its case, or Nothing.
        Friend Shared Function Child(parent As String, name As String) As String
            If Not Directory.Exists(parent) Then Return Nothing
            Return Directory.GetDirectories(parent).FirstOrDefault(Function(d) String.Equals(IO.Path.GetFileName(d), name, StringComparison.OrdinalIgnoreCase))
        End Function

        Friend Shared Function ReadValues(file As String) As Dictionary(Of String, String)
            Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each line As String In IO.File.ReadAllLines(file)
                If line.Contains("=") Then values(line.Substring(0, line.IndexOf("="c))) = line.Substring(line.IndexOf("="c) + 1)
            Next
            Return values
        End Function

        Friend Shared Sub WriteValues(file As String, values As Dictionary(Of String, String))
            IO.File.WriteAllLines(file, values.Select(Function(v) v.Key & "=" & v.Value))
        End Sub
    End Class

    Public Class PrintQueueCollection
        Inherits List(Of PrintQueue)
    End Class

    Public Enum PrintSystemDesiredAccess
        AdministratePrinter = 983052
    End Enum

End Namespace
