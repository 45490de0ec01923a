''' <summary>
''' Jobs that end on a board: run with stand-in boards at 2400 (/dev/ttyUSB0, PSC 0) and 38400
''' (/dev/ttyUSB1, PSC 1), and a port that fails to open (/dev/ttyUSB2).
''' </summary>
<Collection("boards")>
Public Class BoardJobTests

    ''' <summary>
    ''' The boards answer at different speeds, 2400 on PSC 0 and 38400 on PSC 1, while the third
    ''' port fails to open, so each board must be found at its own speed and the failing port must
    ''' leave no trace.
    ''' </summary>
    <Fact>
    Public Sub Start_FindsEachBoardAtItsSpeed_PassingOverAPortThatFails_AndBuildsTheMenus()
        Dim form As ControlForm = StartProgram()
        Try
            ' The label has one block per found board, in board order, and nothing for the port
            ' that failed.
            Assert.Equal("| PSC(0) /dev/ttyUSB0 N2400 1.4 || PSC(1) /dev/ttyUSB1 N38k4 1.4 |", form.lblComPort.Text)
            Assert.Equal({"PSC (0)", "PSC (1)"}, form.ChannelsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text))
            ' Each board's channel submenu holds 32 channel items.
            Assert.Equal(32, MenuItem(form.ChannelsToolStripMenuItem, "PSC (1)").DropDownItems.Count)
            ' Only the speed each board was found at is checked, so the N2400 item stays unchecked
            ' under PSC (1).
            Assert.True(MenuItem(form.PSCToolStripMenuItem, "PSC (0)", "N2400").Checked)
            Assert.True(MenuItem(form.PSCToolStripMenuItem, "PSC (1)", "N38k4").Checked)
            Assert.False(MenuItem(form.PSCToolStripMenuItem, "PSC (1)", "N2400").Checked)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MoveServo_SendsPositionCommand_ClampedToItsLimits()
        Dim form As ControlForm = StartProgram()
        Try
            Dim control As PscChannelControl = OpenChannel(form, 0, 3)
            ' The log length is taken only after the channel is open, so the later check compares
            ' just the lines sent by the steps below.
            Dim mark As Integer = LogLines(0).Count
            control.chkActive.Checked = True
            Slide(control.Slider, 900)
            TypeAndEnter(control.txtPosition, "100")
            TypeAndEnter(control.txtRamp, "70")
            control.CenterToolStripMenuItem.PerformClick()
            ' Typing 100 is expected to give position 250, the channel's lower limit, since the
            ' Position setter raises any lower value to Min. Typing 70 gives ramp 63, the top of
            ' the range the Ramp setter keeps.
            LoggedSince(0, mark, "move 3 ramp 7 position 900", "move 3 ramp 7 position 250", "move 3 ramp 63 position 250", "move 3 ramp 63 position 750")
            Assert.Equal(250, control.Slider.Minimum)
            Assert.Equal("750", control.txtPosition.Text)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ReportServoPosition_ShowsTheBoardsPosition()
        Dim form As ControlForm = StartProgram()
        Try
            Dim control As PscChannelControl = OpenChannel(form, 1, 4)
            control.chkActive.Checked = True
            Slide(control.Slider, 900)
            Dim mark As Integer = LogLines(1).Count
            ' The text of each message box shown during the click is collected, so the board's
            ' answer can be checked without a dialog waiting for input.
            Dim texts As List(Of String) = MessageBoxTexts(Sub() control.tsbReportServoPosition.PerformClick())
            Assert.Equal({"Servo Position: 900"}, texts)
            ' The board is asked for channel 4 and answers with 900, the position the slider sent
            ' before.
            LoggedSince(1, mark, "report 4 900")
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ChangeSpeed_SwitchesTheBoard_AndMovesStillArrive()
        Dim form As ControlForm = StartProgram()
        Try
            Dim control As PscChannelControl = OpenChannel(form, 0, 2)
            Dim mark As Integer = LogLines(0).Count
            ' Switching the speed logs a speed line on the board before any later move.
            MenuItem(form.PSCToolStripMenuItem, "PSC (0)", "N38k4").PerformClick()
            Assert.True(MenuItem(form.PSCToolStripMenuItem, "PSC (0)", "N38k4").Checked)
            Assert.StartsWith("| PSC(0) /dev/ttyUSB0 N38k4 1.4 |", form.lblComPort.Text)
            control.CenterToolStripMenuItem.PerformClick()
            MenuItem(form.PSCToolStripMenuItem, "PSC (0)", "N2400").PerformClick()
            control.CenterToolStripMenuItem.PerformClick()
            ' Each Center click sends one move, once at 38400 and once after the switch back to
            ' 2400, which shows that moves still arrive after each change.
            LoggedSince(0, mark, "speed 38400", "move 2 ramp 7 position 750", "speed 2400", "move 2 ramp 7 position 750")
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DiscoverPsc_AfterMovesAndASpeedChange_FindsTheBoardsAgain()
        Dim form As ControlForm = StartProgram()
        Try
            Dim control As PscChannelControl = OpenChannel(form, 0, 2)
            Dim mark As Integer = LogLines(0).Count
            control.chkActive.Checked = True
            Slide(control.Slider, 900)
            MenuItem(form.PSCToolStripMenuItem, "PSC (0)", "N38k4").PerformClick()
            Slide(control.Slider, 800)
            ' The count of the lines just matched is added to mark, so the later check looks only
            ' at what the reset sends.
            mark += LoggedSince(0, mark, "move 2 ramp 7 position 900", "speed 38400", "move 2 ramp 7 position 800").Count
            ' Reset shows exactly one message box and finds both boards again at 38400, since PSC
            ' 0 is now at that speed. It also removes the open channel controls and unchecks their
            ' menu items.
            Dim texts As List(Of String) = MessageBoxTexts(Sub() form.ResetToolStripMenuItem.PerformClick())
            Assert.Single(texts)
            Assert.Equal("| PSC(0) /dev/ttyUSB0 N38k4 1.4 || PSC(1) /dev/ttyUSB1 N38k4 1.4 |", form.lblComPort.Text)
            Assert.Empty(ChannelControls(form))
            Assert.True(MenuItem(form.PSCToolStripMenuItem, "PSC (0)", "N38k4").Checked)
            Assert.False(MenuItem(form.ChannelsToolStripMenuItem, "PSC (0)", "Channel 2").Checked)
            LoggedSince(0, mark, "version")
        Finally
            ' PSC 0 goes back to 2400 even if an assertion failed, because the other tests in this
            ' collection expect to find it at that speed.
            MenuItem(form.PSCToolStripMenuItem, "PSC (0)", "N2400").PerformClick()
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingTheWindow_ClosesEveryPort()
        Dim form As ControlForm = StartProgram()
        ' The list of boards is read through reflection from the form's non-public instance field
        ' Psc.
        Dim boards As List(Of ParallaxServoController) = DirectCast(GetType(ControlForm).GetField("Psc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), List(Of ParallaxServoController))
        Assert.Equal({True, True}, boards.Select(Function(b) b.IsSerialPortOpen()))
        form.Close()
        ' Closing the form leaves none of the ports open.
        Assert.Equal({False, False}, boards.Select(Function(b) b.IsSerialPortOpen()))
    End Sub

End Class
