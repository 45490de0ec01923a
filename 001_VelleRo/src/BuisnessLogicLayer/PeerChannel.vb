Namespace BuisnessLogicLayer
''' <summary>
''' Leads a group. Each child keeps Offset from this channel's range and position, and changes to
''' ramp, range and position are copied down to the children.
''' </summary>
Public Class PeerChannel
    Inherits PscChannel

    Private _offset As Integer
    Protected _childChannels As New List(Of PeerChannel)

    ''' <summary>
    ''' Shadows the base event. Handlers attached through a PeerChannel reference hear the group
    ''' commands from move, and MyBase.move still raises the base event.
    ''' </summary>
    Public Shadows Event PositionCommand(ByVal sender As PscChannel, ByVal e As PscEventArgs)

    Public Event OffsetChanged As EventHandler

    Public Property Offset As Integer
        Get
            Return _offset
        End Get
        Set(ByVal value As Integer)
            If _offset <> value Then
                ' Built before _offset changes because OffsetArgs reads the current Offset as the
                ' old one; built after, its Diff would be zero.
                Dim args As New OffsetArgs(value, Me)

                _offset = value

                OnOffsetChanged(args)
            End If
        End Set
    End Property

    Public ReadOnly Property ChildChannels As List(Of PeerChannel)
        Get
            Return _childChannels
        End Get
    End Property

    Default Public Property ChildChannel(ByVal index As Integer) As PeerChannel
        Get
            Return _childChannels(index)
        End Get
        Set(ByVal value As PeerChannel)
            _childChannels(index) = value
        End Set
    End Property

    Public Sub New()
        _offset = DefaultValues.OffsetMinMax
    End Sub

    Public Sub New(ByVal Id As Integer, ByVal pscId As Integer)
        MyBase.New(Id, pscId)

        _offset = Offset
    End Sub

    Public Sub New(ByVal channelId As Integer, ByVal pscId As Integer, ByVal max As Integer, ByVal min As Integer, ByVal position As Integer, ByVal ramp As Integer, ByVal inverse As Boolean, ByVal delay As Integer, ByVal grouped As Boolean)
        MyBase.New(channelId, pscId, max, min, position, ramp, inverse, delay, grouped)

        _offset = Offset
    End Sub

    ''' <summary>
    ''' Copies the values into a new instance, so handlers attached to the given channel are not
    ''' carried over.
    ''' </summary>
    Public Sub New(ByVal channel As PscChannel, ByVal offset As Integer)
        MyBase.New(channel.ChannelId, channel.PscId, channel.Max, channel.Min, channel.Position, channel.Ramp, channel.Inverse, channel.Delay, channel.Grouped)

        _offset = offset
    End Sub

    ''' <summary>
    ''' The child's own values are changed in place and raise its events. The list holds a new copy
    ''' that starts with this group's Offset, not zero.
    ''' </summary>
    Public Sub Add(ByVal parent As PscChannel, ByVal child As PscChannel)
        child.Position = parent.Position
        child.Max = parent.Max
        child.Min = parent.Min

        Dim peer As New PeerChannel(child, Me.Offset)

        _childChannels.Add(peer)
    End Sub
    'add peer group member external to instance
    Public Shared Function CreateNewGroup(ByVal ParentChannel As PscChannel, ByVal ChildChannel As PscChannel) As PeerChannel
        ' Exact type-name check, so a class derived from PeerChannel falls to the else branch and
        ' gets wrapped in a new group.
        If ParentChannel.GetType().Name = "PeerChannel" Then
            CType(ParentChannel, PeerChannel).Add(ParentChannel, ChildChannel)
            Return CType(ParentChannel, PeerChannel)
        Else
            ' The parent itself is left unchanged, and the returned group is a copy of it.
            Dim group As New PeerChannel(ParentChannel, DefaultValues.OffsetMinMax)
            group.Add(ParentChannel, ChildChannel)
            Return group
        End If
    End Function
    'add peer group member external to instance
    Public Shared Function AddPeerChild(ByVal Group As PeerChannel, ByVal ChildChannel As PscChannel) As Integer
        Group.Add(Group, ChildChannel)
        ' The returned index stays valid for the indexer and CalculateNewOffset only until a child
        ' is removed.
        Return Group.ChildChannels.Count - 1
    End Function

    Public Function RemovePeerChild(ByVal Id As Integer) As PscChannel
        Dim channel As PeerChannel = Nothing

        For Each channel In _childChannels
            If channel.ChannelId = Id Then
                _childChannels.Remove(channel)
                ' Leaving right after Remove keeps the enumerator from moving on over a changed
                ' list, which would throw.
                Exit For
            End If
        Next
        ' With no child of that id, nothing was removed.
        If channel IsNot Nothing AndAlso channel.ChannelId <> Id Then channel = Nothing

        Return channel
    End Function
    'take on a peer child's offset, into account new parent position
    Public Sub CalculateNewOffset(ByVal index As Integer, ByVal newPos As Integer)

        'calculate offset as the difference of the new position and the parent channels position
        Dim rel As Integer = newPos - Position

        ' Example: with this channel at 100, newPos 130 gives an offset of 30. Setting it shifts
        ' that child's Max and Min by the change in offset.
        _childChannels(index).Offset = rel

    End Sub
    'Overrides base class, moves uses events to move the channel thus slider and actual position on the register or mux
    'or something, PeerChannel overrides move
    Public Overrides Sub move()

        'uses PscEventArgs to store the state of the channel
        Dim argsX As New PscEventArgs(Me)

        'raise the PositionCommand event, sending out events with its current
        'state to whoever is listening for the event ex. to an encoder data structure.
        RaiseEvent PositionCommand(Me, argsX)

        Dim child As PeerChannel
        For Each child In _childChannels
            'get the new location by adding the parent location with the childs offset
            child.Position = Me.Position + child.Offset
            'after the location is updated we move the value to the new locaton by updating the position of the child channel
            'and then raising a new event

            Dim args As New PscEventArgs(child)
            ' The leader is the sender for every command, while the args carry the child's id and
            ' its clamped position.
            RaiseEvent PositionCommand(Me, args)

        Next

        ' Together with the sleep inside MyBase.move, a group move waits twice Delay milliseconds.
        System.Threading.Thread.Sleep(Delay)

        ' Raises the base PositionCommand for this channel again, plus ChannelChanged.
        MyBase.move()

    End Sub

    Public Overrides Sub OnRampChanged(ByVal e As System.EventArgs)


        Dim newRamp As Integer
        newRamp = Me.Ramp

        Dim child As PeerChannel
        For Each child In _childChannels
            ' Ramp is copied unchanged, with no offset applied.
            child.Ramp = newRamp
        Next
        MyBase.OnRampChanged(e)
    End Sub

    Public Overrides Sub OnMaxChanged(ByVal e As System.EventArgs)

        Dim child As PeerChannel
        For Each child In _childChannels
            ' Example: Max 200 with a child offset of -20 gives the child a Max of 180. Children
            ' are updated before this channel's own events are raised.
            child.Max = Me.Max + child.Offset
        Next
        MyBase.OnMaxChanged(e)
    End Sub

    Public Overrides Sub OnMinChanged(ByVal e As System.EventArgs)

        Dim child As PeerChannel
        For Each child In _childChannels
            child.Min = Me.Min + child.Offset
        Next
        MyBase.OnMinChanged(e)
    End Sub

    Public Overrides Sub OnPositionChanged(ByVal e As System.EventArgs)

        Dim child As PeerChannel
        For Each child In _childChannels
            ' Setting a child's Position clamps it to the child's range and passes on to that
            ' child's own children.
            child.Position = Me.Position + child.Offset
        Next
        MyBase.OnPositionChanged(e)
    End Sub

    Public Sub OnOffsetChanged(ByVal e As OffsetArgs)
        ' Max and Min are set before Position so the position is clamped against the shifted
        ' range. Each set also passes on to the children. An inverse channel keeps its stored
        ' position, since e.Position holds it mirrored.
        Me.Max = e.Max
        Me.Min = e.Min
        Me.Position = If(Me.Inverse, Me._position, e.Position)

        RaiseEvent OffsetChanged(Me, e)

    End Sub

    Public Overrides Sub OnInverseChanged(ByVal e As System.EventArgs)

        ' Inverse is not copied to children, unlike ramp, range and position.
        MyBase.OnInverseChanged(e)

    End Sub
    'Overriddes base toString method
    Public Overrides Function ToString() As String
        ' The output starts with a newline and shows Offset in place of Inverse and Delay.
        If Me.ChannelId >= 0 Then
            Return vbNewLine & "Channel:  " & Me.ChannelId & vbNewLine & _
                   "Max:      " & Me.Max & vbNewLine & _
                   "Min:      " & Me.Min & vbNewLine & _
                   "Position: " & Me.Position & vbNewLine & _
                   "Ramp:     " & Me.Ramp & vbNewLine & _
                   "Offset:   " & Me.Offset & vbNewLine
        Else
            Return "Invalid Channel Number"
        End If
    End Function

End Class
End Namespace
