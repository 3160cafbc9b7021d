''' <summary>
''' Declares the device contract that USGClass implements: opening and identifying a standard or OEM
''' unit with optional timeouts, closing, initialising, setting frequency and power level, reading
''' the model, and choosing whether exceptions propagate.
''' </summary>
Public Interface USGLibInterface
    Function OpenDevice(ByVal portName As String) As String
    Function OpenDevice(ByVal portName As String, ByVal readTimeout As Integer, ByVal writeTimeout As Integer) As String
    Function OpenOemDevice(ByVal portName As String) As String
    Function OpenOemDevice(ByVal portName As String, ByVal readTimeout As Integer, ByVal writeTimeout As Integer) As String
    Sub CloseDevice()
    Function Initial() As String
    Function SetFreq(ByVal currentFreq As Double) As String
    Function SetPowerLevel(ByVal powerLevel As Double) As Object
    Function GetModel() As String
    Function CheckDevice() As Boolean
    Sub SetHandleExceptionSelf(ByVal flag As Boolean)
End Interface
