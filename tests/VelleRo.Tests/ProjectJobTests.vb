''' <summary>Saving and opening a project from the main window.</summary>
<Collection("boards")>
Public Class ProjectJobTests

    <Fact>
    Public Sub SaveAndOpenProject_RebuildsChannelsGroupsLocations_AndSetsTheBoardsSpeed()
        Dim file As String = TempFile(".xml")
        Dim form As ControlForm = StartProgram()
        Try
            ' Channel 3 stays alone while 5 leads a group with child 6, so the saved project must
            ' hold both a single channel and a peer group.
            Dim alone As PscChannelControl = OpenChannel(form, 0, 3)
            Dim leader As PscChannelControl = OpenGroup(form, 0, 5, 0, 6)
            alone.Location = New Point(40, 60)
            alone.chkActive.Checked = True
            Slide(alone.Slider, 900)
            leader.chkActive.Checked = True
            Slide(leader.Slider, 400)
            MenuItem(form.PSCToolStripMenuItem, "PSC (0)", "N38k4").PerformClick()
            AnswerFileDialog(form.SaveFileDialog1, file, Sub() form.ProjectToolStripMenuItem1.PerformClick())
            ' The speed goes back to N2400 after saving, so the second window can only get 38400
            ' from the project file and not from the board's current state.
            MenuItem(form.PSCToolStripMenuItem, "PSC (0)", "N2400").PerformClick()
        Finally
            form.Close()
        End Try

        form = StartProgram()
        Try
            ' This channel is open before loading, so the test can show that the project replaces
            ' it and leaves only controls 03 and 05.
            OpenChannel(form, 0, 2)
            ' The count is taken just before opening, so the first line logged afterwards must be
            ' the speed command the project sends.
            Dim mark As Integer = LogLines(0).Count
            AnswerFileDialog(form.OpenFileDialog1, file, Sub() form.ProjectToolStripMenuItem.PerformClick())
            Assert.Equal("speed 38400", LogLines(0).Skip(mark).First())
            Assert.True(MenuItem(form.PSCToolStripMenuItem, "PSC (0)", "N38k4").Checked)
            Assert.StartsWith("| PSC(0) /dev/ttyUSB0 N38k4 1.4 |", form.lblComPort.Text)
            Dim controls As List(Of PscChannelControl) = ChannelControls(form).OrderBy(Function(c) c.Name).ToList()
            Assert.Equal({"PscChannelControl03", "PscChannelControl05"}, controls.Select(Function(c) c.Name))
            Assert.Equal(New Point(40, 60), controls(0).Location)
            Assert.Equal({900, 400}, controls.Select(Function(c) c.DataSource.Position))
            Dim peer As PeerChannel = Assert.IsType(Of PeerChannel)(controls(1).DataSource)
            Assert.Equal({6}, peer.ChildChannels.Select(Function(c) c.ChannelId))
            ' Channel 6 is a group child again, so its menu entry stays disabled while 5 leads it.
            Assert.False(MenuItem(form.ChannelsToolStripMenuItem, "PSC (0)", "Channel 6").Enabled)
            mark = LogLines(0).Count
            controls(1).CenterToolStripMenuItem.PerformClick()
            ' Centering the leader moves the child as well, and both go to 750 at ramp 7.
            LoggedSince(0, mark, "move 5 ramp 7 position 750", "move 6 ramp 7 position 750")
            ' The channel opened before the project went with it, and can be opened again.
            OpenChannel(form, 0, 2)
        Finally
            ' Setting N2400 again means later tests in the boards collection start at the same
            ' speed.
            MenuItem(form.PSCToolStripMenuItem, "PSC (0)", "N2400").PerformClick()
            form.Close()
        End Try
    End Sub

End Class
