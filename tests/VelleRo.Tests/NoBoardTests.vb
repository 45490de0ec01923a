''' <summary>Run by tests/run with no stand-in board at all.</summary>
<Trait("Board", "none")>
Public Class NoBoardTests

    <Fact>
    Public Sub Start_WithNoBoard_SaysPscNotFound()
        ' The check runs before the window starts, so a failure here points to a board being
        ' present rather than to the form.
        Assert.Empty(ParallaxServoControllerFactory.GetPSCs())
        Dim form As ControlForm = StartProgram()
        Try
            Assert.Equal(" PSC Not Found!", form.lblComPort.Text)
            Assert.Equal(0, form.ChannelsToolStripMenuItem.DropDownItems.Count)
        Finally
            form.Close()
        End Try
    End Sub

End Class
