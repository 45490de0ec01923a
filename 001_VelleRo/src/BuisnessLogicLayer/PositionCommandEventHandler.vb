' Defines the handler signature for events that carry PscEventArgs.
Namespace BuisnessLogicLayer
Public Delegate Sub PositionCommandEventHandler(sender As Object, e As PscEventArgs)

End Namespace
