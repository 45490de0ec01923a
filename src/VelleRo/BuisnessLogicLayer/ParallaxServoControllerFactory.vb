' Discovers servo controller boards by probing every serial port twice with a version query, first
' at 2400 and then at 38400 baud. It builds one ParallaxServoController for each rate that
' answers. Each board's Id is its index in the result list, so a port that answers at both rates
' gives two entries. GetPSCs uses a new factory per call, so ids start at 0 on each scan.
Imports System.IO.Ports
Imports System.Threading


Namespace BuisnessLogicLayer
Public Class ParallaxServoControllerFactory


    Const VER As String = "!SCVER?" & Chr(13)
    Const N2400 As Integer = 2400
    Const N38k4 As Integer = 38400
    Private pscGenericList As List(Of ParallaxServoController)

    Public Sub New()
        Me.pscGenericList = New List(Of ParallaxServoController)
    End Sub


    ''' <summary>
    ''' Probes every serial port on the machine, passing over a port that fails. Returns Nothing
    ''' when an error is shown here.
    ''' </summary>
    Public Shared Function GetPSCs() As List(Of ParallaxServoController)

        Dim factory As New ParallaxServoControllerFactory
        Try
            Dim portNames As List(Of String) = factory.GetSerialPortNames()
            Return factory.GetParallaxServoControllers(portNames)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return Nothing
        End Try

    End Function

    Public Function GetSerialPortNames() As List(Of String)

        Dim serialPortNameList As New List(Of String)
        Dim portName As String
        For Each portName In My.Computer.Ports.SerialPortNames
            serialPortNameList.Add(portName)
        Next
        Return serialPortNameList
    End Function

    Private Function GetParallaxServoControllers(ByVal SerialPortNames As List(Of String)) As List(Of ParallaxServoController)

        Dim portName As String
        Dim pscVersion As String
        Try

            For Each portName In SerialPortNames
                ' A port that fails to open or to answer is passed over, so the other ports are
                ' still probed and the boards already found are kept.
                Try
                    Using N2400SerialConnection As SerialPort = My.Computer.Ports.OpenSerialPort(portName, N2400)
                        pscVersion = Me.PingForPSC(N2400SerialConnection)

                        If Not pscVersion Is Nothing Then
                            Dim psc As New ParallaxServoController(portName, N2400, pscVersion)
                            pscGenericList.Add(psc)

                            ' The new board is last in the list, so its Id is Count - 1; for
                            ' example, the third board found gets Id 2.
                            Dim idx As Integer = pscGenericList.IndexOf(psc)

                            pscGenericList(idx).Id = idx
                        End If

                    End Using

                    Using N38K4SerialConnection As SerialPort = My.Computer.Ports.OpenSerialPort(portName, N38k4)
                        pscVersion = Me.PingForPSC(N38K4SerialConnection)

                        If Not pscVersion Is Nothing Then
                            Dim psc As New ParallaxServoController(portName, N38k4, pscVersion)
                            pscGenericList.Add(psc)

                            Dim idx As Integer = pscGenericList.IndexOf(psc)
                            pscGenericList(idx).Id = idx
                        End If

                    End Using
                Catch ex As Exception
                End Try
            Next
        Catch ex As System.UnauthorizedAccessException
            Return Nothing
        Catch ex2 As Exception
            Return Nothing
        End Try
        Return pscGenericList

    End Function

    Private Function PingForPSC(ByVal connection As SerialPort) As String
        Dim data As Char() = New Char(11) {}
        ' A port that never answers costs about 700 ms per rate: the 200 ms wait plus the 500 ms
        ' read timeout.
        connection.ReadTimeout = 500
        connection.WriteTimeout = 500

        Try
            connection.WriteLine(ParallaxServoControllerFactory.VER)
            System.Threading.Thread.Sleep(200)
            ' Read returns what has arrived, up to 12 chars and possibly fewer; both buffers are
            ' then cleared so leftover bytes do not reach the next probe. A timeout means no board
            ' was found; any other error is shown, and the reply check below still runs.
            connection.Read(data, 0, 12)
            connection.DiscardOutBuffer()
            connection.DiscardInBuffer()
        Catch ex As TimeoutException
            Return Nothing
        Catch ex2 As Exception
            MessageBox.Show(ex2.ToString)
        End Try

        If data(9) = Nothing Then
            Return Nothing
        Else
            ' The version is reply chars 9 to 11. Slots that received nothing stay Chr(0), so a
            ' 10-char reply gives one real char followed by two Chr(0).
            Return data(9) & data(10) & data(11)
        End If
    End Function

End Class
End Namespace
