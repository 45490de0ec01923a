' Event data holding a copy of a channel's id, limits, position, ramp and delay, as raised with
' PositionCommand from move.
Namespace BuisnessLogicLayer
Public Class PscEventArgs
    Inherits EventArgs

    Private _id As Integer
    Private _max As Integer
    Private _min As Integer
    Private _position As Integer
    Private _ramp As Integer
    Private _delay As Integer


    ''' <summary>
    ''' Copies the values at construction, so later changes to the channel do not show here.
    ''' Position is read through the getter and is therefore mirrored when the channel is inverse.
    ''' Inverse, PscId and Grouped are not captured.
    ''' </summary>
    Public Sub New(ByVal pscObject As PscChannel)

        _id = pscObject.ChannelId
        _max = pscObject.Max
        _min = pscObject.Min
        _position = pscObject.Position
        _ramp = pscObject.Ramp
        _delay = pscObject.Delay

    End Sub

    ''' <summary>
    ''' These setters let a handler edit the snapshot without touching the channel.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return _id
        End Get
        Set(ByVal Value As Integer)
            _id = Value
        End Set
    End Property

    Public Property Max As Integer
        Get
            Return _max
        End Get
        Set(value As Integer)
            _max = value
        End Set
    End Property
    Public Property Min As Integer
        Get
            Return _min
        End Get
        Set(value As Integer)
            _min = value
        End Set
    End Property
    ' encoder location property
    Public Property Position As Integer
        Get
            Return _position
        End Get
        Set(ByVal Value As Integer)
            _position = Value
        End Set
    End Property
    'speed or rampspeed property
    Public Property Ramp As Integer
        Get
            Return _ramp
        End Get
        Set(ByVal Value As Integer)
            _ramp = Value
        End Set
    End Property
    'delay on something property
    Public Property Delay As Integer
        Get
            Return _delay
        End Get
        Set(ByVal value As Integer)
            _delay = value
        End Set
    End Property

End Class
End Namespace
