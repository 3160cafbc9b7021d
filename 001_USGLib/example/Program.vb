''' <summary>
''' Sets a GR-405 / USG generator to a frequency and an output level:
'''   USGExample &lt;port&gt; &lt;MHz&gt; &lt;level in dBm&gt;
''' </summary>
Module Program

    Function Main(ByVal args As String()) As Integer
        Dim generator As New USGLib.USGClass
        ' A standard USG opens with OpenDevice; a GR-405 gives "-2" there and opens with OpenOemDevice.
        Dim status As String = generator.OpenDevice(args(0))
        If status = "-2" Then status = generator.OpenOemDevice(args(0))
        If status <> "0" Then
            Console.WriteLine("OpenDevice: " & status)
            Return 1
        End If
        Console.WriteLine("Model: " & generator.GetModel())
        Console.WriteLine("Initial: " & generator.Initial())
        Console.WriteLine("SetFreq: " & generator.SetFreq(Double.Parse(args(1), CultureInfo.InvariantCulture)))
        Console.WriteLine("SetPowerLevel: " & CStr(generator.SetPowerLevel(Double.Parse(args(2), CultureInfo.InvariantCulture))))
        generator.CloseDevice()
        Return 0
    End Function

End Module
