''' <summary>
''' USGClass against the GR-405 / USG stand-ins of stubs/with-instruments.sh: /dev/ttyUSB2 is a
''' GR-405 (OEM) and /dev/ttyUSB3 a standard USG, both model 0818 (800 to 1800 MHz).
''' </summary>
Public Class USGClassTests
    Const GR405Port As String = "/dev/ttyUSB2"
    Const USGPort As String = "/dev/ttyUSB3"

    <Fact>
    Public Sub UnopenedDeviceGivesMinusOne()
        Dim usg As New USGClass
        Assert.Equal("-1", usg.Initial())
        Assert.Equal("-1", usg.SetFreq(1000))
        Assert.Equal("-1", usg.SetPowerLevel(-10))
        Assert.Equal("-1", usg.GetModel())
    End Sub

    <Fact>
    Public Sub MissingPortGivesMinusOneOrThrowsWhenAsked()
        Dim usg As New USGClass
        ' A port that does not exist gives "-1" by default, and the same failure throws once
        ' SetHandleExceptionSelf(True) is set.
        Assert.Equal("-1", usg.OpenDevice("/dev/ttyUSB9"))
        usg.SetHandleExceptionSelf(True)
        Assert.ThrowsAny(Of Exception)(Function() usg.OpenDevice("/dev/ttyUSB9"))
    End Sub

    <Fact>
    Public Sub OpenDeviceTakesStandardAndOpenOemDeviceTakesGR405()
        Dim usg As New USGClass
        Assert.Equal("0", usg.OpenDevice(USGPort))
        Assert.Equal("0818", usg.GetModel())
        ' Opening the OEM unit with OpenDevice is refused with "-2" and leaves no device open, so
        ' GetModel falls back to "-1". OpenOemDevice refuses the standard unit in the same way.
        Assert.Equal("-2", usg.OpenDevice(GR405Port))
        Assert.Equal("-1", usg.GetModel())

        Assert.Equal("0", usg.OpenOemDevice(GR405Port))
        Assert.Equal("GR-405", usg.GetModel())
        Assert.Equal("-2", usg.OpenOemDevice(USGPort))
        Assert.Equal("-1", usg.GetModel())
    End Sub

    <Fact>
    Public Sub SetFreqReachesTheSynthesizerInsideTheBand()
        Dim usg As New USGClass
        Dim log As New InstrumentLog("usg")
        Assert.Equal("0", usg.OpenDevice(USGPort))
        Assert.Equal("0", usg.Initial())
        For Each mhz As Double In {1000, 1000.5, 880.08, 1024.09}
            Assert.Equal("0", usg.SetFreq(mhz))
        Next
        ' 1800.01 MHz is just above the band, so it gives "-2" and no freq line reaches the log.
        Assert.Equal("-2", usg.SetFreq(1800.01))
        usg.CloseDevice()
        ' The leading 800 MHz line is written by Initial, which sets the bottom of the band before
        ' the four loop frequencies.
        Assert.Equal({"freq 800 MHz", "freq 1000 MHz", "freq 1000.5 MHz", "freq 880.08 MHz", "freq 1024.09 MHz"}, log.Printed("freq", 5))
    End Sub

    <Fact>
    Public Sub SetPowerLevelSetsTheAttenuatorInsideItsRange()
        Dim usg As New USGClass
        Dim log As New InstrumentLog("usg")
        Assert.Equal("0", usg.OpenDevice(USGPort))
        ' The log shows -12.7 dBm as 12 dB, not 13.
        Assert.Equal("0", usg.SetPowerLevel(-12.7))
        ' +1 dBm is outside the range, so it gives "-2" and writes no atten line. That leaves
        ' exactly one line in the log.
        Assert.Equal("-2", usg.SetPowerLevel(1))
        usg.CloseDevice()
        Assert.Equal({"atten 12 dB"}, log.Printed("atten"))
    End Sub
End Class
