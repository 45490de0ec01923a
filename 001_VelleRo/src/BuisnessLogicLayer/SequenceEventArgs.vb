' Event data carrying a sequence delay and, optionally, the id of the sequence it belongs to.
Namespace BuisnessLogicLayer
Public Class SequenceEventArgs
    Inherits EventArgs

    Dim _sequenceDelay As Integer
    Dim _sequenceId As Integer

    Public Property SequenceDelay() As Integer
        Get
            Return _sequenceDelay
        End Get
        Set(ByVal value As Integer)
            _sequenceDelay = value
        End Set
    End Property

    Public Property SequenceId() As Integer
        Get
            Return _sequenceId
        End Get
        Set(ByVal value As Integer)
            _sequenceId = value
        End Set
    End Property

    ''' <summary>
    ''' Leaves SequenceId at 0, the Integer default, until the property is set.
    ''' </summary>
    Public Sub New(ByVal SequenceDelay As Integer)
        _sequenceDelay = SequenceDelay
    End Sub

    Public Sub New(ByVal SequenceDelay As Integer, ByVal SequenceId As Integer)
        _sequenceDelay = SequenceDelay
        _sequenceId = SequenceId
    End Sub

End Class
End Namespace
