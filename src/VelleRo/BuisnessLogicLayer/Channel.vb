Namespace BuisnessLogicLayer

''' <summary>
''' Carries PscChannelEventArgs rather than PscEventArgs, so handlers written for the other Psc
''' delegates do not match this signature.
''' </summary>
Public Delegate Sub GroupEventHandler(ByVal sender As Object, ByVal e As PscChannelEventArgs)

''' <summary>
''' Each Servo that is attached to a PSC
''' </summary>
''' <remarks></remarks>
Friend Interface IChannel

    ''' <summary>
    ''' Channel Id on the PSC 0 - 23
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ReadOnly Property ChannelId() As Integer


    ''' <summary>
    ''' The psc controller that this channel is attached to
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property PscId() As Integer

    ''' <summary>
    ''' Position of servo, in between max and min positions
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Position() As Integer

    ''' <summary>
    ''' Delay in milliseconds after a servo move is called. Used to allow servo to catch up to Psc controller
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Delay() As Integer

    ''' <summary>
    ''' Speed that the servo moves from one position to another
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Ramp() As Integer

    ''' <summary>
    ''' Maximum position
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Max() As Integer

    ''' <summary>
    ''' Minimum position
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Min() As Integer

    ''' <summary>
    ''' Whether or not to flip the control, positions go from high to low
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property Inverse() As Boolean

    ''' <summary>
    ''' Event called when position changes
    ''' </summary>
    ''' <remarks></remarks>
    Event PositionChanged As EventHandler

    ''' <summary>
    ''' Event called when delay property changes
    ''' </summary>
    ''' <remarks></remarks>
    Event DelayChanged As EventHandler

    ''' <summary>
    ''' Event called when ramp property changes
    ''' </summary>
    ''' <remarks></remarks>
    Event RampChanged As EventHandler

    ''' <summary>
    ''' Event called when max property changes
    ''' </summary>
    ''' <remarks></remarks>
    Event MaxChanged As EventHandler

    ''' <summary>
    ''' Event called when min property changes
    ''' </summary>
    ''' <remarks></remarks>
    Event MinChanged As EventHandler

    ''' <summary>
    ''' Event called when inverse property changes
    ''' </summary>
    ''' <remarks></remarks>
    Event InverseChanged As EventHandler

    ''' <summary>
    ''' Event called when ReportServoPosition method is called
    ''' </summary>
    ''' <remarks></remarks>
    Event ReportServoPositionRequest As ReportPositionEventHandler

    ''' <summary>
    ''' Event called when move is called, carrying the position command for the PSC
    ''' </summary>
    ''' <remarks></remarks>
    Event PositionCommand As PositionCommandEventHandler

    ''' <summary>
    ''' Generic Channel Changed event to use in a listbox binding. Changed when any other event changes
    ''' </summary>
    ''' <remarks></remarks>
    Event ChannelChanged As EventHandler

    ''' <summary>
    ''' Called by a IPosition to tell IChannel to Move
    ''' </summary>
    ''' <remarks></remarks>
    Sub move()

    ''' <summary>
    ''' Called by a Device to report what the servo value is after a Sequence is called on that channel
    ''' </summary>
    ''' <remarks></remarks>
    Sub ReportServoPosition()

End Interface

''' <summary>
''' Takes the same PscEventArgs as ReportPositionEventHandler; keep the two signatures in step if
''' handlers are expected to serve both.
''' </summary>
Public Delegate Sub PositionCommandEventHandler(ByVal sender As Object, ByVal e As PscEventArgs)

''' <summary>
''' The only delegate here that carries SequenceEventArgs; its handlers receive sequence data, not
''' channel or Psc data.
''' </summary>
Public Delegate Sub RecordSetEventHandler(ByVal sender As Object, ByVal e As SequenceEventArgs)

''' <summary>
''' Delegate type of IChannel.ReportServoPositionRequest, so changing its parameters breaks every
''' IChannel implementation and every handler of that event. It has the same shape as
''' PositionCommandEventHandler but is a separate type, so a delegate instance of one cannot be
''' assigned to the other.
''' </summary>
Public Delegate Sub ReportPositionEventHandler(ByVal sender As Object, ByVal e As PscEventArgs)

End Namespace
