' Carries an offset change as event data: the old and new offsets, their difference, and the
' channel's Max and Min shifted by that difference. PeerChannel's Offset setter builds it before
' storing the new value and passes it to OnOffsetChanged.
Namespace BuisnessLogicLayer
Public Class OffsetArgs
    Inherits EventArgs

    Public _oldOffset As Integer
    Public _newOffset As Integer
    Public _diff As Integer

    Private _max As Integer
    Private _min As Integer
    Private _position As Integer

    Public ReadOnly Property Diff As Integer
        Get
            Return _diff
        End Get
    End Property

    Public Property Max As Integer
        Get
            Return _max
        End Get
        Set(ByVal value As Integer)
            _max = value
        End Set
    End Property
    Public Property Min As Integer
        Get
            Return _min
        End Get
        Set(ByVal value As Integer)
            _min = value
        End Set
    End Property
    Public Property Position As Integer
        Get
            Return _position
        End Get
        Set(ByVal value As Integer)
            _position = value
        End Set
    End Property

    ''' <summary>
    ''' Must run before the new offset is stored, because it reads channel.Offset as the old value.
    ''' Example: an offset change from 5 to 12 gives a diff of 7, so Max 200 and Min 10 become 207
    ''' and 17; Position is copied without shifting.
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
End Namespace
