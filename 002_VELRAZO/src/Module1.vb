' Holds program-wide state in one module: two structures of string fields with an IsGet flag,
' default port and name strings, and two objects built when the module is first touched. Other
' code reads and writes these members directly, so the module imposes no call order.
Imports NationalInstruments
Imports NationalInstruments.VisaNS
Imports System.IO.Ports
Module Module1

    ''' <summary>
    ''' Each field except IsGet is a String; a fresh value has IsGet False and every string Nothing.
    ''' </summary>
    Structure GSPP
        Public IsGet As Boolean
        Public CenStr As String
        Public StarStr As String
        Public StopStr As String
        Public SpanStr As String
        Public ReflStr As String
        Public DbmStr As String
        Public ScaleStr As String
        Public RbwStr As String
        Public DataStr As String
        Public SwtStr As String
    End Structure

    Structure GRFP
        Public IsGet As Boolean
        Public RFStr As String
        Public AFStr As String
        Public WaveStr As String
        Public B1Str As String
        Public B2Str As String
        Public B3Str As String
        Public B4Str As String
        Public B5Str As String
    End Structure

    Public GSPPara As GSPP
    Public GRFPara As GRFP
    Public COMPortName As String = "COM1"
    Public USGName As String = "5GWINSTEK"
    Public IDName As String = ""
    ''' <summary>
    ''' Typed As Object, so any member used on RF or USG is resolved only at run time.
    ''' </summary>
    Public RF As Object = New RFCOM
    Public USG As Object = New USGCOMport
    Public GRFCOM As String = ""
    Public GSPCOM As String = ""
    Public USGCOM As String = ""
    Public TitleName As String = ""
End Module
