' Drives one Parallax Servo Controller board over a serial port and keeps the channel objects that
' send moves to it. Each move is formatted as five bytes and written after the "!SC" header, but
' only while the port is open. OpenSerialPort must be called before Ping, SetBaud,
' ReportServoPosition or any move has effect; until then the connection is an unopened port.
' SetBaud changes the board's speed, then reopens the port at the new rate so both sides stay
' matched.
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms


Namespace BuisnessLogicLayer

''' <summary>
''' Holds one board's port, speed, version and channel list. Every channel or group created through
''' it has PositionCommand routed to PositionCommandHandler, which writes to this object's serial
''' port.
''' </summary>
Public Class ParallaxServoController

    ''' <summary>
    ''' Commands sent as text ending in CR: the two SBR strings switch the board to 2400 or 38400,
    ''' VER asks for the version, RSP prefixes a position query, and HEADER starts every binary
    ''' move.
    ''' </summary>
    Private Const N2400 As String = "!SCSBR0" & vbCr
    Private Const N38k4 As String = "!SCSBR1" & vbCr
    Private Const VER As String = "!SCVER?" & vbCr
    Private Const RSP As String = "!SCRSP"
    Private Const HEADER As String = "!SC"


#Region "Constructors"

    ''' <summary>
    ''' The enum values are the real bit rates, so Baud can be passed straight to OpenSerialPort as
    ''' the speed.
    ''' </summary>
    Public Enum BaudRate
        N2400 = 2400
        N38k4 = 38400
    End Enum

    Enum NumberOfChannels As Byte
        NotNetworked = 16
        Networked = 32
    End Enum


    Public Sub New()
    End Sub

    ''' <summary>
    ''' The baud is an Integer, so callers can pass 2400 or 38400 directly; the Baud property reads
    ''' it back as a BaudRate.
    ''' </summary>
    Public Sub New(ByVal portName As String, ByVal baud As Integer, ByVal version As String)

        _portName = portName
        _baud = baud
        _version = version

    End Sub

#End Region

#Region "Properties"

    Private _portName As String
    ''' <summary>
    ''' The port name of the PSC
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property PortName() As String
        Get
            Return _portName
        End Get
    End Property

    Private _baud As Integer
    Public Property Baud() As ParallaxServoController.BaudRate
        Get
            Return _baud
        End Get
        Set(ByVal value As ParallaxServoController.BaudRate)
            _baud = value
        End Set
    End Property

    Private _version As String
    Public ReadOnly Property Version() As String
        Get
            Return _version
        End Get
    End Property

    Private _networked As Boolean = False
    Property Networked() As Boolean
        Get
            Return _networked
        End Get
        Set(ByVal value As Boolean)
            _networked = value
        End Set
    End Property

    Private _channels As List(Of PscChannel) = New List(Of PscChannel)()

    ''' <summary>
    ''' Channels with servo attached
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Channel(ByVal index As Integer) As PscChannel

        Get
            ' List indexing throws ArgumentOutOfRangeException for an index outside 0 to Count -
            ' 1.
            Return _channels.Item(index)
        End Get
        Set(ByVal value As PscChannel)
            _channels.Item(index) = value
        End Set

    End Property

    ''' <summary>
    ''' Gets sets the channels attached to the PSC 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Channel() As List(Of PscChannel)
        Get
            Return _channels
        End Get
        Set(ByVal value As List(Of PscChannel))
            ' This setter wires no PositionCommand handlers for the channels in the new list.
            _channels = value
        End Set
    End Property

    Private _id As Integer
    Property Id() As Integer
        Get
            Return _id
        End Get
        Set(ByVal value As Integer)
            _id = value
        End Set
    End Property

#End Region

#Region " Methods "

#Region " PSC Channels "
    ''' <summary>
    ''' Creates a new PSC channel with ChannelId
    ''' </summary>
    ''' <param name="ChannelId">Channel with servo attached</param>
    ''' <returns>new PscChannel</returns>
    ''' <remarks></remarks>
    Public Function CreateNewChannel( _
        ByVal ChannelId As Integer) As PscChannel

        ' The channel receives this board's Id by value at creation time; Id is 0 until assigned,
        ' and a later change to Id does not reach channels already created.
        Dim Channel As PscChannel = New PscChannel(ChannelId, Id)

        ' Wire the event handler to the channel
        AddHandler Channel.PositionCommand, AddressOf PositionCommandHandler

        _channels.Add(Channel)

        Return Channel

    End Function

    ''' <summary>
    ''' Creates a new PSC Channel with config 
    ''' </summary>
    ''' <param name="channel">Source Channel</param>
    ''' <returns>New PscChannel</returns>
    ''' <remarks></remarks>
    Public Function CreateNewChannel(ByVal channel As PscChannel)
        ' The copy keeps the source's PscId rather than this board's Id; the source channel itself
        ' is neither added to the list nor wired.
        Dim newChannel As PscChannel = New PscChannel(channel.ChannelId, channel.PscId, channel.Max, channel.Min, _
         channel.Position, channel.Ramp, channel.Inverse, channel.Delay, channel.Grouped)

        ' Wire the event handler to the channel
        AddHandler newChannel.PositionCommand, AddressOf PositionCommandHandler

        _channels.Add(newChannel)

        Return newChannel
    End Function

    Public Sub RemoveChannel(ByVal ch As PscChannel)
        ' Only takes the channel out of the list; its PositionCommand subscription to this object
        ' is not removed here.
        _channels.Remove(ch)
    End Sub

    ''' <summary>
    ''' Add a new PeerChannel
    ''' </summary>
    ''' <param name="Master"></param>
    ''' <param name="Child"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreatePeerGroup(ByVal Master As PscChannel, ByVal Child As PscChannel) As PeerChannel

        ' Both the group's own event and its element at index 0 are wired to this board.
        Dim PeerGroup As PeerChannel = PeerChannel.CreateNewGroup(Master, Child)

        AddHandler PeerGroup.PositionCommand, AddressOf PositionCommandHandler
        AddHandler PeerGroup.Item(0).PositionCommand, AddressOf PositionCommandHandler

        Return PeerGroup

    End Function

    Public Function AddPeerChild(ByVal Group As PeerChannel, ByVal NewChild As PscChannel) As PeerChannel

        ' The returned index locates the new member, so only that member is wired here.
        Dim index As Integer = PeerChannel.AddPeerChild(Group, NewChild)

        ' Wire the child channels to the event handler
        AddHandler Group.Item(index).PositionCommand, AddressOf PositionCommandHandler

        Return Group

    End Function

#End Region

#Region " PSC Serial Connection"

    ''' <summary>
    ''' Starts as an unopened SerialPort, so IsSerialPortOpen is False until OpenSerialPort replaces
    ''' it with a port opened by My.Computer.Ports.
    ''' </summary>
    Dim connection As SerialPort = New SerialPort()

    Public Sub OpenSerialPort()
        connection = My.Computer.Ports.OpenSerialPort(PortName, Baud)
    End Sub

    ''' <summary>
    ''' These private overloads reopen the port at a given rate; SetBaud uses the one-argument form.
    ''' </summary>
    Private Sub OpenSerialPort(ByVal baud As ParallaxServoController.BaudRate)
        connection = My.Computer.Ports.OpenSerialPort(PortName, baud)
    End Sub
    Private Sub OpenSerialPort(ByVal portName As String, ByVal baud As ParallaxServoController.BaudRate)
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

#Region " Serial Port Functions "

    ''' <summary>
    ''' Sends the version query, then gives the board 200 ms before reading up to 12 characters.
    ''' Read returns what is available, so a short reply leaves later slots as the null Char. The
    ''' board counts as present only when the tenth character arrived. A closed port throws
    ''' IOException instead of returning False.
    ''' </summary>
    Public Function Ping() As Boolean

        If IsSerialPortOpen() Then

            Dim inBuffer(11) As Char

            connection.WriteLine(VER)
            Thread.Sleep(200)
            ' A board that does not answer leaves the buffer empty after 500 ms.
            connection.ReadTimeout = 500
            Try
                connection.Read(inBuffer, 0, 12)
            Catch ex As TimeoutException
            End Try

            If Not inBuffer(9) = Nothing Then

                Return True

            End If

        Else : Throw New System.IO.IOException("Ping error -- serial port: " & PortName & " is closed")

        End If

        Return False

    End Function

    ''' <summary>
    ''' Acts only when the port is open and the requested rate differs from the current one. The
    ''' change command goes out at the old rate, then the port is closed, reopened at the new rate,
    ''' and Baud is updated. The requested value is returned whether or not anything was sent.
    ''' </summary>
    Public Function SetBaud(ByVal baud As ParallaxServoController.BaudRate) As ParallaxServoController.BaudRate

        If IsSerialPortOpen() Then

            If Not Me.Baud = baud Then

                Select Case baud
                    ' Set PSC to 2400
                    Case ParallaxServoController.BaudRate.N2400
                        connection.WriteLine(N2400)
                        CloseSerialPort()
                        OpenSerialPort(ParallaxServoController.BaudRate.N2400)
                        Me.Baud = ParallaxServoController.BaudRate.N2400

                        ' Set PSC to 38.400 Baud
                    Case ParallaxServoController.BaudRate.N38k4
                        connection.WriteLine(N38k4)
                        CloseSerialPort()
                        OpenSerialPort(ParallaxServoController.BaudRate.N38k4)
                        Me.Baud = ParallaxServoController.BaudRate.N38k4

                End Select
            End If

        End If

        Return baud

    End Function

    ''' <summary>
    ''' Sends "!SCRSP" followed by the channel number as decimal text; channel 3 sends "!SCRSP3" and
    ''' CR. After one line is read, three more bytes are read, and the second and third form the
    ''' position as high byte then low byte. When the port is closed or an exception is shown, the
    ''' function ends without Return and gives 0, the Integer default.
    ''' </summary>
    Public Function ReportServoPosition(ByVal channel As Integer) As Integer

        If IsSerialPortOpen() Then

            Dim RSPstring As String = RSP & channel & vbCr
            Dim inBuffer(2) As Byte
            connection.ReadTimeout = 500
            connection.WriteTimeout = 500

            Try

                connection.WriteLine(RSPstring)
                Thread.Sleep(200)

                Dim Dummy As String = connection.ReadLine()

                If Mid(Dummy, 1, RSP.Length - 1) = RSP Then
                    Return 0
                Else
                    connection.Read(inBuffer, 0, 3)
                    Return Dpos(inBuffer(1), inBuffer(2))
                End If

            Catch ex As TimeoutException
                MessageBox.Show(ex.ToString)
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            End Try


        End If

    End Function

    ''' <summary>
    ''' The shift is done on a Long, and the largest result, 65535, fits the Integer.
    ''' </summary>
    Private Function Dpos(ByVal highbyte As Byte, ByVal lowbyte As Byte) As Integer

        Dim resultShort As Integer

        Try

            ' High byte times 256 plus the low byte: &H03 gives 768 + low, &H10 gives 4096 + low.
            resultShort = (CLng(highbyte) << 8) + lowbyte
            Return resultShort

        Catch ex As Exception
            Return 0
        End Try

    End Function

#End Region

#End Region

#Region "Event Handler"

    ''' <summary>
    ''' The move is dropped silently when the port is closed. Each move first waits
    ''' DefaultValues.Delay milliseconds. It then writes the "!SC" header and the five bytes:
    ''' channel, ramp, position low, position high and CR.
    ''' </summary>
    Public Sub PositionCommandHandler(ByVal sender As Object, ByVal e As PscEventArgs)

        If IsSerialPortOpen() Then

            Dim output() As Byte = FormatPscPositionCommand(e.Id, e.Ramp, e.Position)
            Thread.Sleep(DefaultValues.Delay)
            connection.Write(HEADER)
            connection.Write(output, 0, 5)

        End If

    End Sub

#End Region

#Region "Shared Methods"

    ''' <summary>
    ''' CByte throws OverflowException for a channel or ramp outside 0 to 255; position is masked,
    ''' so only its low 16 bits are used. Position 750 (&amp;H2EE) gives the bytes &amp;HEE and
    ''' &amp;H02, and the fifth byte is 13, the CR that ends the command.
    ''' </summary>
    Public Shared Function FormatPscPositionCommand(ByVal channel As Integer, ByVal ramp As Integer, _
                                                     ByVal position As Integer) As Byte()

        Dim output(4) As Byte

        output(0) = CByte(channel)
        output(1) = CByte(ramp)
        output(2) = CByte(position And &HFF)
        output(3) = CByte((position And &HFF00) / 256)
        output(4) = CByte(13)

        Return output

    End Function

#End Region

#Region " Overrides "

    Public Overrides Function ToString() As String

        Dim template As String = "| PSC({0}) {1} {2} {3} |"
        ' Baud is boxed as the enum, so it prints by name: Id 0 on COM1 at 2400 reads "| PSC(0)
        ' COM1 N2400 ", followed by the version and " |".
        Dim values() As Object = {Id, PortName, Baud, Version}

        Return String.Format(template, values)

    End Function

#End Region

End Class
End Namespace
