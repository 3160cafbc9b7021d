''' <summary>
''' Controls a serial-attached frequency source by sending it text lines, each made of a leading
''' digit, binary digits and a carriage return. OpenDevice and OpenOemDevice configure the port and
''' call CheckDevice. CheckDevice identifies the unit and fills model, modelName and oemFlag.
''' Initial, SetFreq and SetPowerLevel read their limits from model and build their lines with the
''' private ADF4351_* helpers, so a device must be opened before any of them can succeed. Every
''' failure is reported as a numeric string such as "-1", "-2" or "-3" unless
''' SetHandleExceptionSelf(True) makes the caught exceptions propagate.
''' </summary>
Public Class USGClass
    Implements USGLibInterface
    ''' <summary>
    ''' The one port shared by every method; opening, closing and every register write go through
    ''' it.
    ''' </summary>
    Private comPort As New System.IO.Ports.SerialPort
    ''' <summary>
    ''' Four-character code taken from the end of the identification reply. Initial, SetFreq and
    ''' SetPowerLevel pick their limits from it, and they blank it when the port is closed or the
    ''' code is unknown, so later calls return "-1" until the device is opened again.
    ''' </summary>
    Private model As String = ""
    ''' <summary>
    ''' Name returned by GetModel: the model code for a standard unit, or "GR-405" for the OEM
    ''' variant.
    ''' </summary>
    Private modelName As String = ""
    ''' <summary>
    ''' When True, a caught exception is rethrown after the error code is set, so the caller gets
    ''' the exception instead of the code; it is False until SetHandleExceptionSelf changes it.
    ''' </summary>
    Private exceptionFlag As Boolean = False
    ''' <summary>
    ''' Set by CheckDevice; it decides which of OpenDevice and OpenOemDevice accepts the unit.
    ''' </summary>
    Private oemFlag As Boolean = False

    Public Sub New()

    End Sub

    Public Function OpenDevice(ByVal portName As String) As String Implements USGLib.USGLibInterface.OpenDevice
        Dim returnValue As String = "-1"

        ' Default timeouts are 3000 ms for reads and 5000 ms for writes.
        returnValue = OpenDevice(portName, 3000, 5000)
        Return returnValue
    End Function

    Public Function OpenDevice(ByVal portName As String, ByVal readTimeout As Integer, ByVal writeTimeout As Integer) As String Implements USGLib.USGLibInterface.OpenDevice
        Dim returnValue As String = "-1"

        Try
            'Clear
            If comPort.IsOpen = True Then
                ' A SerialPort's PortName cannot be changed while the port is open, so any earlier
                ' connection is closed first.
                comPort.Close()
            End If

            comPort.PortName = portName
            comPort.BaudRate = 115200
            comPort.Parity = IO.Ports.Parity.None
            comPort.DataBits = 8
            comPort.StopBits = IO.Ports.StopBits.One
            comPort.Handshake = IO.Ports.Handshake.None

            comPort.ReadTimeout = readTimeout
            comPort.WriteTimeout = writeTimeout

            comPort.Open()

            If comPort.IsOpen = True Then
                ' CheckDevice runs the identification exchange and fills model, modelName and
                ' oemFlag.
                If CheckDevice() = True Then
                    If oemFlag = False Then
                        '' return 0 when check model as usg pass , successful open port
                        returnValue = "0"
                    Else
                        '' return -2 when check usg pass but oem failed
                        returnValue = "-2"
                        ' An OEM unit is rejected here and the port is closed, so the caller must
                        ' use OpenOemDevice instead.
                        CloseDevice()
                    End If
                Else
                    '' return -2 when check model failed
                    returnValue = "-2"
                    CloseDevice()
                End If
            End If

        Catch ex As Exception
            ''return -1 when failed
            returnValue = "-1"
            If exceptionFlag = True Then
                ' The "-1" code is returned only when exceptionFlag is False.
                Throw
            End If

        End Try

        ' If Open returns but the port does not report open, the initial "-1" is returned.
        Return returnValue
    End Function

    Public Function OpenOemDevice(ByVal portName As String) As String Implements USGLib.USGLibInterface.OpenOemDevice
        Dim returnValue As String = "-1"

        returnValue = OpenOemDevice(portName, 3000, 5000)
        Return returnValue
    End Function

    ''' <summary>
    ''' Runs the same steps as OpenDevice with the oemFlag test inverted: "0" only for the GR-405
    ''' variant, "-2" with the port closed for a standard unit or a failed check, and "-1" on an
    ''' exception.
    ''' </summary>
    Public Function OpenOemDevice(ByVal portName As String, ByVal readTimeout As Integer, ByVal writeTimeout As Integer) As String Implements USGLib.USGLibInterface.OpenOemDevice
        Dim returnValue As String = "-1"

        Try
            'Clear
            If comPort.IsOpen = True Then
                comPort.Close()
            End If

            comPort.PortName = portName
            comPort.BaudRate = 115200
            comPort.Parity = IO.Ports.Parity.None
            comPort.DataBits = 8
            comPort.StopBits = IO.Ports.StopBits.One
            comPort.Handshake = IO.Ports.Handshake.None

            comPort.ReadTimeout = readTimeout
            comPort.WriteTimeout = writeTimeout

            comPort.Open()

            If comPort.IsOpen = True Then
                If CheckDevice() = True Then
                    If oemFlag = True Then
                        '' return 0 when check model as oem pass , successful open port
                        returnValue = "0"
                    Else
                        '' return -2 when check model pass but it is not oem
                        returnValue = "-2"
                        CloseDevice()
                    End If
                Else
                    '' return -2 when check model failed
                    returnValue = "-2"
                    CloseDevice()
                End If
            End If

        Catch ex As Exception
            ''return -1 when failed
            returnValue = "-1"
            If exceptionFlag = True Then
                Throw
            End If

        End Try

        Return returnValue
    End Function

    Public Sub CloseDevice() Implements USGLib.USGLibInterface.CloseDevice
        Try
            ' An already closed port is skipped, so repeated calls do nothing further.
            If comPort.IsOpen = True Then
                comPort.Close()
            End If

        Catch ex As Exception
            If exceptionFlag = True Then
                Throw
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Builds all six register lines for the model's lowest frequency, R5 first down to R0, and
    ''' sends them in one write, then sends a zero-attenuation line. If the port is closed or the
    ''' model code is unknown, it clears model and returns "-1" without writing.
    ''' </summary>
    Public Function Initial() As String Implements USGLib.USGLibInterface.Initial
        Dim returnValue As String = "0"
        '' 0 is successful
        '' -1 is that device is closed. we could not get model information 
        '' -2 write command failed

        Dim tempLowFreq As Double = 0
        ' Attenuation for the first DSA line; a value of 0 produces "4" + "00000000".
        Dim Dsa As Double = 0

        If comPort.IsOpen = True Then
            If String.Compare(model, "LF44", True) = 0 Then
                tempLowFreq = 34.5
            ElseIf String.Compare(model, "0103", True) = 0 Then
                tempLowFreq = 100
            ElseIf String.Compare(model, "0818", True) = 0 Then
                tempLowFreq = 800
            ElseIf String.Compare(model, "2030", True) = 0 Then
                tempLowFreq = 2000
            ElseIf String.Compare(model, "3044", True) = 0 Then
                tempLowFreq = 3000
            Else
                model = ""
                modelName = ""
                returnValue = "-1"
            End If

        Else
            model = ""
            modelName = ""
            returnValue = "-1"
        End If

        ' model is empty here exactly when "-1" was set above, so nothing is written after that
        ' error.
        If model <> "" Then
            ' For model "0818", tempLowFreq is 800, so R4, R1 and R0 are built for 800 MHz; R0
            ' then uses factorA 4 and factorB 25.
            Dim str As String = ADF4351_R5() + _
                                ADF4351_R4(tempLowFreq) + _
                                ADF4351_R3() + _
                                ADF4351_R2() + _
                                ADF4351_R1(tempLowFreq) + _
                                ADF4351_R0(tempLowFreq)

            Try
                comPort.Write(str)
                comPort.Write(ADF4351_DSA(Dsa * -1))

            Catch ex As Exception
                ' If the register write throws, the DSA write after it is skipped.
                returnValue = "-2"
                If exceptionFlag = True Then
                    Throw
                End If

            End Try

        End If

        Return returnValue
    End Function
    
    ''' <summary>
    ''' Checks currentFreq against the model's inclusive range and, if it is inside, resends only
    ''' the frequency-dependent registers R4, R1 and R0; R5, R3 and R2 are written only by Initial.
    ''' </summary>
    Public Function SetFreq(ByVal currentFreq As Double) As String Implements USGLib.USGLibInterface.SetFreq
        Dim returnValue As String = "0"
        '' 0 is successful
        '' -1 is that device is closed. we could not get model information 
        '' -2 Out of freqence range
        '' -3 SetFreq command failed

        Dim tempLowFreq As Double = 34.5
        Dim tempHighFreq As Double = 4400

        If comPort.IsOpen = True Then

            If String.Compare(model, "LF44", True) = 0 Then
                tempLowFreq = 34.5
                tempHighFreq = 4400
            ElseIf String.Compare(model, "0103", True) = 0 Then
                tempLowFreq = 100
                tempHighFreq = 300
            ElseIf String.Compare(model, "0818", True) = 0 Then
                tempLowFreq = 800
                tempHighFreq = 1800
            ElseIf String.Compare(model, "2030", True) = 0 Then
                tempLowFreq = 2000
                tempHighFreq = 3000
            ElseIf String.Compare(model, "3044", True) = 0 Then
                tempLowFreq = 3000
                tempHighFreq = 4400
            Else
                model = ""
                modelName = ""
                returnValue = "-1"
            End If

        Else
            model = ""
            modelName = ""
            returnValue = "-1"
        End If

        If model <> "" Then
            ' Both bounds are inclusive: for "0103", 100 and 300 pass, while 300.01 returns "-2"
            ' without writing.
            If currentFreq >= tempLowFreq And currentFreq <= tempHighFreq Then
                Dim str As String = ADF4351_R4(currentFreq) + _
                                    ADF4351_R1(currentFreq) + _
                                    ADF4351_R0(currentFreq)
              

                Try
                    comPort.Write(str)

                Catch ex As Exception
                    returnValue = "-3"
                    If exceptionFlag = True Then
                        Throw
                    End If
                End Try

            Else
                returnValue = "-2"
            End If
            
        End If
       
        Return returnValue
    End Function

    ''' <summary>
    ''' Returns a String despite the Object signature. It uses the same model check as SetFreq, and
    ''' every listed model shares the range -30 to 0.
    ''' </summary>
    Public Function SetPowerLevel(ByVal powerLevel As Double) As Object Implements USGLib.USGLibInterface.SetPowerLevel
        Dim returnValue As String = "0"
        '' 0 is successful
        '' -1 is that device is closed. we could not get model information 
        '' -2 Out of power range
        '' -3 SetPowerLevel command failed

        Dim tempMinPowerLevel As Double = -30
        Dim tempMaxPowerLevel As Double = 0

        If comPort.IsOpen = True Then

            If String.Compare(model, "LF44", True) = 0 Then
                tempMinPowerLevel = -30
                tempMaxPowerLevel = 0
            ElseIf String.Compare(model, "0103", True) = 0 Then
                tempMinPowerLevel = -30
                tempMaxPowerLevel = 0
            ElseIf String.Compare(model, "0818", True) = 0 Then
                tempMinPowerLevel = -30
                tempMaxPowerLevel = 0
            ElseIf String.Compare(model, "2030", True) = 0 Then
                tempMinPowerLevel = -30
                tempMaxPowerLevel = 0
            ElseIf String.Compare(model, "3044", True) = 0 Then
                tempMinPowerLevel = -30
                tempMaxPowerLevel = 0
            Else
                model = ""
                modelName = ""
                returnValue = "-1"
            End If

        Else
            model = ""
            modelName = ""
            returnValue = "-1"
        End If

        If model <> "" Then

            If powerLevel >= tempMinPowerLevel And powerLevel <= tempMaxPowerLevel Then
                Try
                    ' The level is negated, so -12.7 becomes 12.7, which ADF4351_DSA truncates to
                    ' 12.
                    comPort.Write(ADF4351_DSA(powerLevel * -1))
                Catch ex As Exception
                    returnValue = "-3"
                    If exceptionFlag = True Then
                        Throw
                    End If

                End Try

            Else
                returnValue = "-2"
            End If

        End If

        Return returnValue
    End Function

    Public Function GetModel() As String Implements USGLib.USGLibInterface.GetModel
        If comPort.IsOpen = True Then
            Return modelName
        Else
            Return "-1"
        End If
    End Function

    Public Function CheckDevice() As Boolean Implements USGLib.USGLibInterface.CheckDevice
        Dim strRead As String = ""
        Dim returnValue As Boolean = False

        Try
            ' ReadLine blocks until the port's NewLine or until ReadTimeout expires; a timeout
            ' falls to the outer Catch and returns False.
            comPort.Write("5" + "PELNETRA" + vbCr)
            strRead = comPort.ReadLine()
            strRead = strRead.Trim()
            If strRead.Contains("PELNETRA") = True Then
                ' Mid is 1-based, so this takes the last four characters: a reply ending in "LF44"
                ' sets model to "LF44".
                model = Mid(strRead, strRead.Length - 3, 4)

                '' connect to usg, get more information
                '' case 0 is USG, standard.
                '' case 1 is GR-405, OEM
                Try
                    ' The second query separates standard units from OEM ones. A reply containing
                    ' neither "USG" nor "GR-405" leaves returnValue False, although model has
                    ' already been set.
                    comPort.Write("F1" + vbCr)
                    strRead = comPort.ReadLine()
                    strRead = strRead.Trim()

                    If strRead.Contains("USG") = True Then
                        modelName = model
                        oemFlag = False
                        returnValue = True
                    ElseIf strRead.Contains("GR-405") = True Then
                        modelName = "GR-405"
                        oemFlag = True
                        returnValue = True
                    End If

                Catch ex As Exception
                    ' A second exchange that fails or times out is treated as a standard unit.
                    modelName = model
                    oemFlag = False
                    returnValue = True
                End Try
            End If

        Catch ex As Exception
            strRead = ""
            returnValue = False
            If exceptionFlag = True Then
                Throw
            End If

        End Try

        Return returnValue
    End Function

    Public Sub SetHandleExceptionSelf(ByVal flag As Boolean) Implements USGLib.USGLibInterface.SetHandleExceptionSelf
        exceptionFlag = flag
    End Sub

    '' Initial R5
    Private Function ADF4351_R5() As String
        Dim reg5_2 As String = "00000000"
        Dim reg5_1_b28_26 As String = "00011000"
        Dim reg5_0_b15_8 As String = "00000000"
        Dim reg5_0_b2_0 As String = "00000101"

        ' Every register line is "8", four 8-character binary fields and a carriage return.
        Return "8" + reg5_2 + reg5_1_b28_26 + reg5_0_b15_8 + reg5_0_b2_0 + vbCr
    End Function

    '' Initial R4
    Private Function ADF4351_R4(ByVal currentFreq As Double) As String
        Dim CuttFreq As Integer = 0
        Dim reg4_2_b19_12 As String = "00000000"
        Dim reg4_1_b26_20 As String = "10000001"
        Dim reg4_0_b15_8 As String = "10010110"
        Dim reg4_0_b1_0 As String = "11111100"

        ' Truncates through Decimal to two decimals, so 1000.567 becomes 1000.56 before the band
        ' tests.
        currentFreq = Fix(CDec(currentFreq) * 100) / 100

        ' The bands halve from 2200 down to 68.75, the same thresholds that choose factorA in
        ' ADF4351_R0; only the second field changes from band to band.
        If currentFreq >= 2200 Then
            reg4_1_b26_20 = "10000001"
        ElseIf currentFreq >= 1100 And currentFreq < 2200 Then
            reg4_1_b26_20 = "10010001"
        ElseIf currentFreq >= 550 And currentFreq < 1100 Then
            reg4_1_b26_20 = "10100001"
        ElseIf currentFreq >= 275 And currentFreq < 550 Then
            reg4_1_b26_20 = "10110001"
        ElseIf currentFreq >= 137.5 And currentFreq < 275 Then
            reg4_1_b26_20 = "11000001"
        ElseIf currentFreq >= 68.75 And currentFreq < 137.5 Then
            reg4_1_b26_20 = "11010001"
        Else
            reg4_1_b26_20 = "11100001"
        End If

        Return "8" + reg4_2_b19_12 + reg4_1_b26_20 + reg4_0_b15_8 + reg4_0_b1_0 + vbCr
    End Function

    '' Initial R3
    Private Function ADF4351_R3() As String
        Dim reg3_2_b19_12 As String = "00000000"
        Dim reg3_1_b26_20 As String = "10000000"
        Dim reg3_0_b15_8 As String = "00000000"
        Dim reg3_0_b1_0 As String = "00000011"

        Return "8" + reg3_2_b19_12 + reg3_1_b26_20 + reg3_0_b15_8 + reg3_0_b1_0 + vbCr
    End Function

    '' Initial R2
    Private Function ADF4351_R2() As String
        Dim reg2_2_b19_17 As String = "00011000"
        Dim reg2_1_b26_20 As String = "00000000"
        Dim reg2_0_b15_8 As String = "01111110"
        Dim reg2_0_b1_0 As String = "01000010"

        Return "8" + reg2_2_b19_17 + reg2_1_b26_20 + reg2_0_b15_8 + reg2_0_b1_0 + vbCr
    End Function

    '' Initial R1
    Private Function ADF4351_R1(ByVal currentFreq As Double) As String
        Dim reg1_2_b19_12 As String = "00001000"
        Dim reg1_1_b26_20 As String = "00000000"
        Dim reg1_0_b15_8 As String = "11001110"
        Dim reg1_0_b1_0 As String = "00100001"

        currentFreq = Fix(CDec(currentFreq) * 100) / 100

        ' Chooses fields by decimal precision: 1000 (whole), 1000.5 (one decimal) and 1000.25 (two
        ' decimals) take the three branches. ADF4351_R0 applies the same test to choose factorB
        ' 25, 250 or 2500.
        If currentFreq = Int(currentFreq) Then
            reg1_0_b15_8 = "10000000"
            reg1_0_b1_0 = "11001001"
        ElseIf (currentFreq * 10) = Int(currentFreq * 10) Then
            reg1_0_b15_8 = "10000111"
            reg1_0_b1_0 = "11010001"
        Else
            reg1_0_b15_8 = "11001110"
            reg1_0_b1_0 = "00100001"
        End If

        Return "8" + reg1_2_b19_12 + reg1_1_b26_20 + reg1_0_b15_8 + reg1_0_b1_0 + vbCr
    End Function

    '' Initial R0
    Private Function ADF4351_R0(ByVal currentFreq As Double) As String
        Dim reg0_2_b19_12 As String = "00000000"
        Dim reg0_1_b26_20 As String = "0"
        Dim reg0_0_b19_8 As String = ""
        Dim reg0_0_b1_0 As String = ""

        Dim factorB As Integer = 2500
        Dim factorA As Integer = 1

        Dim outputDivider As Integer = 8
        Dim outputDividerbit As Integer = 12

        ' This check runs before truncation, and an out-of-range input yields "-1" plus a carriage
        ' return instead of a register line.
        If currentFreq < 34.5 Or currentFreq > 4400 Then
            Return "-1" + vbCr
        End If

        currentFreq = Fix(CDec(currentFreq) * 100) / 100

        ' factorA doubles each time the band halves, so currentFreq * factorA stays between 2200
        ' and 4400. Divided by 25, that keeps FrequenceDivision within 88..176, which is 7 or 8
        ' binary digits.
        If currentFreq >= 2200 Then
            factorA = 1
        ElseIf currentFreq >= 1100 And currentFreq < 2200 Then
            factorA = 2
        ElseIf currentFreq >= 550 And currentFreq < 1100 Then
            factorA = 4
        ElseIf currentFreq >= 275 And currentFreq < 550 Then
            factorA = 8
        ElseIf currentFreq >= 137.5 And currentFreq < 275 Then
            factorA = 16
        ElseIf currentFreq >= 68.75 And currentFreq < 137.5 Then
            factorA = 32
        Else
            factorA = 64
        End If

        If currentFreq = Int(currentFreq) Then
            factorB = 25
        ElseIf (currentFreq * 10) = Int(currentFreq * 10) Then
            factorB = 250
        Else
            factorB = 2500
        End If
       
        Dim FrequenceDivision As Integer = 0
        Dim FrequenceDivisionRemainder As Integer = 0
        Dim FrequenceDivisionBase2 As String = ""
        Dim subValue As Integer = 0

        ' For 1000.5, factorA is 4 and the product is 4002, so FrequenceDivision = Fix(160.08) =
        ' 160.
        FrequenceDivision = Fix(currentFreq * factorA / 25)

        ' Mod works on the Double product: 4002 Mod 25 = 2, scaled by factorB/25 = 10 gives 20.
        ' Any result stays below 25 * 100, so it fits in 12 bits.
        FrequenceDivisionRemainder = (currentFreq * factorA Mod 25) * (factorB / 25)

        FrequenceDivisionBase2 = Convert.ToString(FrequenceDivision, 2)

        '' 000 0000000 000000000000; 23~21 20~14 13~2
        If FrequenceDivisionBase2.Length = 7 Then
            ' A 7-digit value gets two leading zeros and an 8-digit one gets one, so the field
            ' always has 8 characters; the last binary digit starts the next field. For 160
            ' ("10100000") this gives "01010000" and "0".
            reg0_1_b26_20 = "00" + Mid(FrequenceDivisionBase2, 1, 6)
            reg0_0_b19_8 = Mid(FrequenceDivisionBase2, 7, 1)
        Else
            reg0_1_b26_20 = "0" + Mid(FrequenceDivisionBase2, 1, 7)
            reg0_0_b19_8 = Mid(FrequenceDivisionBase2, 8, 1)
        End If

        FrequenceDivisionBase2 = Convert.ToString(FrequenceDivisionRemainder, 2)
    

        ' Left-pads with zeros to 12 digits, so 20 becomes "000000010100".
        If FrequenceDivisionBase2.Length <> 12 Then
            subValue = 12 - FrequenceDivisionBase2.Length

            'fill 0 to 12 bit
            For i As Integer = subValue To 1 Step -1
                FrequenceDivisionBase2 = "0" + FrequenceDivisionBase2
            Next
        End If

        'cut and dividing to three part to insert register 
        reg0_0_b19_8 = reg0_0_b19_8 + Mid(FrequenceDivisionBase2, 1, 7)

        ' The first seven padded digits extend the middle field to 8 characters. The last five
        ' digits plus "000" form the final field, so for 20 the fields are "00000000" and
        ' "10100000".
        reg0_0_b1_0 = Mid(FrequenceDivisionBase2, 8, 5)

        reg0_0_b1_0 = reg0_0_b1_0 + "000"
     
        ' For 1000.5 the full line is "8" + "00000000" + "01010000" + "00000000" + "10100000" +
        ' carriage return.
        Return "8" + reg0_2_b19_12 + reg0_1_b26_20 + reg0_0_b19_8 + reg0_0_b1_0 + vbCr

    End Function

    '' DSA Control
    Private Function ADF4351_DSA(ByVal dsa As Double) As String
        Dim tempDSA As Integer = 0
        Dim dsaBase2 As String = "0"
        Dim dsaBase10 As Integer
        Dim tempRemainder As Integer

        ' Builds five bits, most significant first, after a fixed leading "0": 13 gives "01101",
        ' and the line becomes "4" + "0" + "01101" + "00". SetPowerLevel and Initial only pass
        ' values from 0 to 30, which fit in five bits.
        dsa = Fix(dsa)
        dsaBase10 = dsa
        tempRemainder = 0

        For tempDSA = 4 To 0 Step -1
            ' 2 ^ tempDSA is a Double, and the \ on the next line performs integer division on it.
            tempRemainder = dsaBase10 Mod (2 ^ tempDSA)
            dsaBase10 = dsaBase10 \ (2 ^ tempDSA)
            If dsaBase10 = 1 Then
                dsaBase2 = dsaBase2 + "1"
            Else
                dsaBase2 = dsaBase2 + "0"
            End If
            dsaBase10 = tempRemainder
        Next

        dsaBase2 = dsaBase2 + "00"

        Return "4" + dsaBase2 + vbCr
    End Function

End Class
