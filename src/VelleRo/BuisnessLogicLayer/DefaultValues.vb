' Supplies the fixed starting values for a controller board and its servo channels, each as a
' shared function that returns a constant.
Namespace BuisnessLogicLayer
Public Class DefaultValues

    Public Shared Function BaudMinMax() As Integer
        Return 2400
    End Function

    Public Shared Function PortMinMax() As String
        Return "COM0"
    End Function

    Public Shared Function Version() As String
        Return "None"
    End Function

    Public Shared Function ChannelId() As Integer
        Return -1
    End Function

    Public Shared Function PscId() As Integer
        ' Nothing converts to 0 for an Integer, so the default board id is 0, while ChannelId
        ' returns -1.
        Return Nothing
    End Function

    Public Shared Function Max() As Integer
        Return 1250
    End Function

    Public Shared Function Min() As Integer
        Return 250
    End Function

    ''' <summary>
    ''' 750 lies midway in the 250 to 1250 range given by Min and Max.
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

    Public Shared Function OffsetMinMax() As Integer
        Return 0
    End Function

    Public Shared Function Inverse() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' ParallaxServoController.PositionCommandHandler sleeps this many milliseconds before it sends
    ''' each position frame.
    ''' </summary>
    Public Shared Function Delay() As Integer
        Return 1
    End Function

    Public Shared Function Grouped() As Boolean
        Return False
    End Function
End Class
End Namespace
