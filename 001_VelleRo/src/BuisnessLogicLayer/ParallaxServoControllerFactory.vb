Imports System.IO.Ports
Imports VelleRo.BuisnessLogicLayer
Imports System.Threading
Imports System.Windows.Forms
Namespace BuisnessLogicLayer

''' <summary>
''' Probes every serial port at both speeds. Each answering probe creates its own controller, so a
''' port that answers at both speeds appears twice.
''' </summary>
Public Class ParallaxServoControllerFactory
    Private Const VER As String = "!SCVER?" & vbCr
    Private Const N2400 As Integer = 2400
    Private Const N38k4 As Integer = 38400

    ''' <summary>
    ''' The list belongs to the instance. GetPSCs makes a new factory per call, so results never
    ''' accumulate across scans.
    ''' </summary>
    Dim pscGenericList As Generic.List(Of ParallaxServoController) = _
            New Generic.List(Of ParallaxServoController)

    ''' <summary>
    ''' Gets all of the available PSCs on the computer
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPSCs() As List(Of ParallaxServoController)

        Dim factory As ParallaxServoControllerFactory = New ParallaxServoControllerFactory

        Try
            Dim serialPortNames As List(Of String)
            serialPortNames = factory.GetSerialPortNames()
            Return factory.GetParallaxServoControllers(serialPortNames)

        Catch ex As Exception
            ' Callers must handle Nothing here as well as an empty list.
            MessageBox.Show(ex.ToString)
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Gets the serialport names for connected peripherals
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetSerialPortNames() As List(Of String)
        ' Get a list of serial port names.
        Dim serialPortName As List(Of String) = New List(Of String)

        For Each sp As String In My.Computer.Ports.SerialPortNames
            serialPortName.Add(sp)
        Next

        Return serialPortName

    End Function

    ''' <summary>
    ''' Pings the connected serialports and tries to find PSCs
    ''' </summary>
    ''' <param name="SerialPortNames"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetParallaxServoControllers(ByVal SerialPortNames As List(Of String)) As List(Of ParallaxServoController)

        Dim serialPortName As String = 0

        Try
            For Each serialPortName In SerialPortNames
                ' A port that fails to open or to answer is passed over, so the other ports are
                ' still probed and the boards already found are kept.
                Try

                    ' Open connection @ 2400
                    Dim connection As SerialPort = My.Computer.Ports.OpenSerialPort(serialPortName, N2400)
                    Dim cReturn As String

                    Try
                        cReturn = PingForPSC(connection)

                        If Not cReturn Is Nothing Then

                            ' New PSC at 2400 Baud
                            Dim psc As ParallaxServoController = New ParallaxServoController(serialPortName, N2400, cReturn)
                            pscGenericList.Add(psc)
                            ' Id is the position in the result list, so ids run 0, 1, 2 in discovery
                            ' order.
                            Dim Id As Integer = pscGenericList.IndexOf(psc)
                            pscGenericList.Item(Id).Id = Id

                        End If
                    Finally
                        ' Disposed before the next speed opens, so the same port name is free again.
                        CType(connection, IDisposable).Dispose()
                    End Try

                    ' Open Connection @ 38.400
                    Dim connection38400 As SerialPort = My.Computer.Ports.OpenSerialPort(serialPortName, N38k4)

                    Try
                        cReturn = PingForPSC(connection38400)

                        If Not cReturn Is Nothing Then

                            ' New PSC at 38400 Baud
                            Dim psc As ParallaxServoController = New ParallaxServoController(serialPortName, N38k4, cReturn)
                            pscGenericList.Add(psc)
                            Dim Id As Integer = pscGenericList.IndexOf(psc)
                            pscGenericList.Item(Id).Id = Id

                        End If
                    Finally
                        CType(connection38400, IDisposable).Dispose()
                    End Try

                Catch ex As Exception
                End Try
            Next

        Catch ex As System.UnauthorizedAccessException
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try

        Return pscGenericList

    End Function

    ''' <summary>
    ''' Ping the port for PSCs
    ''' </summary>
    ''' <param name="connection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function PingForPSC(ByVal connection As SerialPort) As String

        ' Returns the three characters at positions 9 to 11 as the version. Returns Nothing on
        ' timeout or a short reply.
        Dim inBuffer(11) As Char

        connection.ReadTimeout = 500
        connection.WriteTimeout = 500

        Try

            connection.WriteLine(VER)
            Thread.Sleep(200)
            connection.Read(inBuffer, 0, 12)
            connection.DiscardOutBuffer()
            connection.DiscardInBuffer()

        Catch ex As TimeoutException

            Return Nothing

        Catch ex As Exception

            ' Other errors are only shown, and the buffer is still checked below.
            MessageBox.Show(ex.ToString)

        End Try

        If inBuffer(9) = Nothing Then
            Return Nothing
        Else
            Return inBuffer(9) & inBuffer(10) & inBuffer(11)
        End If

    End Function

End Class
End Namespace
