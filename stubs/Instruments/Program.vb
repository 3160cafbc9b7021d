' Stand-in for the three instruments the program drives over serial lines (the EC-800 trainer,
' the AE-366B analyser and the GR-405 / USG generator), one per process:
'   Instruments.exe ec800 <port>
'   Instruments.exe ae366b <port> [carrier MHz] [carrier dBm]
'   Instruments.exe gr405|usg <port> [model]     (gr405 is the OEM unit, usg the standard one)
' It prints each line it receives, answers the queries it knows from its settings and stays
' silent on any other line.
Module Program

    Public Interface IInstrument
        ''' <summary>The reply to one received line, or Nothing to stay silent.</summary>
        Function Answer(ByVal line As String) As String
    End Interface

    Function Main(ByVal args As String()) As Integer
        Dim device As IInstrument
        Select Case args(0).ToLowerInvariant()
            Case "ec800"
                device = New EC800()
            Case "ae366b"
                device = New AE366B(If(args.Length > 2, Double.Parse(args(2), CultureInfo.InvariantCulture), 900),
                                    If(args.Length > 3, Double.Parse(args(3), CultureInfo.InvariantCulture), -30))
            Case "gr405", "usg"
                device = New GR405(args(0).ToLowerInvariant() = "gr405", If(args.Length > 2, args(2), "0818"))
            Case Else
                Console.Error.WriteLine("unknown instrument " & args(0))
                Return 2
        End Select

        Dim port As New IO.Ports.SerialPort(args(1), 115200)
        port.Open()
        Console.WriteLine("ready " & args(0) & " " & args(1))
        Dim line As New Text.StringBuilder
        Do
            Dim c As Integer = port.ReadByte()
            If c = 13 OrElse c = 10 Then
                If line.Length > 0 Then
                    Console.WriteLine(line.ToString())
                    Dim reply As String = device.Answer(line.ToString().Trim())
                    If reply IsNot Nothing Then port.Write(reply & vbCrLf)
                    line.Clear()
                End If
            Else
                line.Append(ChrW(c))
            End If
        Loop
    End Function

    Function Num(ByVal value As Double) As String
        Return value.ToString("0.######", CultureInfo.InvariantCulture)
    End Function

End Module
