' Defines GroupEventHandler, a handler signature whose event data is PscChannelEventArgs.
Namespace BuisnessLogicLayer
Public Delegate Sub GroupEventHandler(sender As Object, e As PscChannelEventArgs)

End Namespace
