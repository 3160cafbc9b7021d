''' <summary>
''' Main MDI window that mirrors the settings of two instruments into form controls and sends edits
''' back through RF. The Read methods fetch values with RF.SendQuery into GRFPara or GSPPara strings
''' and load them into controls while IsSend is cleared, so the change handlers fire without sending
''' anything back. Most Send methods issue a command and then re-read, which puts the device's reply
''' back into the controls. GSPisOK and GRFisOK record which device RF is set up for. Each change
''' handler sends directly when its device's flag is set; otherwise it switches IDName and
''' RF.PortName to that device's saved COM name, reconnects and flips the flags before sending.
''' </summary>
Public Class MDIform

    Private m_ChildFormNumber As Integer
    ''' <summary>
    ''' GSPisOK and GRFisOK record which device RF is currently connected to. ReadFreq and every
    ''' change handler test them, and each reconnect path sets one flag and clears the other.
    ''' </summary>
    Public GSPisOK As Boolean = False, GRFisOK As Boolean = False
    ''' <summary>
    ''' IsSend gates every change handler. It starts False, so control changes made before any read
    ''' send nothing. Each Read method clears it while it updates controls and sets it again at the
    ''' end.
    ''' </summary>
    Public IsSend As Boolean = False

    Public Sub ReadBaseBand()
        ' IsSend is cleared so that setting afNum and GrfWaveformCB below does not run their
        ' change handlers and echo the values back to the device.
        IsSend = False
        RF.SendQuery("AF?", GRFPara.AFStr)
        ' Val reads the leading number and gives 0 for a non-numeric reply. For example, a reply
        ' of "1000000" becomes 1 here, and afNum_ValueChanged multiplies by 1000000 again when
        ' sending.
        afNum.Value = Val(GRFPara.AFStr) / 1000000
        RF.SendQuery("wave?", GRFPara.WaveStr)
        ' The CR/LF is removed before the exact comparison. Index 0 or 1 is chosen for the two
        ' named replies, and any other reply, including an empty one, selects index 2.
        If Replace(GRFPara.WaveStr, vbCrLf, "") = "SINE" Then
            GrfWaveformCB.SelectedIndex = 0
        ElseIf Replace(GRFPara.WaveStr, vbCrLf, "") = "TRIANGLE" Then
            GrfWaveformCB.SelectedIndex = 1
        Else
            GrfWaveformCB.SelectedIndex = 2
        End If
        IsSend = True
    End Sub

    Public Sub ReadRf()
        IsSend = False
        RF.SendQuery("RF?", GRFPara.RFStr)
        ' The RF value is used unscaled in both directions, matching rfNum_ValueChanged.
        rfNum.Value = Val(GRFPara.RFStr)
        IsSend = True
    End Sub

    Public Sub ReadTP()
        IsSend = False

        RF.SendQuery("B1?", GRFPara.B1Str)
        ' The mapping is inverted: "OFF" checks the box, and the checkbox handlers send B1:0 when
        ' it is checked and B1:1 when it is not. The same mapping applies to B2 through B5.
        If Replace(GRFPara.B1Str, vbCrLf, "") = "OFF" Then
            tp1CheckBox.Checked = True
        Else
            tp1CheckBox.Checked = False
        End If
        RF.SendQuery("B2?", GRFPara.B2Str)
        If Replace(GRFPara.B2Str, vbCrLf, "") = "OFF" Then
            tp2CheckBox.Checked = True
        Else
            tp2CheckBox.Checked = False
        End If
        RF.SendQuery("B3?", GRFPara.B3Str)
        If Replace(GRFPara.B3Str, vbCrLf, "") = "OFF" Then
            tp3CheckBox.Checked = True
        Else
            tp3CheckBox.Checked = False
        End If
        RF.SendQuery("B4?", GRFPara.B4Str)
        If Replace(GRFPara.B4Str, vbCrLf, "") = "OFF" Then
            tp4CheckBox.Checked = True
        Else
            tp4CheckBox.Checked = False
        End If
        RF.SendQuery("B5?", GRFPara.B5Str)
        If Replace(GRFPara.B5Str, vbCrLf, "") = "OFF" Then
            tp5CheckBox.Checked = True
        Else
            tp5CheckBox.Checked = False
        End If
        IsSend = True
    End Sub

    Public Sub ReadFreq()
        IsSend = False
        ' Only this read checks GSPisOK. When the flag is False, the four frequency controls keep
        ' their previous values, but IsSend is still restored.
        If GSPisOK Then
            RF.SendQuery("meas:freq:st?", GSPPara.StarStr)
            ' For example, a reply of "2400000" shows as 2400 in startNum. SendStart sends the
            ' control value followed by " mhz".
            startNum.Value = Val(GSPPara.StarStr) / 1000
            RF.SendQuery("meas:freq:cen?", GSPPara.CenStr)
            centerNum.Value = Val(GSPPara.CenStr) / 1000
            RF.SendQuery("meas:freq:stp?", GSPPara.StopStr)
            stopNum.Value = Val(GSPPara.StopStr) / 1000
            RF.SendQuery("meas:span?", GSPPara.SpanStr)
            spanNum.Value = Val(GSPPara.SpanStr) / 1000
        End If
        IsSend = True
    End Sub

    Public Sub ReadAmpl()
        IsSend = False
        RF.SendQuery("meas:refl?", GSPPara.ReflStr)
        refNum.Value = Val(GSPPara.ReflStr)
        RF.SendQuery("meas:refl:unit?", GSPPara.DbmStr, 1)
        ' The device code is 1-based and the combo index is 0-based, so a reply of "2" selects
        ' index 1, and SendDbm adds 1 back. A reply of "0" or a non-numeric reply gives -1, which
        ' leaves no item selected.
        dbmCB.SelectedIndex = Val(GSPPara.DbmStr) - 1
        IsSend = True
    End Sub

    Public Sub ReadBW()
        IsSend = False
        RF.SendQuery("con:rbw:mode?", GSPPara.RbwStr)
        ' InStr returns a position, and any non-zero position counts as True. vbTextCompare makes
        ' the "Auto" match case-insensitive. Index 0 is the auto mode and index 1 is manual.
        If InStr(GSPPara.RbwStr, "Auto", vbTextCompare) Then
            ComboBox2.SelectedIndex = 0
        Else
            ComboBox2.SelectedIndex = 1
        End If
        ' RbwStr is reused here, so the mode reply is overwritten with the bandwidth code once the
        ' mode has been checked.
        RF.SendQuery("con:rbw?", GSPPara.RbwStr, 1)
        ComboBox1.SelectedIndex = Val(GSPPara.RbwStr) - 1
        IsSend = True
    End Sub

    Public Sub ReadScale()
        IsSend = False
        RF.SendQuery("meas:refl:scale?", GSPPara.ScaleStr, 1)
        ' Same 1-based mapping as the unit combo: a reply of "3" selects index 2, and SendScale
        ' adds 1 back.
        scaleCB.SelectedIndex = Val(GSPPara.ScaleStr) - 1
        IsSend = True
    End Sub

    Public Sub SendBw()
        ' Sends the manual bandwidth code, then ReadBW reloads both the mode and bandwidth combos
        ' with IsSend cleared, so the reload does not trigger another send.
        RF.SendCMD("con:rbw:man " & (ComboBox1.SelectedIndex + 1))
        ReadBW()
    End Sub

    Public Sub SendBwMode()
        RF.SendCMD("con:rbw:Auto")
    End Sub


    Public Sub SendCenter()
        ' The control value is appended in its default string form followed by " mhz". ReadFreq
        ' then reloads start, center, stop and span together, so all four controls show what the
        ' device reports after the change.
        RF.SendCMD("meas:freq:cen " & centerNum.Value & " mhz")
        ReadFreq()
    End Sub

    Public Sub SendStart()
        RF.SendCMD("meas:freq:st " & startNum.Value & " mhz")
        ReadFreq()
    End Sub

    Public Sub SendStop()
        RF.SendCMD("meas:freq:stp " & stopNum.Value & " mhz")
        ReadFreq()
    End Sub

    Public Sub SendSpan()
        RF.SendCMD("meas:span " & spanNum.Value & " mhz")
        ReadFreq()
    End Sub

    Public Sub SendRef()
        RF.SendCMD("meas:refl " & refNum.Value)
        ReadAmpl()
    End Sub

    Public Sub SendDbm()
        RF.SendCMD("meas:refl:unit " & (dbmCB.SelectedIndex + 1))
        ReadAmpl()
    End Sub

    Public Sub SendScale()
        ' Unlike the other GSP sends, no read follows, so scaleCB keeps the user's choice as it
        ' is.
        RF.SendCMD("meas:refl:scale " & (scaleCB.SelectedIndex + 1))
    End Sub

    Private Sub MDIform_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ChildForm As System.Windows.Forms.Form

        ' A disconnect is only made once a device has been chosen (IDName is non-empty). After
        ' that, each MDI child is closed.
        If IDName <> "" Then RF.disconnect()

        For Each ChildForm In Me.MdiChildren
            ChildForm.Close()
        Next

    End Sub

    Private Sub grfButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grfButton.Click
        ' IDName is set and both flags are cleared before reconnecting. Until GRFConnectOK sets
        ' GRFisOK again, the change handlers take their reconnect path.
        IDName = "EC"

        GSPisOK = False
        GRFisOK = False
        RF.disconnect()

        ToolStripStatusLabel1.ForeColor = Color.Yellow
        ToolStripStatusLabel1.Text = "It's Loading ......"

        If AutoToolStripMenuItem.Checked Then
            ' AutoConnect leaves the port it found in COMPortName. That port is stored as GRFCOM
            ' so later change handlers can reconnect to it. In manual mode, Conform is shown
            ' modally and this method does not call GRFConnectOK itself.
            If AutoConnect() Then
                GRFCOM = COMPortName
                GRFConnectOK()
            Else
                MessageBox.Show("ERROR!")
            End If
        Else
            'Find And Port !
            Conform.ShowDialog(Me)
        End If

        ' The status label is set to a green "OK" once either branch returns, including after the
        ' error box has been shown.
        ToolStripStatusLabel1.ForeColor = Color.Green
        ToolStripStatusLabel1.Text = "OK"
    End Sub

    Public Sub GRFConnectOK()
        ' The flag is set first. The three reads then fill the controls with IsSend cleared, and
        ' only afterwards is the group made visible.
        GRFisOK = True
        ReadBaseBand()
        ReadRf()
        ReadTP()
        GroupBox3.Visible = True
    End Sub

    Public Sub GSPConnectOK()
        ' ReadFreq checks GSPisOK, so the flag must be set before calling it, or the frequency
        ' controls would be skipped.
        GSPisOK = True
        ReadFreq()
        ReadAmpl()
        ReadScale()
        ReadBW()
        GroupBox4.Visible = True
    End Sub

    Private Sub gspButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gspButton.Click

        ToolStripStatusLabel1.ForeColor = Color.Black
        ToolStripStatusLabel1.Text = "It's Loading ......"
        ' Same sequence as grfButton_Click, but for the GSP side: the found port is stored as
        ' GSPCOM and GSPConnectOK fills the controls.
        IDName = "AE-366B"
        GSPisOK = False
        GRFisOK = False
        RF.disconnect()

        If AutoToolStripMenuItem.Checked Then
            If AutoConnect() Then
                GSPCOM = COMPortName
                GSPConnectOK()
            Else
                MessageBox.Show("ERROR!")
            End If
        Else
            'Find And Port !
            Conform.ShowDialog(Me)
        End If

        ToolStripStatusLabel1.ForeColor = Color.Green
        ToolStripStatusLabel1.Text = "OK"
    End Sub

    Public Function AutoConnect() As Boolean
        Dim PortName As String
        Dim Ports As String() = IO.Ports.SerialPort.GetPortNames()
        ' Ports are tried in the order GetPortNames returns them. The first port for which
        ' RF.connect returns True is recorded, and the loop stops there. If the list is empty or
        ' no port succeeds, the function returns False and RF.PortName stays at the last port
        ' tried.
        For Each PortName In Ports
            RF.PortName = PortName
            If RF.connect Then
                COMPortName = PortName
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub ReadGRF()
    End Sub

    Private Sub ManuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManuToolStripMenuItem.Click
        ' The Auto and Manual menu items are kept mutually exclusive. Only the Auto check is read,
        ' by the two connect buttons.
        AutoToolStripMenuItem.Checked = False
        ManuToolStripMenuItem.Checked = True
    End Sub

    Private Sub AutoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoToolStripMenuItem.Click
        AutoToolStripMenuItem.Checked = True
        ManuToolStripMenuItem.Checked = False
    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click

    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click

    End Sub

    Private Sub centerNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles centerNum.ValueChanged
        ' This pattern is shared by every GSP-side handler below. It does nothing while IsSend is
        ' False, and sends directly if GSPisOK is set. Otherwise it selects the GSP IDName and the
        ' saved GSPCOM port, reconnects, sets GSPisOK, clears GRFisOK and then sends. If the
        ' connection fails, only a message box appears, and the control keeps its new value.
        If IsSend Then
            If GSPisOK Then
                SendCenter()
            Else

                IDName = "AE-366B"
                RF.PortName = GSPCOM
                If RF.connect Then
                    GSPisOK = True
                    GRFisOK = False
                    SendCenter()
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub startNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles startNum.ValueChanged
        If IsSend Then
            If GSPisOK Then
                SendStart()
            Else

                IDName = "AE-366B"
                RF.PortName = GSPCOM
                If RF.connect Then
                    GSPisOK = True
                    GRFisOK = False
                    SendStart()
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub stopNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stopNum.ValueChanged
        If IsSend Then
            If GSPisOK Then
                SendStop()
            Else

                IDName = "AE-366B"
                RF.PortName = GSPCOM
                If RF.connect Then
                    GSPisOK = True
                    GRFisOK = False
                    SendStop()
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub spanNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spanNum.ValueChanged
        If IsSend Then
            If GSPisOK Then
                SendSpan()
            Else

                IDName = "AE-366B"
                RF.PortName = GSPCOM
                If RF.connect Then
                    GSPisOK = True
                    GRFisOK = False
                    SendSpan()
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub refNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles refNum.ValueChanged
        If IsSend Then
            If GSPisOK Then
                SendRef()
            Else

                IDName = "AE-366B"
                RF.PortName = GSPCOM
                If RF.connect Then
                    GSPisOK = True
                    GRFisOK = False
                    SendRef()
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub dbmCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dbmCB.SelectedIndexChanged
        If IsSend Then
            If GSPisOK Then
                SendDbm()
            Else

                IDName = "AE-366B"
                RF.PortName = GSPCOM
                If RF.connect Then
                    GSPisOK = True
                    GRFisOK = False
                    SendDbm()
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub GroupBox8_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox8.Enter

    End Sub

    Private Sub scaleCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles scaleCB.SelectedIndexChanged
        If IsSend Then
            If GSPisOK Then
                SendScale()
            Else

                IDName = "AE-366B"
                RF.PortName = GSPCOM
                If RF.connect Then
                    GSPisOK = True
                    GRFisOK = False
                    SendScale()
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim IdnReply As String = ""
        ' The trace reply is loaded into DataStr and its first character is dropped with Mid(…,
        ' 2); an empty reply stays empty. The bandwidth and sweep replies are also stored in
        ' GSPPara before PicForm is shown modally.
        RF.Send_Query("meas:tra:read? 1", GSPPara.DataStr)
        GSPPara.DataStr = Mid(GSPPara.DataStr, 2)
        RF.SendQuery("*IDN?", IdnReply)
        RF.SendQuery("con:rbw?", GSPPara.RbwStr, 1)
        RF.SendQuery("*IDN?", IdnReply)
        RF.SendQuery("con:swt?", GSPPara.SwtStr, 4)
        RF.SendQuery("*IDN?", IdnReply)
        PicForm.ShowDialog(Me)
    End Sub

    Private Sub MDIform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A single 80 x 20 region at the origin is assigned to all five numeric controls, clipping
        ' each of them to that area.
        Dim Region As New System.Drawing.Region(New System.Drawing.Rectangle(0, 0, 80, 20))
        startNum.Region = Region
        stopNum.Region = Region
        centerNum.Region = Region
        spanNum.Region = Region
        refNum.Region = Region

        Me.Text = "VELRAZO AE-366B (1.2.0.0)"

        ' Both groups stay hidden until GRFConnectOK reveals GroupBox3 or GSPConnectOK reveals
        ' GroupBox4.
        GroupBox3.Visible = False
        GroupBox4.Visible = False
    End Sub

    Private Sub USGAsTGForGSP730ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles USGAsTGForGSP730ToolStripMenuItem.Click
        Try
            ' The menu item is disabled before the dialog opens, and nothing in this handler
            ' enables it again. Any exception raised while showing the dialog is caught with no
            ' action.
            USGAsTGForGSP730ToolStripMenuItem.Enabled = False
            ToolStripStatusLabel1.Text = "It's connecting to GR-405!"
            LoadForm.ShowDialog(Me)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsSend Then
            If GSPisOK Then
                SendBw()
            Else

                IDName = "AE-366B"
                RF.PortName = GSPCOM
                If RF.connect Then
                    GSPisOK = True
                    GRFisOK = False
                    SendBw()
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' This compares the displayed text, not the index. "Auto" hides the manual bandwidth
        ' controls, and any other text shows them. The visibility change runs even while IsSend is
        ' False, so the selection made by ReadBW also updates the layout.
        If ComboBox2.Text = "Auto" Then
            Label14.Visible = False
            ComboBox1.Visible = False
            If IsSend Then
                If GSPisOK Then
                    SendBwMode()
                    SendBwMode()
                Else

                    IDName = "AE-366B"
                    RF.PortName = GSPCOM
                    If RF.connect Then
                        GSPisOK = True
                        GRFisOK = False
                        SendBwMode()
                        SendBwMode()
                    Else
                        MsgBox("Connected Error!")
                    End If
                End If
            End If
        Else
            Label14.Visible = True
            ComboBox1.Visible = True
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Same reconnect pattern as the other GSP handlers. SendBw re-reads the bandwidth, and
        ' that read runs with IsSend cleared, so it does not re-enter this handler.
        If IsSend Then
            If GSPisOK Then
                SendBw()
            Else

                IDName = "AE-366B"
                RF.PortName = GSPCOM
                If RF.connect Then
                    GSPisOK = True
                    GRFisOK = False
                    SendBw()
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub


    Private Sub afNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles afNum.ValueChanged
        ' GRF-side handlers follow the GSP pattern, but in reverse. They test GRFisOK, reconnect
        ' with the GRF IDName and the saved GRFCOM port, and clear GSPisOK. None of them re-read
        ' after sending.
        If IsSend Then
            If GRFisOK Then
                ' The value is converted to Double before scaling, so an afNum of 1.5 sends
                ' "AF:1500000", the inverse of the division in ReadBaseBand.
                RF.SendCMD("AF:" & Convert.ToDouble(afNum.Value) * 1000000)
            Else
                IDName = "EC"
                RF.PortName = GRFCOM
                If RF.connect Then
                    GRFisOK = True
                    GSPisOK = False
                    RF.SendCMD("AF:" & Convert.ToDouble(afNum.Value) * 1000000)
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub GrfWaveformCB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GrfWaveformCB.SelectedIndexChanged
        If IsSend Then
            If GRFisOK Then
                ' The selected index is sent as is (0, 1 or 2), in the same order that
                ' ReadBaseBand maps the replies.
                RF.SendCMD("Wave:" & GrfWaveformCB.SelectedIndex)
            Else
                IDName = "EC"
                RF.PortName = GRFCOM
                If RF.connect Then
                    GRFisOK = True
                    GSPisOK = False
                    RF.SendCMD("Wave:" & GrfWaveformCB.SelectedIndex)
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If

    End Sub

    Private Sub rfNum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rfNum.ValueChanged
        If IsSend Then
            If GRFisOK Then
                RF.SendCMD("rF:" & rfNum.Value)
            Else
                IDName = "EC"
                RF.PortName = GRFCOM
                If RF.connect Then
                    GRFisOK = True
                    GSPisOK = False
                    RF.SendCMD("rF:" & rfNum.Value)

                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub tp1CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tp1CheckBox.CheckedChanged
        If IsSend Then
            If GRFisOK Then
                ' A checked box sends 0 and an unchecked box sends 1, matching the "OFF" mapping
                ' in ReadTP. The four handlers below repeat this for B2 to B5.
                If tp1CheckBox.Checked = True Then
                    RF.SendCMD("B1:0")
                Else
                    RF.SendCMD("B1:1")
                End If
            Else
                IDName = "EC"
                RF.PortName = GRFCOM
                If RF.connect Then
                    GRFisOK = True
                    GSPisOK = False
                    If tp1CheckBox.Checked = True Then
                        RF.SendCMD("B1:0")
                    Else
                        RF.SendCMD("B1:1")
                    End If
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub


    Private Sub tp2CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tp2CheckBox.CheckedChanged
        If IsSend Then
            If GRFisOK Then
                If tp2CheckBox.Checked = True Then
                    RF.SendCMD("B2:0")
                Else
                    RF.SendCMD("B2:1")
                End If
            Else
                IDName = "EC"
                RF.PortName = GRFCOM
                If RF.connect Then
                    GRFisOK = True
                    GSPisOK = False
                    If tp2CheckBox.Checked = True Then
                        RF.SendCMD("B2:0")
                    Else
                        RF.SendCMD("B2:1")
                    End If
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub tp3CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tp3CheckBox.CheckedChanged
        If IsSend Then
            If GRFisOK Then
                If tp3CheckBox.Checked = True Then
                    RF.SendCMD("B3:0")
                Else
                    RF.SendCMD("B3:1")
                End If
            Else
                IDName = "EC"
                RF.PortName = GRFCOM
                If RF.connect Then
                    GRFisOK = True
                    GSPisOK = False
                    If tp3CheckBox.Checked = True Then
                        RF.SendCMD("B3:0")
                    Else
                        RF.SendCMD("B3:1")
                    End If
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub tp4CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tp4CheckBox.CheckedChanged
        If IsSend Then
            If GRFisOK Then
                If tp4CheckBox.Checked = True Then
                    RF.SendCMD("B4:0")
                Else
                    RF.SendCMD("B4:1")
                End If
            Else
                IDName = "EC"
                RF.PortName = GRFCOM
                If RF.connect Then
                    GRFisOK = True
                    GSPisOK = False
                    If tp4CheckBox.Checked = True Then
                        RF.SendCMD("B4:0")
                    Else
                        RF.SendCMD("B4:1")
                    End If
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub tp5CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tp5CheckBox.CheckedChanged
        If IsSend Then
            If GRFisOK Then
                If tp5CheckBox.Checked = True Then
                    RF.SendCMD("B5:0")
                Else
                    RF.SendCMD("B5:1")
                End If
            Else
                IDName = "EC"
                RF.PortName = GRFCOM
                If RF.connect Then
                    GRFisOK = True
                    GSPisOK = False
                    If tp5CheckBox.Checked = True Then
                        RF.SendCMD("B5:0")
                    Else
                        RF.SendCMD("B5:1")
                    End If
                Else
                    MsgBox("Connected Error!")
                End If
            End If
        End If
    End Sub

    Private Sub DisconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnectToolStripMenuItem.Click
        ' Both flags are cleared, so the next edit in either group reconnects through the saved
        ' port for its device.
        If IDName <> "" Then RF.disconnect()
        GSPisOK = False
        GRFisOK = False
    End Sub

    Private Sub GroupBox6_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox6.Enter

    End Sub

    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter

    End Sub

    Private Sub AboutAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutAToolStripMenuItem.Click
        About.ShowDialog(Me)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closing the form raises MDIform_FormClosing, which disconnects and then closes the MDI
        ' children.
        Me.Close()
    End Sub
End Class
