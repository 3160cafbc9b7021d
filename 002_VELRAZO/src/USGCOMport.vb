' Wraps a VISA serial session to an instrument inside a Windows Forms control. Connect opens the
' resource named by PortName at 57600 baud, and the send, read and query methods then use that
' session. The bnisOpen flag is the shared state that gates Disconnect, SendCMD and GetIDN, so
' Connect must succeed before those calls do anything. Send and read errors are appended to a
' private message buffer and reported as False, while SendQuery and Disconnect rethrow. Delay
' waits on the high-resolution performance counter while pumping window messages.
Imports NationalInstruments.VisaNS
Imports System.Threading
Imports System.Windows.Forms

Public Class USGCOMport : Inherits Control

    Public Declare Function timeGetTime Lib "winmm.dll" Alias "timeGetTime" () As Int64

    Private PerformFreq As Long
    Public Declare Function QueryPerformanceCounter Lib "Kernel32" (ByRef X As Long) As Int16
    Public Declare Function QueryPerformanceFrequency Lib "Kernel32" (ByRef X As Long) As Int16


    'Serial session for instrument control
    Public mbSession As SerialSession

    ''' <summary>
    ''' VISA resource name, where ASRL marks a serial interface. Only Connect reads it, so a new
    ''' PortName takes effect on the next Connect.
    ''' </summary>
    Private strPortName As String = "ASRL3::INSTR"

    'Is the instrument currently connected
    Dim IConnected As Boolean = False

    'Is the serial connection open
    Private bnisOpen As Boolean = False
    Private Const DefaultSuffix As String = vbCrLf
    Public Structure ErrorMessage
        Public Message As String 'Use this as a "Optional out" message
        Public Sub Clear()
            Message = ""
        End Sub
    End Structure

    ''' <summary>
    ''' Collects error text from SendCMD, ReadByBytes and SendQuery. Each appends without a
    ''' separator, so messages pile up until Clear is called.
    ''' </summary>
    Private ErrMessage As USGCOMport.ErrorMessage

    Public Sub New()

    End Sub

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return bnisOpen
        End Get

    End Property

    Public Property PortName() As String
        Set(ByVal value As String)

            strPortName = value


        End Set
        Get
            Return strPortName
        End Get
    End Property
    Public Function Connect() As Boolean
        Dim failed As Boolean = False


        Do
            failed = False
            Try
                Try

                    'Open the instrument on the serial port

                    Disconnect()
                    ' Disconnect first disposes any session still open, so reconnecting doesn't
                    ' leave the old one held.
                    mbSession = CType(ResourceManager.GetLocalManager.Open(strPortName), SerialSession)

                    'Set the baud rate and the read timeout

                    mbSession.BaudRate = 57600
                    mbSession.Timeout = 500
                    ' The open flag is set only after the session is configured. If Open or the
                    ' cast fails, a handler reports it, the loop ends because failed stays False,
                    ' and the function returns False by default.
                    bnisOpen = True
                    Return True

                Catch Ex As System.InvalidCastException
                    MsgBox(Ex.ToString)
                    Exit Try
                Catch Ex As System.Reflection.TargetInvocationException
                    Debug.Print(Ex.ToString)
                    Exit Try
                Catch Ex As Exception
                    MessageBox.Show(Ex.ToString)
                    Exit Try
                Finally
                    Cursor.Current = Cursors.Default
                End Try

            Catch ex As Exception
                Return False
            End Try
        Loop While failed

    End Function
    Public Sub Disconnect()
        'Closes the serial connection

        Try
            If bnisOpen Then
                mbSession.Dispose()
                bnisOpen = False
            End If
        Catch exs As Exception
            Debug.Print(exs.ToString)
            Throw exs
        End Try


    End Sub
    Public Sub Delay(ByVal Delay_mS As Long)
        Dim T1 As Long
        Dim T2 As Long
        Dim DeltaTime_mS As Long

        Try
            QueryPerformanceFrequency(PerformFreq)
            QueryPerformanceCounter(T1)
            ' A zero or negative delay exits at once, since DeltaTime_mS starts at 0. Each pass
            ' sleeps 10 ms and runs DoEvents so the form stays responsive, so the wait can overrun
            ' by about one pass.
            Do Until DeltaTime_mS >= Delay_mS
                Thread.Sleep(10)
                Application.DoEvents()
                QueryPerformanceCounter(T2)

                ' Counter ticks are converted to milliseconds. With a frequency of 10,000,000 and
                ' 5,000,000 elapsed ticks, 1000*5,000,000/10,000,000 = 500 ms.
                DeltaTime_mS = (1000 * (T2 - T1)) / PerformFreq
            Loop
        Catch Ex As Exception
            Throw (Ex)
        End Try
    End Sub

    Public Function SendCMD(ByVal CommandString As String, Optional ByVal Suffix As String = DefaultSuffix) As Boolean
        'Writes a command to the serial port

        Dim ex As Exception

        Try
            ' The timeout is raised to 2000 ms before the open check and stays in effect for later
            ' reads. If there is no session, this line throws and the catch returns False. If the
            ' port is closed, the function returns False without writing.
            mbSession.Timeout = 2000
            If bnisOpen Then
                mbSession.Write(CommandString & Suffix)
                Return True
            End If
        Catch ex
            ' A timeout returns False without adding to the error text.
            If ex.GetType.Name <> "TimeoutException" Then
                ErrMessage.Message &= ex.Message
            End If
            Return False
        End Try
    End Function

    Public Function ReadByBytes(ByRef InByte As Byte()) As Boolean
        Dim BufferCount As Integer
        'Reads bytes back from the serial port
        Try
            InByte = mbSession.ReadByteArray()
            BufferCount = InByte.Length
            ' An empty array counts as failure, as does a timeout, whose text is added to the
            ' error buffer.
            If BufferCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As TimeoutException
            ErrMessage.Message = ErrMessage.Message & ex.Message
            Return False
        Catch ex As Exception
            ErrMessage.Message &= ex.Message
            Return False
        End Try
    End Function

    Public Function SendQuery(ByVal Command As String, ByRef inString As String, Optional ByVal Buffcount As Long = 1024, Optional ByVal EOFChar As Char = Chr(13), Optional ByVal TimeOut_S As Integer = 1) As Boolean
        'Queries the instrument with the supplied command
        Dim sRecieve As String = ""
        Dim bSuccess As Boolean = False
        Try
            mbSession.Write(Command & DefaultSuffix)

            ' Reads up to Buffcount characters, and a non-empty reply counts as success. On an
            ' exception the text is recorded and the exception rethrown, so inString is left
            ' unchanged.
            sRecieve = mbSession.ReadString(CInt(Buffcount))

            If Len(sRecieve) > 0 Then
                bSuccess = True

            Else
                bSuccess = False
            End If

        Catch Ex As Exception
            ErrMessage.Message &= Ex.Message
            bSuccess = False
            Throw Ex
        End Try

        'Send back the received buffer
        inString = sRecieve
        Return bSuccess

    End Function

    Public Function GetIDN() As String
        Dim buf1 As String = ""
        'Gets the identification string from the instrument
        If Not bnisOpen Then
            Throw New Exception("Serialport Closed")
        End If

        ' The Boolean result isn't checked, so an empty reply returns an empty string.
        SendQuery(USGName, buf1)

        Return buf1

    End Function

End Class 'port
