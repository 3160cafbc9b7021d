' Stand-in for the AE-366B spectrum analyser: span and amplitude settings, RBW and a 501-point
' trace of a noise floor with one carrier, placed by the current start and stop.
Public Class AE366B
    Implements Program.IInstrument

    Private startKHz As Double = 850000
    Private stopKHz As Double = 950000
    Private refLevel As Double = 0
    Private refUnit As Integer = 1
    Private scale As Integer = 1
    Private rbwAuto As Boolean = True
    Private rbw As Integer = 3
    Private sweepMs As Integer = 250
    Private carrierKHz As Double
    Private carrierDbm As Double
    Private noise As New Random()

    Public Sub New(ByVal carrierMHz As Double, ByVal carrierLevel As Double)
        carrierKHz = carrierMHz * 1000
        carrierDbm = carrierLevel
    End Sub

    Public Function Answer(ByVal line As String) As String Implements Program.IInstrument.Answer
        Dim command As String = line.ToLowerInvariant()
        Dim centerKHz As Double = (startKHz + stopKHz) / 2
        Dim spanKHz As Double = stopKHz - startKHz
        ' Values are set in MHz ("meas:freq:st 880.000 mhz") and read back in kHz.
        Dim value As Double = Val(Mid(command, InStr(command, " ") + 1))
        Dim kHz As Double = value * 1000

        Select Case command
            Case "*idn?" : Return "AE-366B,0001,V1.00"
            Case "meas:freq:st?" : Return Num(startKHz)
            Case "meas:freq:cen?" : Return Num(centerKHz)
            Case "meas:freq:stp?" : Return Num(stopKHz)
            Case "meas:span?" : Return Num(spanKHz)
            Case "meas:refl?" : Return Num(refLevel)
            Case "meas:refl:unit?" : Return CStr(refUnit)
            Case "meas:refl:scale?" : Return CStr(scale)
            Case "con:rbw:mode?" : Return If(rbwAuto, "Auto", "Manual")
            Case "con:rbw?" : Return CStr(rbw)
            Case "con:swt?" : Return CStr(sweepMs)
            Case "meas:tra:read? 1" : Return Trace()
            Case "con:rbw:auto" : rbwAuto = True
        End Select

        If command Like "meas:freq:st *" Then
            SetStartStop(kHz, Math.Max(kHz, stopKHz))
        ElseIf command Like "meas:freq:stp *" Then
            SetStartStop(Math.Min(kHz, startKHz), kHz)
        ElseIf command Like "meas:freq:cen *" Then
            SetStartStop(kHz - spanKHz / 2, kHz + spanKHz / 2)
        ElseIf command Like "meas:span *" Then
            SetStartStop(centerKHz - kHz / 2, centerKHz + kHz / 2)
        ElseIf command Like "meas:refl *" Then
            refLevel = value
        ElseIf command Like "meas:refl:unit [1-3]" Then
            refUnit = value
        ElseIf command Like "meas:refl:scale [1-4]" Then
            scale = value
        ElseIf command Like "con:rbw:man [1-3]" Then
            rbwAuto = False
            rbw = value
        End If
        Return Nothing
    End Function

    Private Sub SetStartStop(ByVal newStart As Double, ByVal newStop As Double)
        startKHz = Math.Max(0, newStart)
        stopKHz = Math.Max(startKHz, newStop)
    End Sub

    ''' <summary>
    ''' 501 lines of ",level": noise 70 dB below the reference level, and the carrier at the
    ''' point nearest its frequency when it lies between start and stop.
    ''' </summary>
    Private Function Trace() As String
        Dim points(500) As String
        Dim carrierPoint As Integer = -1
        If stopKHz > startKHz AndAlso carrierKHz >= startKHz AndAlso carrierKHz <= stopKHz Then
            carrierPoint = CInt((carrierKHz - startKHz) / (stopKHz - startKHz) * 500)
        End If
        For n As Integer = 0 To 500
            Dim level As Double = refLevel - 70 - noise.NextDouble() * 5
            If n = carrierPoint Then level = carrierDbm
            points(n) = "," & level.ToString("0.00", CultureInfo.InvariantCulture)
        Next
        Return String.Join(vbCrLf, points)
    End Function
End Class
