' Represents one servo controller board on a serial port: it holds the board's channels and turns
' their events into serial commands. Channels made by CreateNewChannel, and peer groups made by
' CreatePeerGroup and AddPeerChild, are wired so that their PositionCommand events reach
' PositionCommandHandler and their position requests reach ReportServoPosition.
' PositionCommandHandler writes "!SC" and a five-byte frame. OpenSerialPort must be called first:
' while the port is closed, the handlers do nothing, Ping throws and SetBaud returns without
' acting. SetBaud tells the board to change rate and then reopens the port at that rate.
Imports System.IO.Ports
Imports System
Imports System.Threading

Namespace BuisnessLogicLayer
Public Class ParallaxServoController

#Region " Enumerations "
    Enum NumberOfChannels As Byte
        NotNetworked = 16
        Networked = 32
    End Enum

    Enum BaudRate As Integer
        N2400 = 2400
        N38k4 = 38400
    End Enum
#End Region

#Region " Constants "
    ''' <summary>
    ''' Each command ends in CR here; WriteLine then adds the port's NewLine after it.
    ''' </summary>
    Private Const N2400 As String = "!SCSBR0" & Chr(13)  ' 0 = N2400
    Private Const N38k4 As String = "!SCSBR1" & Chr(13)  ' 1 = N38k4
    Private Const VER As String = "!SCVER?" & Chr(13)
    Private Const RSP As String = "!SCRSP"
    Private Const HEADER As String = "!SC"
#End Region

#Region " Private Properties "
    Private _portName As String
    Private _baud As Integer
    Private _version As String
    Private _networked As Boolean = False
    ''' <summary>
    ''' Filled by AddChannel, so every channel added that way has been wired; a list assigned
    ''' through the Channel setter is not wired by this class.
    ''' </summary>
    Private _channels As New List(Of PscChannel)
    Private _id As Integer
    ''' <summary>
    ''' Stays unopened until an OpenSerialPort overload replaces it with an open port;
    ''' IsSerialPortOpen reads this field.
    ''' </summary>
    Private connection As New SerialPort
#End Region

#Region " Public Properties "

    Public ReadOnly Property PortName() As String
        Get
            Return Me._portName
        End Get
    End Property

    Public Property Baud() As BaudRate
        Get
            ' _baud holds the raw rate, which is 2400 or 38400 when set by the factory; CType does
            ' not check that it matches an enum member.
            Return CType(Me._baud, BaudRate)
        End Get
        Set(ByVal value As BaudRate)
            Me._baud = value
        End Set
    End Property

    Public ReadOnly Property Version() As String
        Get
            Return Me._version
        End Get
    End Property

    Public Property Networked() As Boolean
        Get
            Return Me._networked
        End Get
        Set(ByVal value As Boolean)
            Me._networked = value
        End Set
    End Property

    Public Property Channel(ByVal index As Integer) As PscChannel
        Get
            Return Me._channels(index)
        End Get
        Set(ByVal value As PscChannel)
            Me._channels(index) = value
        End Set
    End Property

    Public Property Channel() As List(Of PscChannel)
        Get
            Return Me._channels
        End Get
        Set(ByVal value As List(Of PscChannel))
            Me._channels = value
        End Set
    End Property

    Public Property Id() As Integer
        Get
            Return Me._id
        End Get
        Set(ByVal value As Integer)
            Me._id = value
        End Set
    End Property
#End Region

#Region " Public Methods "

    Public Sub New()
    End Sub

    Public Sub New(ByVal portName As String, ByVal baud As Integer, ByVal version As String)
        Me._portName = portName
        Me._baud = baud
        Me._version = version
    End Sub

    Public Sub RemoveChannel(ByVal ch As PscChannel)
        Me._channels.Remove(ch)
    End Sub

#Region " PSC Channels "
    ''' <summary>
    ''' Creates a channel of this board, kept in its channel list, whose commands go to this port.
    ''' </summary>
    Public Function CreateNewChannel(ByVal channelId As Integer) As PscChannel
        ' The channel receives this board's Id as a value at creation, so Id must be set first;
        ' changing Id later does not reach existing channels.
        Return AddChannel(New PscChannel(channelId, Me.Id))
    End Function

    ''' <summary>
    ''' Creates a copy of the given channel, kept in this board's channel list.
    ''' </summary>
    Public Function CreateNewChannel(ByVal channel As PscChannel) As PscChannel
        ' Copies the channel's values into a new channel that is wired to this board and added to
        ' its list.
        Return AddChannel(New PscChannel(channel.ChannelId, channel.PscId, channel.Max, channel.Min, _
            channel.Position, channel.Ramp, channel.Inverse, channel.Delay, channel.Grouped))
    End Function

    Private Function AddChannel(ByVal channel As PscChannel) As PscChannel
        ' Wiring happens before the add, so no channel is ever in the list without its handlers.
        WireChannel(channel)
        Me._channels.Add(channel)
        Return channel
    End Function

    ''' <summary>
    ''' Hands a channel's position commands and position reports on to this board.
    ''' </summary>
    Private Sub WireChannel(ByVal channel As PscChannel)
        AddHandler channel.PositionCommand, AddressOf PositionCommandHandler
        AddHandler CType(channel, IChannel).ReportServoPositionRequest, AddressOf ReportServoPosition
    End Sub

    ''' <summary>
    ''' Makes a peer group of master holding child. The group's own PositionCommand carries the
    ''' commands of the master and of every child.
    ''' </summary>
    Public Function CreatePeerGroup(ByVal master As PscChannel, ByVal child As PscChannel) As PeerChannel
        Dim peerGroup As PeerChannel = PeerChannel.CreateNewGroup(master, child)
        AddHandler peerGroup.PositionCommand, AddressOf PositionCommandHandler
        AddHandler CType(peerGroup, IChannel).ReportServoPositionRequest, AddressOf ReportServoPosition
        ' Wires the child at index 0 of the new group; AddPeerChild wires each later child by the
        ' index that PeerChannel.AddPeerChild returns.
        WireChannel(peerGroup.ChildChannel(0))
        Return peerGroup
    End Function

    Public Function AddPeerChild(ByVal group As PeerChannel, ByVal newChild As PscChannel) As PeerChannel
        Dim index As Integer = PeerChannel.AddPeerChild(group, newChild)
        WireChannel(group.ChildChannel(index))
        Return group
    End Function
#End Region

#Region " Serial Functions "
    Public Sub OpenSerialPort()
        ' My.Computer.Ports.OpenSerialPort returns a port that is already open at the stored Baud;
        ' this is the overload callers use after construction.
        connection = My.Computer.Ports.OpenSerialPort(Me.PortName, Me.Baud)
    End Sub


    Private Sub OpenSerialPort(ByVal baud As BaudRate)
        connection = My.Computer.Ports.OpenSerialPort(Me.PortName, baud)
    End Sub


    Private Sub OpenSerialPort(ByVal portName As String, ByVal baud As BaudRate)
        connection = My.Computer.Ports.OpenSerialPort(portName, baud)

    End Sub

    Public Sub CloseSerialPort()
        connection.Close()
    End Sub


    Public Function IsSerialPortOpen() As Boolean
        If connection.IsOpen Then
            Return True
        End If
        Return False
    End Function

#End Region


#Region " PSC Commands "


    ''' <summary>
    ''' Requires an open port, or throws IOException. Reads at most 12 chars after 200 ms, waiting
    ''' at most 500 ms for them. Chars not received stay Nothing (Chr(0)), so the result is True
    ''' only when at least 10 chars arrived.
    ''' </summary>
    Public Function Ping() As Boolean
        If IsSerialPortOpen() Then

            Dim data As Char() = New Char(11) {}
            connection.WriteLine(ParallaxServoController.VER)
            System.Threading.Thread.Sleep(200)
            connection.ReadTimeout = 500
            Try
                connection.Read(data, 0, 12)
            Catch ex As TimeoutException
            End Try

            If Not data(9) = Nothing Then
                Return True
            End If
        Else
            Throw New IO.IOException("Ping error -- serial port: " & Me.PortName & " is closed")
        End If

        Return False

    End Function

    ''' <summary>
    ''' Does nothing when the port is closed or already at that rate. The order matters: the switch
    ''' command goes out at the old rate, the port then reopens at the new one, and Baud is updated
    ''' last so a later OpenSerialPort() uses it. Returns the requested rate even when nothing was
    ''' done.
    ''' </summary>
    Public Function SetBaud(ByVal baud As BaudRate) As BaudRate

        If IsSerialPortOpen() AndAlso
            Not Me.Baud = baud Then

            Select Case baud

                Case BaudRate.N2400
                    connection.WriteLine(ParallaxServoController.N2400)
                    CloseSerialPort()
                    OpenSerialPort(BaudRate.N2400)
                    Me.Baud = baud

                Case BaudRate.N38k4
                    connection.WriteLine(ParallaxServoController.N38k4)
                    CloseSerialPort()
                    OpenSerialPort(BaudRate.N38k4)
                    Me.Baud = baud

            End Select
        End If

        Return baud

    End Function

    Public Sub ReportServoPosition(ByVal sender As Object, ByVal e As PscEventArgs)

        If IsSerialPortOpen() Then
            ' The request is "!SCRSP", then e.Id as text, then CR; WriteLine appends the port's
            ' NewLine.
            Dim command As String = ParallaxServoController.RSP & e.Id & Chr(13)
            Dim data As Byte() = New Byte(2) {}
            Dim dat As String
            connection.ReadTimeout = 500
            connection.WriteTimeout = 500

            Try

                connection.WriteLine(command)
                Thread.Sleep(200)

                dat = connection.ReadLine()
                If Mid(dat, 1, ParallaxServoController.RSP.Length - 1) = ParallaxServoController.RSP Then
                    MessageBox.Show(String.Format("Servo Position: {0}", "Error reading PSC Channel"))
                Else
                    ' Reads three bytes after the line and passes the second as the high byte and
                    ' the third as the low byte to Dpos.
                    connection.Read(data, 0, 3)
                    MessageBox.Show(String.Format("Servo Position: {0}", Dpos(data(1), data(2))))
                End If

            Catch ex As TimeoutException
                MessageBox.Show(ex.ToString)
            Catch ex2 As Exception
                MessageBox.Show(ex2.ToString)
            End Try

        End If

    End Sub

    Private Function Dpos(ByVal highbyte As Byte, ByVal lowbyte As Byte) As Integer
        Try
            ' CLng widens the byte before the shift; for example, high 2 and low &HEE give 512 +
            ' 238 = 750.
            Return (CLng(highbyte) << 8) + lowbyte
        Catch ex As Exception
            Return 0
        End Try

    End Function

    Public Sub PositionCommandHandler(ByVal sender As Object, ByVal e As PscEventArgs)

        If IsSerialPortOpen Then

            Dim data() As Byte = FormatPscPositionCommand(e.Id, e.Ramp, e.Position)
            ' Waits DefaultValues.Delay milliseconds, which is 1, before each frame.
            System.Threading.Thread.Sleep(DefaultValues.Delay)
            connection.Write(ParallaxServoController.HEADER)
            ' The header and frame together form "!SC", channel, ramp, position low, position
            ' high, CR, the same layout the generated Write_PSC routine sends.
            connection.Write(data, 0, 5)

        End If
    End Sub

    ''' <summary>
    ''' Lays out the frame that PositionCommandHandler sends after "!SC". For channel 3, ramp 7 and
    ''' position 750 it gives 3, 7, &amp;HEE, &amp;H02, 13. Channel and ramp are narrowed to Byte,
    ''' so they must lie in 0 to 255; position is masked to its low 16 bits.
    ''' </summary>
    Public Shared Function FormatPscPositionCommand(ByVal channel As Integer, ByVal ramp As Integer, ByVal position As Integer) As Byte()

        Dim data As Byte() = New Byte(4) {}

        data(0) = channel
        data(1) = ramp
        data(2) = (position And &HFF)
        ' The division gives a Double, which is exact because the mask leaves a multiple of 256.
        data(3) = (position And &HFF00) / &H100
        data(4) = Asc(ControlChars.Cr)

        Return data

    End Function

#End Region

    Public Overrides Function ToString() As String
        ' Baud prints as its enum name, N2400 or N38k4, when it holds one of those rates.
        Return String.Format("| PSC({0}) {1} {2} {3} |", Me.Id, Me.PortName, Me.Baud, Me.Version)
    End Function

#End Region

End Class
End Namespace
