' Models servo channels whose settings are clamped on assignment and announced through events,
' plus a leader-with-followers grouping and the event-argument types they raise. A PscChannel
' setter stores a value only when it differs, then raises the matching event followed by
' ChannelChanged. move takes a PscEventArgs snapshot, raises PositionCommand and then blocks the
' calling thread for Delay milliseconds. PeerChannel adds a list of follower copies, each with an
' offset, and its overridden change handlers push Max, Min, Position (leader value plus offset)
' and Ramp down to the followers before raising its own events. Changing a follower's Offset
' builds an OffsetArgs from the old offset first and then shifts that follower's range by the
' difference.
Imports System.Threading

Namespace BuisnessLogicLayer
#Region "PscChannel"
    Public Class PscChannel
        Implements IChannel
#Region "Declarations"
        ''' <summary>
        ''' Every field is Protected so PeerChannel can read it directly. _position holds the value
        ''' as last set and is never stored mirrored.
        ''' </summary>
        Protected _channelId As Integer
        Protected _max As Integer
        Protected _min As Integer
        Protected _position As Integer
        Protected _ramp As Integer
        Protected _inverse As Boolean = False
        Protected _delay As Integer
        Protected _grouped As Boolean
        Protected _pscId As Integer
#End Region
#Region "Events"
        Public Event PositionCommand As PositionCommandEventHandler Implements IChannel.PositionCommand
        Public Event PositionChanged As EventHandler Implements IChannel.PositionChanged
        Public Event RampChanged As EventHandler Implements IChannel.RampChanged
        Public Event MaxChanged As EventHandler Implements IChannel.MaxChanged
        Public Event MinChanged As EventHandler Implements IChannel.MinChanged
        Public Event DelayChanged As EventHandler Implements IChannel.DelayChanged
        Public Event ChannelChanged As EventHandler Implements IChannel.ChannelChanged
        Public Event InverseChanged As EventHandler Implements IChannel.InverseChanged
        ''' <summary>
        ''' Although it is declared Private, subscribers still reach this event through
        ''' IChannel.ReportServoPositionRequest. Only OnReportServoPosition raises it.
        ''' </summary>
        Private Event ReportServoPositionClick As ReportPositionEventHandler Implements IChannel.ReportServoPositionRequest
#End Region
#Region "Constructors"
        Public Sub New()
            ' DefaultValues.ChannelId is passed as both the channel id and the PSC id.
            Me.New(DefaultValues.ChannelId, DefaultValues.ChannelId, DefaultValues.Max, DefaultValues.Min, DefaultValues.Position, DefaultValues.Ramp, DefaultValues.Inverse, DefaultValues.Delay, DefaultValues.Grouped)
        End Sub
        Public Sub New(ByVal Id As Integer, ByVal PscId As Integer)
            Me.New(Id, PscId, DefaultValues.Max, DefaultValues.Min, DefaultValues.Position, DefaultValues.Ramp, DefaultValues.Inverse, DefaultValues.Delay, DefaultValues.Grouped)
        End Sub
        ''' <summary>
        ''' Values are stored exactly as given, without the clamping the setters apply and without
        ''' raising events. Position may therefore start outside Min..Max, and Ramp outside 0..63.
        ''' </summary>
        Public Sub New(ByVal channelId As Integer, ByVal pscId As Integer, ByVal max As Integer, ByVal min As Integer, ByVal position As Integer, ByVal ramp As Integer, ByVal inverse As Boolean, ByVal delay As Integer, ByVal grouped As Boolean)
            _channelId = channelId
            _pscId = pscId
            _max = max
            _min = min
            _position = position
            _ramp = ramp
            _inverse = inverse
            _delay = delay
            _grouped = grouped
        End Sub

#End Region
#Region "Properties"
        Public ReadOnly Property ChannelId() As Integer Implements IChannel.ChannelId
            Get
                Return _channelId
            End Get
        End Property
        Public Property Max() As Integer Implements IChannel.Max
            Get
                Return _max
            End Get
            Set(ByVal value As Integer)
                ' Only a changed value raises MaxChanged and ChannelChanged. Nothing compares Max
                ' with Min here, and _position is not re-clamped to the new range.
                If _max <> value Then
                    _max = value
                    OnMaxChanged(EventArgs.Empty)
                End If
            End Set
        End Property
        Public Property Min() As Integer Implements IChannel.Min
            Get
                Return _min
            End Get
            Set(ByVal value As Integer)
                If _min <> value Then
                    _min = value
                    Me.OnMinChanged(EventArgs.Empty)
                End If
            End Set
        End Property
        Public Overridable ReadOnly Property FindCenterPoint() As Integer
            Get
                ' `/` is floating division, and the result goes back to Integer with
                ' round-half-to-even. Max 1001 and Min 0 give 500.5, which becomes 500. Max 1003
                ' and Min 0 give 501.5, which becomes 502.
                Return (_max + _min) / 2
            End Get
        End Property
        Public Property Position() As Integer Implements IChannel.Position
            Get
                ' On an inverse channel, reads pass through Globals.Inverse with the stored range,
                ' while the setter stores without inversion. A value written can therefore read
                ' back differently.
                If Not Inverse Then
                    Return _position
                Else
                    Return Globals.Inverse(_max, _min, _position)
                End If
            End Get
            Set(ByVal value As Integer)

                ' Clamping happens before the change check. With Min 500 and Max 2500, assigning
                ' 2600 stores 2500, and if 2500 was already stored no event is raised.
                Select Case value
                    Case Is < _min
                        value = _min
                    Case Is > _max
                        value = _max
                End Select
                If _position <> value Then
                    _position = value
                    Me.OnPositionChanged(EventArgs.Empty)
                End If
            End Set
        End Property
        Public Property Ramp() As Integer Implements IChannel.Ramp
            Get
                Return _ramp
            End Get
            Set(ByVal value As Integer)
                ' Ramp is kept within 0..63, so -5 becomes 0 and 70 becomes 63.
                Select Case value
                    Case Is < 0
                        value = 0
                    Case Is > 63
                        value = 63
                End Select
                If _ramp <> value Then
                    _ramp = value
                    Me.OnRampChanged(EventArgs.Empty)
                End If
            End Set
        End Property
        Public Property Inverse() As Boolean Implements IChannel.Inverse
            Get
                Return _inverse
            End Get
            Set(ByVal value As Boolean)
                If Not _inverse = value Then
                    _inverse = value
                    Me.OnInverseChanged(EventArgs.Empty)
                End If
            End Set
        End Property
        Public Property Delay() As Integer Implements IChannel.Delay
            Get
                Return _delay
            End Get
            Set(ByVal value As Integer)
                ' The comparison uses the capped value, so assigning 300 when Delay is already 255
                ' raises nothing. Values below 256, negatives included, are stored unchanged.
                If Not _delay = Math.Min(value, 255) Then
                    If value < 256 Then
                        _delay = value
                    Else
                        _delay = 255
                    End If
                    Me.OnDelayChanged(EventArgs.Empty)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Grouped is not part of IChannel and raises no event when it changes.
        ''' </summary>
        Public Property Grouped() As Boolean
            Get
                Return _grouped
            End Get
            Set(ByVal value As Boolean)
                _grouped = value
            End Set
        End Property
        Public Property PscId() As Integer Implements IChannel.PscId
            Get
                Return _pscId
            End Get
            Set(ByVal value As Integer)
                _pscId = value
            End Set
        End Property
#End Region
#Region "Methods"
        ''' <summary>
        ''' The snapshot is taken at call time, so listeners see the values as they were when the
        ''' report was requested.
        ''' </summary>
        Public Overridable Sub ReportServoPosition() Implements IChannel.ReportServoPosition
            Dim e As New PscEventArgs(Me)
            OnReportServoPosition(e)
        End Sub
        Public Overridable Sub OnReportServoPosition(ByVal e As PscEventArgs)
            RaiseEvent ReportServoPositionClick(Me, e)
        End Sub
        Public Overridable Sub move() Implements IChannel.move
            ' PscEventArgs copies the current values, so later setter calls do not alter the
            ' command listeners receive.
            Dim e As New PscEventArgs(Me)
            OnMove(e)
        End Sub
        Public Sub OnMove(ByVal e As PscEventArgs)
            RaiseEvent PositionCommand(Me, e)
            RaiseEvent ChannelChanged(Me, EventArgs.Empty)
            ' Delay is a millisecond count, and this blocks whichever thread called move before it
            ' returns.
            Thread.Sleep(Delay)
        End Sub
        ''' <summary>
        ''' Each On* method raises its specific event and then ChannelChanged. These are the hooks
        ''' PeerChannel overrides to update its followers before the events fire.
        ''' </summary>
        Public Overridable Sub OnMaxChanged(ByVal e As EventArgs)
            RaiseEvent MaxChanged(Me, e)
            RaiseEvent ChannelChanged(Me, EventArgs.Empty)
        End Sub
        Public Overridable Sub OnMinChanged(ByVal e As EventArgs)
            RaiseEvent MinChanged(Me, e)
            RaiseEvent ChannelChanged(Me, EventArgs.Empty)
        End Sub
        Public Overridable Sub OnPositionChanged(ByVal e As EventArgs)
            RaiseEvent PositionChanged(Me, e)
            RaiseEvent ChannelChanged(Me, EventArgs.Empty)
        End Sub
        Public Overridable Sub OnRampChanged(ByVal e As EventArgs)
            RaiseEvent RampChanged(Me, e)
            RaiseEvent ChannelChanged(Me, EventArgs.Empty)
        End Sub
        Public Overridable Sub OnDelayChanged(ByVal e As EventArgs)
            RaiseEvent DelayChanged(Me, e)
            RaiseEvent ChannelChanged(Me, EventArgs.Empty)
        End Sub
        Public Overridable Sub OnInverseChanged(ByVal e As EventArgs)
            RaiseEvent InverseChanged(Me, e)
            RaiseEvent ChannelChanged(Me, EventArgs.Empty)
        End Sub
        Public Overrides Function toString() As String
            ' A negative channel id yields only the fixed invalid text, and none of the values are
            ' included.
            If _channelId >= 0 Then
                Return "Channel:   " & ChannelId & vbCrLf & "Max :     " & Max & vbCrLf & "Min:      " & Min & vbCrLf & _
                    "Position: " & Position & vbCrLf & "Ramp:     " & Ramp & vbCrLf & "Inverse:  " & Inverse & _
                    vbCrLf & "Delay:    " & Delay
            End If
            Return "Invalid Channel Number"
        End Function
        Public Shared Function Empty() As PscChannel
            ' Returns Nothing. PscChannelEventArgs uses it to mean that no channel object is
            ' attached.
            Return Nothing
        End Function
#End Region
    End Class
#End Region
#Region "Channel Peers"
    ''' <summary>
    ''' A leader channel that keeps follower PeerChannels. Each follower tracks the leader's Max,
    ''' Min and Position shifted by its own Offset, and copies the leader's Ramp.
    ''' </summary>
    Public Class PeerChannel
        Inherits PscChannel
#Region "Constructors"
        ''' <summary>
        ''' The implicit base constructor applies every DefaultValues setting, and the offset starts
        ''' at DefaultValues.OffsetMinMax.
        ''' </summary>
        Sub New()
            _childChannels = New List(Of PeerChannel)
            _offset = DefaultValues.OffsetMinMax
        End Sub
        Sub New(ByVal Id As Integer, ByVal pscId As Integer)
            MyBase.New(Id, pscId)
            _childChannels = New List(Of PeerChannel)
            _offset = Offset
        End Sub
        Sub New(ByVal channelId As Integer, ByVal pscId As Integer, ByVal max As Integer, ByVal min As Integer, ByVal position As Integer, ByVal ramp As Integer, ByVal inverse As Boolean, ByVal delay As Integer, ByVal grouped As Boolean)
            MyBase.New(channelId, pscId, max, min, position, ramp, inverse, delay, grouped)
            _childChannels = New List(Of PeerChannel)
            _offset = Offset
        End Sub
        Sub New(ByVal channel As PscChannel, ByVal offset As Integer)
            ' The source's values are read through its public getters and copied into a new
            ' object. Later changes to the source channel do not reach this one.
            MyBase.New(channel.ChannelId, channel.PscId, channel.Max, channel.Min, channel.Position, channel.Ramp, channel.Inverse, channel.Delay, channel.Grouped)

            _childChannels = New List(Of PeerChannel)
            _offset = offset
        End Sub
#End Region
#Region "Declarations"
        ''' <summary>
        ''' Holds the followers. Add fills it with new PeerChannel copies rather than the channels
        ''' passed in.
        ''' </summary>
        Protected _childChannels As List(Of PeerChannel)
        Private _offset As Integer
        ''' <summary>
        ''' This event is declared separately from the inherited PositionCommand. Handlers attached
        ''' through a PeerChannel reference receive the commands that move raises for the leader and
        ''' its followers. Handlers attached through PscChannel or IChannel receive only the
        ''' inherited one.
        ''' </summary>
        Public Event PositionCommand As PositionCommandEventHandler
        Public Event OffsetChanged As EventHandler
#End Region
#Region "Properties"
        Public Property Offset() As Integer
            Get
                Return _offset
            End Get
            Set(ByVal value As Integer)
                ' An unchanged offset returns early, so no OffsetArgs is built and no events fire.
                If _offset = value Then
                    Exit Property
                End If

                ' The OffsetArgs must be created while _offset still holds the old value, because
                ' its constructor reads channel.Offset as the old offset. If the field were
                ' assigned first, Diff would be 0 and the range would not shift.
                Dim e As New OffsetArgs(value, Me)
                _offset = value
                OnOffsetChanged(e)
            End Set
        End Property

        ''' <summary>
        ''' Returns the live list, so callers can add or remove followers without going through Add.
        ''' </summary>
        Public ReadOnly Property ChildChannels() As List(Of PeerChannel)
            Get
                Return _childChannels
            End Get
        End Property
        ''' <summary>
        ''' Assigning through this indexer replaces a follower without copying the leader's values
        ''' into it.
        ''' </summary>
        Default Public Property ChildChannel(ByVal index As Integer) As PeerChannel
            Get
                Return _childChannels.Item(index)
            End Get
            Set(ByVal value As PeerChannel)
                _childChannels.Item(index) = value
            End Set
        End Property
#End Region
#Region "Methods"
        Public Overloads Sub Add(ByVal parent As PscChannel, ByVal child As PscChannel)
            ' Position is assigned before Max and Min, so it is clamped to the child's old range.
            ' A child with range 500..2000 given a parent position of 2400 keeps 2000, even though
            ' its Max then becomes the parent's Max. Each assignment raises the child's own
            ' events.
            child.Position = parent.Position
            child.Max = parent.Max
            child.Min = parent.Min
            ' Every follower added here starts with the group's own Offset, not an offset of its
            ' own.
            Dim peerChild As New PeerChannel(child, Offset)
            _childChannels.Add(peerChild)
        End Sub
        Public Shared Function CreateNewGroup(ByVal ParentChannel As PscChannel, ByVal ChildChannel As PscChannel) As PeerChannel
            ' The check compares the exact runtime type name. A class derived from PeerChannel
            ' under another name takes the Else branch and is wrapped again.
            If ParentChannel.GetType.Name = "PeerChannel" Then

                CType(ParentChannel, PeerChannel).Add(ParentChannel, ChildChannel)
                Return CType(ParentChannel, PeerChannel)
            Else
                ' The original parent is not changed into a leader. Callers must keep the returned
                ' PeerChannel, which holds a copy of the parent's values.
                Dim peerChannel As New PeerChannel(ParentChannel, DefaultValues.OffsetMinMax)
                peerChannel.Add(ParentChannel, ChildChannel)
                Return peerChannel
            End If
        End Function
        Public Shared Function AddPeerChild(ByVal Group As PeerChannel, ByVal ChildChannel As PscChannel) As Integer
            Group.Add(Group, ChildChannel)
            ' Returns the new follower's index in ChildChannels. A group that was empty gives 0.
            Return Group.ChildChannels.Count - 1
        End Function
        Public Function RemovePeerChild(ByVal Id As Integer) As PscChannel
            Dim child As PeerChannel = Nothing
            ' child is declared outside the loop, so after a loop without a match it still holds
            ' the last follower visited, or Nothing for an empty list. That is why the check below
            ' follows.
            For Each child In _childChannels
                If child.ChannelId = Id Then
                    ' Exit For leaves the loop before the enumerator advances over the changed
                    ' list, which would otherwise throw. Only the first follower with a matching
                    ' id is removed.
                    _childChannels.Remove(child)
                    Exit For
                End If
            Next
            ' With no child of that id, nothing was removed.
            If child IsNot Nothing AndAlso child.ChannelId <> Id Then child = Nothing
            Return child
        End Function
        Sub CalculateNewOffset(ByVal index As Integer, ByVal newPos As Integer)
            ' The leader at 1500 with newPos 1650 gives the follower an offset of 150. The
            ' follower's Offset setter then shifts its Max and Min by the change in offset.
            _childChannels.Item(index).Offset = newPos - Position
        End Sub
        Overrides Sub move()

            Dim peerEvent As New PscEventArgs(Me)
            ' Commands go out first for the leader and then for each follower, after setting that
            ' follower's Position to the leader's Position plus its offset.
            RaiseEvent PositionCommand(Me, peerEvent)
            Dim peer As PeerChannel
            For Each peer In _childChannels
                peer.Position = Position + peer.Offset
                peerEvent = New PscEventArgs(peer)
                RaiseEvent PositionCommand(Me, peerEvent)
            Next
            ' After this sleep, MyBase.move raises the inherited PositionCommand with the leader's
            ' values and ChannelChanged, then sleeps for Delay again.
            Thread.Sleep(Me.Delay)
            MyBase.move()
        End Sub
#Region "On Property Changed Events"
        Overrides Sub OnRampChanged(ByVal e As System.EventArgs)
            ' Followers receive the leader's ramp through their own setters, which clamp it and
            ' fire events only for a follower whose ramp changes.
            Dim ramp As Integer = Me.Ramp
            Dim peer As PeerChannel
            For Each peer In _childChannels
                peer.Ramp = ramp
            Next
            MyBase.OnRampChanged(e)
        End Sub
        Overrides Sub OnMaxChanged(ByVal e As System.EventArgs)
            Dim peer As PeerChannel
            For Each peer In _childChannels
                ' With the leader's Max at 2000 and an offset of 150, the follower's Max becomes
                ' 2150. Min follows the same rule below.
                peer.Max = Max + peer.Offset
            Next
            MyBase.OnMaxChanged(e)
        End Sub
        Overrides Sub OnMinChanged(ByVal e As System.EventArgs)
            Dim peer As PeerChannel
            For Each peer In _childChannels
                peer.Min = Min + peer.Offset
            Next
            MyBase.OnMinChanged(e)
        End Sub
        Overrides Sub OnPositionChanged(ByVal e As System.EventArgs)
            Dim peer As PeerChannel
            For Each peer In _childChannels
                ' The follower's setter clamps the result to its own range. With the leader at
                ' 1500, an offset of 150 and a follower range of 650..2150, the follower goes to
                ' 1650.
                peer.Position = Position + peer.Offset
            Next
            MyBase.OnPositionChanged(e)
        End Sub
        ''' <summary>
        ''' Max, Min and Position are assigned one at a time. Each setter raises its own events and,
        ''' on a leader, updates its followers before OffsetChanged is raised. An inverse channel
        ''' keeps its stored position, since e.Position holds it mirrored.
        ''' </summary>
        Sub OnOffsetChanged(ByVal e As OffsetArgs)
            ' With the offset changing from 0 to 100, Max 2000 and Min 500 become 2100 and 600. A
            ' stored position of 550 is then clamped to 600 by the Position setter, which raises
            ' PositionChanged.
            Max = e.Max
            Min = e.Min
            Position = If(Inverse, _position, e.Position)
            RaiseEvent OffsetChanged(Me, e)
        End Sub
        Overrides Sub OnInverseChanged(ByVal e As System.EventArgs)
            ' Only the base behaviour runs, so a leader's Inverse is not copied to its followers.
            MyBase.OnInverseChanged(e)
        End Sub
#End Region
        Overrides Function toString() As String
            If ChannelId >= 0 Then
                ' Unlike the base text, this one starts and ends with a line break, shows Offset,
                ' and leaves out Inverse and Delay.
                Return vbCrLf & "Channel:  " & ChannelId & vbCrLf & "Max:      " & Max & vbCrLf & "Min:      " & Min & vbCrLf & _
                    "Position: " & Position & vbCrLf & "Ramp:     " & Ramp & vbCrLf & "Offset:   " & Offset & vbCrLf
            Else
                Return "Invalid Channel Number"
            End If
        End Function
#End Region
    End Class
#End Region
#Region "EventArgs"
    ''' <summary>
    ''' A fixed copy of a channel's values taken at construction. Position comes through the
    ''' channel's getter, so it is already mirrored for an inverse channel. Inverse, PSC id and
    ''' Grouped are not captured.
    ''' </summary>
    Public Class PscEventArgs
        Inherits System.EventArgs
#Region "Declarations"
        Private _id, _max, _min, _position, _ramp, _delay As Integer
#End Region
#Region "Constructors"
        Public Sub New(ByVal pscObject As PscChannel)
            _id = pscObject.ChannelId
            _max = pscObject.Max
            _min = pscObject.Min
            _position = pscObject.Position
            _ramp = pscObject.Ramp
            _delay = pscObject.Delay
        End Sub
#End Region
#Region "Properties"
        Public Property Id() As Integer
            Get
                Return _id
            End Get
            Set(ByVal value As Integer)
                _id = value
            End Set
        End Property
        Public Property Max() As Integer
            Get
                Return _max
            End Get
            Set(ByVal value As Integer)
                _max = value
            End Set
        End Property
        Public Property Min() As Integer
            Get
                Return _min
            End Get
            Set(ByVal value As Integer)
                _min = value
            End Set
        End Property
        Public Property Position() As Integer
            Get
                Return _position
            End Get
            Set(ByVal value As Integer)
                _position = value
            End Set
        End Property
        Public Property Ramp() As Integer
            Get
                Return _ramp
            End Get
            Set(ByVal value As Integer)
                _ramp = value
            End Set
        End Property
        Public Property Delay() As Integer
            Get
                Return _delay
            End Get
            Set(ByVal value As Integer)
                _delay = value
            End Set
        End Property
#End Region
    End Class
    Public Class OffsetArgs
        Inherits System.EventArgs
        ''' <summary>
        ''' These fields are public and writable. Diff exposes _diff read-only, and writing _diff
        ''' does not recompute Max or Min.
        ''' </summary>
        Public _oldOffset, _newOffset, _diff As Integer
        Private _max, _min, _position As Integer
        Public ReadOnly Property Diff() As Integer
            Get
                Return _diff
            End Get
        End Property
        Public Property Max() As Integer
            Get
                Return _max
            End Get
            Set(ByVal value As Integer)
                _max = value
            End Set
        End Property
        Public Property Min() As Integer
            Get
                Return _min
            End Get
            Set(ByVal value As Integer)
                _min = value
            End Set
        End Property
        Public Property Position() As Integer
            Get
                Return _position
            End Get
            Set(ByVal value As Integer)
                _position = value
            End Set
        End Property
        ''' <summary>
        ''' This must run before the channel's offset is updated, since it reads channel.Offset as
        ''' the old value. Going from an old offset of 50 to a new one of 80 gives a Diff of 30, so
        ''' Max 2000 becomes 2030. Position is copied without the shift.
        ''' </summary>
        Public Sub New(ByVal newOffset As Integer, ByVal channel As PeerChannel)
            _newOffset = newOffset
            _oldOffset = channel.Offset
            _diff = _newOffset - _oldOffset
            _max = channel.Max + _diff
            _min = channel.Min + Diff
            _position = channel.Position
        End Sub
    End Class
    ''' <summary>
    ''' Carries a sequence delay and id. The one-argument constructor leaves SequenceId at 0.
    ''' </summary>
    Public Class SequenceEventArgs
        Inherits System.EventArgs
        Private _sequenceDelay, _sequenceId As Integer
        Property SequenceDelay() As Integer
            Get
                Return _sequenceDelay
            End Get
            Set(ByVal value As Integer)
                _sequenceDelay = value
            End Set
        End Property
        Property SequenceId() As Integer
            Get
                Return _sequenceId
            End Get
            Set(ByVal value As Integer)
                _sequenceId = value
            End Set
        End Property
        Public Sub New(ByVal SequenceDelay As Integer)
            MyBase.new()
            _sequenceDelay = SequenceDelay
        End Sub
        Public Sub New(ByVal SequenceDelay As Integer, ByVal SequenceId As Integer)
            _sequenceDelay = SequenceDelay
            _sequenceId = SequenceId
        End Sub
    End Class
    Public Class PscChannelEventArgs
        Inherits EventArgs
#Region "Declarations"
        Private _channel As String
        Private _channelObject As PscChannel
#End Region
#Region "Constructors"
        Sub New(ByVal channel As String)
            ' PscChannel.Empty returns Nothing, so ChannelObject starts as Nothing here.
            Me.New(channel, PscChannel.Empty)
        End Sub
        Sub New(ByVal channel As String, ByVal channelObject As PscChannel)
            MyBase.new()
            _channel = channel
            _channelObject = channelObject
        End Sub
#End Region
#Region "Properties"
        Public Property ChannelObject() As PscChannel
            Get
                Return _channelObject
            End Get
            Set(ByVal value As PscChannel)
                _channelObject = value
            End Set
        End Property
        Default Public ReadOnly Property Item(ByVal i As Integer) As String
            Get
                ' The stored string is split on underscores on every read. For "3_12", index 0
                ' gives "3" and index 1 gives "12", and an index past the last piece throws
                ' IndexOutOfRangeException.
                Dim channels() As String = Split(_channel, "_")
                Return channels(i)
            End Get
        End Property
#End Region
    End Class
#End Region
End Namespace
