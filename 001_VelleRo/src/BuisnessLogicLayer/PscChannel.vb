' Models one output channel as a position held between Min and Max, plus ramp, delay, inverse and
' grouping settings, and reports each change through events. Each setter that changes a value
' calls an overridable On*Changed method, which raises the specific event and then ChannelChanged.
' PeerChannel overrides these methods to push new limits and positions to its children before
' calling the base. move snapshots the channel into PscEventArgs, raises PositionCommand and then
' blocks the calling thread for Delay milliseconds.
Namespace BuisnessLogicLayer
Public Class PscChannel
    Implements IChannel

    Protected _channelId As Integer
    Protected _max As Integer
    Protected _min As Integer
    Protected _position As Integer
    Protected _ramp As Integer
    Protected _inverse As Boolean = False
    Protected _delay As Integer
    Protected _grouped As Boolean
    Protected _pscId As Integer

    ''' <summary>
    ''' PeerChannel declares its own PositionCommand with Shadows, so the event a handler joins
    ''' depends on the declared type of the reference it attaches through.
    ''' </summary>
    Public Event PositionCommand(ByVal sender As PscChannel, ByVal e As PscEventArgs)

    Public Event PositionChanged As EventHandler Implements IChannel.PositionChanged
    Public Event RampChanged As EventHandler Implements IChannel.RampChanged
    Public Event MaxChanged As EventHandler Implements IChannel.MaxChanged
    Public Event MinChanged As EventHandler Implements IChannel.MinChanged
    Public Event DelayChanged As EventHandler Implements IChannel.DelayChanged
    Public Event ChannelChanged As EventHandler Implements IChannel.ChannelChanged
    Public Event InverseChanged As EventHandler Implements IChannel.InverseChanged

    Public Sub New()
        ' Chains to the full constructor and uses DefaultValues.ChannelId for both the channel id
        ' and the PSC id.
        Me.New(DefaultValues.ChannelId, DefaultValues.ChannelId, DefaultValues.Max, DefaultValues.Min, _
        DefaultValues.Position, DefaultValues.Ramp, DefaultValues.Inverse, DefaultValues.Delay, DefaultValues.Grouped)
    End Sub

    Public Sub New(ByVal Id As Integer, ByVal PscId As Integer)

        Me.New(Id, PscId, DefaultValues.Max, DefaultValues.Min, DefaultValues.Position, DefaultValues.Ramp, DefaultValues.Inverse, DefaultValues.Delay, DefaultValues.Grouped)
    End Sub


    ''' <summary>
    ''' Writes the fields directly, so no change events fire and Position is not clamped to the
    ''' given Min and Max.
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

    'updated to read channel number for querying to and from the database
    Public ReadOnly Property ChannelId() As Integer Implements IChannel.ChannelId
        Get
            Return _channelId
        End Get
    End Property

    Public Property Max() As Integer Implements IChannel.Max
        Get
            Return _max
        End Get
        Set(ByVal Value As Integer)
            ' Only a real change raises events, and setting Max does not re-clamp an existing
            ' position that now lies above it.
            If _max <> Value Then
                _max = Value

                OnMaxChanged(EventArgs.Empty)
            End If
        End Set
    End Property
    Public Property Min() As Integer Implements IChannel.Min
        Get
            Return _min
        End Get
        Set(ByVal Value As Integer)
            If _min <> Value Then
                _min = Value

                OnMinChanged(EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' CInt rounds a half to the nearest even number, so Max 5 with Min 0 gives 2, while Max 7 with
    ''' Min 0 gives 4.
    ''' </summary>
    Public Overridable ReadOnly Property FindCenterPoint As Integer
        Get
            Return CInt((_max + _min) / 2)
        End Get
    End Property

    Public Property Position() As Integer Implements IChannel.Position
        Get
            ' When Inverse is set, the stored position is passed with both limits to
            ' Globals.Inverse and that result is returned, while _position itself keeps the
            ' unmirrored value.
            If Me.Inverse Then
                Return Globals.Inverse(Me._max, Me._min, Me._position)
            Else : Return Me._position
            End If
        End Get
        Set(ByVal Value As Integer)
            ' Clamps the incoming value to the stored limits before the change check. For example,
            ' with Min 10 and Max 200 a value of 250 is stored as 200, and a second set to 250
            ' then raises no event.
            Select Case Value
                Case Is < _min
                    Value = _min
                Case Is > _max
                    Value = _max
            End Select
            If _position <> Value Then
                _position = Value

                OnPositionChanged(EventArgs.Empty)
            End If
        End Set
    End Property
    'position property
    Public Property Ramp() As Integer Implements IChannel.Ramp
        Get
            Return _ramp
        End Get
        Set(ByVal Value As Integer)
            ' Clamps the ramp to 0..63 before the change check, so -5 becomes 0.
            Select Case Value
                Case Is < 0
                    Value = 0
                Case Is > 63
                    Value = 63
            End Select
            'check to see if its a change
            If _ramp <> Value Then
                'if so change it
                _ramp = Value
                'raise event so whoever is listening knows
                OnRampChanged(EventArgs.Empty)
            End If
        End Set
    End Property
    'inverse property
    Public Property Inverse() As Boolean Implements IChannel.Inverse
        Get
            Return _inverse
        End Get
        Set(ByVal Value As Boolean)
            If _inverse <> Value Then
                _inverse = Value
                OnInverseChanged(EventArgs.Empty)
            End If
        End Set
    End Property
    'delay property
    Public Property Delay() As Integer Implements IChannel.Delay
        Get
            Return _delay
        End Get
        Set(ByVal value As Integer)
            ' Compares against the value capped at 255, so setting 300 while the delay is already
            ' 255 raises nothing; otherwise a value of 300 stores 255.
            If _delay <> Math.Min(value, 255) Then
                If value < 256 Then
                    _delay = value
                Else : _delay = 255
                End If
                OnDelayChanged(EventArgs.Empty)
            End If
        End Set
    End Property
    'grouped property
    Public Property Grouped() As Boolean
        Get
            Return _grouped
        End Get
        Set(ByVal Value As Boolean)
            ' Unlike the other setters, this one has no change check and raises no event.
            _grouped = Value
        End Set
    End Property

    Public Property PscId() As Integer Implements IChannel.PscId
        Get
            Return _pscId
        End Get
        Set(ByVal value As Integer)
            ' No event is raised for a new PscId.
            _pscId = value
        End Set
    End Property

    'public sub move which basically moves the slider graphics
    Public Overridable Sub move() Implements IChannel.move
        'event args class for the subject to send out of its current properties
        Dim args As New PscEventArgs(Me)

        'raise event
        OnMove(args)
    End Sub

    ''' <summary>
    ''' Raises PositionCommand before ChannelChanged, then sleeps for Delay milliseconds on the
    ''' caller's thread, so consecutive moves are paced by each channel's delay.
    ''' </summary>
    Public Overloads Sub OnMove(ByVal e As PscEventArgs)
        RaiseEvent PositionCommand(Me, e)
        RaiseEvent ChannelChanged(Me, EventArgs.Empty)
        System.Threading.Thread.Sleep(Delay)
    End Sub

    ''' <summary>
    ''' Each On*Changed method raises its own event and then ChannelChanged; an override that skips
    ''' the base call loses both events.
    ''' </summary>
    Public Overridable Overloads Sub OnMaxChanged(ByVal e As EventArgs)
        RaiseEvent MaxChanged(Me, e)
        RaiseEvent ChannelChanged(Me, EventArgs.Empty)
    End Sub
    Public Overridable Overloads Sub OnMinChanged(ByVal e As EventArgs)
        RaiseEvent MinChanged(Me, e)
        RaiseEvent ChannelChanged(Me, EventArgs.Empty)
    End Sub
    Public Overridable Overloads Sub OnPositionChanged(ByVal e As EventArgs)
        RaiseEvent PositionChanged(Me, e)
        RaiseEvent ChannelChanged(Me, EventArgs.Empty)
    End Sub

    Public Overridable Overloads Sub OnRampChanged(ByVal e As EventArgs)
        RaiseEvent RampChanged(Me, e)
        RaiseEvent ChannelChanged(Me, EventArgs.Empty)
    End Sub
    Public Overridable Overloads Sub OnDelayChanged(ByVal e As EventArgs)
        RaiseEvent DelayChanged(Me, e)
        RaiseEvent ChannelChanged(Me, EventArgs.Empty)
    End Sub
    Public Overridable Overloads Sub OnInverseChanged(ByVal e As EventArgs)
        RaiseEvent InverseChanged(Me, e)
        RaiseEvent ChannelChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A negative ChannelId yields only the invalid-channel text; Position here is the mirrored
    ''' value when Inverse is set.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Me.ChannelId >= 0 Then

            Return "Channel:   " & Me.ChannelId & vbNewLine & _
                    "Max :     " & Me.Max & vbNewLine & _
                    "Min:      " & Me.Min & vbNewLine & _
                    "Position: " & Me.Position & vbNewLine & _
                    "Ramp:     " & Me.Ramp & vbNewLine & _
                    "Inverse:  " & Me.Inverse & vbNewLine & _
                    "Delay:    " & Me.Delay
        Else : Return "Invalid Channel Number"
        End If
    End Function

    ''' <summary>
    ''' Always returns Nothing; PscChannelEventArgs uses it as the channel object when none is
    ''' given.
    ''' </summary>
    Public Shared Function Empty() As PscChannel
        Dim channel As PscChannel = Nothing
        Return channel

    End Function

End Class
End Namespace
