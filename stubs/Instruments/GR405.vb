' Stand-in for the GR-405 / USG signal generator: an ADF4351 synthesizer fed by a 25 MHz
' reference and a 5-bit attenuator. It identifies its model and product line, and decodes the
' register and attenuator lines it is sent into the output frequency and attenuation.
Public Class GR405
    Implements Program.IInstrument

    Private oem As Boolean
    Private model As String
    Private registers(5) As Long

    Public Sub New(ByVal isOem As Boolean, ByVal modelCode As String)
        oem = isOem
        model = modelCode
    End Sub

    Public Function Answer(ByVal line As String) As String Implements Program.IInstrument.Answer
        Dim command As String = line.ToUpperInvariant()
        If command = "5PELNETRA" Then Return "PELNETRA" & model
        If command = "F1" Then Return If(oem, "GR-405", "USG")
        If command Like "8" & Replace(Space(32), " ", "[01]") Then
            Dim word As Long = Convert.ToInt64(Mid(command, 2), 2)
            registers(CInt(word And 7)) = word
            ' Writing R0 makes the new frequency take effect.
            If (word And 7) = 0 Then Console.WriteLine("freq " & Num(Frequency()) & " MHz")
        ElseIf command Like "4" & Replace(Space(8), " ", "[01]") Then
            Console.WriteLine("atten " & Convert.ToInt32(Mid(command, 3, 5), 2) & " dB")
        End If
        Return Nothing
    End Function

    ''' <summary>25 MHz x (INT + FRAC / MOD) / 2^divider, from R0, R1 and R4.</summary>
    Private Function Frequency() As Double
        Dim intValue As Long = (registers(0) >> 15) And &HFFFF
        Dim fracValue As Long = (registers(0) >> 3) And &HFFF
        Dim modValue As Long = (registers(1) >> 3) And &HFFF
        Dim divider As Integer = CInt((registers(4) >> 20) And 7)
        Return Math.Round(25 * (intValue + fracValue / modValue) / (2 ^ divider), 6)
    End Function
End Class
