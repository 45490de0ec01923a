' Builds a PBASIC program that replays servo moves from EEPROM through the servo controller (PSC)
' on pin 15. The AddEepromRow overloads build up DATA rows in _eepromTable, each holding five hex
' bytes: either a position row or a group-delay row marked $FE. CreateExport then overwrites the
' target file with three parts in order: the header, then the table plus a closing $FF row, then
' the program body. The generated Main loop reads one row at a time and either sends it or pauses.
' At the $FF row it either restarts at the Start label or ends.
Imports System.IO

Namespace BuisnessLogicLayer
Public Class ExportToStamp

    Private _fileLocation As String
    ''' <summary>
    ''' Holds the DATA text built by AddEepromRow; Nothing or empty means no rows have been added
    ''' yet. When it is not empty, the first row carries the Start label and every row ends with
    ''' CrLf.
    ''' </summary>
    Private _eepromTable As String
    ''' <summary>
    ''' The writer opened by CreateExport and passed through the three Write steps; it stays in this
    ''' field after being closed.
    ''' </summary>
    Private fw As StreamWriter

#Region " Public Properties "
    Public Property FileLocation() As String
        Get
            Return Me._fileLocation
        End Get
        Set(ByVal Value As String)
            Me._fileLocation = Value
        End Set
    End Property

    Public Property EepromTable() As String
        Get
            Return Me._eepromTable
        End Get
        Set(ByVal Value As String)
            Me._eepromTable = Value
        End Set
    End Property
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Opens the file for overwrite (append is False) and writes header, table and body in that
    ''' order. The body uses constants and variables declared in the header, and its Repeater jumps
    ''' to the Start label emitted with the table. Finally closes the writer even when a write
    ''' throws; the exception then reaches the caller, so "Done" is returned only on success.
    ''' </summary>
    Public Function CreateExport(ByVal file As String) As String
        Try
            fw = New StreamWriter(file, False)

            ' Each Write step returns the same writer it received, so reassigning fw leaves it
            ' unchanged.
            fw = WriteHeader(fw)
            fw = WriteEeprom(fw)
            fw = WriteBody(fw)

        Finally
            If fw IsNot Nothing Then fw.Close()
        End Try
        Return "Done"
    End Function

    Private Function WriteHeader(ByVal fileStream As StreamWriter) As StreamWriter
        With fileStream
            .WriteLine("' {$STAMP BS2p} ")
            .WriteLine("' {$PBASIC 2.5} ")
            'Timecode
            .WriteLine("'Created " & Date.Today & " by VeldeZo.com automation - JD ;)~ ")
            .WriteLine()
            .WriteLine("' Set baud for all STAMP versions")
            ' These per-model baud constants are chosen when the program is tokenized; Init and
            ' the Force routines use N2400 and N38K4 in every SEROUT and SERIN.
            .WriteLine("#SELECT $STAMP")
            .WriteLine("  #CASE BS2SX, BS2P ")
            .WriteLine("    N2400        CON     1021 + $8000 ")
            .WriteLine("    N38K4        CON     45 + $8000 ")
            .WriteLine("  #CASE BS2PX")
            .WriteLine("    N2400        CON     1646 + $8000")
            .WriteLine("    N38K4        CON     84 + $8000")
            .WriteLine("  #CASE #ELSE")
            .WriteLine("    N2400        CON     396 + $8000")
            .WriteLine("    N38K4        CON     6 + $8000")
            .WriteLine("#ENDSELECT")
            .WriteLine()
            .WriteLine("'---- [Constants] -------------------------------------------------------- ")
            ' BaudSetting 0 sends Init to Force_N2400, and any other value sends it to
            ' Force_N38K4. Columns must equal the five values per row that AddEepromRow writes and
            ' Main reads, or the pointer drifts off row boundaries. The body tests the literals
            ' $FE and $FF rather than GroupDelay and EepromEnd.
            .WriteLine("PSC              CON     15                     ' PSC I/O Pin  ")
            .WriteLine("BaudSetting      CON     0                      ' 0 = N2400; 1 = N38K4")
            ' A nonzero Repeat makes Repeater rewind to Start; 0 ends the program after the last
            ' row.
            .WriteLine("Repeat           CON     1                      ' Repeat ")
            .WriteLine("Columns          CON     5                      ' Columns")
            .WriteLine("GroupDelay       CON     $FE                    ' Group Delay")
            .WriteLine("EepromEnd        CON     $FF                    ' End of EEPROM ")
            .WriteLine()
            .WriteLine("'---- [Variables] --------------------------------------------------------")
            .WriteLine("ptrEEPROM        VAR     Word                   ' EEPROM Pointer")
            .WriteLine("temp             VAR     Word                   ' Workspace var")
            .WriteLine("baud             VAR     Word                   ' Baud ")
            .WriteLine("buff             VAR     Byte(5)                ' Temporary variable")
            .WriteLine()
            .WriteLine("'----[ EEPROM ]----------------------------------------------------------- ")
            .WriteLine("'ch, rp, lp, hp, dy ")
        End With
        Return fileStream
    End Function

    ''' <summary>
    ''' Emits the accumulated rows, then the terminator row. A non-empty table already ends in CrLf,
    ''' so the terminator starts on its own line, and six tabs align it under the label.
    ''' </summary>
    Private Function WriteEeprom(ByVal fileStream As StreamWriter) As StreamWriter
        With fileStream
            ' Closing row holding only $FF. Main stops on a first byte of $FF, so the bytes read
            ' after it are ignored. With no rows added, this is the only row written, under the
            ' Start label.
            .WriteLine(If(String.IsNullOrEmpty(Me._eepromTable), "Start DATA", Me._eepromTable) & String.Format("{0}{0}{0}{0}{0}{0}$FF", vbTab))
            .WriteLine()
        End With
        Return fileStream
    End Function

    ''' <summary>
    ''' Emits Init, which settles the controller's baud rate and then waits 2000 ms, followed by the
    ''' Main loop and its subroutines.
    ''' </summary>
    Private Function WriteBody(ByVal fileStream As StreamWriter) As StreamWriter

        With fileStream
            .WriteLine("  ' 0 = normal mode")
            .WriteLine("  ' 1 = debug mode")
            ' Setting debugMode to 1 compiles in the DEBUG lines and the Trace routine together;
            ' Main's GOSUB Trace is guarded by the same flag.
            .WriteLine("  #DEFINE debugMode = 0")
            .WriteLine("Init:")
            .WriteLine("  IF BaudSetting THEN")
            .WriteLine("    GOSUB Force_N38K4")
            .WriteLine("  ELSE ")
            .WriteLine("    GOSUB Force_N2400")
            .WriteLine("  ENDIF")
            .WriteLine()
            .WriteLine("  PAUSE 2000")
            .WriteLine("Main:")
            .WriteLine("  'Read EEPROM ")
            .WriteLine("  READ ptrEEPROM, buff(0) ,buff(1), buff(2), buff(3), buff(4)")
            .WriteLine()
            .WriteLine("    'DEBUG Tool")
            .WriteLine("    #IF debugMode #THEN")
            .WriteLine("      GOSUB Trace")
            .WriteLine("    #ENDIF")
            .WriteLine()
            .WriteLine("  'Check first byt")
            ' The terminator row written by WriteEeprom always supplies this $FF, so the loop
            ' always reaches Repeater after the last row.
            .WriteLine("  IF buff(0) = $FF THEN Repeater")
            .WriteLine()
            ' A group row only pauses, for the 16-bit delay held in its second and third bytes.
            .WriteLine("  IF buff(0) = $FE THEN ")
            .WriteLine("    GOSUB GroupWait")
            .WriteLine("  ELSE ")
            .WriteLine()
            .WriteLine("  ' Write servo postion to PSC")
            .WriteLine("  GOSUB Write_PSC")
            .WriteLine("  ENDIF ")
            .WriteLine()
            .WriteLine("  'Increment pointer")
            ' Every row, whether position or group, is exactly five bytes, so stepping by Columns
            ' lands on the next row's first byte.
            .WriteLine("  ptrEEPROM = ptrEEPROM + Columns ")
            .WriteLine()
            .WriteLine("GOTO Main")
            .WriteLine("END ")
            .WriteLine()

            .WriteLine("'_________________________________________________________________________")
            .WriteLine()

            .WriteLine("'/////////////////////////////////////////////////////////////////////////")
            .WriteLine("' Write position commands to the PSC")
            .WriteLine()
            .WriteLine("' Parameters (ServoAddr, servoPosition, delay)")
            .WriteLine("' Return Nothing")
            .WriteLine("'/////////////////////////////////////////////////////////////////////////")
            .WriteLine("Write_PSC:")
            ' Sends "!SC", channel, ramp, position low byte, position high byte and CR, the same
            ' frame PositionCommandHandler sends. It then pauses for the row's fifth byte in
            ' milliseconds, 0 to 255.
            .WriteLine("  SEROUT PSC,baud,[""!SC"", buff(0), buff(1), buff(2), buff(3), CR]")
            .WriteLine("  PAUSE buff(4)")
            .WriteLine("RETURN")
            .WriteLine()

            .WriteLine("'_________________________________________________________________________")
            .WriteLine()

            .WriteLine("Repeater:")
            .WriteLine("  IF repeat THEN")
            ' Start labels the first table row, so the replay begins again from that row.
            .WriteLine("    ptrEEPROM = Start")
            .WriteLine("      #IF debugMode #THEN ")
            .WriteLine("        DEBUG ""Repeater END"", CR")
            .WriteLine("      #ENDIF ")
            .WriteLine("    GOTO Main")
            .WriteLine("  ENDIF")
            .WriteLine("END ")
            .WriteLine("'_________________________________________________________________________")
            .WriteLine()

            .WriteLine("GroupWait:")
            ' Rebuilds the 16-bit delay low byte first, matching the group AddEepromRow: 1000 ms
            ' is stored as $E8,$03 and read back as $03E8.
            .WriteLine("  temp.LOWBYTE = buff(1)")
            .WriteLine("  temp.HIGHBYTE = buff(2)")
            .WriteLine("  PAUSE temp")
            .WriteLine("RETURN")
            .WriteLine("'_________________________________________________________________________")
            .WriteLine()

            .WriteLine("Force_N38K4:")
            .WriteLine("#IF debugMode #THEN")
            .WriteLine("  DEBUG ""Force 38K4"", CR")
            .WriteLine("#ENDIF")
            ' A reply within 500 ms at 38400 means the controller already runs at that rate. A
            ' timeout jumps to Set_N38K4, which sends the change command at 2400 and then waits
            ' for the reply at the new rate.
            .WriteLine("  SEROUT PSC, N38K4, [""!SCVER?"",CR]")
            .WriteLine("  SERIN PSC, N38K4, 500, Set_N38K4,[STR buff\3]")
            .WriteLine("#IF debugMode #THEN")
            .WriteLine("  DEBUG ""38K4 Already Set"",CR")
            .WriteLine("#ENDIF")
            .WriteLine("  GOTO N38K4_Set")
            .WriteLine("Set_N38K4:")
            .WriteLine("#IF debugMode #THEN")
            .WriteLine("  DEBUG ""Setting to 38K4"", CR ")
            .WriteLine("#ENDIF ")
            .WriteLine("  SEROUT PSC, N2400,[""!SCSBR"",1,CR]")
            ' If that reply also times out, control jumps to Baud_Exception, whose RETURN leaves
            ' this subroutine without assigning baud.
            .WriteLine("  SERIN PSC, N38K4 ,500, Baud_Exception, [STR buff\3]")
            .WriteLine("#IF debugMode #THEN  ")
            .WriteLine("  DEBUG ""Baud set to 38K4"", CR, ""PSC reply:  "",")
            .WriteLine("  buff(0), buff(1), DEC buff(2), CR")
            .WriteLine("#ENDIF")
            .WriteLine()
            .WriteLine("N38K4_Set:")
            .WriteLine("  baud = N38K4 ")
            .WriteLine("RETURN ")
            .WriteLine("'_________________________________________________________________________")
            .WriteLine()

            .WriteLine("Force_N2400:")
            .WriteLine("#IF debugMode #THEN")
            .WriteLine("  DEBUG ""Force N2400"", CR ")
            .WriteLine("#ENDIF")
            ' Mirrors Force_N38K4 for 2400: it queries at 2400 and, on timeout, switches the
            ' controller from 38400.
            .WriteLine("  SEROUT PSC, N2400, [""!SCVER?"",CR]")
            .WriteLine("  SERIN PSC, N2400, 500, Set_N2400,[STR buff\3]")
            .WriteLine("#IF debugMode #THEN")
            .WriteLine("  DEBUG ""N2400 Already Set"",CR")
            .WriteLine("#ENDIF ")
            .WriteLine("  GOTO N2400_Set")
            .WriteLine("Set_N2400:")
            .WriteLine("#IF debugMode #THEN")
            .WriteLine("  DEBUG ""Setting to N2400"", CR")
            .WriteLine("#ENDIF ")
            .WriteLine("  SEROUT PSC, N38K4,[""!SCSBR"",0,CR]")
            .WriteLine("  SERIN PSC, N2400 ,500, Baud_Exception, [STR buff\3]")
            .WriteLine("#IF debugMode #THEN")
            .WriteLine("  DEBUG ""Baud set to N2400"", CR, ""PSC reply:  "", ")
            .WriteLine("  buff(0), buff(1), DEC buff(2), CR")
            .WriteLine("#ENDIF")
            .WriteLine()
            .WriteLine("N2400_Set:")
            .WriteLine("  baud = N2400")
            .WriteLine("RETURN")
            .WriteLine("'_________________________________________________________________________")
            .WriteLine()

            .WriteLine("Baud_Exception:")
            .WriteLine("#IF debugMode #THEN")
            .WriteLine("  DEBUG ""Failed to set baud"", CR")
            .WriteLine("#ENDIF")
            .WriteLine("RETURN")
            .WriteLine("'_________________________________________________________________________")
            .WriteLine()

            .WriteLine("' Write trace information")
            .WriteLine("'   to debug terminal")
            .WriteLine("#IF debugMode #THEN ")
            .WriteLine("  Trace:")
            .WriteLine("    DEBUG CLS, HEX ?buff(0) ,HEX ?buff(1), HEX ?buff(2), HEX ?buff(3),")
            .WriteLine("    HEX ?buff(4), ?baud")
            .WriteLine("  RETURN ")
            .WriteLine("#ENDIF")

        End With
        Return fileStream
    End Function

    ''' <summary>
    ''' Appends a position row of five hex bytes: channel, ramp, position low, position high and
    ''' delay. Each value passes through CByte, so a value outside 0 to 255, such as the default
    ''' channel -1, raises OverflowException, an ArithmeticException that is shown in a message box.
    ''' The assignment comes after String.Format, so no partial row is added.
    ''' </summary>
    Public Sub AddEepromRow(ByVal channel As Integer, ByVal ramp As Integer, ByVal position As Integer, ByVal delay As Integer)

        Try

            ' The first row opens with the Start label that Repeater jumps back to; later rows are
            ' indented with six tabs to line up under it.
            If _eepromTable Is Nothing OrElse
               _eepromTable.Length = 0 Then

                ' For channel 3, ramp 7, position 750 (&H02EE) and delay 10, this appends "Start
                ' DATA  $03,$07,$EE,$02,$0A," followed by CrLf. The high byte comes from a Double
                ' division, which is exact because the mask clears the low bits. Bits above 16 are
                ' dropped.
                Me._eepromTable = Me._eepromTable & String.Format("{0}  ${1},${2},${3},${4},${5},{6}", _
                                                         "Start DATA", _
                                                          Pad0(Hex(CByte(channel))), _
                                                          Pad0(Hex(CByte(ramp))), _
                                                         Pad0(Hex(CByte(position And &HFF))), _
                                                         Pad0(Hex(CByte((position And &HFF00) / &H100))), _
                                                         Pad0(Hex(CByte(delay))), _
                                                         ControlChars.CrLf)

            Else
                Me._eepromTable = Me._eepromTable & String.Format("{0}{0}{0}{0}{0}{0}${1},${2},${3},${4},${5},{6}", _
                                                           vbTab, _
                                                           Pad0(Hex(CByte(channel))), _
                                                           Pad0(Hex(CByte(ramp))), _
                                                           Pad0(Hex(CByte(position And &HFF))), _
                                                           Pad0(Hex(CByte((position And &HFF00) / &H100))), _
                                                           Pad0(Hex(CByte(delay))), _
                                                           ControlChars.CrLf)
            End If

        Catch ex As ArithmeticException
            MessageBox.Show(ex.ToString)
        Catch ex2 As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends a group-delay row: the $FE marker, the delay low byte first, and $FF in the last two
    ''' columns. The masks keep both bytes in 0..255, so CByte cannot overflow here. Bits above 16
    ''' are dropped. As the first row it carries the "Start DATA" label.
    ''' </summary>
    Public Sub AddEepromRow(ByVal groupDelay As Integer)

        ' For groupDelay 1000 the row reads "$FE,$E8,$03,$FF,$FF,"; the last two bytes fill the
        ' row out to the five bytes Main steps over.
        Me._eepromTable = If(String.IsNullOrEmpty(Me._eepromTable), "Start DATA", Me._eepromTable) & String.Format("{0}{0}{0}{0}{0}{0}${1},${2},${3},${4},${5},{6}", _
                                                           vbTab, _
                                                          "FE", _
                                                          Pad0(Hex(CByte(groupDelay And &HFF))), _
                                                          Pad0(Hex(CByte((groupDelay And &HFF00) / &H100))), _
                                                          "FF", _
                                                          "FF", _
                                                          ControlChars.CrLf)

    End Sub

    ''' <summary>
    ''' Hex of a Byte yields one or two digits, so one leading zero gives the two-digit form the
    ''' table uses; for example, "A" becomes "0A".
    ''' </summary>
    Private Function Pad0(ByVal str As String) As String

        If str.Length = 1 Then
            str = "0" & str
        End If

        Return str

    End Function
#End Region

End Class
End Namespace
