''' <summary>Jobs of a channel control on the main window, with the boards of tests/run.</summary>
<Collection("boards")>
Public Class ChannelJobTests

    <Fact>
    Public Sub ChannelsMenu_AddsAControlBoundToTheChannel_AndRemovesIt()
        Dim form As ControlForm = StartProgram()
        Try
            ' Clicking a channel item adds a control for that channel, and clicking it again
            ' removes the control.
            Dim item As ToolStripMenuItem = MenuItem(form.ChannelsToolStripMenuItem, "PSC (1)", "Channel 5")
            item.PerformClick()
            Dim control As PscChannelControl = ChannelControls(form).Single()
            ' The control's name is built from the board id and then the channel id.
            Assert.Equal("PscChannelControl15", control.Name)
            Assert.Equal(5, control.DataSource.ChannelId)
            Assert.Equal(1, control.DataSource.PscId)
            ' The channel label shows the same ids as board/channel.
            Assert.Equal("1/5", control.tslChannelNum.Text)
            Assert.True(item.Checked)
            item.PerformClick()
            Assert.Empty(ChannelControls(form))
            Assert.False(item.Checked)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PropertySheet_StoresTheLimits_AndMovesTheServo()
        Dim form As ControlForm = StartProgram()
        Try
            Dim control As PscChannelControl = OpenChannel(form, 0, 6)
            Dim sheet As ChannelPropertySheet = OpenSheet(control)
            ' The inverse checkbox is hidden on this sheet.
            Assert.False(sheet.chkInverse.Visible)
            sheet.txtMax.Text = "1100"
            sheet.txtMin.Text = "800"
            sheet.txtRamp.Text = "12"
            Dim mark As Integer = LogLines(0).Count
            sheet.btnApply.PerformClick()
            Dim channel As PscChannel = control.DataSource
            ' Position is expected at 800, the new Min, because the channel's Position setter
            ' raises any lower value to Min.
            Assert.Equal({1100, 800, 12, 800}, {channel.Max, channel.Min, channel.Ramp, channel.Position})
            Assert.Equal(800, control.Slider.Value)
            sheet.Slider.Value = 1000
            ' Setting TrackBar.Value alone does not raise Scroll, so OnScroll is raised directly
            ' to act like a user drag.
            Raise(sheet.Slider, "OnScroll", EventArgs.Empty)
            ' Apply sends a move with the new ramp at 800, and the sheet's slider then sends one
            ' at 1000.
            LoggedSince(0, mark, "move 6 ramp 12 position 800", "move 6 ramp 12 position 1000")
            sheet.btnCancel.PerformClick()
            ' Cancel closes the sheet.
            Assert.Empty(Application.OpenForms.OfType(Of ChannelPropertySheet)())
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Group_MovesTheChildAtItsOffset_AndUngroupGivesItsControlBack()
        Dim form As ControlForm = StartProgram()
        Try
            ' Channel 5 is grouped under channel 3 on the same board, so only the leader keeps a
            ' control of its own.
            Dim leader As PscChannelControl = OpenGroup(form, 0, 3, 0, 5)
            Assert.Equal({leader}, ChannelControls(form))
            Dim peer As PeerChannel = Assert.IsType(Of PeerChannel)(leader.DataSource)
            Assert.Equal({5}, peer.ChildChannels.Select(Function(c) c.ChannelId))
            ' The child's menu item is disabled while the child is in a group.
            Assert.False(MenuItem(form.ChannelsToolStripMenuItem, "PSC (0)", "Channel 5").Enabled)
            leader.Refresh()
            Assert.Equal("0/5", leader.lblGroup.Text)

            Dim sheet As ChannelPropertySheet = OpenSheet(leader)
            sheet.txtChildOffset.Text = "100"
            ' LostFocus is raised directly so the sheet takes the typed offset before OK.
            Raise(sheet.txtChildOffset, "OnLostFocus", EventArgs.Empty)
            Dim mark As Integer = LogLines(0).Count
            sheet.btnOk.PerformClick()
            leader.chkActive.Checked = True
            Slide(leader.Slider, 600)
            ' Each follower goes to the leader's position plus its offset, so 750 gives 850 and
            ' sliding to 600 gives 700. The leader's line is sent first.
            LoggedSince(0, mark, "move 3 ramp 7 position 750", "move 5 ramp 7 position 850", "move 3 ramp 7 position 600", "move 5 ramp 7 position 700")

            ' Grouping again by the child's name takes it out of the group.
            Group(leader, "PSC_0_Channel_5")
            Dim child As PscChannelControl = ChannelControls(form).Single(Function(c) c.Name = "PscChannelControl05")
            ' The freed child gets a plain PscChannel, not a PeerChannel.
            Assert.Equal("PscChannel", child.DataSource.GetType().Name)
            Assert.Equal(5, child.DataSource.ChannelId)
            Assert.True(MenuItem(form.ChannelsToolStripMenuItem, "PSC (0)", "Channel 5").Enabled)
            mark = LogLines(0).Count
            leader.CenterToolStripMenuItem.PerformClick()
            ' After ungrouping, a Center click moves only the leader.
            LoggedSince(0, mark, "move 3 ramp 7 position 750")
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Group_AcrossBoards_DisablesAndFreesTheChildsOwnMenuItem_AndTheGroupStaysOnItsBoard()
        Dim form As ControlForm = StartProgram()
        Try
            Dim leader As PscChannelControl = OpenGroup(form, 0, 3, 1, 5)
            Assert.False(MenuItem(form.ChannelsToolStripMenuItem, "PSC (1)", "Channel 5").Enabled)
            ' Only the child's own item, under PSC (1), is disabled. The item with the same
            ' channel number on PSC 0 stays enabled.
            Assert.True(MenuItem(form.ChannelsToolStripMenuItem, "PSC (0)", "Channel 5").Enabled)

            Group(leader, "PSC_1_Channel_5")
            Assert.True(MenuItem(form.ChannelsToolStripMenuItem, "PSC (1)", "Channel 5").Enabled)
            Assert.True(MenuItem(form.ChannelsToolStripMenuItem, "PSC (0)", "Channel 3").Enabled)
            ' The group keeps the leader's board id, and the leader's move after ungrouping is
            ' logged on board 0.
            Assert.Equal(0, leader.DataSource.PscId)
            Dim mark As Integer = LogLines(0).Count
            leader.CenterToolStripMenuItem.PerformClick()
            LoggedSince(0, mark, "move 3 ramp 7 position 750")
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DragByToolStrip_MovesTheControl_AndTheProjectKeepsItsLocation()
        Dim form As ControlForm = StartProgram()
        Try
            Dim control As PscChannelControl = OpenChannel(form, 0, 7)
            Dim start As Point = control.Location
            Dim texts As List(Of String) = MessageBoxTexts(
                Sub()
                    ' The mouse goes down at (20, 10) and moves to (70, 40), a drag of 50 right
                    ' and 30 down.
                    Raise(control.ToolStrip1, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 20, 10, 0))
                    Raise(control.ToolStrip1, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 70, 40, 0))
                    Raise(control.ToolStrip1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 70, 40, 0))
                End Sub)
            ' The drag shows no message box.
            Assert.Empty(texts)
            Assert.Equal(New Point(start.X + 50, start.Y + 30), control.Location)
            Assert.Equal(1, form.Project1.PscChannel.Count)
            Dim row As Project.PscChannelRow = form.Project1.PscChannel(0)
            ' The project's single channel row stores the control's new location as Long values.
            Assert.Equal({CLng(control.Location.X), CLng(control.Location.Y)}, {row.LocationX, row.LocationY})
        Finally
            form.Close()
        End Try
    End Sub

End Class
