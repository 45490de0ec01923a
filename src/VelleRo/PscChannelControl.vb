' Shows and edits one bound channel through the IChannel interface: a slider and Position, Ramp
' and Delay text boxes. BindChannel stores the object in either Channel or prChannel and in ICh,
' then fills the UI. After that, channel events flow back into the controls through the Set*
' helpers, which marshal to the UI thread. User edits write into ICh and call move, either at once
' or on release or Enter, depending on chkActive and the Changed flag. Dragging the tool strip
' moves the control and raises ViewLocationChange and ControlMoved; group menu items raise Group
' and UnGroup. Every handler that touches ICh needs BindChannel to have run first.
Imports VelleRo.BuisnessLogicLayer

Public Class PscChannelControl


    Public Event ViewLocationChange As EventHandler
    Public Event ControlMoved As EventHandler
    Public Event Group As GroupEventHandler
    Public Event UnGroup As GroupEventHandler
    Public Event StateChanged As EventHandler

#Region " Property Members "

    ''' <summary>
    ''' Because ICh is WithEvents, the Handles ICh.* handlers detach from the old object and attach
    ''' to the new one whenever BindChannel assigns it; after binding, exactly one of Channel and
    ''' prChannel is set.
    ''' </summary>
    Private WithEvents ICh As IChannel
    Private Channel As PscChannel
    Private prChannel As PeerChannel
    ''' <summary>
    ''' Set by ICh_ChannelChanged; the Enter-key handlers call move only while it is True, and
    ''' outside code can clear it through Changed.
    ''' </summary>
    Private _changed As Boolean = False
    Private CancelUpdateEvent As Boolean = False

    Private dragSlider As Boolean = False


#Region " UserControl deo "
    Private rec As Rectangle
    Private offsetInRectangle As Point
    ''' <summary>
    ''' Stays Rectangle.Empty until the first tool strip press, so a move with the button already
    ''' held before any press does not start a drag.
    ''' </summary>
    Private dragBoxFromMouseDown As Rectangle
    ''' <summary>
    ''' Press point in ToolStrip1 coordinates, used as the grab offset when the control is
    ''' repositioned.
    ''' </summary>
    Private mousePositionInControl As Point
#End Region

#End Region

    Public Sub New()
        InitializeComponent()
        ' Wired by AddHandler rather than Handles; without it, the drag box used by
        ' ToolStrip1_MouseMove would never be set.
        AddHandler ToolStrip1.MouseDown, AddressOf ToolStrip1_MouseDown
    End Sub

#Region " Properties "

    Public Property Changed() As Boolean
        Get
            Return _changed
        End Get
        Set(ByVal Value As Boolean)
            _changed = Value
        End Set
    End Property


    '   Do not create any particular cast to either
    '   type here... keep generic for serialization
    '   purposes.
    Public ReadOnly Property DataSource() As PscChannel
        Get
            ' Before BindChannel both fields are Nothing, so this returns Nothing;
            ' UpdateGroupLabel checks for that.
            If Channel Is Nothing Then
                Return prChannel
            Else
                Return Channel

            End If
        End Get
    End Property

    Public ReadOnly Property ChannelId() As String
        Get
            ' ICh is Nothing until BindChannel runs, so reading this earlier throws
            ' NullReferenceException.
            Return ICh.ChannelId
        End Get
    End Property

#Region " UserControl deo "
    Dim ControlDragOccurred As Boolean = False
#End Region

#End Region

#Region " IDatabindable Implementation "
    Public Sub BindChannel(ByVal DataSource As PscChannel)

        If DataSource Is Nothing Then Throw New ArgumentNullException("Assign a datasource before binding to " & Me.ToString)

        ' This refers to the inforamtion that creates this UI element.
        ' Changes to the datasource or object, itself can cause this 
        ' event.
        CancelUpdateEvent = True

        ' Matches exact runtime type names only, so an object whose type name is neither leaves
        ' all three fields as they were.
        Dim TypeName As String = DataSource.GetType.Name
        If TypeName = "PscChannel" Then
            Channel = DataSource
            prChannel = Nothing
            ICh = Channel
        ElseIf TypeName = "PeerChannel" Then
            prChannel = DirectCast(DataSource, PeerChannel)
            ICh = prChannel
            Channel = Nothing
        End If

        ' Labels the control as PscId/ChannelId, for example "2/7".
        Me.tslChannelNum.Text = ICh.PscId & "/" & ICh.ChannelId.ToString

        UpdateUI()

        CancelUpdateEvent = False

    End Sub

    ''' <summary>
    ''' Also serves as the revert path when a text box loses focus with non-numeric text, rewriting
    ''' the slider and all three boxes from the channel.
    ''' </summary>
    Private Sub UpdateUI()
        ' The position is shown as ICh_PositionChanged shows it, through its Inverse mapping.
        ICh_PositionChanged(ICh, EventArgs.Empty)
        SetRamp(ICh.Ramp)
        SetDelay(ICh.Delay)
    End Sub

#End Region

#Region " Channel Slider Events"

    Private Sub Slider_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Slider.MouseDown
        dragSlider = True

        ' The menu opens 50 pixels below the press point, converted to screen coordinates through
        ' this control's PointToScreen.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ContextMenuStrip1.Show(PointToScreen(New Point(e.X, e.Y + 50)))
        End If
    End Sub

    Private Sub Slider_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Slider.MouseUp
        dragSlider = False
        ' With chkActive off, the move is sent once, on release, instead of on every scroll step.
        If Not chkActive.Checked Then ICh.move()
    End Sub


    Private Sub Slider_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slider.Scroll
        ' Writes the raw slider value and echoes it to txtPosition; with chkActive on, each scroll
        ' step also sends a move.
        ICh.Position() = Slider.Value
        If chkActive.Checked Then ICh.move()
        SetPosition(Slider.Value)
    End Sub

#End Region

#Region " Changed -> Move responding "

    Private Sub ICh_ChannelChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.ChannelChanged
        _changed = True
    End Sub

#End Region

#Region " IChannel Events "

    Private Sub ICh_MaxChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.MaxChanged
        Dim max As Integer = DirectCast(sender, IChannel).Max
        ' When Max falls below the current value, the value is pulled down to the new maximum.
        If Slider.Value > max Then
            Slider.Maximum = max
            Slider.Value = max
        Else
            Slider.Maximum = max

        End If
    End Sub

    Private Sub GetTicks()
        Dim ticks As Integer = CInt(Slider.Maximum - Slider.Minimum / 2)
        Slider.TickFrequency = ticks

    End Sub

    Private Sub ICh_MinChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.MinChanged
        Dim min As Integer = DirectCast(sender, IChannel).Min
        ' When Min rises above the current value, the value is pulled up to the new minimum.
        If Slider.Value < min Then
            Slider.Value = min
            Slider.Minimum = min
        Else
            Slider.Minimum = min
        End If
    End Sub

    Private Sub ICh_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.PositionChanged
        Dim position As Integer
        ' When Inverse is set, the display shows Globals.Inverse(Max, Min, Position) instead of
        ' the raw position.
        If ICh.Inverse Then
            position = Globals.Inverse(ICh.Max, ICh.Min, ICh.Position)
        Else
            position = ICh.Position
        End If
        SetPosition(position)
        SetSlider(position)

    End Sub

    ''' <summary>
    ''' Lets each Set* helper re-invoke itself on the UI thread with the same string argument.
    ''' </summary>
    Public Delegate Sub SetTextCallback(ByVal [text] As String)

    Private Sub SetPosition(ByVal text As String)

        ' Me.Invoke blocks the calling thread until the UI thread runs the update; Update then
        ' repaints the box at once instead of waiting for the message loop.
        If Me.txtPosition.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetPosition)
            Me.Invoke(d, New Object() {text})
        Else
            Me.txtPosition.Text = text
            Me.txtPosition.Update()

        End If
    End Sub

    Private Sub SetSlider(ByVal text As String)

        If Slider.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetSlider)
            Me.Invoke(d, New Object() {text})
        Else
            ' The string is parsed back with CInt; a value outside the slider's Minimum..Maximum
            ' throws ArgumentOutOfRangeException from the TrackBar.
            Me.Slider.Value = CInt(text)
            Me.Slider.Update()

        End If
    End Sub


    Private Sub ICh_RampChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.RampChanged
        Dim ramp As Integer = DirectCast(sender, IChannel).Ramp
        SetRamp(ramp)
    End Sub

    Private Sub SetRamp(ByVal text As String)

        If Me.txtRamp.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetRamp)
            Me.Invoke(d, New Object() {text})
        Else
            Me.txtRamp.Text = text
            Me.txtRamp.Update()

        End If
    End Sub

    Private Sub ICh_DelayChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.DelayChanged
        Dim delay As Integer = DirectCast(sender, IChannel).Delay
        SetDelay(delay)
    End Sub

    Private Sub SetDelay(ByVal text As String)

        If Me.txtDelay.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetDelay)
            Me.Invoke(d, New Object() {text})
        Else
            Me.txtDelay.Text = text
            Me.txtDelay.Update()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same display mapping as ICh_PositionChanged, so a position command and a position
    ''' change show the same value.
    ''' </summary>
    Private Sub ICh_PositionCommand(ByVal sender As Object, ByVal e As PscEventArgs) Handles ICh.PositionCommand

        Dim position As Integer
        If ICh.Inverse Then
            position = Globals.Inverse(ICh.Max, ICh.Min, ICh.Position)
        Else
            position = ICh.Position
        End If

        SetPosition(position)
        SetSlider(position)
    End Sub

#End Region

#Region " Changed -> Move responding "

    Private Sub txtPosition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPosition.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' SuppressKeyPress keeps the Enter key from reaching the text box.
            e.SuppressKeyPress = True
            ' Enter cycles focus Position to Ramp to Delay and back. Moving focus first lets the
            ' LostFocus handler commit the typed value before move is sent.
            Me.txtRamp.Focus()
            If Changed Then ICh.move()
        End If
    End Sub

    Private Sub PositionTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPosition.LostFocus
        ' Numeric text is written to the channel through implicit conversion; text such as "abc"
        ' resets every box from the channel instead.
        If IsNumeric(DirectCast(sender, TextBox).Text) Then ICh.Position = DirectCast(sender, TextBox).Text Else UpdateUI()
    End Sub

    Private Sub txtRamp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRamp.KeyDown
        If e.KeyCode = Keys.Enter Then

            e.SuppressKeyPress = True
            Me.txtDelay.Focus()
            If Changed Then ICh.move()
        End If
    End Sub

    Private Sub RampChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRamp.LostFocus
        If IsNumeric(DirectCast(sender, TextBox).Text) Then ICh.Ramp = DirectCast(sender, TextBox).Text Else UpdateUI()
    End Sub

    Private Sub txtDelay_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDelay.KeyDown
        If e.KeyCode = Keys.Enter Then

            e.SuppressKeyPress = True
            Me.txtPosition.Focus()
            If Changed Then ICh.move()
        End If

    End Sub

    Private Sub DelayChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDelay.LostFocus
        If IsNumeric(DirectCast(sender, TextBox).Text) Then ICh.Delay = DirectCast(sender, TextBox).Text Else UpdateUI()

    End Sub

#End Region

#Region " Channel Properties "
    Private Sub tsbProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbProperties.Click
        ' BindChannel clears the other field, so at most one property sheet opens.
        If Not Channel Is Nothing Then
            Dim c As New ChannelPropertySheet(Channel)
            c.Show()
        End If

        If Not prChannel Is Nothing Then
            Dim c As New ChannelPropertySheet(prChannel)
            c.Show()
        End If
    End Sub

#End Region

#Region " Miscellaneous "

    '   This function allows the string converter to set the control name
    '   rather than the data type name
    Public Overrides Function ToString() As String
        Return Me.Name
    End Function

    Private Sub PscChannelControl_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim w As Integer = Me.Width
        Dim h As Integer = Me.Height

        ' Draws the left, bottom and right edges from y = 25 down, leaving the top 25 pixels
        ' without a frame.
        e.Graphics.DrawLine(Pens.Black, 1, 25, 1, h - 2)
        e.Graphics.DrawLine(Pens.Black, 1, h - 2, w - 2, h - 2)
        e.Graphics.DrawLine(Pens.Black, w - 2, 25, w - 2, h - 2)

        ' The group label is rebuilt on every paint, so changes to the child list show up at the
        ' next repaint.
        UpdateGroupLabel()

    End Sub

    Private Sub UpdateGroupLabel()
        Dim lst As New List(Of String)
        Dim str As String
        Dim PeerChannel As PeerChannel
        Dim lblText As String = Nothing
        If DataSource IsNot Nothing AndAlso DataSource.GetType().Name = "PeerChannel" Then
            For Each PeerChannel In prChannel.ChildChannels

                lst.Add(String.Format("{0}/{1}", PeerChannel.PscId, PeerChannel.ChannelId))

            Next
            ' The sort compares strings, so "1/10" sorts before "1/2".
            lst.Sort()

            For Each str In lst
                lblText = lblText & str.ToString & ","
            Next

            ' Mid drops the trailing comma, e.g. "1/3,1/5," becomes "1/3,1/5". A group with no
            ' children has no text.
            lblGroup.Text = If(lblText Is Nothing, String.Empty, Mid(lblText, 1, lblText.Length - 1))

        Else
            lblGroup.Text = String.Empty
        End If


        lblGroup.Update()
    End Sub


#End Region

#Region " UserControl deo "
    Private Sub ToolStrip1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Remembers where the control was grabbed, and the box the pointer must leave before a
        ' drag starts.
        mousePositionInControl = New Point(e.X, e.Y)
        Dim dragSize As Size = SystemInformation.DragSize
        ' Centres a SystemInformation.DragSize box on the press point; for example, with a 4x4
        ' drag size, a press at (10,10) gives the box (8,8,4,4).
        dragBoxFromMouseDown = New Rectangle(New Point(e.X - (dragSize.Width \ 2), e.Y - (dragSize.Height \ 2)), dragSize)
    End Sub

    Private Sub ToolStrip1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove

        ' A drag needs the left button held and the pointer outside the box set on press.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then

            If Not dragBoxFromMouseDown = Rectangle.Empty And _
                                Not dragBoxFromMouseDown.Contains(e.X, e.Y) Then


                Try
                    ControlDragOccurred = True

                    '	Raise the overlapping events
                    OnViewLocationChange(e)
                    System.Windows.Forms.ControlPaint.DrawReversibleFrame(rec, SystemColors.Highlight, FrameStyle.Thick)

                    Dim p As Point = PointToScreen(New Point(e.X, e.Y))
                    ' The terms reduce to Location + (e - mousePositionInControl). For example, if
                    ' the strip was grabbed at (20,5) and the pointer is now at (30,8), the
                    ' control shifts by (10,3).
                    Dim object_location As Point = Location + (Location - (PointToScreen(Location) _
                        - (p - mousePositionInControl)))

                    Me.Location = object_location
                    Me.Update()

                Catch ex As Exception

                    MessageBox.Show(ex.ToString)

                End Try
            End If

        End If
    End Sub

    Private Sub ToolStrip1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseUp

        ' Both events are raised on every release, whether or not a drag took place.
        OnViewLocationChange(e)
        OnControlMoved(EventArgs.Empty)
        ControlDragOccurred = False
    End Sub

    Private Sub OnViewLocationChange(ByVal e As EventArgs)
        RaiseEvent ViewLocationChange(Me, e)
    End Sub

    Private Sub OnControlMoved(ByVal e As EventArgs)
        RaiseEvent ControlMoved(Me, e)
    End Sub

    ''' <summary>
    ''' Public so menu items built elsewhere can be wired to it; the item's checked state toggles on
    ''' each click.
    ''' </summary>
    Public Sub OnGroupMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim PeerChannelMenu As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        Dim PeerChannelSplit() As String = Split(PeerChannelMenu.Name, "_")

        If PeerChannelMenu.Checked = True Then
            PeerChannelMenu.Checked = False

            ' Takes the fourth "_"-separated part of the item name as the child id, so "a_b_c_7"
            ' removes child 7. The name needs at least four parts, and the bound object must be a
            ' PeerChannel, or CType throws InvalidCastException.
            Dim psc As PscChannel = CType(DataSource, PeerChannel).RemovePeerChild(CInt(PeerChannelSplit(3)))

            OnUngroup(New PscChannelEventArgs(PeerChannelMenu.Name, psc))
        Else
            PeerChannelMenu.Checked = True
            ' Group passes this control's own data source, while UnGroup passes the child that was
            ' removed.
            OnGroup(New PscChannelEventArgs(PeerChannelMenu.Name, DataSource))
        End If
    End Sub

    Private Sub OnGroup(ByVal e As PscChannelEventArgs)
        RaiseEvent Group(Me, e)
    End Sub

    Private Sub OnUngroup(ByVal e As PscChannelEventArgs)
        RaiseEvent UnGroup(Me, e)
    End Sub

#End Region

#Region " Center Menu "

    Private Sub CenterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CenterToolStripMenuItem.Click
        ' The default position, 750, is the midpoint of the designer range 250..1250. It is not
        ' recomputed when Min or Max change.
        ICh.Position = DefaultValues.Position
        ' Sends the move straight away, whatever the chkActive and Changed flags hold.
        ICh.move()

    End Sub

#End Region

#Region " Inverse "


    Private Sub ICh_InverseChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.InverseChanged
        ' Surfaces only as StateChanged; the slider and position box are not re-mapped here.
        OnChangedState(EventArgs.Empty)
    End Sub

    Private Sub OnChangedState(ByVal e As EventArgs)
        RaiseEvent StateChanged(Me, e)
    End Sub

#End Region

#Region " Report Servo Position "
    Private Sub tsbReportServoPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbReportServoPosition.Click

        ' Leaves the report to the bound channel; any resulting position update reaches the UI
        ' through the channel's events.
        ICh.ReportServoPosition()


    End Sub
#End Region

End Class
