''' <summary>Rules that the jobs rest on, through the program's own classes.</summary>
<Collection("boards")>
Public Class RuleTests

    <Fact>
    Public Sub ClosedPort_PingThrows_AndSetBaudSendsNothing()
        ' The board object is made without the main window, and the test expects it to act as on a
        ' closed port.
        Dim board As New ParallaxServoController("/dev/ttyUSB0", ParallaxServoController.BaudRate.N2400, "1.4")
        Dim mark As Integer = LogLines(0).Count
        Assert.Throws(Of IOException)(Function() board.Ping())
        ' SetBaud hands back the requested speed, yet Baud stays N2400, so nothing reached the
        ' board.
        Assert.Equal(ParallaxServoController.BaudRate.N38k4, board.SetBaud(ParallaxServoController.BaudRate.N38k4))
        Assert.Equal(ParallaxServoController.BaudRate.N2400, board.Baud)
        board.PositionCommandHandler(Me, New PscEventArgs(New PscChannel(1, 0)))
        ' The pause gives a command sent late time to show up before the log count is compared.
        Threading.Thread.Sleep(300)
        Assert.Equal(mark, LogLines(0).Count)
    End Sub

    <Fact>
    Public Sub PeerGroup_ChildFollowsTheLeadersLimitsRampAndPosition_AtItsOffset()
        Dim board As New ParallaxServoController("/dev/ttyUSB0", ParallaxServoController.BaudRate.N2400, "1.4")
        Dim group As PeerChannel = board.CreatePeerGroup(board.CreateNewChannel(3), board.CreateNewChannel(5))
        ' Child 0 is set to 850 while the leader stands at 750, which gives offset 100 and shifts
        ' the child's limits from 250..1250 to 350..1350.
        group.CalculateNewOffset(0, 850)
        Dim child As PeerChannel = group(0)
        Assert.Equal({100, 1350, 350}, {child.Offset, child.Max, child.Min})
        group.Max = 1100
        group.Min = 300
        group.Ramp = 20
        ' The requested 2000 is above the new Max of 1100, so the leader is held at 1100 and the
        ' child at 1100 + 100 = 1200.
        group.Position = 2000
        Assert.Equal({1200, 400, 20}, {child.Max, child.Min, child.Ramp})
        Assert.Equal({1100, 1200}, {group.Position, child.Position})
    End Sub

    <Fact>
    Public Sub PeerGroup_NewOffsetOfAnInverseChild_KeepsItWhereTheGroupsNextMovePutsIt()
        Dim form As ControlForm = StartProgram()
        Try
            Dim leader As PscChannelControl = OpenGroup(form, 0, 3, 0, 5)
            leader.chkActive.Checked = True
            Slide(leader.Slider, 400)
            Dim sheet As ChannelPropertySheet = OpenSheet(leader)
            sheet.chkChildInverse.Checked = True
            sheet.btnApply.PerformClick()
            sheet.txtChildOffset.Text = "100"
            ' The offset box is read when it loses focus, raised here as it would be when a user
            ' leaves the box.
            Raise(sheet.txtChildOffset, "OnLostFocus", EventArgs.Empty)
            Dim child As PeerChannel = DirectCast(leader.DataSource, PeerChannel).ChildChannels(0)
            ' Stored 400 + 100, sent mirrored within the shifted limits 350..1350.
            Assert.Equal(1200, child.Position)
            sheet.btnOk.PerformClick()
            Dim mark As Integer = LogLines(0).Count
            ' Sliding to the same 400 sends the group again, and the child must arrive at the 1200
            ' read before OK, so the new offset does not make it jump.
            Slide(leader.Slider, 400)
            LoggedSince(0, mark, "move 3 ramp 7 position 400", "move 5 ramp 7 position 1200")
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub InverseChannel_ShowsItsStoredPosition_InTheControlAndTheSheet_AndTheBoardGetsItMirrored()
        Dim file As String = TempFile(".xml")
        Dim form As ControlForm = StartProgram()
        Try
            Dim control As PscChannelControl = OpenChannel(form, 0, 3)
            Slide(control.Slider, 400)
            AnswerFileDialog(form.SaveFileDialog1, file, Sub() form.ProjectToolStripMenuItem1.PerformClick())
        Finally
            form.Close()
        End Try
        ' Only the flag in the saved XML is flipped, so the file still holds 400 as the position
        ' of a channel that is now inverse.
        IO.File.WriteAllText(file, IO.File.ReadAllText(file).Replace("<Inverse>false</Inverse>", "<Inverse>true</Inverse>"))

        form = StartProgram()
        Try
            AnswerFileDialog(form.OpenFileDialog1, file, Sub() form.ProjectToolStripMenuItem.PerformClick())
            Dim control As PscChannelControl = ChannelControls(form).Single()
            ' The file holds the position the board gets, 400, so the channel stores its mirror.
            Assert.True(control.DataSource.Inverse)
            ' 1100 is 400 mirrored in the default limits: 250 + 1250 - 400.
            Assert.Equal({"1100", "1100"}, {control.txtPosition.Text, CStr(control.Slider.Value)})
            Dim sheet As ChannelPropertySheet = OpenSheet(control)
            Assert.Equal({"1100", "1100"}, {sheet.txtPosition.Text, CStr(sheet.Slider.Value)})
            Dim mark As Integer = LogLines(0).Count
            sheet.Slider.Value = 1000
            ' Scrolling the sheet to 1000 sends its mirror, 1500 - 1000 = 500, while both text
            ' boxes show the stored 1000.
            Raise(sheet.Slider, "OnScroll", EventArgs.Empty)
            LoggedSince(0, mark, "move 3 ramp 7 position 500")
            Assert.Equal({"1000", "1000"}, {sheet.txtPosition.Text, control.txtPosition.Text})
            sheet.btnCancel.PerformClick()
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TextThatIsNoNumber_InTheControlAndTheSheet_ChangesNothing()
        Dim form As ControlForm = StartProgram()
        Try
            Dim control As PscChannelControl = OpenGroup(form, 0, 4, 0, 9)
            ' Text that is not a number must leave the control's defaults in place, position 750
            ' and ramp 7.
            TypeAndEnter(control.txtPosition, "abc")
            control.txtRamp.Text = ""
            ' An empty ramp box also counts as text that is not a number.
            Raise(control.txtRamp, "OnLostFocus", EventArgs.Empty)
            Assert.Equal({"750", "7"}, {control.txtPosition.Text, control.txtRamp.Text})

            Dim sheet As ChannelPropertySheet = OpenSheet(control)
            sheet.txtPosition.Text = "abc"
            Raise(sheet.txtPosition, "OnLostFocus", EventArgs.Empty)
            ' The sheet's slider stays at 750 after the bad text is left.
            Assert.Equal(750, sheet.Slider.Value)
            sheet.txtChildOffset.Text = "x"
            Raise(sheet.txtChildOffset, "OnLostFocus", EventArgs.Empty)
            sheet.txtMax.Text = "abc"
            sheet.txtRamp.Text = "20"
            ' Max is not a number, so OK refuses: the sheet stays open showing the message, and
            ' even the valid ramp 20 is not applied.
            sheet.btnOk.PerformClick()
            Assert.Equal("Max, Min and Ramp must be numbers", sheet.lblInfo.Text)
            Assert.True(sheet.Visible)
            Dim channel As PeerChannel = control.DataSource
            ' Max 1250, ramp 7 and child offset 0 show that neither the bad Max, the unapplied
            ' ramp nor the offset "x" reached the group.
            Assert.Equal({1250, 7, 0}, {channel.Max, channel.Ramp, channel.ChildChannels(0).Offset})
            sheet.btnCancel.PerformClick()
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExportToStamp_APauseAsTheFirstRow_CarriesTheStartLabel()
        Dim export As New ExportToStamp()
        ' One argument adds a pause row and four add a move row, so the export begins with a pause
        ' of 1000.
        export.AddEepromRow(1000)
        export.AddEepromRow(3, 7, 750, 20)
        Dim file As String = TempFile(".bs2")
        export.CreateExport(file)
        Dim tabs As New String(ControlChars.Tab, 6)
        ' 1000 is $03E8 and is written low byte first as $E8,$03; position 750 ($02EE) becomes
        ' $EE,$02, and ramp 7 and 20 become $07 and $14.
        Assert.Contains("Start DATA" & tabs & "$FE,$E8,$03,$FF,$FF," & vbCrLf & tabs & "$03,$07,$EE,$02,$14,", IO.File.ReadAllText(file))
    End Sub

End Class
