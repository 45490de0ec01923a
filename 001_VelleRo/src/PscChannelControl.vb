Public Class PscChannelControl
    Public Event ViewLocationChange As EventHandler
    Public Event ControlMoved As EventHandler
    Public Shadows Event Group As BuisnessLogicLayer.GroupEventHandler
    Public Shadows Event UnGroup As BuisnessLogicLayer.GroupEventHandler
    Public Event StateChanged As EventHandler

    ''' <summary>
    ''' Reassigning a WithEvents field unhooks the old channel's handlers and hooks the new one's.
    ''' </summary>
    Private WithEvents ICh As BuisnessLogicLayer.IChannel

    Private Channel As BuisnessLogicLayer.PscChannel 'concreate class

    Private prChannel As BuisnessLogicLayer.PeerChannel 'Prime PscChannels
    Private _changed As Boolean = False

    Private CancelUpdateEvent As Boolean = False

    Private dragSlider As Boolean = False

    Private rec As Rectangle

    Private offsetInRectangle As Drawing.Point

    Dim dragBoxFromMouseDown As Rectangle
    Dim mousePositionInControl As Point

    Dim ControlDragOccurred As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' Wired by AddHandler rather than Handles.
        AddHandler ToolStrip1.MouseDown, AddressOf ToolStrip1_MouseDown
    End Sub

    Public Property Changed() As Boolean
        Get
            Return Me._changed
        End Get
        Set(ByVal value As Boolean)
            Me._changed = value
        End Set
    End Property

    ''' <summary>
    ''' Returns whichever of Channel or prChannel BindChannel set. Before binding, both are Nothing.
    ''' </summary>
    Public ReadOnly Property DataSource As BuisnessLogicLayer.PscChannel
        Get
            If Me.Channel Is Nothing Then
                Return prChannel
            Else
                Return Me.Channel
            End If
        End Get
    End Property

    Public ReadOnly Property ChannelId As String
        Get
            Return Me.ICh.ChannelId
        End Get
    End Property

    Public Sub BindChannel(ByVal DataSource As BuisnessLogicLayer.PscChannel)

        'Bind channel to data source
        If DataSource Is Nothing Then
            Throw New ArgumentNullException("Assign a datasource before binding to " & ToString())
        End If
        CancelUpdateEvent = True
        ' Matches the exact runtime type name only. Any other type leaves the previous binding in
        ' place.
        Select Case DataSource.GetType.Name
            Case "PscChannel"
                Me.Channel = DataSource
                Me.prChannel = Nothing
                Me.ICh = Me.Channel
            Case "PeerChannel"
                Me.prChannel = DataSource
                Me.ICh = Me.prChannel
                Me.Channel = Nothing 'Flush if exists
        End Select
        tslChannelNum.Text = Me.ICh.PscId & "/" & Me.ICh.ChannelId.ToString

        ' Shows the position through the same Inverse mapping as the change handlers.
        UpdateUI()
        CancelUpdateEvent = False
    End Sub


    Private Sub UpdateUI()
        'update UI with new data source values
        ' The position is shown as ICh_PositionChanged shows it, through its Inverse mapping.
        ICh_PositionChanged(ICh, EventArgs.Empty)

        SetRamp(Me.ICh.Ramp)

        SetDelay(Me.ICh.Delay)
    End Sub

    Private Sub Slider_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Slider.MouseDown
        dragSlider = True
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' e is in slider coordinates but converted from this control's origin. The +50 lowers
            ' the menu by that amount.
            ContextMenuStrip1.Show(Me.PointToScreen(New Point(e.X, (e.Y + 50))))
        End If
    End Sub

    Private Sub Slider_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Slider.MouseUp
        dragSlider = False
        ' With Active unchecked, the move is sent once, on release. With it checked, Slider_Scroll
        ' sends every step.
        If Not chkActive.Checked Then
            Me.ICh.move()
        End If
    End Sub

    Private Sub Slider_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Slider.Scroll
        Me.ICh.Position = Slider.Value

        If chkActive.Checked Then
            Me.ICh.move()
        End If
        'Update txt
        SetPosition(Slider.Value)
    End Sub

    Private Sub ICh_ChannelChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.ChannelChanged
        Me._changed = True
    End Sub

    '***
    'PscChannel Property Change events
    '***
    Private Sub ICh_MaxChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.MaxChanged
        Dim max As Integer = CType(sender, BuisnessLogicLayer.IChannel).Max
        If Me.Slider.Value > max Then
            'The max for this channel constrains the position currently dispalyed in the slider
            Me.Slider.Maximum = max
            Me.Slider.Value = max 'Move the slider
        Else
            Me.Slider.Maximum = max
        End If
    End Sub

    Private Sub GetTicks()
        Dim ticks As Integer 'Get tick frequency
        ticks = Me.Slider.Maximum - Me.Slider.Minimum / 2
        Me.Slider.TickFrequency = ticks
    End Sub

    ''' <summary>
    ''' Value is moved before Minimum is raised, while min may still be inside the old range. This
    ''' needs min &lt;= Maximum, or the TrackBar rejects the value.
    ''' </summary>
    Private Sub ICh_MinChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.MinChanged
        Dim min As Integer = CType(sender, BuisnessLogicLayer.IChannel).Min
        If Me.Slider.Value < min Then
            'The min for this channel constrains the position currently dispalyed in the slider
            Me.Slider.Value = min 'Move the slider
            Me.Slider.Minimum = min 'Set slider min to new value
        Else
            Me.Slider.Minimum = min
        End If
    End Sub

    Private Sub ICh_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.PositionChanged
        Dim position As Integer
        ' The display value comes from Inverse(Max, Min, Position). The channel's stored Position
        ' is left unchanged.
        If ICh.Inverse Then
            'Invert display value 
            position = VelleRo.BuisnessLogicLayer.Inverse(ICh.Max, ICh.Min, ICh.Position)
        Else
            position = ICh.Position
        End If

        SetPosition(position)
        SetSlider(position)
    End Sub
    ''' <summary>
    ''' Channel events may arrive off the UI thread. The call is then re-invoked on the UI thread
    ''' with the same text.
    ''' </summary>
    Private Sub SetPosition(ByVal newText As String)
        If Me.txtPosition.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetPosition)
            Me.Invoke(d, New Object() {newText})
        Else
            Me.txtPosition.Text = newText
            Me.txtPosition.Update()
        End If
    End Sub
    Private Sub SetSlider(ByVal newText As String)
        If Me.Slider.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetSlider)
            Me.Invoke(d, New Object() {newText})
        Else
            ' The text is converted back to Integer. It must be numeric and within
            ' Slider.Minimum..Maximum, or the TrackBar throws.
            Me.Slider.Value = newText
            Me.Slider.Update()
        End If
    End Sub

    Private Sub ICh_RampChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.RampChanged
        Dim ramp As Integer = CType(sender, BuisnessLogicLayer.IChannel).Ramp
        SetRamp(ramp)
    End Sub
    Private Sub SetRamp(ByVal newText As String)
        If Me.txtRamp.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetRamp)
            Me.Invoke(d, New Object() {newText})
        Else
            Me.txtRamp.Text = newText
            Me.txtRamp.Update()
        End If
    End Sub

    Private Sub ICh_DelayChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.DelayChanged
        Dim delay As Integer = CType(sender, BuisnessLogicLayer.IChannel).Delay
        SetDelay(delay)
    End Sub
    Private Sub SetDelay(ByVal newText As String)
        If Me.txtDelay.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetDelay)
            Me.Invoke(d, New Object() {newText})
        Else
            Me.txtDelay.Text = newText
            Me.txtDelay.Update()
        End If
    End Sub

    Private Sub ICh_PositionCommand(ByVal sender As Object, _
                                    ByVal e As BuisnessLogicLayer.PscEventArgs) _
                                    Handles ICh.PositionCommand
        Dim position As Integer
        If ICh.Inverse Then
            'Invert display value 
            position = VelleRo.BuisnessLogicLayer.Inverse(ICh.Max, ICh.Min, ICh.Position)
        Else
            position = ICh.Position
        End If

        SetPosition(position)
        SetSlider(position)
    End Sub

    Private Sub txtPosition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPosition.KeyDown
        ' Focus moves first, so this box's LostFocus handler stores the typed value before move()
        ' sends it. Enter cycles Position, Ramp, Delay, then back to Position.
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            txtRamp.Focus()
            If Me._changed Then
                ICh.move()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The text is converted implicitly to the property's type; text that is no number puts the
    ''' channel's values back in the boxes.
    ''' </summary>
    Private Sub PositionTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPosition.LostFocus
        If IsNumeric(CType(sender, TextBox).Text) Then ICh.Position = CType(sender, TextBox).Text Else UpdateUI()
    End Sub
    Private Sub txtRamp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRamp.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            txtDelay.Focus()
            If Me._changed Then
                ICh.move()
            End If
        End If
    End Sub
    Private Sub RampChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRamp.LostFocus
        If IsNumeric(CType(sender, TextBox).Text) Then ICh.Ramp = CType(sender, TextBox).Text Else UpdateUI()
    End Sub


    Private Sub txtDelay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDelay.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            txtPosition.Focus()
            If Me._changed Then
                ICh.move()
            End If
        End If
    End Sub

    Private Sub DelayChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelay.LostFocus
        If IsNumeric(CType(sender, TextBox).Text) Then ICh.Delay = CType(sender, TextBox).Text Else UpdateUI()
    End Sub

    Private Sub tsbProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbProperties.Click
        ' BindChannel leaves at most one of Channel and prChannel set, so only one sheet opens.
        If Not Channel Is Nothing Then
            Dim frm As New ChannelPropertySheet(Channel)
            frm.Show()
        End If
        If Not Me.prChannel Is Nothing Then
            Dim frm As New ChannelPropertySheet(Me.prChannel)
            frm.Show()
        End If
    End Sub

    Public Overrides Function ToString() As String
        Return Me.Name
    End Function

    Private Sub PscChannelControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim ctlWidth As Integer = Me.Width
        Dim ctlHeight As Integer = Me.Height

        ' The frame starts at y=25, below the 25-pixel toolstrip. Only the left, bottom and right
        ' edges are drawn.
        e.Graphics.DrawLine(Pens.Black, 1, 25, 1, ctlHeight - 2)
        e.Graphics.DrawLine(Pens.Black, 1, ctlHeight - 2, ctlWidth - 2, ctlHeight - 2)
        e.Graphics.DrawLine(Pens.Black, ctlWidth - 2, 25, ctlWidth - 2, ctlHeight - 2)

        ' The group label is rebuilt on every paint, so peer changes show on the next repaint.
        UpdateGroupLabel()
    End Sub

    Private Sub UpdateGroupLabel()
        Dim list As New List(Of String)
        Dim grpString As String = Nothing

        If Me.DataSource IsNot Nothing AndAlso Me.DataSource.GetType.Name = "PeerChannel" Then
            Dim grpCh As BuisnessLogicLayer.PeerChannel = Me.DataSource
            Dim childCh As BuisnessLogicLayer.PeerChannel
            For Each childCh In Me.prChannel.ChildChannels
                list.Add(String.Format("{0}/{1}", childCh.PscId, childCh.ChannelId))
            Next
            'Add ordered items to label (Strings sorted alphabetically, 10 /7 comes befor  1/9)
            list.Sort()
            Dim item As String
            For Each item In list
                grpString = grpString & item.ToString & ","
            Next
            ' Drops the trailing comma, so "1/2,1/3," becomes "1/2,1/3"; a group with no children
            ' has no text.
            Me.lblGroup.Text = If(grpString Is Nothing, String.Empty, Mid(grpString, 1, grpString.Length - 1)) 'Remove , at end
        Else
            Me.lblGroup.Text = String.Empty
        End If
        Me.lblGroup.Update()
    End Sub

    Private Sub ToolStrip1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles ToolStrip1.MouseMove
        'Fires each time the mouse moves on toolstrip
        If ((e.Button And System.Windows.Forms.MouseButtons.Left) = System.Windows.Forms.MouseButtons.Left) _
           AndAlso (dragBoxFromMouseDown <> Rectangle.Empty And Not dragBoxFromMouseDown.Contains(e.X, e.Y)) Then
            Try
                'This is the start of the drag
                'this line only works if mouse moves outside of rec
                ControlDragOccurred = True 'Set bool to true to avoid raising two events that do the same thing
                'The event is passing the contorls new location to any listening objects 
                OnViewLocationChange(e)
                ControlPaint.DrawReversibleFrame(rec, SystemColors.Highlight, FrameStyle.Thick)

                'Draw new locaiton based on changein mouse movement
                'Screen coordinates normally have their origin at the top-left corner of the screen 
                Dim screenPos As Point = Me.PointToScreen(New Point(e.X, e.Y))
                ' Simplifies to Location + (e - mousePositionInControl), because the strip sits at
                ' (0,0). Grabbed at (10,5) and now at (30,12), the control moves by (20,7).
                Dim newLocation As Point = Me.Location + (Me.Location - (Me.PointToScreen(Me.Location) - (screenPos - mousePositionInControl)))
                'This calculation us the controls relative location in its parent container
                Me.Location = newLocation
                Me.Update()
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Both events are raised on every release, including a click with no drag.
    ''' </summary>
    Private Sub ToolStrip1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles ToolStrip1.MouseUp
        'Trigger final Location change
        OnViewLocationChange(e)
        OnControlMoved(EventArgs.Empty)
        ControlDragOccurred = False 'This is the end of the movement
    End Sub

    Private Sub OnViewLocationChange(ByVal e As EventArgs)
        RaiseEvent ViewLocationChange(Me, e)
    End Sub

    Private Sub OnControlMoved(ByVal e As EventArgs)
        RaiseEvent ControlMoved(Me, e)
    End Sub



    ''' <summary>
    ''' The menu item name must have at least four "_"-separated parts, with the peer channel id in
    ''' the fourth.
    ''' </summary>
    Public Sub OnGroupMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim mi As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        'Split menu item name and get the channel ID which is appended
        Dim arr() As String = Split(mi.Name, "_")
        If mi.Checked Then
            mi.Checked = False
            'Remove 
            Dim PscChannel As BuisnessLogicLayer.PscChannel = CType(DataSource, BuisnessLogicLayer.PeerChannel).RemovePeerChild(arr(3))
            'Send a remove event with the full menu item name
            OnUngroup(New BuisnessLogicLayer.PscChannelEventArgs(mi.Name, PscChannel))
        Else
            mi.Checked = True
            'Send an add event
            OnGroup(New BuisnessLogicLayer.PscChannelEventArgs(mi.Name, DataSource))
        End If


    End Sub

    Private Sub OnGroup(ByVal e As BuisnessLogicLayer.PscChannelEventArgs)
        RaiseEvent Group(Me, e)
    End Sub

    Private Sub OnUngroup(ByVal e As BuisnessLogicLayer.PscChannelEventArgs)
        RaiseEvent UnGroup(Me, e)
    End Sub

    Private Sub CenterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterToolStripMenuItem.Click
        ' The default position, 750, is the midpoint of the designer range 250..1250. It is not
        ' recomputed from the channel's Min and Max.
        ICh.Position = BuisnessLogicLayer.DefaultValues.Position
        ICh.move()
    End Sub

    ''' <summary>
    ''' Only StateChanged is raised. The displayed position is not refreshed here.
    ''' </summary>
    Private Sub ICh_InverseChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.InverseChanged
        OnChangedState(EventArgs.Empty)
    End Sub


    Private Sub OnChangedState(ByVal e As EventArgs)
        RaiseEvent StateChanged(Me, e)

    End Sub

    ''' <summary>
    ''' Matches the SetX(String) signature, so each setter can re-invoke itself through Invoke.
    ''' </summary>
    Public Delegate Sub SetTextCallback(ByVal [text] As String)

End Class
