' Defines the handler signature for events that carry SequenceEventArgs.
Namespace BuisnessLogicLayer
Public Delegate Sub RecordSetEventHandler(sender As Object, e As SequenceEventArgs)
End Namespace
