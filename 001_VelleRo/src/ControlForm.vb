' Finds the servo controllers on the serial ports, builds a Channels menu with 32 entries per
' board and a baud menu per board, and puts a PscChannelControl on the left panel for each channel
' the user checks. Every control lives in channelControls, and menu item names carry the board and
' channel ids, which click handlers recover by splitting on "_". Menu entries are also reached by
' position, using the board id and channel number, so the menu order must follow Psc and channel
' order. Grouping and ungrouping rebind a control between a PscChannel and a PeerChannel, rebuild
' every control's group drop-down and pass the new state to Project1. The edit buttons record
' changed channels into Sequence1, and Run plays the sequence on BackgroundWorker1 against a
' snapshot of the controls.
Imports VelleRo.BuisnessLogicLayer

Public Class ControlForm
    ''' <summary>
    ''' Handlers index this list with board ids parsed from menu names or read from
    ''' DataSource.PscId, so each controller's position in the list is taken to be its id.
    ''' </summary>
    Private Psc As List(Of ParallaxServoController) = Nothing
    Private ICh As IChannel = Nothing
    ''' <summary>
    ''' Each control added to the panel is also added here; group menus, recording, project updates
    ''' and runs all walk this list rather than the panel.
    ''' </summary>
    Private channelControls As New List(Of PscChannelControl)
    Public Delegate Sub SetHighLightCallback(ByVal bool As Boolean, ByVal i As Integer)

    Public Sub New()
        InitializeComponent()

        ' GetPSC must run first because it fills Psc; the menus below are built only when at least
        ' one controller was found, so with none the Channels and PSC menus keep their designer
        ' items.
        GetPSC()
        'Eliminate PSC startup jerk
        System.Threading.Thread.Sleep(500)
        If Psc.Count > 0 Then
            AddPscToChannelMenuItems(Psc)
            AddPscBaudToPscMenuItems(Psc)
            ' Default delay for new records; an empty box later counts as 1.
            txtSequenceDelay.Text = "1000"

        End If
    End Sub

    Private Sub OpenDefaultProject()

    End Sub

    ''' <summary>
    ''' The search blocks the window's thread, so StatusStrip1.Update forces the label to repaint
    ''' before and after it instead of waiting for the message loop.
    ''' </summary>
    Private Sub GetPSC()
        lblComPort.Text = "Searching..."
        StatusStrip1.Update()
        Psc = ParallaxServoControllerFactory.GetPSCs()
        If Psc.Count > 0 Then
            ' The status label ends up showing each controller's ToString, joined in list order,
            ' after its port is opened.
            lblComPort.Text = OpenPscPorts()
        Else
            lblComPort.Text = " PSC Not Found!"
        End If
        StatusStrip1.Update()
    End Sub

    ''' <summary>
    ''' Opens every port in list order. str starts as Nothing, which the VB &amp; operator treats as
    ''' an empty string, so the first append works. An exception from OpenSerialPort is not caught
    ''' here or in GetPSC and reaches the caller.
    ''' </summary>
    Private Function OpenPscPorts() As String
        Dim str As String = Nothing
        For Each p As ParallaxServoController In Psc
            p.OpenSerialPort()
            str &= p.ToString
        Next
        Return str
    End Function

    ''' <summary>
    ''' Asks board pscId for a new channel with the given number and binds it to the control.
    ''' BringToFront keeps a new control above the others on the panel. Any exception, such as a
    ''' pscId past the end of Psc, is reported by message box and leaves the control unbound.
    ''' </summary>
    Private Sub CreateChannel(ByVal pscId As Integer, ByVal channelNumber As Integer, ByVal chControl As PscChannelControl)
        Try
            If Psc IsNot Nothing Then
                Dim pc As PscChannel
                pc = Psc(pscId).CreateNewChannel(channelNumber)
                chControl.BindChannel(pc)
                chControl.BringToFront()
            End If
        Catch ex As Exception
            MessageBox.Show("Error creating channel object " & chControl.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Used on project load: the prebuilt channel already carries the saved settings, and the value
    ''' returned by CreateNewChannel is cast back to PscChannel before binding.
    ''' </summary>
    Private Sub CreateChannel(ByVal pscId As Integer, ByVal channel As PscChannel, ByVal chControl As PscChannelControl)
        Try
            If Psc IsNot Nothing Then
                channel = CType(Psc(pscId).CreateNewChannel(channel), PscChannel)
                chControl.BindChannel(channel)
                chControl.BringToFront()
            End If
        Catch ex As Exception
            MessageBox.Show("Error creating channel object " & chControl.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Closes each port that is still open, after a half-second pause. UnauthorizedAccessException
    ''' from CloseSerialPort is reported as a disconnection; any other error is reported
    ''' generically. Neither is rethrown.
    ''' </summary>
    Private Sub CleanUp()
        lblComPort.Text = "Closing..."
        StatusStrip1.Update()
        'Eliminate Shutdown Jerk
        System.Threading.Thread.Sleep(500)
        Try
            If Psc.Count > 0 Then
                For Each o As ParallaxServoController In Psc
                    If o.IsSerialPortOpen Then
                        o.CloseSerialPort()
                    End If
                Next
            End If
        Catch uax As UnauthorizedAccessException
            MessageBox.Show("Unexpected Serial port disconnection")
        Catch ex As Exception
            MessageBox.Show("Unexpected error in CleanUp")
        End Try
    End Sub

    ''' <summary>
    ''' Ports are closed whenever the form closes, whatever the reason.
    ''' </summary>
    Private Sub ArmForm_FormClosing(ByVal sender As System.Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        CleanUp()
    End Sub

    Private Sub Sequence1_HighLightRow(ByVal sender As Object, ByVal e As SequenceEventArgs) Handles Sequence1.HighLightRow
        ' During a run this is raised on the worker; the grid is changed on the window's own thread.
        If InvokeRequired Then
            Invoke(New RecordSetEventHandler(AddressOf Sequence1_HighLightRow), sender, e)
            Return
        End If
        ' The first grid column holds the sequence id; a row is selected when it matches
        ' e.SequenceId and deselected otherwise, so the highlight moves with the running record.
        For i As Integer = 0 To DataGridView1.RowCount - 1
            Dim r As DataGridViewRow = DataGridView1.Rows(i)
            If r.Cells(0).Value = e.SequenceId Then
                r.Selected = True
            Else
                r.Selected = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' The grid is rebound to the sequence's JointPositions each time the sequence changes.
    ''' </summary>
    Private Sub Sequence1_SequenceChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Sequence1.SequenceChanged
        Dim seq As Sequence = DirectCast(sender, Sequence)
        DataGridView1.DataSource = seq.JointPositions
    End Sub

#Region "Channel Menu"

    ''' <summary>
    ''' Clears and rebuilds the Channels menu with one entry per controller, in list order, named
    ''' "PSC_&lt;id&gt;". Later code reaches these entries by DropDownItems(pscId), which works only
    ''' while this order matches the ids.
    ''' </summary>
    Private Sub AddPscToChannelMenuItems(ByVal pscs As List(Of ParallaxServoController))
        Dim itemCount As Integer = 0
        Dim itm As ToolStripMenuItem = Nothing
        ChannelsToolStripMenuItem.DropDownItems.Clear()
        For Each p As ParallaxServoController In pscs
            itm = New ToolStripMenuItem
            itm.Name = "PSC_" & p.Id
            itm.Size = New System.Drawing.Size(152, 22)
            itm.Text = "PSC (" & p.Id & ")"
            ChannelsToolStripMenuItem.DropDownItems.Add(itm)
            AddChannelMenuItems(itm)
        Next
    End Sub

    ''' <summary>
    ''' Adds channels 0 to 31. Do ... Loop Until tests after the body, so channel 0 is added before
    ''' the first test and the loop stops once 31 is added, giving 32 entries; entry n is channel n,
    ''' which later handlers rely on. A name such as "Channel_5_PSC_1" splits on "_" into
    ''' {"Channel","5","PSC","1"}, so index 1 is the channel and index 3 the board.
    ''' </summary>
    Private Sub AddChannelMenuItems(ByVal pscItem As ToolStripMenuItem)
        Dim itm As ToolStripMenuItem = Nothing
        Dim channel As Integer = 0
        Do
            itm = New ToolStripMenuItem
            itm.Name = "Channel_" & channel & "_" & pscItem.Name
            itm.Size = New System.Drawing.Size(152, 22)
            itm.Text = "Channel " & channel
            AddHandler itm.Click, AddressOf OnChannelMenuItemClick
            pscItem.DropDownItems.Add(itm)
            channel += 1
        Loop Until channel >= 32
    End Sub


    ''' <summary>
    ''' Toggles a channel. Unchecking removes its control and channel; checking places a new control
    ''' at (150,150) and binds a fresh channel to it. For "Channel_5_PSC_1" this gives Channel 5 and
    ''' pscId 1.
    ''' </summary>
    Private Sub OnChannelMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim itm As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim str As String() = Split(itm.Name, "_")
        Dim Channel As Integer = CInt(str(1))
        Dim pscId As Integer = CInt(str(3))
        If itm.Checked Then
            itm.Checked = False
            RemoveChannelControl(CStr(pscId), CStr(Channel))
        Else
            itm.Checked = True
            Dim cc As PscChannelControl = AddChannelControl(CStr(Channel), pscId)
            CreateChannel(pscId, Channel, cc)
        End If
        ' The set of plain channels has changed, so every control's group drop-down is rebuilt.
        UpdateChannelControlGrouping()
    End Sub

#End Region

#Region "Baud Menu"

    ''' <summary>
    ''' Rebuilt after each baud change so the check marks follow each controller's current Baud.
    ''' </summary>
    Private Sub AddPscBaudToPscMenuItems(ByVal pscs As List(Of ParallaxServoController))
        Dim itemCount As Integer = 0
        Dim itm As ToolStripMenuItem = Nothing
        PSCToolStripMenuItem.DropDownItems.Clear()
        For Each p As ParallaxServoController In pscs
            itm = New ToolStripMenuItem
            itm.Name = "PSC_" & p.Id
            itm.Size = New System.Drawing.Size(152, 22)
            itm.Text = "PSC (" & p.Id & ")"
            PSCToolStripMenuItem.DropDownItems.Add(itm)
            AddBaudMenuItems(itm, p)
        Next
    End Sub

    ''' <summary>
    ''' Adds exactly two rates. A name such as "N2400_PSC_1" splits into {"N2400","PSC","1"}, so
    ''' index 2 is the board. The item matching controller.Baud is checked.
    ''' </summary>
    Private Sub AddBaudMenuItems(ByVal pscItem As ToolStripMenuItem, ByVal controller As ParallaxServoController)
        Dim itm As ToolStripMenuItem = Nothing
        pscItem.DropDownItems.Clear()
        itm = New ToolStripMenuItem
        itm.Name = "N2400_" & pscItem.Name
        itm.Size = New System.Drawing.Size(152, 22)
        itm.Text = "N2400"
        If controller.Baud = ParallaxServoController.BaudRate.N2400 Then
            itm.Checked = True
        Else
            itm.Checked = False
        End If
        AddHandler itm.Click, AddressOf OnBaudMenuItemClick
        pscItem.DropDownItems.Add(itm)
        itm = New ToolStripMenuItem
        itm.Name = "N38k4_" & pscItem.Name
        itm.Size = New System.Drawing.Size(152, 22)
        itm.Text = "N38k4"
        If controller.Baud = ParallaxServoController.BaudRate.N38k4 Then
            itm.Checked = True
        Else
            itm.Checked = False
        End If
        AddHandler itm.Click, AddressOf OnBaudMenuItemClick
        pscItem.DropDownItems.Add(itm)
    End Sub


    ''' <summary>
    ''' Clicking the checked rate changes nothing. With only two rates, switching away from the
    ''' current one selects the clicked one; for example, a board at N38k4 whose N2400 item is
    ''' clicked is set to N2400. The menu and the status label are then rebuilt from every
    ''' controller.
    ''' </summary>
    Private Sub OnBaudMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim itm As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim str As String() = Split(itm.Name, "_")
        Dim baud As String = str(0)
        Dim pscIndex As Integer = CInt(str(2))
        If Not itm.Checked Then
            If Psc(pscIndex).Baud = ParallaxServoController.BaudRate.N38k4 Then
                Psc(pscIndex).SetBaud(ParallaxServoController.BaudRate.N2400)
            Else
                Psc(pscIndex).SetBaud(ParallaxServoController.BaudRate.N38k4)
            End If
        End If
        AddPscBaudToPscMenuItems(Psc)
        Dim seg As String = Nothing
        For Each p As ParallaxServoController In Psc
            seg &= p.ToString
        Next
        lblComPort.Text = seg
        StatusStrip1.Update()
    End Sub

#End Region

    ''' <summary>
    ''' Finds the control by the same name AddChannelControl gives it, e.g. board 0 channel 12 gives
    ''' "PscChannelControl012". The loop does not exit early, so the last match wins. The control
    ''' leaves the list, is disposed, which also removes it from the panel, and its channel is
    ''' removed from the board's Channel collection.
    ''' </summary>
    Private Sub RemoveChannelControl(ByVal pscNum As String, ByVal channelNum As String)
        Dim pscChannelControlName As String = "PscChannelControl" & pscNum & channelNum
        Dim pcc As PscChannelControl = Nothing
        Dim pc As PscChannel = Nothing
        If Psc IsNot Nothing Then
            For Each ch As PscChannelControl In channelControls
                'Loop through all channels looking for matching control
                If ch.Name = pscChannelControlName Then
                    pcc = ch
                    pc = ch.DataSource
                End If
            Next
        End If
        channelControls.Remove(pcc)
        pcc.Dispose()
        Psc(CInt(pscNum)).Channel.Remove(pc)
    End Sub

    ''' <summary>
    ''' Creates a control at the fixed point (150,150) and registers it in both channelControls and
    ''' the panel. Changed starts False, so the control is not recorded until the user edits it. The
    ''' four event hookups route moves, grouping and state changes back to this form.
    ''' </summary>
    Private Function AddChannelControl(ByVal channelNum As String, ByVal pscNum As Integer) As PscChannelControl
        Dim pcc As New PscChannelControl
        pcc.Changed = False
        pcc.Location = New System.Drawing.Point(150, 150)
        pcc.Name = "PscChannelControl" & pscNum & channelNum
        pcc.Padding = New System.Windows.Forms.Padding(1)
        pcc.Size = New System.Drawing.Size(144, 124)
        pcc.TabIndex = 1

        'Add control to the array and panel
        channelControls.Add(pcc)
        SplitContainer1.Panel1.Controls.Add(pcc)

        AddHandler pcc.ControlMoved, AddressOf Me.OnChannelMove
        AddHandler pcc.Group, AddressOf Me.OnChannelGroup
        AddHandler pcc.UnGroup, AddressOf Me.OnChannelUngroup
        AddHandler pcc.StateChanged, AddressOf Me.OnStateChanged
        Return pcc
    End Function

    ''' <summary>
    ''' Same as the overload above, but places the control at a saved position; used when a project
    ''' is loaded.
    ''' </summary>
    Private Function AddChannelControl(ByVal channelNum As String, ByVal pscNum As Integer, ByVal location As Point) As PscChannelControl
        Dim pcc As New PscChannelControl
        pcc.Changed = False
        pcc.Location = New System.Drawing.Point(location.X, location.Y)
        pcc.Name = "PscChannelControl" & pscNum & channelNum
        pcc.Padding = New System.Windows.Forms.Padding(1)
        pcc.Size = New System.Drawing.Size(144, 124)
        pcc.TabIndex = 1

        'Add control to the array and panel
        channelControls.Add(pcc)
        SplitContainer1.Panel1.Controls.Add(pcc)

        AddHandler pcc.ControlMoved, AddressOf Me.OnChannelMove
        AddHandler pcc.Group, AddressOf Me.OnChannelGroup
        AddHandler pcc.UnGroup, AddressOf Me.OnChannelUngroup
        AddHandler pcc.StateChanged, AddressOf Me.OnStateChanged
        Return pcc

    End Function

    ''' <summary>
    ''' Rebuilds every control's group drop-down in four passes. The first clears each drop-down and
    ''' collects "board_channel" keys for controls bound to a plain PscChannel. The second gives
    ''' every control an unchecked item for each collected key except its own. The third gives
    ''' peer-bound controls a checked item for each child. The last sorts each drop-down by board
    ''' and then by channel.
    ''' </summary>
    Private Sub UpdateChannelControlGrouping()
        Dim availableChannels As New List(Of String)
        Dim tsmi As ToolStripMenuItem = Nothing

        For Each c As PscChannelControl In channelControls
            c.tsdbGroup.DropDownItems.Clear()
            'Fill lower level channels
            If c.DataSource.GetType.Name = "PscChannel" Then
                availableChannels.Add(c.DataSource.PscId & "_" & c.ChannelId)
            End If
        Next

        'Add menus to peer channels
        For Each c As PscChannelControl In channelControls
            For Each s As String In availableChannels
                If (c.DataSource.PscId & "_" & c.ChannelId) <> s Then
                    Dim strParts As String() = Split(s, "_")
                    tsmi = New ToolStripMenuItem
                    ' ChannelComparer splits this name on "_" and reads indexes 1 and 3, so the
                    ' format has to stay "PSC_<board>_Channel_<channel>".
                    tsmi.Name = String.Format("PSC_{0}_Channel_{1}", strParts(0), strParts(1))
                    tsmi.Size = New System.Drawing.Size(152, 22)
                    tsmi.Text = String.Format("PSC({0}) Channel {1}", strParts(0), strParts(1))
                    c.tsdbGroup.DropDownItems.Add(tsmi)
                    ' Clicks are handled by the owning control, not by the form.
                    AddHandler tsmi.Click, AddressOf c.OnGroupMenuItemClick
                End If
            Next
        Next

        'Add checks to peer channels
        For Each cc As PscChannelControl In channelControls
            ' Each child of the peer group is listed checked, unlike the unchecked candidates from
            ' the previous pass.
            If cc.DataSource.GetType.Name = "PeerChannel" Then
                Dim pc As PeerChannel = CType(cc.DataSource, PeerChannel)
                Dim tsm As ToolStripMenuItem = Nothing
                For Each chan As PeerChannel In pc.ChildChannels
                    tsm = New ToolStripMenuItem
                    tsm.Name = String.Format("PSC_{0}_Channel_{1}", chan.PscId, chan.ChannelId)
                    tsm.Size = New System.Drawing.Size(152, 22)
                    tsm.Text = String.Format("PSC({0}) Channel {1}", chan.PscId, chan.ChannelId)
                    tsm.Checked = True
                    AddHandler tsm.Click, AddressOf cc.OnGroupMenuItemClick
                    cc.tsdbGroup.DropDownItems.Add(tsm)
                Next
            End If
        Next

        'sort context menus
        For Each cc As PscChannelControl In channelControls
            ' The upper bound is Count - 1, so an empty drop-down gives menuItems(-1), an empty
            ' array, and the sort and AddRange do nothing.
            Dim menuItems(cc.tsdbGroup.DropDownItems.Count - 1) As ToolStripMenuItem
            cc.tsdbGroup.DropDownItems.CopyTo(menuItems, 0)

            Array.Sort(menuItems, New ChannelComparer())

            cc.tsdbGroup.DropDownItems.Clear()
            cc.tsdbGroup.DropDownItems.AddRange(menuItems)

        Next

    End Sub

    ''' <summary>
    ''' Project1 is given the controllers and every control after each move.
    ''' </summary>
    Private Sub OnChannelMove(ByVal sender As Object, ByVal e As EventArgs)
        Project1.OnUpdateProject(Psc, channelControls)
    End Sub

    ''' <summary>
    ''' Merges another channel into the sender's group. The joined control is looked up by a name
    ''' built from e.ParentObject and e.GroupObject; its channel is taken and the control is
    ''' disposed. If the sender still holds a plain PscChannel, a new peer group is created and
    ''' bound to it; otherwise the channel is added to the existing peer. Both channels' entries in
    ''' the Channels menu are then disabled.
    ''' </summary>
    Private Sub OnChannelGroup(ByVal sender As Object, ByVal e As PscChannelEventArgs)
        Dim ChildPscId As Integer = CInt(e.GroupObject)
        Dim ChannelNum As Integer = CInt(e.ParentObject)

        Dim pscControlName As String = "PscChannelControl" & ChannelNum & ChildPscId
        Dim pc As PscChannel = CType(CType(sender, PscChannelControl).DataSource, PscChannel)
        Dim pcc As PscChannel = Nothing


        ' Exit For is needed because the list is changed inside the For Each; continuing to the
        ' next item would throw.
        For Each c As PscChannelControl In channelControls
            'delete channel corresponding to channel menu item clicked
            If c.Name = pscControlName Then
                pcc = c.DataSource
                channelControls.Remove(c)
                c.Dispose()
                Exit For
            End If
        Next

        'Change Data Binding to child control
        If pc.GetType.Name = "PscChannel" Then
            Dim p As PeerChannel = Psc(pc.PscId).CreatePeerGroup(pc, pcc)
            CType(sender, PscChannelControl).BindChannel(p)
        Else
            Psc(pc.PscId).AddPeerChild(CType(pc, PeerChannel), pcc)
        End If
        UpdateChannelControlGrouping()

        'remove links to channel menu items
        Dim chMenuitems As ToolStripMenuItem = Me.ChannelsToolStripMenuItem
        ' DropDownItems is indexed by position, which matches board id and channel number only
        ' because of the order the menus were built in.
        Dim chItem As ToolStripMenuItem = CType(chMenuitems.DropDownItems(pc.PscId), ToolStripMenuItem)
        CType(chMenuitems.DropDownItems(pcc.PscId), ToolStripMenuItem).DropDownItems(pcc.ChannelId).Enabled = False
        chItem.DropDownItems(pc.ChannelId).Enabled = False

        Project1.OnUpdateProject(Psc, channelControls)

    End Sub

    ''' <summary>
    ''' Any change of channel state is passed to Project1 at once.
    ''' </summary>
    Private Sub OnStateChanged(ByVal sender As Object, ByVal e As EventArgs)
        Project1.OnUpdateProject(Psc, channelControls)
    End Sub

    ''' <summary>
    ''' Splits one channel out of the sender's group. If the peer has no children left, it is
    ''' replaced by a new PscChannel carrying the same seven settings; otherwise the same DataSource
    ''' is bound again. A new control with a fresh channel is then created for the released channel,
    ''' at the default position and with its settings copied, except Inverse, which is set to False.
    ''' </summary>
    Private Sub OnChannelUngroup(ByVal sender As Object, ByVal e As PscChannelEventArgs)
        Dim pcc As PscChannelControl = CType(sender, PscChannelControl)
        Dim pc As PscChannel = pcc.DataSource
        'Change Data Binding to unique control
        If pc.GetType.Name = "PeerChannel" Then
            If CType(pc, PeerChannel).ChildChannels.Count = 0 Then
                Dim newpc As PscChannel = Psc(pc.PscId).CreateNewChannel(pc.ChannelId)
                newpc.Max = pc.Max
                newpc.Min = pc.Min
                newpc.Position = pc.Position
                newpc.Ramp = pc.Ramp
                newpc.Inverse = pc.Inverse
                newpc.Delay = pc.Delay
                newpc.Grouped = pc.Grouped
                pcc.BindChannel(newpc)
            Else
                pcc.BindChannel(pcc.DataSource)
            End If
        End If

        Dim ctrl As PscChannelControl = AddChannelControl(CStr(e.ChannelObject.ChannelId), e.ChannelObject.PscId)
        ' The board comes from e.ChannelObject.PscId and the channel number from
        ' CInt(e.GroupObject).
        CreateChannel(e.ChannelObject.PscId, CInt(e.GroupObject), ctrl)
        With ctrl.DataSource
            .Max = e.ChannelObject.Max
            .Min = e.ChannelObject.Min
            .Position = e.ChannelObject.Position
            .Ramp = e.ChannelObject.Ramp
            .Inverse = False
            .Delay = e.ChannelObject.Delay
            .Grouped = e.ChannelObject.Grouped
        End With
        UpdateChannelControlGrouping()

        'remove links to channel menu items
        Dim chMenuitems As ToolStripMenuItem = Me.ChannelsToolStripMenuItem
        ' The released channel's menu entry is enabled again. The sender's entry is enabled only
        ' if the sender is no longer bound to a PeerChannel.
        Dim chItem As ToolStripMenuItem = CType(chMenuitems.DropDownItems(e.ChannelObject.PscId), ToolStripMenuItem)
        chItem.DropDownItems(e.ChannelObject.ChannelId).Enabled = True
        chItem = CType(chMenuitems.DropDownItems(pc.PscId), ToolStripMenuItem)
        If pcc.DataSource.GetType.Name = "PeerChannel" Then
            chItem.DropDownItems(pc.ChannelId).Enabled = False
        Else
            chItem.DropDownItems(pc.ChannelId).Enabled = True
        End If
        Project1.OnUpdateProject(Psc, channelControls)

    End Sub

    ''' <summary>
    ''' Rebuilds each saved channel: a PscChannel is built from the row's columns, and a control is
    ''' placed at the saved position and bound through the CreateChannel overload. With two child
    ''' rows, the first turns the channel into a peer group through CreatePeerGroup and rebinds it;
    ''' the second finds a PeerChannel and goes through AddPeerChild. An error stops the remaining
    ''' rows, but the grouping is still rebuilt because that call is outside the Try.
    ''' </summary>
    Private Sub Project1_LoadProject(ByVal sender As Object, ByVal e As EventArgs) Handles Project1.LoadProject
        'reanimate channels
        Dim p As Project = DirectCast(sender, Project)
        Dim chan As DataTable = p.PscChannel
        Try
            For Each ch As Project.PscChannelRow In chan.Rows
                Dim pc As New PscChannel(CInt(ch.ChannelId), CInt(ch.PscId), CInt(ch.Max), CInt(ch.Min), CInt(ch.Position), CInt(ch.Ramp), CBool(ch.Inverse), CInt(ch.Delay), CBool(ch.Grouped))
                Dim pcc As PscChannelControl = Me.AddChannelControl(CStr(CInt(ch.ChannelId)), CType(ch.PscId, Integer), New Point(CInt(ch.LocationX), CInt(ch.LocationY)))
                CreateChannel(CType(ch.PscId, Integer), pc, pcc)
                Dim chc As Project.PscChildChannelRow()
                chc = ch.GetPscChildChannelRows
                If chc.Length > 0 Then
                    For Each cC As Project.PscChildChannelRow In chc
                        Dim ccPsc As New PscChannel(CInt(cC.ChannelId), CInt(cC.PscId), CInt(cC.Max), CInt(cC.Min), CInt(cC.Position), CInt(cC.Ramp), CBool(cC.Inverse), CInt(cC.Delay), CBool(cC.Grouped))
                        If pcc.DataSource.GetType.Name = "PeerChannel" Then
                            Psc(CInt(ch.PscId)).AddPeerChild(CType(pcc.DataSource, PeerChannel), ccPsc)
                        Else
                            pcc.BindChannel(Psc(CInt(ch.PscId)).CreatePeerGroup(pc, ccPsc))
                        End If
                        ' Child channels are marked checked and disabled, so they cannot be
                        ' toggled on their own while grouped.
                        With CType(CType(Me.ChannelsToolStripMenuItem.DropDownItems(CInt(ch.PscId)), ToolStripMenuItem).DropDownItems(CInt(cC.ChannelId)), ToolStripMenuItem)
                            .Checked = True
                            .Enabled = False
                        End With
                    Next
                End If

                ' The parent is always checked; it is disabled only when it ended up as a peer
                ' group.
                With CType(CType(Me.ChannelsToolStripMenuItem.DropDownItems(CInt(ch.PscId)), ToolStripMenuItem).DropDownItems(CInt(ch.ChannelId)), ToolStripMenuItem)
                    .Checked = True
                    If pcc.DataSource.GetType.Name = "PeerChannel" Then
                        .Enabled = False
                    Else
                        .Enabled = True
                    End If
                End With

            Next
        Catch ex As Exception
            MessageBox.Show("Error loading project file!" & Chr(13) & Chr(10) & ex.ToString)
        End Try
        UpdateChannelControlGrouping()
    End Sub

    ''' <summary>
    ''' A Baud of "2400" selects N2400; any other text, including empty, selects N38k4. Each row's
    ''' PscId is used as the index into Psc.
    ''' </summary>
    Private Sub SetPscBaud(ByVal proj As Project.PscDataTable)
        For Each psc_row As Project.PscRow In proj
            If psc_row.Baud = "2400" Then
                Me.Psc(CInt(psc_row.PscId)).SetBaud(ParallaxServoController.BaudRate.N2400)
            Else
                Me.Psc(CInt(psc_row.PscId)).SetBaud(ParallaxServoController.BaudRate.N38k4)
            End If
        Next
    End Sub

#Region "Record Edit Butons"

    ''' <summary>
    ''' Records every channel whose control is Changed, clearing the flag as it goes, as one new
    ''' record with the given delay. If nothing changed, no record is added.
    ''' </summary>
    Private Sub Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddButton.Click
        Dim cc As New List(Of PscChannel)
        If Not SequenceDelayIsNumber() Then Return
        ' Both IIf arguments are plain values here, and CInt converts the chosen one afterwards,
        ' so "" gives 1 and "1000" gives 1000.
        Dim dSec As Integer = CInt(IIf(txtSequenceDelay.Text = "", 1, txtSequenceDelay.Text))
        Dim changed As Boolean = False
        For Each c As PscChannelControl In channelControls
            If c.Changed Then
                cc.Add(c.DataSource)
                c.Changed = False
                changed = True
            End If
        Next
        If changed Then
            Sequence1.Add(dSec, cc)
        End If
    End Sub

    ''' <summary>
    ''' Rewrites an existing record with the changed channels. The selector is 1-based, so entering
    ''' 3 updates index 2. Non-numeric selector text throws in CInt and lands in the Catch, which
    ''' asks for a record number.
    ''' </summary>
    Private Sub Update_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateButton.Click
        If Not SequenceDelayIsNumber() Then Return
        Dim dSec As Integer = CInt(IIf(txtSequenceDelay.Text = "", 1, txtSequenceDelay.Text))
        Try
            Dim cc As List(Of PscChannel) = GetPscChannelsFromControls()
            If cc.Count > 0 Then
                Sequence1.Update(CInt(txtSequenceSelector.Text) - 1, dSec, cc)
            End If
        Catch ex As Exception
            MessageBox.Show("Enter a record number!")
            txtSequenceSelector.Focus()
        End Try
    End Sub

    Private Sub Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click
        Try
            ' IIf evaluates both branches, so CInt of the text runs even when the text is empty;
            ' empty or non-numeric text throws and reaches the Catch. Numeric text is passed to
            ' Delete as typed.
            Dim rec As Integer = CInt(IIf(txtSequenceSelector.Text.Length > 0, CInt(txtSequenceSelector.Text), 0))
            Sequence1.Delete(rec)
        Catch ex As Exception
            MessageBox.Show("Enter a record number!")
            txtSequenceSelector.Focus()
        End Try
    End Sub

#End Region

#Region "Backround Worker"

    ''' <summary>
    ''' Acts as a toggle. While the worker is busy, a click only asks it to stop. Otherwise the
    ''' button image is turned 90 degrees as a running mark, and RunWorkerCompleted turns it back by
    ''' 270 degrees.
    ''' </summary>
    Private Sub Run_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RunButton.Click
        Try
            If BackgroundWorker1.IsBusy Then
                BackgroundWorker1.CancelAsync()
                Return
            End If
            RunButton.Image.RotateFlip(System.Drawing.RotateFlipType.Rotate90FlipNone)
            ' The worker gets the selection and the controls as they are now, read on this thread.
            BackgroundWorker1.RunWorkerAsync(New Object() {txtSequenceSelector.Text, channelControls.ToArray()})
        Catch ax As ArgumentOutOfRangeException
            MessageBox.Show("Sequence / Project mismatch.")
        Catch ex As Exception
            MessageBox.Show("Error Executing sequence.")
        End Try
    End Sub

    ''' <summary>
    ''' A 90-degree turn followed by a 270-degree turn adds up to 360, which brings the image back
    ''' to where it started.
    ''' </summary>
    Private Sub RunButtonFlipper(ByVal proc As Boolean)

        If proc Then
            RunButton.Image.RotateFlip(System.Drawing.RotateFlipType.Rotate90FlipNone)
        Else
            RunButton.Image.RotateFlip(System.Drawing.RotateFlipType.Rotate270FlipNone)
        End If
        SequenceToolStrip.Update()


    End Sub

    ''' <summary>
    ''' An empty delay box counts as 1; any other text must be numeric, or the user is asked for a
    ''' delay.
    ''' </summary>
    Private Function SequenceDelayIsNumber() As Boolean
        ' IsNumeric also accepts decimals: "1.5" passes, and the CInt in the callers turns it into
        ' 2.
        If txtSequenceDelay.Text <> "" AndAlso Not IsNumeric(txtSequenceDelay.Text) Then
            MessageBox.Show("Enter a delay!")
            txtSequenceDelay.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns only the channels whose controls were flagged Changed, clearing each flag as it
    ''' collects, so a second call right after returns an empty list.
    ''' </summary>
    Private Function GetPscChannelsFromControls() As List(Of PscChannel)
        Dim cc As New List(Of PscChannel)
        For Each pc As PscChannelControl In channelControls
            If pc.Changed Then
                cc.Add(pc.DataSource)
                pc.Changed = False
            End If
        Next
        Return cc
    End Function

#End Region

    ''' <summary>
    ''' During a run this is raised on the worker, so it is passed to the window's thread before the
    ''' delay box is written.
    ''' </summary>
    Private Sub Sequence1_RecordChanged(ByVal sender As Object, ByVal e As SequenceEventArgs) Handles Sequence1.RecordChanged
        If InvokeRequired Then
            Invoke(New RecordSetEventHandler(AddressOf Sequence1_RecordChanged), sender, e)
            Return
        End If
        txtSequenceDelay.Text = CStr(e.SequenceDelay)
    End Sub

    ''' <summary>
    ''' Sorts by the first column, the sequence id that HighLightRow matches on.
    ''' </summary>
    Private Sub Sequence1_SortGrid(ByVal sender As Object, ByVal e As EventArgs) Handles Sequence1.SortGrid
        DataGridView1.Sort(DataGridView1.Columns.Item(0), System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    ''' <summary>
    ''' After confirmation, disposes every channel control, closes the ports, searches again and
    ''' rebuilds both menus from the new controller list, with the same half-second pause as at
    ''' startup.
    ''' </summary>
    Private Sub ResetToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResetToolStripMenuItem.Click
        If MessageBox.Show(String.Format("This action with reestablish PSC connections and remove connectivity to all PSC channels!{0}{0}Are you sure?", vbCrLf), "Reset", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then
            Try
                For Each pcc As PscChannelControl In channelControls
                    pcc.Dispose()
                Next
                channelControls.Clear()
                CleanUp()
                GetPSC()
                'Eliminate PSC startup jerk
                System.Threading.Thread.Sleep(500)
                If Psc.Count > 0 Then
                    AddPscToChannelMenuItems(Psc)
                    AddPscBaudToPscMenuItems(Psc)
                End If
            Catch ue As UnauthorizedAccessException
                MessageBox.Show("Unexpected Serial port disconnection")
            Catch ex As Exception
                MessageBox.Show("Error finding PSC")
            End Try

        End If
    End Sub

#Region "Open Save Files Project Menus"

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenProject()
    End Sub

    ''' <summary>
    ''' Clears all controls, every board's channels and the Channels menu before the dialog is
    ''' shown, so cancelling the dialog still leaves an empty layout. The file is loaded only when
    ''' at least one controller is present.
    ''' </summary>
    Private Sub OpenProject()
        For Each pcc As PscChannelControl In channelControls
            pcc.Dispose()
        Next
        channelControls.Clear()
        ' The boards' channels and the Channels menu checks go with the controls.
        For Each p As ParallaxServoController In Psc
            p.Channel.Clear()
        Next
        AddPscToChannelMenuItems(Psc)

        ' The folder is <ApplicationData>\<CompanyName>\<ProductName>; CreateDirectory does
        ' nothing if the folder already exists.
        Dim xmlDir As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.CompanyName)
        xmlDir = System.IO.Path.Combine(xmlDir, Application.ProductName)
        System.IO.Directory.CreateDirectory(xmlDir)
        OpenFileDialog1.InitialDirectory = xmlDir

        Try
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If Psc.Count > 0 Then
                    Project1.LoadXmlData(OpenFileDialog1.FileName)
                Else
                    MessageBox.Show("Error opening file!" & Chr(13) & Chr(10) & "No PSC found - check your connections")
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error opening file!" & Chr(13) & Chr(10) & "Possible cause - no PSC found")
        End Try
    End Sub

    ''' <summary>
    ''' Loads a project from the given path after disposing the current controls.
    ''' </summary>
    Private Sub OpenProject(ByVal str As String)
        For Each pcc As PscChannelControl In channelControls
            pcc.Dispose()
        Next
        Project1.LoadXmlData(str)
    End Sub

    Private Sub OpenSequenceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenSequence()
    End Sub

    ''' <summary>
    ''' Loads a sequence file, starting the dialog in the same per-user folder as projects.
    ''' </summary>
    Private Sub OpenSequence()
        Dim xmlDir As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.CompanyName)
        xmlDir = System.IO.Path.Combine(xmlDir, Application.ProductName)
        System.IO.Directory.CreateDirectory(xmlDir)
        OpenFileDialog1.InitialDirectory = xmlDir
        Try
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Sequence1.LoadXmlData(OpenFileDialog1.FileName)
            End If

        Catch ex As Exception
            MessageBox.Show("Error saving file!")
        End Try
    End Sub

    Private Sub OpenSequence(ByVal str As String)
        Sequence1.LoadXmlData(str)
    End Sub

#End Region

    ''' <summary>
    ''' The worker reads this check after every pass, so toggling it during a run takes effect at
    ''' the end of the current pass.
    ''' </summary>
    Private Sub RepeatToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim itm As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        If itm.Checked Then
            itm.Checked = False
        Else
            itm.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Plays the sequence until cancellation is pending. A result of 1 or an unchecked Repeat item
    ''' calls CancelAsync, so with Repeat off exactly one pass runs. Because every stop goes through
    ''' CancelAsync, including a normal end, e.Cancel is set and the run is always reported as
    ''' cancelled.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Argument(0) is the selector text read on the window's thread; empty text stays empty.
        Dim recordNum As String = CStr(IIf(e.Argument(0).Length > 0, e.Argument(0), String.Empty))
        Dim pcc As New List(Of PscChannel)
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        Try
            ' Argument(1) is the control array taken when Run was clicked, so controls added
            ' during the run are not played.
            For Each c As PscChannelControl In e.Argument(1)
                pcc.Add(c.DataSource)
            Next
            ' BackgroundWorker1 and worker are the same object here, because this handler belongs
            ' to BackgroundWorker1.
            While BackgroundWorker1.CancellationPending <> True
                e.Result = Sequence1.ExecuteSequence(recordNum, pcc, worker)
                If e.Result = 1 Then
                    worker.CancelAsync()
                End If
                If Not RepeatToolStripMenuItem.Checked Then
                    worker.CancelAsync()
                End If
            End While
            If worker.CancellationPending Then
                e.Cancel = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If e.Cancelled Then
        ElseIf e.Error IsNot Nothing Then
        End If
        ' Undoes the 90-degree turn from Run_Click.
        RunButton.Image.RotateFlip(System.Drawing.RotateFlipType.Rotate270FlipNone)
        Me.RunButton.Select()
        ' Clears every Changed flag, so edits made during the run are not picked up by the next
        ' Add or Update.
        For Each c As PscChannelControl In channelControls
            c.Changed = False
        Next
    End Sub

#Region "Sequence Menu"

    ''' <summary>
    ''' Asks a running worker to stop before the sequence is cleared and reset.
    ''' </summary>
    Private Sub ClearToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearToolStripMenuItem.Click
        If BackgroundWorker1.IsBusy Then
            BackgroundWorker1.CancelAsync()
        End If
        Sequence1.Clear()
        Sequence1.Reset()
    End Sub

#Region "Open Menu"

    Private Sub ProjectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ProjectToolStripMenuItem.Click
        OpenProject()
    End Sub

    Private Sub SequenceToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SequenceToolStripMenuItem1.Click
        OpenSequence()
    End Sub

#End Region

#Region "Save Menu"

    Private Sub ProjectToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ProjectToolStripMenuItem1.Click

        Dim xmlDir As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.CompanyName)
        xmlDir = System.IO.Path.Combine(xmlDir, Application.ProductName)
        System.IO.Directory.CreateDirectory(xmlDir)
        SaveFileDialog1.InitialDirectory = xmlDir

        SaveFileDialog1.Filter = "XML files|*.xml"
        SaveFileDialog1.FileName = "*.xml"
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' InStr finds ".xml" anywhere in the name, so "arm" is saved as "arm.xml" while
            ' "arm.xml.bak" is kept as given.
            If InStr(SaveFileDialog1.FileName, ".xml") <> 0 Then
                Project1.WriteToFile(SaveFileDialog1.FileName)
            Else
                Project1.WriteToFile(SaveFileDialog1.FileName & ".xml")
            End If

        End If
    End Sub

    Private Sub SequenceToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SequenceToolStripMenuItem2.Click

        Dim xmlDir As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.CompanyName)
        xmlDir = System.IO.Path.Combine(xmlDir, Application.ProductName)
        System.IO.Directory.CreateDirectory(xmlDir)
        SaveFileDialog1.InitialDirectory = xmlDir

        SaveFileDialog1.Filter = "XML files|*.xml"
        SaveFileDialog1.FileName = "*.xml"
        ' Same extension rule as project saving: ".xml" is appended only when it appears nowhere
        ' in the chosen name.
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If InStr(SaveFileDialog1.FileName, ".xml") <> 0 Then
                Sequence1.WriteToFile(SaveFileDialog1.FileName)
            Else
                Sequence1.WriteToFile(SaveFileDialog1.FileName & ".xml")
            End If

        End If
    End Sub


#End Region

#Region "Export Menu"

    Private Sub ExportToSTAMPToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToSTAMPToolStripMenuItem1.Click
        Dim recordNum As String = CStr(IIf(txtSequenceSelector.Text.Length > 0, txtSequenceSelector.Text, String.Empty))
        Dim pcc As New List(Of PscChannel)
        Dim et As ExportToStamp
        Try


            ' The export is built from the selected record and every current control before the
            ' dialog opens, so a build error is shown even if the user would have cancelled.
            et = Sequence1.ExecuteEepromExport(recordNum, channelControls)

            Dim xmlDir As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Application.CompanyName)
            xmlDir = System.IO.Path.Combine(xmlDir, Application.ProductName)
            System.IO.Directory.CreateDirectory(xmlDir)
            SaveFileDialog1.InitialDirectory = xmlDir

            SaveFileDialog1.Filter = "STAMP files|*.bs2"
            SaveFileDialog1.FileName = "*.bs2"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' ".bs2" is appended unless it already appears somewhere in the name.
                If InStr(SaveFileDialog1.FileName, ".bs2") <> 0 Then
                    et.CreateExport(SaveFileDialog1.FileName)
                Else
                    et.CreateExport(SaveFileDialog1.FileName & ".bs2")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

#End Region

#End Region

#Region "Sort Channel Menu"

    ''' <summary>
    ''' Orders group drop-down items by board and then by channel, using the numbers in their
    ''' "PSC_&lt;board&gt;_Channel_&lt;channel&gt;" names.
    ''' </summary>
    Private Class ChannelComparer
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
          Implements System.Collections.IComparer.Compare

            Dim xIndex As String = CType(x, ToolStripMenuItem).Name
            Dim yIndex As String = CType(y, ToolStripMenuItem).Name
            ' A board has 32 channels, so the sort key board * 32 + channel orders by board and
            ' then by channel: "PSC_1_Channel_3" gives 35.
            xIndex = CInt(xIndex.Split("_"c)(1)) * 32 + CInt(xIndex.Split("_"c)(3))
            yIndex = CInt(yIndex.Split("_"c)(1)) * 32 + CInt(yIndex.Split("_"c)(3))
            ' The difference of the two keys is negative when x comes first, zero when both name
            ' the same channel, and positive otherwise.
            Return CType(xIndex, Integer) - CType(yIndex, Integer)
        End Function
    End Class

#End Region


End Class
