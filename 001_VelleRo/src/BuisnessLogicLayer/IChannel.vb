' Declares a channel contract with integer settings and an Inverse flag; Position, Delay, Ramp,
' Max, Min and Inverse each have a matching change event, and ChannelChanged has no matching
' property.
Namespace BuisnessLogicLayer
Friend Interface IChannel
    Event PositionChanged As EventHandler
    Event DelayChanged As EventHandler
    Event RampChanged As EventHandler
    Event MaxChanged As EventHandler
    Event MinChanged As EventHandler
    Event InverseChanged As EventHandler
    Event ChannelChanged As EventHandler
    ReadOnly Property ChannelId As Integer
    Property PscId As Integer
    Property Position As Integer
    Property Delay As Integer
    Property Ramp As Integer
    Property Max As Integer
    Property Min As Integer
    Property Inverse As Boolean
    Sub move()
End Interface
End Namespace
