' A Windows Forms window that finds servo controller boards at startup, opens their serial ports
' and builds two menus per board: one to pick channels and one to pick the baud rate. Checking a
' channel adds a PscChannelControl to the left panel and binds it to a channel the board creates.
' Grouping merges controls into a PeerChannel, and ungrouping splits them apart again; both
' rebuild every control's group dropdown. Psc and channelControls are the shared state, and
' handlers index Psc with board ids parsed back out of menu item names. Add, Update and Run feed
' changed channels to Sequence1, which replays them on a BackgroundWorker, while Project1 is
' refreshed after every move, state change, group or ungroup so it can be saved or loaded.
Imports VelleRo.BuisnessLogicLayer
Imports System.IO

Public Class ControlForm

#Region "fields"

  ''' <summary>
  ''' Controllers from the last search, replaced by GetPSC on Reset. Board ids taken from menu
  ''' names, controls and project rows are used directly as indexes into this list.
  ''' </summary>
  Private Psc As List(Of ParallaxServoController) = Nothing
  Private ICh As IChannel = Nothing
  ''' <summary>
  ''' One entry per channel control on the panel. AddChannelControl adds to it; unchecking,
  ''' grouping, Reset and OpenProject remove from it. It is handed to Project1 and, as an array, to
  ''' the worker.
  ''' </summary>
  Private channelControls As New List(Of PscChannelControl)
  Public Delegate Sub SetHighLightCallback(ByVal [bool] As Boolean, ByVal i As Integer)

#End Region


#Region "constructor"

  ''' <summary>
  ''' The board search runs first, so the menus can be built from whatever boards it finds.
  ''' </summary>
  Public Sub New()

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    GetPSC()
    System.Threading.Thread.Sleep(500)

    ' With no board found, the Channels and PSC menus keep their designer items and the delay box
    ' is not filled.
    If Psc.Count > 0 Then
      AddPscToChannelMenuItems(Psc)
      AddPscBaudToPscMenuItems(Psc)
      Me.txtSequenceDelay.Text = "1000"

    End If

  End Sub

#End Region

  Private Sub OpenDefaultProject()

  End Sub

  ''' <summary>
  ''' Searching runs on the UI thread and blocks it, so StatusStrip1.Update forces the label to
  ''' repaint before and after the search. Ports are opened only when at least one board is found.
  ''' </summary>
  Private Sub GetPSC()
    Me.lblComPort.Text = "Searching..."
    Me.StatusStrip1.Update()

    Psc = ParallaxServoControllerFactory.GetPSCs()

    If Psc.Count > 0 Then
      Me.lblComPort.Text = OpenPscPorts()
    Else
      Me.lblComPort.Text = " PSC Not Found!"
    End If
    Me.StatusStrip1.Update()
  End Sub

  ''' <summary>
  ''' Opens every port and joins each controller's ToString with no separator; the result becomes
  ''' the status label text. str starts as Nothing, which &amp;= treats as an empty string.
  ''' </summary>
  Private Function OpenPscPorts() As String
    Dim str As String = Nothing
    For Each controller As ParallaxServoController In Psc
      controller.OpenSerialPort()
      str &= controller.ToString()
    Next
    Return str
  End Function


  ''' <summary>
  ''' The control must already be on the panel; it is bound to the board's new channel and brought
  ''' to the front, because new controls all start at the same spot. Any failure, such as a pscId
  ''' beyond the end of Psc, ends in a message box and is not raised.
  ''' </summary>
  Private Sub CreateChannel(ByVal pscId As Integer, ByVal channelNumber As Integer, ByVal chControl As PscChannelControl)
    Try
      If Psc IsNot Nothing Then
        Dim ch As PscChannel = Psc(pscId).CreateNewChannel(channelNumber)
        chControl.BindChannel(ch)
        chControl.BringToFront()
      End If
    Catch ex As Exception
      MessageBox.Show("Error creating channel object " + chControl.ToString())
    End Try
  End Sub

  ''' <summary>
  ''' Used when loading a project: the board returns the channel it keeps for the given object, and
  ''' that result, not the argument, is bound to the control.
  ''' </summary>
  Private Sub CreateChannel(ByVal pscId As Integer, ByVal channel As PscChannel, ByVal chControl As PscChannelControl)
    Try
      If Psc IsNot Nothing Then
        channel = Psc(pscId).CreateNewChannel(channel)
        chControl.BindChannel(channel)
        chControl.BringToFront()
      End If
    Catch ex As Exception
      MessageBox.Show("Error creating channel object " + chControl.ToString())
    End Try
  End Sub

  ''' <summary>
  ''' Closes only the ports that report open. It runs when the form closes and before rediscovery in
  ''' Reset. A port lost while open surfaces as UnauthorizedAccessException and gets its own
  ''' message.
  ''' </summary>
  Private Sub CleanUp()
    Me.lblComPort.Text = "Closing..."
    Me.StatusStrip1.Update()
    System.Threading.Thread.Sleep(500)
    Try
      If Psc.Count() > 0 Then
        For Each controller As ParallaxServoController In Psc
          If controller.IsSerialPortOpen() Then
            controller.CloseSerialPort()
          End If
        Next
      End If
    Catch ex As UnauthorizedAccessException
      MessageBox.Show("Unexpected Serial port disconnection")
    Catch ex As Exception
      MessageBox.Show("Unexpected error in CleanUp")
    End Try
  End Sub

  Private Sub ArmForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    CleanUp()
  End Sub

  ''' <summary>
  ''' Selects every grid row whose first cell equals the event's sequence id and clears the
  ''' selection on all others. The first column is also the one SortGrid sorts by.
  ''' </summary>
  Private Sub Sequence1_HighLightRow(ByVal sender As Object, ByVal e As SequenceEventArgs) Handles Sequence1.HighLightRow
    ' During a run this is raised on the worker; the grid is changed on the window's own thread.
    If InvokeRequired Then
      Invoke(New RecordSetEventHandler(AddressOf Sequence1_HighLightRow), sender, e)
      Return
    End If
    Dim i As Integer = 0

    Dim row As DataGridViewRow
    For i = 0 To Me.DataGridView1.RowCount - 1
      row = DataGridView1.Rows(i)
      If row.Cells(0).Value = e.SequenceId Then
        row.Selected = True
      Else
        row.Selected = False
      End If
    Next
  End Sub

  ''' <summary>
  ''' The sender must be a Sequence. The grid is rebound to its JointPositions each time the
  ''' sequence changes.
  ''' </summary>
  Private Sub Sequence1_SequenceChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Sequence1.SequenceChanged
    Dim seq As Sequence = CType(sender, Sequence)
    Me.DataGridView1.DataSource = seq.JointPositions
  End Sub
#Region "PSC Channel Control Menu Items"
  ''' <summary>
  ''' Clears the Channels menu and adds one item per board, named "PSC_&lt;Id&gt;", each with its
  ''' own channel submenu. The position of a board's item in this menu is later used as its id by
  ''' OnChannelGroup, OnChannelUngroup and project loading.
  ''' </summary>
  Private Sub AddPscToChannelMenuItems(ByVal pscs As List(Of ParallaxServoController))
    Dim item As ToolStripMenuItem = Nothing
    ChannelsToolStripMenuItem.DropDownItems.Clear()
    For Each controller As ParallaxServoController In pscs
      item = New ToolStripMenuItem()
      item.Name = "PSC_" & controller.Id
      item.Size = New System.Drawing.Size(152, 22)
      item.Text = "PSC (" & controller.Id & ")"
      ChannelsToolStripMenuItem.DropDownItems.Add(item)
      AddChannelMenuItems(item)
    Next
  End Sub


  ''' <summary>
  ''' Channel items are named "Channel_&lt;n&gt;_PSC_&lt;board&gt;", so splitting on "_" puts the
  ''' channel at index 1 and the board at index 3. For example, channel 5 on board 1 gives
  ''' "Channel_5_PSC_1". The item at position n is channel n.
  ''' </summary>
  Private Sub AddChannelMenuItems(ByVal pscItem As ToolStripMenuItem)
    Dim item As ToolStripMenuItem = Nothing
    For Id As Integer = 0 To ParallaxServoController.NumberOfChannels.Networked - 1
      item = New ToolStripMenuItem()
      item.Name = "Channel_" & Id & "_" & pscItem.Name
      item.Size = New System.Drawing.Size(152, 22)
      item.Text = "Channel " & Id
      AddHandler item.Click, AddressOf OnChannelMenuItemClick
      pscItem.DropDownItems.Add(item)
    Next
  End Sub

  ''' <summary>
  ''' Toggles the item's check state. Unchecking removes the control and its channel. Checking first
  ''' adds the control and then creates and binds the channel, because CreateChannel needs the
  ''' control to exist. Both paths rebuild the group dropdowns.
  ''' </summary>
  Private Sub OnChannelMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
    Dim mItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
    Dim values As String() = Split(mItem.Name, "_")
    ' The string parts become Integers by implicit conversion, so a non-numeric part would throw
    ' here.
    Dim channelNum As Integer = values(1)
    Dim pscNum As Integer = values(3)

    If mItem.Checked Then
      mItem.Checked = False
      RemoveChannelControl(pscNum, channelNum)
    Else
      mItem.Checked = True
      Dim newChan As PscChannelControl = AddChannelControl(channelNum, pscNum)
      CreateChannel(pscNum, channelNum, newChan)
    End If
    Me.UpdateChannelControlGrouping()
  End Sub

  ''' <summary>
  ''' Rebuilds the PSC menu from scratch: one item per board with N2400 and N38k4 subitems. It runs
  ''' again after every baud change, so the checks always follow each controller's Baud.
  ''' </summary>
  Private Sub AddPscBaudToPscMenuItems(ByVal pscs As List(Of ParallaxServoController))
    Dim item As ToolStripMenuItem = Nothing
    PSCToolStripMenuItem.DropDownItems.Clear()
    For Each controller As ParallaxServoController In pscs
      item = New ToolStripMenuItem()
      item.Name = "PSC_" & controller.Id
      item.Size = New System.Drawing.Size(152, 22)
      item.Text = "PSC (" & controller.Id & ")"
      PSCToolStripMenuItem.DropDownItems.Add(item)
      AddBaudMenuItems(item, controller)
    Next
  End Sub

  ''' <summary>
  ''' Subitem names are "&lt;rate&gt;_PSC_&lt;Id&gt;", for example "N38k4_PSC_1", which
  ''' OnBaudMenuItemClick splits to find the board at index 2. An item is checked only when the
  ''' controller's Baud equals that rate.
  ''' </summary>
  Private Sub AddBaudMenuItems(ByVal pscItem As ToolStripMenuItem, ByVal controller As ParallaxServoController)
    Dim item As ToolStripMenuItem = Nothing

    pscItem.DropDownItems.Clear()
    item = New ToolStripMenuItem()
    item.Name = "N2400_" & pscItem.Name
    item.Size = New System.Drawing.Size(152, 22)
    item.Text = "N2400"
    If controller.Baud = ParallaxServoController.BaudRate.N2400 Then
      item.Checked = True
    Else
      item.Checked = False
    End If
    AddHandler item.Click, AddressOf OnBaudMenuItemClick
    pscItem.DropDownItems.Add(item)

    item = New ToolStripMenuItem()
    item.Name = "N38k4_" & pscItem.Name
    item.Size = New System.Drawing.Size(152, 22)
    item.Text = "N38k4"
    If controller.Baud = ParallaxServoController.BaudRate.N38k4 Then
      item.Checked = True
    Else
      item.Checked = False
    End If
    AddHandler item.Click, AddressOf OnBaudMenuItemClick
    pscItem.DropDownItems.Add(item)
  End Sub

  ''' <summary>
  ''' Clicking the rate that is already checked leaves the baud unchanged. Clicking the other rate
  ''' flips the board between the two, which amounts to picking the clicked rate. The menu and
  ''' status label are then rebuilt from all controllers.
  ''' </summary>
  Private Sub OnBaudMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
    Dim mItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
    Dim values As String() = Split(mItem.Name, "_")
    Dim baudSpeed As String = values(0)
    Dim pscNum As Integer = values(2)

    If Not mItem.Checked Then
      If Psc(pscNum).Baud = ParallaxServoController.BaudRate.N38k4 Then
        Psc(pscNum).SetBaud(ParallaxServoController.BaudRate.N2400)
      Else
        Psc(pscNum).SetBaud(ParallaxServoController.BaudRate.N38k4)
      End If
    End If
    AddPscBaudToPscMenuItems(Psc)

    Dim str As String = Nothing
    For Each controller As ParallaxServoController In Psc
      str &= controller.ToString()
    Next

    Me.lblComPort.Text = str
    Me.StatusStrip1.Update()

  End Sub

  ''' <summary>
  ''' The name is built the same way AddChannelControl builds it: board then channel, appended to
  ''' "PscChannelControl". The loop keeps the last match. After the control is removed and disposed,
  ''' its channel object is also taken out of the board's Channel collection.
  ''' </summary>
  Private Sub RemoveChannelControl(ByVal pscNum As String, ByVal channelNum As String)
    Dim strFind As String = "PscChannelControl" + pscNum + channelNum
    Dim foundControl As PscChannelControl = Nothing
    Dim c As PscChannel = Nothing

    If Psc IsNot Nothing Then

      For Each chnCtrl As PscChannelControl In channelControls
        If chnCtrl.Name = strFind Then
          foundControl = chnCtrl
          c = chnCtrl.DataSource
        End If
      Next
    End If

    'remove control
    channelControls.Remove(foundControl)
    foundControl.Dispose()

    'remove channel object
    Psc(pscNum).Channel.Remove(c)

  End Sub

  ''' <summary>
  ''' Creates a control at a fixed point (150,150) and registers it both in channelControls and on
  ''' the panel. Changed starts False, so Add and Update ignore it until the user alters it. Moves
  ''' and state changes refresh Project1, while Group and UnGroup go to the grouping handlers.
  ''' </summary>
  Private Function AddChannelControl(ByVal channelNum As String, ByVal pscNum As Integer) As PscChannelControl
    Dim chnCtrl As New PscChannelControl()
    chnCtrl.Changed = False
    chnCtrl.Location = New Point(150, 150)
    chnCtrl.Name = "PscChannelControl" & pscNum & channelNum
    chnCtrl.Padding = New System.Windows.Forms.Padding(1)
    chnCtrl.Size = New System.Drawing.Size(166, 124)
    chnCtrl.TabIndex = 1
    channelControls.Add(chnCtrl)
    Me.SplitContainer1.Panel1.Controls.Add(chnCtrl)

    AddHandler chnCtrl.ControlMoved, AddressOf OnChannelMove
    AddHandler chnCtrl.Group, AddressOf OnChannelGroup
    AddHandler chnCtrl.UnGroup, AddressOf OnChannelUngroup
    AddHandler chnCtrl.StateChanged, AddressOf OnStateChanged

    Return chnCtrl

  End Function

  ''' <summary>
  ''' Same as the overload above, but with a caller-given location and a width of 144 instead of
  ''' 166. Project loading uses it to restore saved positions.
  ''' </summary>
  Private Function AddChannelControl(ByVal channelNum As String, ByVal pscNum As Integer, ByVal location As Point) As PscChannelControl

    Dim chnCtrl As New PscChannelControl()
    chnCtrl.Changed = False
    chnCtrl.Location = New Point(location.X, location.Y)
    chnCtrl.Name = "PscChannelControl" & pscNum & channelNum
    chnCtrl.Padding = New System.Windows.Forms.Padding(1)
    chnCtrl.Size = New System.Drawing.Size(144, 124)
    chnCtrl.TabIndex = 1
    channelControls.Add(chnCtrl)
    Me.SplitContainer1.Panel1.Controls.Add(chnCtrl)

    AddHandler chnCtrl.ControlMoved, AddressOf OnChannelMove
    AddHandler chnCtrl.Group, AddressOf OnChannelGroup
    AddHandler chnCtrl.UnGroup, AddressOf OnChannelUngroup
    AddHandler chnCtrl.StateChanged, AddressOf OnStateChanged

    Return chnCtrl

  End Function

  ''' <summary>
  ''' Rebuilds every control's group dropdown in four passes: collect plain channels, offer each
  ''' control every other plain channel, list a peer group's children as checked items, then sort.
  ''' Example: plain controls for board 0 channels 2 and 4 each get one item naming the other.
  ''' </summary>
  Private Sub UpdateChannelControlGrouping()

    Dim pscItem As ToolStripMenuItem = Nothing

    Dim channels As New List(Of String)

    'gather group dropdown subitems
    For Each ctrl As PscChannelControl In channelControls
      'Deletegroup dropdown subitems
      ctrl.tsdbGroup.DropDownItems.Clear()
      Debug.WriteLine(ctrl.DataSource.GetType().Name())
      ' The runtime type name is compared, so only controls bound to a plain PscChannel are
      ' offered for grouping; PeerChannel controls are left out.
      If ctrl.DataSource.GetType().Name() = "PscChannel" Then
        'push in add group menu items
        channels.Add(ctrl.DataSource.PscId & "_" & ctrl.ChannelId)
      End If
    Next

    'populate channels that can be grouped
    For Each ctrl As PscChannelControl In channelControls
      'Delete&Recreate groupdropdown subitems

      For Each key As String In channels
        ' A control never offers itself; its own "board_channel" key is skipped.
        If Not (ctrl.DataSource.PscId & "_" & ctrl.ChannelId) = key Then
          Dim idList() As String = Split(key, "_"c)
          pscItem = New ToolStripMenuItem()
          ' Item names are "PSC_<board>_Channel_<channel>", the format ChannelComparer splits and
          ' OnChannelGroup reads at positions 1 and 3.
          pscItem.Name = String.Format("PSC_{0}_Channel_{1}", idList(0), idList(1))
          pscItem.Size = New System.Drawing.Size(152, 22)
          pscItem.Text = String.Format("PSC({0}) Channel {1}", idList(0), idList(1))
          ctrl.tsdbGroup.DropDownItems.Add(pscItem)
          AddHandler pscItem.Click, AddressOf ctrl.OnGroupMenuItemClick
        End If
      Next
      'add group drop down
    Next

    'check if a control was grouped (deleted) 
    For Each ctrl As PscChannelControl In channelControls
      ' Peer controls list their child channels as checked items, which the control's own group
      ' handler receives when clicked.
      If ctrl.DataSource.GetType().Name = "PeerChannel" Then
        Dim pC As PeerChannel = CType(ctrl.DataSource, PeerChannel)
        Dim pscI As ToolStripMenuItem = Nothing
        For Each pCc As PeerChannel In pC.ChildChannels
          pscI = New ToolStripMenuItem()
          pscI.Name = String.Format("PSC_{0}_Channel_{1}", pCc.PscId, pCc.ChannelId)
          pscI.Size = New System.Drawing.Size(152, 22)
          pscI.Text = String.Format("PSC({0}) Channel {1}", pCc.PscId, pCc.ChannelId)
          pscI.Checked = True
          AddHandler pscI.Click, AddressOf ctrl.OnGroupMenuItemClick
          ctrl.tsdbGroup.DropDownItems.Add(pscI)
        Next
      End If
    Next

    'resort each 
    For Each ctrl As PscChannelControl In channelControls
      ' The array is sized Count - 1, so a control with no items gets an empty array and is left
      ' empty after the sort.
      Dim itemArray(ctrl.tsdbGroup.DropDownItems.Count - 1) As ToolStripMenuItem
      ctrl.tsdbGroup.DropDownItems.CopyTo(itemArray, 0)
      Array.Sort(itemArray, New ChannelComparer())
      ctrl.tsdbGroup.DropDownItems.Clear()
      ctrl.tsdbGroup.DropDownItems.AddRange(itemArray)
    Next

  End Sub

  ''' <summary>
  ''' Any move refreshes the project snapshot, so saved locations match the screen.
  ''' </summary>
  Private Sub OnChannelMove(ByVal sender As Object, ByVal e As EventArgs)
    Me.Project1.OnUpdateProject(Psc, channelControls)
  End Sub

  ''' <summary>
  ''' e.Item(1) and e.Item(3) are read as board and channel, the positions the group item names hold
  ''' them in. The target control is removed and its channel merged into the sender's: a plain
  ''' sender becomes a new peer group, while a peer sender gains one more child.
  ''' </summary>
  Private Sub OnChannelGroup(ByVal sender As Object, ByVal e As PscChannelEventArgs)
    Dim i As Integer = e.Item(3)
    Dim id As Integer = e.Item(1)
    Dim channelControlName As String = "PscChannelControl" & id & i
    Dim sourceChannel As PscChannel = DirectCast(sender, PscChannelControl).DataSource
    Dim ch As PscChannel = Nothing

    For Each chnCtrl As PscChannelControl In channelControls
      If chnCtrl.Name = channelControlName Then
        ch = chnCtrl.DataSource
        'remove grouped control
        channelControls.Remove(chnCtrl)
        chnCtrl.Dispose()
        ' Exit For is needed because channelControls was just modified; a For Each enumerator over
        ' a List throws on its next step after a change.
        Exit For
      End If
    Next

    If sourceChannel.GetType().Name() = "PscChannel" Then
      Dim peerGroup As PeerChannel = Psc(sourceChannel.PscId()).CreatePeerGroup(sourceChannel, ch)
      DirectCast(sender, PscChannelControl).BindChannel(peerGroup)
    Else
      Psc(sourceChannel.PscId()).AddPeerChild(DirectCast(sourceChannel, PeerChannel), ch)
    End If

    'update the menus
    Me.UpdateChannelControlGrouping()

    'disable menu items
    Dim pscItem As ToolStripMenuItem = Me.ChannelsToolStripMenuItem
    Dim channelItem As ToolStripMenuItem
    ' The Channels menu entries for both channels are disabled, so neither can be unchecked while
    ' it is part of a group.
    Dim pscMenuItem As ToolStripMenuItem = DirectCast(pscItem.DropDownItems(sourceChannel.PscId), ToolStripMenuItem)
    channelItem = DirectCast(DirectCast(pscItem.DropDownItems(ch.PscId), ToolStripMenuItem).DropDownItems(ch.ChannelId), ToolStripMenuItem)
    channelItem.Enabled = False

    channelItem = DirectCast(pscMenuItem.DropDownItems(sourceChannel.ChannelId), ToolStripMenuItem)
    channelItem.Enabled = False

    Me.Project1.OnUpdateProject(Psc, channelControls)
  End Sub

  Private Sub OnStateChanged(ByVal sender As Object, ByVal e As EventArgs)
    Me.Project1.OnUpdateProject(Psc, channelControls)
  End Sub

  ''' <summary>
  ''' Splits one child back out of a group. If the sender's peer group has no children left, the
  ''' sender is rebound to a fresh plain channel with the group's settings; otherwise it is rebound
  ''' to the same group to refresh it. A new control is then created for the released child.
  ''' </summary>
  Private Sub OnChannelUngroup(ByVal sender As Object, ByVal e As PscChannelEventArgs)

    Dim senderControl As PscChannelControl = DirectCast(sender, PscChannelControl)
    Dim chn As PscChannel = senderControl.DataSource

    If chn.GetType().Name() = "PeerChannel" Then
      If DirectCast(chn, PeerChannel).ChildChannels.Count = 0 Then
        Dim newChn As PscChannel
        newChn = Psc(chn.PscId).CreateNewChannel(chn.ChannelId)
        newChn.Max = chn.Max
        newChn.Min = chn.Min
        newChn.Position = chn.Position
        newChn.Ramp = chn.Ramp
        newChn.Inverse = chn.Inverse
        newChn.Delay = chn.Delay
        newChn.Grouped = chn.Grouped
        senderControl.BindChannel(newChn)
      Else
        senderControl.BindChannel(senderControl.DataSource)
      End If
    End If

    'add new control to  screen
    Dim channelControl As PscChannelControl = AddChannelControl(e.ChannelObject.ChannelId, e.ChannelObject.PscId)
    ' The new control takes its board and channel from e.ChannelObject, and the settings are
    ' copied from it, except that Inverse is always reset to False.
    CreateChannel(e.ChannelObject.PscId, e.Item(3), channelControl)

    'set channel object
    Dim ch As PscChannel = channelControl.DataSource
    ch.Max = e.ChannelObject.Max
    ch.Min = e.ChannelObject.Min
    ch.Position = e.ChannelObject.Position
    ch.Ramp = e.ChannelObject.Ramp
    ch.Inverse = False
    ch.Delay = e.ChannelObject.Delay
    ch.Grouped = e.ChannelObject.Grouped

    'update the menus
    Me.UpdateChannelControlGrouping()

    'disable menu items
    Dim pscItem As ToolStripMenuItem = Me.ChannelsToolStripMenuItem
    ' The released child's Channels entry is enabled again. The sender's entry stays disabled
    ' while it is still a peer group and is enabled once it is a plain channel.
    Dim pscMenuItem As ToolStripMenuItem = DirectCast(pscItem.DropDownItems(e.ChannelObject.PscId), ToolStripMenuItem)
    Dim channelItem As ToolStripMenuItem = DirectCast(pscMenuItem.DropDownItems(e.ChannelObject.ChannelId), ToolStripMenuItem)
    channelItem.Enabled = True
    pscMenuItem = DirectCast(pscItem.DropDownItems(chn.PscId), ToolStripMenuItem)

    If senderControl.DataSource.GetType().Name() = "PeerChannel" Then
      ' disable peer objects pacontrol item
      channelItem = DirectCast(pscMenuItem.DropDownItems(chn.ChannelId), ToolStripMenuItem)
      channelItem.Enabled = False
    Else
      channelItem = DirectCast(pscMenuItem.DropDownItems(chn.ChannelId), ToolStripMenuItem)
      channelItem.Enabled = True
    End If

    Me.Project1.OnUpdateProject(Psc, channelControls)
  End Sub

  ''' <summary>
  ''' Applies the saved baud rates, then rebuilds each saved channel at its saved location. A row's
  ''' first child turns its plain channel into a peer group through CreatePeerGroup; later children
  ''' go through AddPeerChild. For example, a row with two children makes the group from child one
  ''' and then adds child two.
  ''' </summary>
  Private Sub Project1_LoadProject(ByVal sender As Object, ByVal e As EventArgs) Handles Project1.LoadProject
    Dim proj As Project = CType(sender, Project)
    Dim dt As DataTable = proj.PscChannel
    SetPscBaud(proj.Psc)
    AddPscBaudToPscMenuItems(Psc)
    Me.lblComPort.Text = String.Concat(Psc)
    Try
      For Each row As Project.PscChannelRow In dt.Rows
        'create new channel
        Dim tmpChannel As New PscChannel(row.ChannelId, row.PscId, row.Max, row.Min, row.Position, row.Ramp, row.Inverse, row.Delay, row.Grouped)
        ' add control (create the channel)
        Dim channelControl As PscChannelControl = AddChannelControl(CInt(row.ChannelId), row.PscId, New Point(row.LocationX, row.LocationY))
        'set properties for matching channel
        CreateChannel(row.PscId, tmpChannel, channelControl)
        Dim pItem As ToolStripMenuItem
        Dim cItem As ToolStripMenuItem
        Dim pcRows As Project.PscChildChannelRow() = row.GetPscChildChannelRows()
        If pcRows.Length > 0 Then
          For Each childRow As Project.PscChildChannelRow In pcRows
            Dim childChannel As New PscChannel(childRow.ChannelId, childRow.PscId, childRow.Max, childRow.Min, childRow.Position, childRow.Ramp, childRow.Inverse, childRow.Delay, childRow.Grouped)
            'create peer control
            If channelControl.DataSource.GetType().Name = "PeerChannel" Then
              Psc(row.PscId).AddPeerChild(CType(channelControl.DataSource, PeerChannel), childChannel)
            Else
              channelControl.BindChannel(Psc(row.PscId).CreatePeerGroup(tmpChannel, childChannel))
            End If
            ' Each child's Channels entry is checked and disabled, matching the state grouping
            ' leaves it in.
            pItem = DirectCast(ChannelsToolStripMenuItem.DropDownItems.Item(row.PscId), ToolStripMenuItem)
            cItem = DirectCast(pItem.DropDownItems.Item(childRow.ChannelId), ToolStripMenuItem)
            cItem.Checked = True
            'disable peer channel
            cItem.Enabled = False
          Next
        End If
        'enable menu 
        pItem = DirectCast(ChannelsToolStripMenuItem.DropDownItems.Item(row.PscId), ToolStripMenuItem)
        cItem = DirectCast(pItem.DropDownItems.Item(row.ChannelId), ToolStripMenuItem)
        cItem.Checked = True
        ' The row's own entry is checked, and it is disabled only if the row ended up as a peer
        ' group.
        If channelControl.DataSource.GetType().Name = "PeerChannel" Then
          cItem.Enabled = False
        Else
          cItem.Enabled = True
        End If

      Next
    Catch ex As Exception
      ' An exception stops the remaining rows, but the group dropdowns are still rebuilt below for
      ' whatever was loaded.
      MessageBox.Show("Error loading project file!" & vbCrLf & ex.ToString())
    End Try
    Me.UpdateChannelControlGrouping()
  End Sub

  ''' <summary>
  ''' Only the text "2400" selects N2400; any other stored value selects N38k4.
  ''' </summary>
  Private Sub SetPscBaud(ByVal proj As Project.PscDataTable)
    For Each row As Project.PscRow In proj
      If row.Baud = "2400" Then
        Psc(row.PscId).SetBaud(ParallaxServoController.BaudRate.N2400)
      Else
        Psc(row.PscId).SetBaud(ParallaxServoController.BaudRate.N38k4)
      End If
    Next
  End Sub

  ''' <summary>
  ''' An empty delay box becomes 1. Only controls flagged Changed contribute, and their flags are
  ''' cleared, so pressing Add twice with no edits in between adds a single record.
  ''' </summary>
  Private Sub Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddButton.Click
    Dim channelList As New List(Of PscChannel)
    If Not SequenceDelayIsNumber() Then Return
    Dim sequenceDelay As Integer = IIf(txtSequenceDelay.Text = "", 1, txtSequenceDelay.Text)

    'check for changes
    Dim adjusted As Boolean = False
    For Each chnCtrl As PscChannelControl In channelControls
      If chnCtrl.Changed Then
        channelList.Add(chnCtrl.DataSource)
        chnCtrl.Changed = False
        adjusted = True
      End If
    Next

    'if adjusment has been made, add state
    If adjusted Then
      Me.Sequence1.Add(sequenceDelay, channelList)
    End If
  End Sub

  ''' <summary>
  ''' The selector is 1-based, so "3" updates record index 2. A non-numeric or empty selector makes
  ''' CInt throw, which is reported as a missing record number.
  ''' </summary>
  Private Sub Update_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateButton.Click

    If Not SequenceDelayIsNumber() Then Return
    Dim sequenceDelay As Integer = IIf(txtSequenceDelay.Text = "", 1, txtSequenceDelay.Text)

    'check for changes

    Try
      Dim channelList As List(Of PscChannel) = GetPscChannelsFromControls()
      If channelList.Count > 0 Then
        Me.Sequence1.Update(CInt(txtSequenceSelector.Text) - 1, sequenceDelay, channelList)
      End If
    Catch ex As Exception
      MessageBox.Show("Enter a record number!")
      txtSequenceSelector.Focus()
    End Try
  End Sub

  ''' <summary>
  ''' The record number is passed as typed, while Update_Click subtracts one before passing it.
  ''' </summary>
  Private Sub Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click
    Try
      Dim value As Integer = IIf(txtSequenceSelector.Text.Length > 0, CInt(txtSequenceSelector.Text), 0)
      Me.Sequence1.Delete(value)
    Catch ex As Exception
      MessageBox.Show("Enter a record number!")
      txtSequenceSelector.Focus()
    End Try
  End Sub

  ''' <summary>
  ''' The same button starts and stops a run: a busy worker is asked to cancel, otherwise the image
  ''' is turned 90 degrees as a running sign and the worker starts. RunWorkerCompleted turns it back
  ''' by 270 degrees.
  ''' </summary>
  Private Sub Run_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RunButton.Click
    'start thread and exit
    Try
      If BackgroundWorker1.IsBusy Then
        BackgroundWorker1.CancelAsync()
      Else
        RunButton.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
        ' The worker gets the selection and the controls as they are now, read on this thread.
        BackgroundWorker1.RunWorkerAsync(New Object() {txtSequenceSelector.Text, channelControls.ToArray()})
      End If
    Catch ex As ArgumentOutOfRangeException
      MessageBox.Show("Sequence / Project mismatch.")
    Catch ex As Exception
      MessageBox.Show("Error Executing sequence.")
    End Try
  End Sub

  ''' <summary>
  ''' A 90-degree turn followed by a 270-degree turn restores the image, so calls with True and
  ''' False must come in pairs.
  ''' </summary>
  Private Sub RunButtonFlipper(ByVal proc As Boolean)
    If proc Then
      RunButton.Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
    Else
      RunButton.Image.RotateFlip(RotateFlipType.Rotate270FlipNone)
    End If

    SequenceToolStrip.Update()

  End Sub

  ''' <summary>
  ''' An empty delay box counts as 1; any other text must be numeric, or the user is asked for a
  ''' delay.
  ''' </summary>
  Private Function SequenceDelayIsNumber() As Boolean
    If txtSequenceDelay.Text <> "" AndAlso Not IsNumeric(txtSequenceDelay.Text) Then
      MessageBox.Show("Enter a delay!")
      txtSequenceDelay.Focus()
      Return False
    End If
    Return True
  End Function

  ''' <summary>
  ''' Collects the channels of changed controls and clears their flags, so each edit is sent to the
  ''' sequence only once.
  ''' </summary>
  Private Function GetPscChannelsFromControls() As List(Of PscChannel)
    Dim selectedChannels As New List(Of PscChannel)

    For Each chnCtrl As PscChannelControl In channelControls
      If chnCtrl.Changed Then
        selectedChannels.Add(chnCtrl.DataSource)
        chnCtrl.Changed = False
      End If
    Next

    Return selectedChannels

  End Function

  ''' <summary>
  ''' The record's delay is shown in the box, so a following Add or Update reuses it unless it is
  ''' edited.
  ''' </summary>
  Private Sub Sequence1_RecordChanged(ByVal sender As Object, ByVal e As SequenceEventArgs) Handles Sequence1.RecordChanged
    If InvokeRequired Then
      Invoke(New RecordSetEventHandler(AddressOf Sequence1_RecordChanged), sender, e)
      Return
    End If
    Me.txtSequenceDelay.Text = e.SequenceDelay
  End Sub

  ''' <summary>
  ''' Sorts ascending on the first column, the sequence id column that HighLightRow matches against.
  ''' </summary>
  Private Sub Sequence1_SortGrid(ByVal sender As Object, ByVal e As EventArgs) Handles Sequence1.SortGrid
    DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
  End Sub

#End Region


#Region "Toolstrip Menu"

  ''' <summary>
  ''' After confirmation, removes every control, closes the old ports and searches again. CleanUp
  ''' has to come before GetPSC, because an open serial port cannot be opened a second time. Menus
  ''' are rebuilt only when boards are found.
  ''' </summary>
  Private Sub ResetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetToolStripMenuItem.Click

    If MessageBox.Show(String.Format("This action with reestablish PSC connections and remove connectivity to all PSC channels!{0}{0}Are you sure?", vbCrLf), _
                       "Reset", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.OK Then

      Try
        'remove all channels
        For Each chn As PscChannelControl In channelControls
          chn.Dispose()
        Next

        channelControls.Clear()

        'discover PSCs
        CleanUp()
        GetPSC()
        System.Threading.Thread.Sleep(500)
        If Psc.Count > 0 Then
          AddPscToChannelMenuItems(Psc)
          AddPscBaudToPscMenuItems(Psc)
        End If

      Catch ex As UnauthorizedAccessException
        MessageBox.Show("Unexpected Serial port disconnection")
      Catch ex As Exception
        MessageBox.Show("Error finding PSC")
      End Try

    End If


  End Sub

#End Region

#Region "File menu"

  Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    OpenProject()
  End Sub

  ''' <summary>
  ''' Empties the layout before the dialog opens: controls are disposed, each board's channels are
  ''' cleared, and the Channels menu is rebuilt so all checks and disabled entries are reset. A
  ''' cancelled dialog therefore still leaves an empty layout.
  ''' </summary>
  Private Sub OpenProject()

    'clear selected control channels
    For Each chn As PscChannelControl In channelControls
      chn.Dispose()
    Next
    channelControls.Clear()
    ' The boards' channels and the Channels menu checks go with the controls.
    For Each controller As ParallaxServoController In Psc
      controller.Channel.Clear()
    Next
    AddPscToChannelMenuItems(Psc)

    'get user app defaulted folder path
    Dim path As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), Application.CompanyName)
    path = System.IO.Path.Combine(path, Application.ProductName)
    System.IO.Directory.CreateDirectory(path)
    Me.OpenFileDialog1.InitialDirectory = path

    Try
      'get filename from dialog and load project
      If Me.OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

        'if controllers exist, open file
        If Psc.Count > 0 Then
          Me.Project1.LoadXmlData(OpenFileDialog1.FileName)
        Else
          'notify port error
          MessageBox.Show("Error opening file!" + _
                          vbCrLf + "No PSC found - check your connections")
        End If


      End If
    Catch ex As Exception
      MessageBox.Show("Error opening file!" + _
                      vbCrLf + "Possible cause - no PSC found")
    End Try

  End Sub

  ''' <summary>
  ''' Loads from a given path without a dialog and without the menu and board reset done by the
  ''' other overload.
  ''' </summary>
  Private Sub OpenProject(ByVal str As String)
    For Each chn As PscChannelControl In channelControls
      chn.Dispose()
    Next

    Me.Project1.LoadXmlData(str)
  End Sub

  Private Sub OpenSequenceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    OpenSequence()
  End Sub

  ''' <summary>
  ''' Uses the same default folder as projects and loads the chosen file into Sequence1.
  ''' </summary>
  Private Sub OpenSequence()

    'get user app defaulted folder path
    Dim path As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), Application.CompanyName)
    path = System.IO.Path.Combine(path, Application.ProductName)
    System.IO.Directory.CreateDirectory(path)
    Me.OpenFileDialog1.InitialDirectory = path

    Try
      'get filename from dialog and load sequence
      If Me.OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Me.Sequence1.LoadXmlData(OpenFileDialog1.FileName)
      End If
    Catch ex As Exception
      MessageBox.Show("Error saving file!")
    End Try
  End Sub

  Private Sub OpenSequence(ByVal str As String)
    Me.Sequence1.LoadXmlData(str)
  End Sub

#End Region

#Region "Sequence Toolstrip"

  ''' <summary>
  ''' Flips the check state; DoWork reads it after each pass to decide whether to run again.
  ''' </summary>
  Private Sub RepeatToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim mI As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
    If mI.Checked Then
      mI.Checked = False
    Else
      mI.Checked = True
    End If
  End Sub

#Region "start background thread"

  ''' <summary>
  ''' Runs on the worker thread and uses only the arguments captured by Run_Click, plus the Repeat
  ''' check. Each pass replays the selection. A result of 1, or Repeat being unchecked, requests
  ''' cancellation, which ends the loop at its next test.
  ''' </summary>
  Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

    ' An empty selection is passed as String.Empty; the argument array is read late-bound.
    Dim selection As String = IIf(e.Argument(0).Length > 0, e.Argument(0), String.Empty)
    Dim channels As New List(Of PscChannel)
    Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)

    Try
      For Each chnCtrl As PscChannelControl In e.Argument(1)
        channels.Add(chnCtrl.DataSource)
      Next

      Do Until BackgroundWorker1.CancellationPending

        e.Result = Sequence1.ExecuteSequence(selection, channels, worker)

        If e.Result = 1 Then
          worker.CancelAsync()
        End If

        If Not (RepeatToolStripMenuItem.Checked) Then
          worker.CancelAsync()
        End If
      Loop

      ' The loop exits only once cancellation is pending, so a run that ends without an exception
      ' is always marked cancelled.
      If worker.CancellationPending Then
        e.Cancel = True
      End If

    Catch ex As Exception
      MessageBox.Show(ex.ToString())
    End Try

  End Sub

  ''' <summary>
  ''' Turns the run image back and clears every Changed flag, so adjustments made during playback
  ''' are not picked up by the next Add or Update.
  ''' </summary>
  Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
    If e.Cancelled Then

    ElseIf e.Error IsNot Nothing Then

    End If

    RunButton.Image.RotateFlip(RotateFlipType.Rotate270FlipNone)
    RunButton.Select()

    'reset control change flag
    For Each chnCtrl As PscChannelControl In channelControls
      chnCtrl.Changed = False
    Next
  End Sub

#End Region

  ''' <summary>
  ''' CancelAsync only requests a stop, so the worker may still finish its current pass while the
  ''' sequence is cleared and reset.
  ''' </summary>
  Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
    If BackgroundWorker1.IsBusy Then
      BackgroundWorker1.CancelAsync()
    End If

    Me.Sequence1.Clear()
    Me.Sequence1.Reset()
  End Sub

  Private Sub ProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProjectToolStripMenuItem.Click
    OpenProject()
  End Sub

  Private Sub SequenceToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SequenceToolStripMenuItem1.Click
    OpenSequence()
  End Sub

  ''' <summary>
  ''' Project1 is refreshed from the current boards and controls just before writing. ".xml" is
  ''' appended only when the name contains ".xml" nowhere; for example, "arm" becomes "arm.xml".
  ''' </summary>
  Private Sub ProjectToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ProjectToolStripMenuItem1.Click
    'get default savetFolder
    Dim path As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), Application.CompanyName)
    path = System.IO.Path.Combine(path, Application.ProductName)
    System.IO.Directory.CreateDirectory(path)
    SaveFileDialog1.InitialDirectory = path
    SaveFileDialog1.Filter = "XML files|*.xml"
    SaveFileDialog1.FileName = "*.xml"
    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
      Me.Project1.OnUpdateProject(Psc, channelControls)
      If InStr(SaveFileDialog1.FileName, ".xml") Then
        Me.Project1.WriteToFile(SaveFileDialog1.FileName)
      Else
        Me.Project1.WriteToFile(SaveFileDialog1.FileName & ".xml")
      End If
    End If
  End Sub

  ''' <summary>
  ''' Same folder and suffix rule as saving a project, but it writes Sequence1.
  ''' </summary>
  Private Sub SequenceToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SequenceToolStripMenuItem2.Click
    'get default savetFolder
    Dim path As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), Application.CompanyName)
    path = System.IO.Path.Combine(path, Application.ProductName)
    System.IO.Directory.CreateDirectory(path)
    SaveFileDialog1.InitialDirectory = path
    SaveFileDialog1.Filter = "XML files|*.xml"
    SaveFileDialog1.FileName = "*.xml"
    If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
      If InStr(SaveFileDialog1.FileName, ".xml") Then
        Me.Sequence1.WriteToFile(SaveFileDialog1.FileName)
      Else
        Me.Sequence1.WriteToFile(SaveFileDialog1.FileName & ".xml")
      End If
    End If
  End Sub

  ''' <summary>
  ''' The export object is built before the dialog opens, so a failure while building it is shown
  ''' without asking for a file name. ".bs2" is appended the same way ".xml" is for saves.
  ''' </summary>
  Private Sub ExportToSTAMPToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportToSTAMPToolStripMenuItem1.Click
    Dim selection As String = IIf(txtSequenceSelector.Text.Length > 0, txtSequenceSelector.Text, String.Empty)

    Try
      Dim expObj As ExportToStamp = Me.Sequence1.ExecuteEepromExport(selection, channelControls)

      Dim path As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), Application.CompanyName)
      path = System.IO.Path.Combine(path, Application.ProductName)
      System.IO.Directory.CreateDirectory(path)
      SaveFileDialog1.InitialDirectory = path
      SaveFileDialog1.Filter = "STAMP files|*.bs2"
      SaveFileDialog1.FileName = "*.bs2"
      If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
        If InStr(SaveFileDialog1.FileName, ".bs2") Then
          expObj.CreateExport(SaveFileDialog1.FileName)
        Else
          expObj.CreateExport(SaveFileDialog1.FileName & ".bs2")
        End If
      End If

    Catch ex As Exception
      MessageBox.Show(ex.ToString())
    End Try

  End Sub


#End Region

  Public Function ReportPosition(ByVal pscId As Integer, ByVal id As Integer) As Integer
  End Function

  ''' <summary>
  ''' Orders group menu items by board and then by channel, using names of the form
  ''' "PSC_&lt;board&gt;_Channel_&lt;channel&gt;".
  ''' </summary>
  Private NotInheritable Class ChannelComparer
    Implements IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
      Dim xString As String = CType(x, ToolStripMenuItem).Name
      Dim yString As String = CType(y, ToolStripMenuItem).Name

      Dim xArray As String() = xString.Split("_"c)
      xString = CInt(xArray(1)) * ParallaxServoController.NumberOfChannels.Networked + CInt(xArray(3))

      Dim yArray As String() = yString.Split("_"c)
      yString = CInt(yArray(1)) * ParallaxServoController.NumberOfChannels.Networked + CInt(yArray(3))

      ' A board has 32 channels, so board * 32 + channel orders by board and then by channel:
      ' "PSC_1_Channel_3" gives 35. Both names must hold numbers at positions 1 and 3, or CInt
      ' throws.
      Return CInt(xString) - CInt(yString)
    End Function
  End Class

End Class
