''' <summary>
''' Manual connect: the port is chosen from the list or typed in, and the instrument that IDName
''' names is connected on it.
''' </summary>
Public Class Conform

    Private Sub Conform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()
        ComboBox1.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A successful connect replaces IDName with the whole reply, so the instrument is read first.
        Dim Instrument As String = IDName
        RF.PortName = ComboBox1.Text
        If RF.connect Then
            COMPortName = ComboBox1.Text
            If Instrument = "EC" Then
                GRFCOM = COMPortName
                MDIform.GRFConnectOK()
            Else
                GSPCOM = COMPortName
                MDIform.GSPConnectOK()
            End If
            Me.Close()
        Else
            ' The dialog stays open so another port can be tried.
            MessageBox.Show("ERROR!")
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
