Namespace BuisnessLogicLayer

''' <summary>
''' Position defaults span 250 to 1250, with 750 as the midpoint start and default.
''' </summary>
Public Class DefaultValues

    ''' <summary>
    ''' Returns one fixed number, 2400, not a pair of bounds, and every call gives the same value.
    ''' </summary>
    Public Shared Function BaudMinMax() As Integer
        Return 2400
    End Function
    Public Shared Function PortMinMax() As String
        Return "COM0"
    End Function
    Public Shared Function Version() As String
        Return "None"
    End Function

    ' Channel 
    Public Shared Function ChannelId() As Integer
        ' The channel id default is -1, below zero, while PscId below defaults to 0.
        Return -1
    End Function

    Public Shared Function PscId() As Integer
        Return 0
    End Function

    ' Position 
    Public Shared Function Max() As Integer
        Return 1250
    End Function
    Public Shared Function Min() As Integer
        Return 250
    End Function
    ''' <summary>
    ''' StartValue and Position each return 750 on their own, so changing one literal leaves the
    ''' other unchanged.
    ''' </summary>
    Public Shared Function StartValue() As Integer
        Return 750
    End Function
    Public Shared Function Position() As Integer
        Return 750
    End Function
    Public Shared Function Ramp() As Integer
        Return 7
    End Function
    ''' <summary>
    ''' Like BaudMinMax, this returns a single value, 0, rather than separate minimum and maximum
    ''' limits.
    ''' </summary>
    Public Shared Function OffsetMinMax() As Integer
        Return 0
    End Function
    ''' <summary>
    ''' Both boolean defaults, Inverse and Grouped, are False.
    ''' </summary>
    Public Shared Function Inverse() As Boolean
        Return False
    End Function
    Public Shared Function Delay() As Integer
        ' Milliseconds PositionCommandHandler waits before every position command.
        Return 1
    End Function
    Public Shared Function Grouped() As Boolean
        Return False
    End Function
End Class
End Namespace
