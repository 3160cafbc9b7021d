''' <summary>
''' Reads what a stand-in of stubs/with-instruments.sh printed since a mark.
''' </summary>
Public Class InstrumentLog
    Private ReadOnly path As String
    Private ReadOnly mark As Integer

    Public Sub New(ByVal name As String)
        path = IO.Path.Combine(Environment.GetEnvironmentVariable("INSTRUMENT_LOGS"), name & ".log")
        mark = Lines().Length
    End Sub

    ''' <summary>The lines printed since this mark that start with the prefix, waiting up to 5 s
    ''' for at least count of them.</summary>
    Public Function Printed(ByVal prefix As String, Optional ByVal count As Integer = 1) As String()
        Dim found As String() = {}
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do
            found = Lines().Skip(mark).Where(Function(l) l.StartsWith(prefix, StringComparison.OrdinalIgnoreCase)).ToArray()
            If found.Length >= count OrElse watch.ElapsedMilliseconds > 5000 Then Return found
            Threading.Thread.Sleep(100)
        Loop
    End Function

    Private Function Lines() As String()
        Using reader As New IO.StreamReader(New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            Return reader.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.TrimEnd()).ToArray()
        End Using
    End Function
End Class
