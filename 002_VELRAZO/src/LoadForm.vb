''' <summary>
''' Runs the GR-405 as tracking generator: it steps from the analyser's start to its stop
''' frequency, one step for each of the 501 trace points.
''' </summary>
Public Class LoadForm

    Private Sub LoadForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load comes at every ShowDialog; the timer starts the sweep once the form is on screen.
        ProgressBar1.Value = 0
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim GR405 As New USGLib.USGClass
        Dim PortName As String
        Dim Found As Boolean = False
        Dim Status As String
        Dim StartFreq As Double, StopFreq As Double
        Dim n As Integer

        Timer1.Enabled = False
        ' Ports are tried in the order GetPortNames returns them, as AutoConnect does.
        For Each PortName In IO.Ports.SerialPort.GetPortNames()
            Application.DoEvents()
            If GR405.OpenOemDevice(PortName) = "0" Then
                USGCOM = PortName
                Found = True
                Exit For
            End If
        Next

        If Found Then
            Label1.Text = "GR-405 : " & USGCOM
            ' The analyser's frequencies are in kHz and SetFreq takes MHz.
            StartFreq = Val(GSPPara.StarStr) / 1000
            StopFreq = Val(GSPPara.StopStr) / 1000
            Status = GR405.Initial()
            For n = 0 To 500
                If Status <> "0" Then Exit For
                Status = GR405.SetFreq(Math.Round(StartFreq + (StopFreq - StartFreq) * n / 500, 2))
                ProgressBar1.Value = n
                Application.DoEvents()
            Next
            If Status <> "0" Then MessageBox.Show("ERROR! " & Status)
            GR405.CloseDevice()
        Else
            MessageBox.Show("ERROR!")
        End If

        MDIform.USGAsTGForGSP730ToolStripMenuItem.Enabled = True
        Me.Close()
    End Sub
End Class
