' Wraps a National Instruments VISA serial session to an instrument at 57600 baud. Connect opens
' the port named by PortName, asks the device for its identity through GetIDN, and keeps the
' session only if the reply contains IDName. SendCMD, SendQuery, Send_Query and ReadByBytes write
' and read over the shared mbSession, and most of them append caught exception text to ErrMessage.
' Delay blocks for a number of milliseconds while still pumping Windows messages.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Threading
Imports NationalInstruments.VisaNS
Imports System.Reflection

''' <summary>
''' Wraps one VISA serial session; bnisOpen is True while Connect's session is open and gates SendCMD,
''' Disconnect and GetIDN.
''' </summary>
Public Class RFCOM
    Inherits Control


    Private PerformFreq As Int64
    Public Declare Function timeGetTime Lib "winmm.dll" () As Long
    ''' <summary>
    ''' The high-resolution counter and its ticks-per-second frequency, used by Delay to measure
    ''' elapsed time.
    ''' </summary>
    Declare Function QueryPerformanceCounter Lib "Kernel32" (ByRef X As Long) As Short 
    Declare Function QueryPerformanceFrequency Lib "Kernel32" (ByRef X As Long) As Short 
    ''' <summary>
    ''' Appended to every written command, so each command ends with carriage return plus line feed.
    ''' </summary>
    Const DefaultSuffix = vbCrLf

    Public mbSession As SerialSession
    ''' <summary>
    ''' Connect and OpenCOM read this VISA resource name when they open, so change PortName before
    ''' calling them.
    ''' </summary>
    Private strPortName As String = "ASRL3::INSTR"
    Private IConnected As Boolean = False
    Private bnisOpen As Boolean = False

    ''' <summary>
    ''' Port是否打开
    ''' </summary>
    Public ReadOnly Property IsOpen As Boolean
        Get
            Return bnisOpen
        End Get
    End Property

    ''' <summary>
    ''' Port COM*
    ''' </summary>
    Public Property PortName As String
        Get
            Return strPortName
        End Get
        Set(ByVal value As String)
            strPortName = value
        End Set
    End Property

    ''' <summary>
    ''' 连接
    ''' </summary>
    ''' <returns>True/False</returns>
    Public Function Connect() As Boolean
        Dim Retry As Boolean = False
        Dim strReturn As String = ""

        Do
            Retry = False
            Try
                Try
                    ' Disposes any session that is already open, so reconnecting does not leave an
                    ' earlier session alive.
                    Disconnect()
                    mbSession = CType(ResourceManager.GetLocalManager().Open(strPortName), SerialSession)
                    mbSession.BaudRate = 57600
                    mbSession.Timeout = 1000
                    bnisOpen = True
                Catch InvalidCastException As InvalidCastException
                    MsgBox(InvalidCastException.ToString)
                Catch reflectInvEx As System.Reflection.TargetInvocationException
                    Debug.Print(reflectInvEx.ToString)
                Catch inx As Exception
                    MessageBox.Show(inx.ToString())
                Finally
                    ' Runs on success and on failure, so the cursor is always reset.
                    Cursor.Current = Cursors.Default
                End Try
                ' If the open above failed, bnisOpen is still False, so GetIDN throws and the
                ' outer Catch returns False.
                strReturn = GetIDN()

            Catch ex As Exception
                Disconnect()
                Return False
            End Try
        Loop While Retry
        ' InStr returns the 1-based match position, and any non-zero position counts as True; the
        ' match ignores case. For example, IDName "GR-414" matches any reply containing "gr-414",
        ' and IDName then holds the whole reply.
        If InStr(strReturn, IDName, CompareMethod.Text) Then
            IDName = strReturn
            Return True
        Else
            ' A wrong or empty identity reply closes the session again, so IsOpen is False after a
            ' failed Connect.
            If bnisOpen Then
                mbSession.Dispose()
                bnisOpen = False
            End If
            Return False
        End If

    End Function

    Public Function OpenCOM() As Boolean
        Dim Retry As Boolean = False

        Do
            Retry = False
            Try
                Try
                    ' Unlike Connect, this neither disposes an earlier session nor sets bnisOpen,
                    ' so IsOpen keeps its previous value.
                    mbSession = CType(ResourceManager.GetLocalManager().Open(strPortName), SerialSession)
                    mbSession.BaudRate = 57600
                    mbSession.Timeout = 500
                    Return True
                Catch InvalidCastException As InvalidCastException
                    MsgBox(InvalidCastException.ToString)
                Catch reflectInvEx As System.Reflection.TargetInvocationException
                    Debug.Print(reflectInvEx.ToString)
                Catch inx As Exception
                    MessageBox.Show(inx.ToString())
                Finally
                    Cursor.Current = Cursors.Default
                End Try
            Catch ex As Exception
                Return False
            End Try
        Loop While Retry

    End Function

    Public Structure ErrorMessage
        Public Message As String
        Public Sub Clear()
            Me.Message = ""
        End Sub
    End Structure
    Private ErrMessage As ErrorMessage 'Message Structure


    ''' <summary>
    ''' 断开連接
    ''' </summary>
    Public Sub Disconnect()
        Try
            If bnisOpen Then
                mbSession.Dispose()
                bnisOpen = False
            End If

        Catch Ex As Exception
            Debug.Print(Ex.ToString)
            Throw Ex
        End Try
    End Sub

    Public Sub Delay(ByVal Delay_mS As Int64)

        Dim lngStartTime As Int64
        Dim lngElapsedTime As Int64
        Dim TimeCount As Int64
        Try
            ' 取的计时器频率
            QueryPerformanceFrequency(PerformFreq)

            ' 获取启动时间
            QueryPerformanceCounter(lngStartTime)

            ' Sleeps in 10 ms steps and calls DoEvents so the UI keeps working, so the wait can
            ' run up to about one step past Delay_mS.
            Do While TimeCount < Delay_mS

                Thread.Sleep(10)    '延迟10ms供其它事情处理
                Application.DoEvents()
                ' 获取当前时间(pc开机至今计数)

                QueryPerformanceCounter(lngElapsedTime)

                ' 毫秒计时器(读取微秒级理论上可提供1微秒精度,但实际很难达到)
                TimeCount = CType(1000 * (lngElapsedTime - lngStartTime) / (PerformFreq), Int64)
            Loop

        Catch Ex As Exception
            Throw Ex
        End Try
    End Sub

    Public Function SendCMD(ByVal CommandString As String, Optional ByVal Suffix As String = DefaultSuffix) As Boolean
        Try
            ' This runs before the open check, so a session that was never created raises an
            ' exception here and the method returns False.
            mbSession.Timeout = 2000
            ' When no session is open, nothing is written and the function returns its default
            ' value, False.
            If bnisOpen Then
                mbSession.Write(CommandString & Suffix)
                Delay(100)
                Return True
            End If
        Catch ex As Exception
            ' Timeouts are matched by type name and left out of the accumulated error text; every
            ' other failure is added to it.
            If ex.GetType.Name <> "TimeoutException" Then
                ErrMessage.Message = ErrMessage.Message & ex.Message
            End If
            Return False
        End Try
    End Function

    Public Function ReadByBytes(ByRef InByte() As Byte) As Boolean
        Dim ByteNum As Integer
        Try
            ' A reply that has no bytes returns False, just as an exception does.
            InByte = mbSession.ReadByteArray()
            ByteNum = InByte.Length
            If ByteNum > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As TimeoutException
            ErrMessage.Message = ErrMessage.Message & ex.Message
            Return False
        Catch ex As Exception
            ErrMessage.Message = ErrMessage.Message & ex.Message
            Return False
        End Try
    End Function

    Public Function SendQuery(ByVal Command As String, ByRef inString As String, Optional ByVal Buffcount As Int64 = 1024, Optional ByVal EOFChar As Char = vbCr, Optional ByVal TimeOut_S As Integer = 1) As Boolean
        Dim result As Boolean = False
        Dim strRead As String
        strRead = ""

        Try
            mbSession.Write(Command & DefaultSuffix)
            ' Reads once, taking at most Buffcount characters.
            strRead = mbSession.ReadString(Buffcount)
            If Len(strRead) > 0 Then
                ' Result and result are the same local, because VB names ignore case.
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            ErrMessage.Message = ErrMessage.Message & ex.Message
            result = False
            ' The error is both recorded and rethrown, so inString is not assigned when the read
            ' fails.
            Throw ex
        End Try

        inString = strRead
        Return result
    End Function

    Public Function Send_Query(ByVal Command As String, ByRef inString As String, Optional ByVal Delay_mS As Int64 = 50, Optional ByVal EOFChar As Char = vbCr, Optional ByVal TimeOut_S As Integer = 1) As Boolean
        Dim result As Boolean = False
        Dim strRead As String
        strRead = ""

        Dim iCount As Integer = 0
        Try
            ' The 3 s timeout applies to each of the many reads below.
            mbSession.Timeout = 3000

            mbSession.Write(Command & DefaultSuffix)
            ' Runs 501 reads, with iCount going from 0 to 501, and drops line feeds from each
            ' chunk. A read that times out throws, so the text gathered up to that point is
            ' discarded.
            Do
                strRead &= Replace(mbSession.ReadString, vbLf, "")  '自动过滤回车以方便查询结果
                iCount = iCount + 1

            Loop Until iCount > 500

            If Len(strRead) > 0 Then
                Result = True
            Else
                Result = False
            End If
        Catch ex As Exception
            ErrMessage.Message = ErrMessage.Message & ex.Message
            result = False
            Throw ex
        End Try

        inString = strRead
        Return result
    End Function

    ''' <summary>
    ''' 獲取儀表ID
    ''' </summary>
    ''' <returns>獲取之特征串</returns>
    ''' <remarks>GR-414与GR-405指令通讯不同</remarks>
    Public Function GetIDN() As String
        Dim strIN As String = ""
        Dim QueryString As String = ""
        Dim bIsSuccess As Boolean

        ' Connect relies on this exception to detect that the open failed.
        If Not bnisOpen Then
            Throw New Exception("Serialport Closed")
        End If

        ' A GR-405 is queried with USGName, and every other instrument with the standard *IDN?
        ' query.
        If IDName = "GR-405" Then   'GR-405通讯时与GR-414不同
            QueryString = USGName
        Else
            QueryString = "*IDN?"
        End If

        ' SendQuery exceptions pass through to the caller, and an empty reply is returned as "".
        bIsSuccess = SendQuery(QueryString, strIN)
        Return strIN
    End Function

End Class
