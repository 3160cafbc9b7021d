' Stand-in for the EC-800 RF trainer: baseband AF and waveform, RF synthesizer frequency and the
' five test-point switches. Commands are "name?" to query and "name:value" to set.
Public Class EC800
    Implements Program.IInstrument

    Private Shared ReadOnly Waves As String() = {"SINE", "TRIANGLE", "SQUARE"}
    Private af As Double = 1000000
    Private wave As Integer = 0
    Private rf As Double = 900
    Private switches As Boolean() = {True, True, True, True, True}

    Public Function Answer(ByVal line As String) As String Implements Program.IInstrument.Answer
        Dim command As String = line.ToLowerInvariant()
        Dim value As String = Mid(command, InStr(command, ":") + 1)
        If command = "*idn?" Then Return "EC-800,0001,V1.00"
        If command = "af?" Then Return Num(af)
        If command = "wave?" Then Return Waves(wave)
        If command = "rf?" Then Return Num(rf)
        If command Like "b[1-5][?]" Then Return If(switches(Val(Mid(command, 2, 1)) - 1), "ON", "OFF")
        If command.StartsWith("af:") Then
            af = Val(value)
        ElseIf command Like "wave:[0-2]" Then
            wave = Val(value)
        ElseIf command.StartsWith("rf:") Then
            rf = Val(value)
        ElseIf command Like "b[1-5]:[01]" Then
            switches(Val(Mid(command, 2, 1)) - 1) = (value = "1")
        End If
        Return Nothing
    End Function
End Class
