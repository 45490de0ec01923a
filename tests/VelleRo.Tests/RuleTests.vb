''' <summary>Rules that the jobs rest on, through the program's own classes.</summary>
<Collection("boards")>
Public Class RuleTests

    <Fact>
    Public Sub ClosedPort_PingThrows_AndSetBaudSendsNothing()
        Dim board As New ParallaxServoController("/dev/ttyUSB0", ParallaxServoController.BaudRate.N2400, "1.4")
        Dim mark As Integer = LogLines(0).Count
        Assert.Throws(Of IOException)(Function() board.Ping())
        Assert.Equal(ParallaxServoController.BaudRate.N38k4, board.SetBaud(ParallaxServoController.BaudRate.N38k4))
        Assert.Equal(ParallaxServoController.BaudRate.N2400, board.Baud)
        board.PositonCommandHandler(Me, New PscEventArgs(New PscChannel(1, 0)))
        Threading.Thread.Sleep(300)
        Assert.Equal(mark, LogLines(0).Count)
    End Sub

    <Fact>
    Public Sub PeerGroup_ChildFollowsTheLeadersLimitsRampAndPosition_AtItsOffset()
        Dim board As New ParallaxServoController("/dev/ttyUSB0", ParallaxServoController.BaudRate.N2400, "1.4")
        Dim group As PeerChannel = board.CreatePeerGroup(board.CreateNewChannel(3), board.CreateNewChannel(5))
        group.CalculateNewOffset(0, 850)
        Dim child As PeerChannel = group(0)
        Assert.Equal({100, 1350, 350}, {child.Offset, child.Max, child.Min})
        group.Max = 1100
        group.Min = 300
        group.Ramp = 20
        group.Position = 2000
        Assert.Equal({1200, 400, 20}, {child.Max, child.Min, child.Ramp})
        Assert.Equal({1100, 1200}, {group.Position, child.Position})
    End Sub

End Class
