' Event data holding an underscore-separated channel string and an optional channel object, with
' the string's parts read by index.
Namespace BuisnessLogicLayer
Public Class PscChannelEventArgs
    Inherits EventArgs

    Private _channel As String
    Private _channelObject As PscChannel

    Public Sub New(ByVal channel As String)
        Me.New(channel, PscChannel.Empty)
    End Sub

    Public Sub New(ByVal channel As String, ByVal channelObject As PscChannel)
        _channel = channel
        _channelObject = channelObject
    End Sub

    Public Property ChannelObject As PscChannel
        Get
            Return _channelObject
        End Get
        Set(ByVal Value As PscChannel)
            _channelObject = Value
        End Set
    End Property

    Default Public ReadOnly Property Channel(ByVal i As Integer) As String
        Get
            Dim c() As String
            ' Splits the string on every read; "3_7" with index 1 returns "7", and an index past
            ' the last part throws.
            c = Split(_channel, "_")
            Return c(i)
        End Get
    End Property

End Class
End Namespace
