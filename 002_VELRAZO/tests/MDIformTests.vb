''' <summary>
''' The program against the instrument stand-ins of stubs/with-instruments.sh: /dev/ttyUSB0 is
''' the EC-800, /dev/ttyUSB1 the AE-366B (carrier 900 MHz at -30 dBm), /dev/ttyUSB2 the GR-405
''' (model 0818) and /dev/ttyUSB3 a standard USG.
''' </summary>
Public Class MDIformTests

    <Fact>
    Public Sub StartShowsTheMainFormWhoseMenusOpenAboutAndExit()
        ' Exit disposes the main form inside the steps, so ProgramRun does not close it a second
        ' time.
        Dim run As ProgramRun = ProgramRun.Start(
            Sub(r)
                Assert.True(r.Form.grfButton.Visible And r.Form.gspButton.Visible)
                Assert.False(r.Form.GroupBox3.Visible Or r.Form.GroupBox4.Visible)
                ' About is the only modal dialog, so Dialogs records just its name.
                r.Answer = Sub(dialog) CType(dialog, About).Button1.PerformClick()
                r.Form.AboutAToolStripMenuItem.PerformClick()
                r.Form.ExitToolStripMenuItem.PerformClick()
                Assert.True(r.Form.IsDisposed)
            End Sub)
        Assert.Equal({"About"}, run.Dialogs)
    End Sub

    <Fact>
    Public Sub EC800ButtonFillsItsPanelAndChangesReachTheTrainer()
        Dim log As New InstrumentLog("ec800")
        ProgramRun.Start(
            Sub(r)
                r.Form.grfButton.PerformClick()
                Assert.True(r.Form.GroupBox3.Visible)
                ' Each new value is picked to differ from what the trainer holds now, so every
                ' assignment is a real change that fires its handler. For example, if afNum shows
                ' 2.5 the test sets 1.25.
                Dim af As Decimal = If(r.Form.afNum.Value = 2.5D, 1.25D, 2.5D)
                Dim rf As Decimal = If(r.Form.rfNum.Value = 905.5D, 910D, 905.5D)
                Dim wave As Integer = (r.Form.GrfWaveformCB.SelectedIndex + 1) Mod 3
                Dim tp3 As Boolean = Not r.Form.tp3CheckBox.Checked
                r.Form.afNum.Value = af
                r.Form.GrfWaveformCB.SelectedIndex = wave
                r.Form.rfNum.Value = rf
                r.Form.tp3CheckBox.Checked = tp3
                ' Only the RF and test-point lines are checked in the log. The AF and waveform
                ' changes are checked by reading them back after reconnecting.
                Assert.Equal({"rF:" & rf}, log.Printed("rF:"))
                ' The switch is inverted on the wire: a checked box sends B3:0 and a cleared box
                ' sends B3:1.
                Assert.Equal({"B3:" & If(tp3, 0, 1)}, log.Printed("B3:"))

                ' Connecting again reads back what the trainer now holds.
                r.Form.grfButton.PerformClick()
                Assert.Equal(af, r.Form.afNum.Value)
                Assert.Equal(wave, r.Form.GrfWaveformCB.SelectedIndex)
                Assert.Equal(rf, r.Form.rfNum.Value)
                Assert.Equal(tp3, r.Form.tp3CheckBox.Checked)
            End Sub)
    End Sub

    <Fact>
    Public Sub AE366BButtonFillsItsPanelAndFrequencyChangesReadBack()
        ProgramRun.Start(
            Sub(r)
                r.Form.gspButton.PerformClick()
                Assert.True(r.Form.GroupBox4.Visible)
                ' Span is set before center, so span 40 around 880 gives a start of 860 and a stop
                ' of 900. StarStr holds the start in kHz, 860000.
                r.Form.spanNum.Value = 40
                r.Form.centerNum.Value = 880
                Assert.Equal({860D, 880D, 900D, 40D}, {r.Form.startNum.Value, r.Form.centerNum.Value, r.Form.stopNum.Value, r.Form.spanNum.Value})
                Assert.Equal("860000", GSPPara.StarStr.Trim())

                ' After Disconnect, the next change opens the link again.
                r.Form.DisconnectToolStripMenuItem.PerformClick()
                ' The span of 40 is kept, so center 890 gives 870 to 910.
                r.Form.centerNum.Value = 890
                Assert.Equal({870D, 890D, 910D, 40D}, {r.Form.startNum.Value, r.Form.centerNum.Value, r.Form.stopNum.Value, r.Form.spanNum.Value})
            End Sub)
    End Sub

    <Fact>
    Public Sub CaptureReadsTheTraceThatPicFormDraws()
        Dim run As ProgramRun = ProgramRun.Start(
            Sub(r)
                r.Form.gspButton.PerformClick()
                ' Span 100 around 900 gives 850 to 950 MHz, a step of 0.2 MHz over 500 intervals.
                r.Form.spanNum.Value = 100
                r.Form.centerNum.Value = 900
                r.Form.Button1.PerformClick()
            End Sub)
        ' DataStr is the trace as comma-separated levels, one per point.
        Dim levels As Double() = GSPPara.DataStr.Split(","c).Select(Function(v) Val(v)).ToArray()
        Assert.Equal(501, levels.Length)
        ' The carrier at 900 MHz is the middle point of 850 to 950 MHz.
        Assert.Equal(-30, levels.Max())
        ' The carrier point is (900 - 850) / 100 x 500 = 250.
        Assert.Equal(250, Array.IndexOf(levels, levels.Max()))
        Assert.Equal({"PicForm"}, run.Dialogs)
    End Sub

    <Fact>
    Public Sub AutoConnectFailsWhenNoPortAnswersTheName()
        ProgramRun.Start(
            Sub(r)
                ' No port answers "AE-999", so AutoConnect fails. "EC" is matched by the trainer
                ' on /dev/ttyUSB0, which AutoConnect records in COMPortName.
                IDName = "AE-999"
                Assert.False(r.Form.AutoConnect())
                IDName = "EC"
                Assert.True(r.Form.AutoConnect())
                Assert.Equal("/dev/ttyUSB0", COMPortName)
            End Sub)
    End Sub

    <Fact>
    Public Sub LinkIsClosedAfterDisconnectAndAfterAFailedConnect()
        ProgramRun.Start(
            Sub(r)
                IDName = "AE-366B"
                RF.PortName = "/dev/ttyUSB1"
                ' On the analyser's own port, Connect succeeds and opens the link.
                Assert.True(RF.Connect())
                RF.Disconnect()
                Assert.False(RF.IsOpen)
                ' The EC-800 answers with another name, and the GR-405 does not answer *IDN?.
                For Each port As String In {"/dev/ttyUSB0", "/dev/ttyUSB2"}
                    IDName = "AE-366B"
                    RF.PortName = port
                    ' A name mismatch and a silent device both make Connect fail, and in both
                    ' cases the link is left closed.
                    Assert.False(RF.Connect())
                    Assert.False(RF.IsOpen)
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub ManualModeConnectsOnTheChosenPortAndKeepsTheDialogOnError()
        ' The first choice is the GR-405, which fails. Its ERROR! box is closed by Answer while
        ' Conform stays open, so a later tick answers Conform again with the analyser port.
        Dim choices As New Queue(Of String)({"/dev/ttyUSB2", "/dev/ttyUSB1"})
        Dim run As ProgramRun = ProgramRun.Start(
            Sub(r)
                r.Answer = Sub(dialog)
                               If TypeOf dialog Is Conform AndAlso choices.Count > 0 Then
                                   CType(dialog, Conform).ComboBox1.Text = choices.Dequeue()
                                   CType(dialog, Conform).OK_Button.PerformClick()
                               ElseIf Not TypeOf dialog Is Conform Then
                                   dialog.Close()
                               End If
                           End Sub
                ' In manual mode, the analyser button opens Conform instead of searching the
                ' ports.
                r.Form.ManuToolStripMenuItem.PerformClick()
                r.Form.gspButton.PerformClick()
                Assert.True(r.Form.GroupBox4.Visible)
                Assert.Equal("/dev/ttyUSB1", GSPCOM)
            End Sub)
        ' The GR-405 does not answer *IDN?, so the first choice fails and the dialog stays open.
        Assert.Equal({"Conform", "ERROR!"}, run.Dialogs)
        ' Both queued ports were tried, which shows the dialog really was answered twice.
        Assert.Empty(choices)
    End Sub

    <Fact>
    Public Sub TrackingGeneratorSweepsTheGR405FromTheAnalysersStartToStop()
        Dim log As New InstrumentLog("gr405")
        Dim run As ProgramRun = ProgramRun.Start(
            Sub(r)
                ' LoadForm is left alone because it closes itself when its sweep ends. The ERROR!
                ' box is closed like any other dialog.
                r.Answer = Sub(dialog) If Not TypeOf dialog Is LoadForm Then dialog.Close()
                ' Never read, the analyser's start is 0, outside the GR-405's band.
                GSPPara = Nothing
                ' Initial writes 800 MHz, then SetFreq(0) is refused with -2, so the first sweep
                ' stops at once and shows "ERROR! -2".
                r.Form.USGAsTGForGSP730ToolStripMenuItem.PerformClick()
                Assert.Equal({"freq 800 MHz"}, log.Printed("freq"))

                r.Form.gspButton.PerformClick()
                r.Form.spanNum.Value = 40
                r.Form.centerNum.Value = 900
                r.Form.USGAsTGForGSP730ToolStripMenuItem.PerformClick()
                ' LoadForm enables the menu item again after each sweep, whether it failed or not.
                Assert.True(r.Form.USGAsTGForGSP730ToolStripMenuItem.Enabled)
                Assert.Equal("/dev/ttyUSB2", USGCOM)
            End Sub)
        Assert.Equal({"LoadForm", "ERROR! -2", "LoadForm"}, run.Dialogs)
        ' Each of the two runs begins with Initial's 800 MHz line, and the 501 sweep lines follow
        ' those two.
        Dim sweep As String() = log.Printed("freq", 503).Skip(2).ToArray()
        Assert.Equal(501, sweep.Length)
        ' Span 40 around 900 gives 880 to 920 MHz in steps of (920 - 880) / 500 = 0.08 MHz.
        Assert.Equal("freq 880 MHz", sweep.First())
        Assert.Equal("freq 920 MHz", sweep.Last())
    End Sub

    <Fact>
    Public Sub EachPanelSendsToItsOwnInstrumentAfterTheOtherWasSelected()
        Dim trainer As New InstrumentLog("ec800")
        Dim analyser As New InstrumentLog("ae366b")
        Dim run As ProgramRun = ProgramRun.Start(
            Sub(r)
                r.Form.grfButton.PerformClick()
                r.Form.gspButton.PerformClick()
                ' The analyser panel was selected last, so this change checks that the trainer's
                ' control still writes to the trainer.
                Dim rf As Decimal = If(r.Form.rfNum.Value = 880.5D, 881D, 880.5D)
                r.Form.rfNum.Value = rf
                Assert.Equal({"rF:" & rf}, trainer.Printed("rF:"))
                Dim start As Decimal = r.Form.startNum.Value + 1
                r.Form.startNum.Value = start
                ' The analyser is sent the start in MHz, one more than the value it held.
                Assert.Equal({"meas:freq:st " & start & " mhz"}, analyser.Printed("meas:freq:st "))
            End Sub)
        ' No dialog opened, so neither send ended in an error box.
        Assert.Empty(run.Dialogs)
    End Sub
End Class
