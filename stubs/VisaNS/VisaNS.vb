' Stand-in for NI-VISA's NationalInstruments.VisaNS, a device driver that no registry serves
' and that cannot run here. It holds only what RFCOM and USGCOMport call, and does the work
' with System.IO.Ports.SerialPort on the port name the program passes.
Namespace NationalInstruments.VisaNS

    Public Class ResourceManager
        Private Shared localManager As New ResourceManager

        Public Shared Function GetLocalManager() As ResourceManager
            Return localManager
        End Function

        ''' <summary>
        ''' Opens the serial port; throws when it cannot be opened.
        ''' </summary>
        Public Function Open(ByVal resourceName As String) As SerialSession
            Return New SerialSession(resourceName)
        End Function
    End Class

    Public Class SerialSession
        Implements IDisposable

        Private Const TermChar As Integer = 10
        Private port As IO.Ports.SerialPort

        Friend Sub New(ByVal portName As String)
            port = New IO.Ports.SerialPort(portName)
            port.Open()
            Timeout = 2000
        End Sub

        Public Property BaudRate As Integer
            Get
                Return port.BaudRate
            End Get
            Set(ByVal value As Integer)
                port.BaudRate = value
            End Set
        End Property

        ''' <summary>
        ''' Milliseconds a read or write may wait before it throws TimeoutException.
        ''' </summary>
        Public Property Timeout As Integer
            Get
                Return port.ReadTimeout
            End Get
            Set(ByVal value As Integer)
                port.ReadTimeout = value
                port.WriteTimeout = value
            End Set
        End Property

        ''' <summary>
        ''' Input not yet read is discarded first, so a query reads only its own reply.
        ''' </summary>
        Public Sub Write(ByVal data As String)
            port.DiscardInBuffer()
            port.Write(data)
        End Sub

        Public Function ReadString() As String
            Return ReadString(Integer.MaxValue)
        End Function

        ''' <summary>
        ''' Reads up to and including LF, or count characters, whichever comes first.
        ''' </summary>
        Public Function ReadString(ByVal count As Integer) As String
            Dim text As New Text.StringBuilder
            Dim c As Integer
            Do While text.Length < count
                c = port.ReadByte()
                text.Append(ChrW(c))
                If c = TermChar Then Exit Do
            Loop
            Return text.ToString()
        End Function

        Public Function ReadByteArray() As Byte()
            Return Text.Encoding.GetEncoding(28591).GetBytes(ReadString())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If port.IsOpen Then port.Close()
        End Sub
    End Class

End Namespace
