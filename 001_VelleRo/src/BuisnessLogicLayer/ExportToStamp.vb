' Builds a PBASIC source file for a BASIC Stamp that replays servo moves stored as EEPROM DATA
' rows. Callers first add rows with the AddEepromRow overloads, which grow the EepromTable text
' one five-byte row at a time. They then call CreateExport with a path. CreateExport writes the
' fixed header, then the table closed by a $FF end marker, then the fixed program body. The body's
' Main loop walks those rows five bytes at a time from the Start label. The table text stays after
' an export, so a second export repeats all earlier rows unless EepromTable is reset.
Imports System.Windows.Forms

Namespace BuisnessLogicLayer

Public Class ExportToStamp

    ''' <summary>
    ''' Writer shared by the three Write steps; each step takes it and hands it back, and
    ''' CreateExport closes it in Finally.
    ''' </summary>
    Dim fw As System.IO.StreamWriter

    Private _fileLocation As String
    Public Property FileLocation() As String
        Get
            Return _fileLocation
        End Get
        Set(ByVal value As String)
            _fileLocation = value

        End Set
    End Property

    ''' <summary>
    ''' Holds the DATA lines, each ending in CRLF. The first line carries the Start label that the
    ''' generated Repeater jumps back to. Text set directly through the property skips the row
    ''' formatting, so it must keep five bytes per row for the Stamp's pointer stepping to stay
    ''' aligned.
    ''' </summary>
    Private _eepromTable As String
    Public Property EepromTable() As String
        Get
            Return _eepromTable
        End Get
        Set(ByVal value As String)
            _eepromTable = value
        End Set
    End Property

    ''' <summary>
    ''' Opening with append set to False replaces any existing file. Finally closes the writer even
    ''' when a write throws, but the exception still leaves the method, so "Done" is returned only
    ''' after all three sections were written.
    ''' </summary>
    Public Function CreateExport(ByVal file As String) As String

        Try

            fw = New System.IO.StreamWriter(file, False)
            ' The order matters: the header ends with the EEPROM section heading, the table must
            ' come next, and the body refers to the Start label and to the $FE and $FF row
            ' markers.
            fw = WriteHeader(fw)
            fw = WriteEeprom(fw)
            fw = WriteBody(fw)

        Finally

            If fw IsNot Nothing Then fw.Close()

        End Try

        Return "Done"

    End Function

    ''' <summary>
    ''' Emits the Stamp directives, and per-model baud constants that #SELECT $STAMP picks when the
    ''' Stamp program is compiled. It also emits the program's constants and working variables.
    ''' Columns is 5 and must match the five bytes per DATA row. GroupDelay $FE and EepromEnd $FF
    ''' are the first-byte markers the body tests for.
    ''' </summary>
    Private Function WriteHeader(ByVal fileStream As System.IO.StreamWriter) As System.IO.StreamWriter

        With fileStream

            .WriteLine("' {$STAMP BS2p} ")
            .WriteLine("' {$PBASIC 2.5} ")
            ' Date.Today is turned into text with the current culture's date format when
            ' concatenated.
            .WriteLine("'Created " & Date.Today & " by ServoKit.example automation - XY ;)~ ")
            .WriteLine()
            .WriteLine("' Set baud for all STAMP versions")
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
            .WriteLine("PSC              CON     15                     ' PSC I/O Pin  ")
            .WriteLine("BaudSetting      CON     0                      ' 0 = N2400; 1 = N38K4")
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
    ''' Writes the table, then a closing row of six tabs and a single $FF byte; that byte is what
    ''' sends Main to Repeater. With an empty table, the Start label is followed directly by the
    ''' marker, so playback repeats or ends at once.
    ''' </summary>
    Private Function WriteEeprom(ByVal fileStream As System.IO.StreamWriter) As System.IO.StreamWriter

        With fileStream

            ' Every table row already ends in CRLF, so the marker lands on its own line.
            .WriteLine(If(String.IsNullOrEmpty(_eepromTable), "Start DATA", _eepromTable) & String.Format("{0}{0}{0}{0}{0}{0}$FF", vbTab))
            .WriteLine()

        End With

        Return fileStream

    End Function

    ''' <summary>
    ''' Emits the runtime program. Init settles the PSC baud, then Main reads five bytes at
    ''' ptrEEPROM. A first byte of $FF goes to Repeater, $FE goes to GroupWait, and any other value
    ''' is sent as a servo move; the pointer then advances by Columns. Setting debugMode to 0
    ''' compiles out every DEBUG line and the Trace routine.
    ''' </summary>
    Private Function WriteBody(ByVal fileStream As System.IO.StreamWriter) As System.IO.StreamWriter

        With fileStream
            .WriteLine("  ' 0 = normal mode")
            .WriteLine("  ' 1 = debug mode")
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
            .WriteLine("  IF buff(0) = $FF THEN Repeater")
            .WriteLine()
            .WriteLine("  IF buff(0) = $FE THEN ")
            .WriteLine("    GOSUB GroupWait")
            .WriteLine("  ELSE ")
            .WriteLine()
            .WriteLine("  ' Write servo postion to PSC")
            .WriteLine("  GOSUB Write_PSC")
            .WriteLine("  ENDIF ")
            .WriteLine()
            .WriteLine("  'Increment pointer")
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
            ' Sends "!SC", channel, ramp, position low, position high and CR, the same byte layout
            ' that PositionCommandHandler sends from the PC. The fifth column is then used as a
            ' PAUSE after the move.
            .WriteLine("  SEROUT PSC,baud,[""!SC"", buff(0), buff(1), buff(2), buff(3), CR]")
            .WriteLine("  PAUSE buff(4)")
            .WriteLine("RETURN")
            .WriteLine()
            .WriteLine("'_________________________________________________________________________")
            .WriteLine()
            ' With Repeat nonzero the pointer returns to Start and playback loops forever; with
            ' Repeat 0 the program ends.
            .WriteLine("Repeater:")
            .WriteLine("  IF repeat THEN")
            .WriteLine("    ptrEEPROM = Start")
            .WriteLine("      #IF debugMode #THEN ")
            .WriteLine("        DEBUG ""Repeater END"", CR")
            .WriteLine("      #ENDIF ")
            .WriteLine("    GOTO Main")
            .WriteLine("  ENDIF")
            .WriteLine("END ")
            .WriteLine("'_________________________________________________________________________")
            .WriteLine()
            ' A group row's second and third bytes are the low and high halves of a 16-bit value,
            ' so $E8,$03 rebuilds 1000 for PAUSE.
            .WriteLine("GroupWait:")
            .WriteLine("  temp.LOWBYTE = buff(1)")
            .WriteLine("  temp.HIGHBYTE = buff(2)")
            .WriteLine("  PAUSE temp")
            .WriteLine("RETURN")
            .WriteLine("'_________________________________________________________________________")
            .WriteLine()
            ' Asks for the version at 38400 with a 500 timeout; a reply means the board already
            ' runs at that speed. With no reply the timeout branches to Set_N38K4, which sends the
            ' change command at 2400 and expects the answer at 38400. A second timeout goes to
            ' Baud_Exception, which returns without setting baud.
            .WriteLine("Force_N38K4:")
            .WriteLine("#IF debugMode #THEN")
            .WriteLine("  DEBUG ""Force 38K4"", CR")
            .WriteLine("#ENDIF")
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
            ' Mirror of Force_N38K4 with the two speeds swapped.
            .WriteLine("Force_N2400:")
            .WriteLine("#IF debugMode #THEN")
            .WriteLine("  DEBUG ""Force N2400"", CR ")
            .WriteLine("#ENDIF")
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
    ''' Appends one movement row: channel, ramp, position low byte, position high byte and delay,
    ''' each as two hex digits. Position 1000 (&amp;H3E8) gives $E8,$03. The first row carries the
    ''' "Start DATA" label and two spaces; later rows start with six tabs.
    ''' </summary>
    Public Sub AddEepromRow(ByVal channel As Integer, ByVal ramp As Integer, ByVal position As Integer, ByVal delay As Integer)

        Try


            ' CByte throws OverflowException, an ArithmeticException, when channel, ramp or delay
            ' is outside 0 to 255. The exception is raised while the string is formatted, so
            ' nothing is appended and the error is shown in a message box. Any other exception is
            ' swallowed. Position is masked, so only its low 16 bits are kept.
            If _eepromTable Is Nothing OrElse _eepromTable.Length = 0 Then
                _eepromTable = _eepromTable & _
                   String.Format("{0}  ${1},${2},${3},${4},${5},{6}", _
                                  "Start DATA", _
                                  Pad0(Hex(CByte(channel))), _
                                  Pad0(Hex(CByte(ramp))), _
                                  Pad0(Hex(CByte(position And &HFF))), _
                                  Pad0(Hex(CByte((position And &HFF00) / 256))), _
                                  Pad0(Hex(CByte(delay))), _
                                  vbCrLf)

            Else
                _eepromTable = _eepromTable & _
                    String.Format("{0}{0}{0}{0}{0}{0}${1},${2},${3},${4},${5},{6}", _
                                  vbTab, _
                                 Pad0(Hex(CByte(channel))), _
                                 Pad0(Hex(CByte(ramp))), _
                                 Pad0(Hex(CByte(position And &HFF))), _
                                 Pad0(Hex(CByte((position And &HFF00) / 256))), _
                                 Pad0(Hex(CByte(delay))), _
                                 vbCrLf)
            End If

        Catch ex As ArithmeticException
            MessageBox.Show(ex.ToString)
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Row layout is $FE, delay low, delay high, then $FF,$FF filler to keep five columns. A delay
    ''' of 1000 gives $E8,$03. As the first row it carries the "Start DATA" label.
    ''' </summary>
    Public Sub AddEepromRow(ByVal groupDelay As Integer)

        ' Both bytes are masked, so no value of groupDelay can make CByte overflow. Bits above 16
        ' are dropped: 70000 is stored as 4464, giving $70,$11.
        _eepromTable = If(String.IsNullOrEmpty(_eepromTable), "Start DATA", _eepromTable) & _
               String.Format("{0}{0}{0}{0}{0}{0}${1},${2},${3},${4},${5},{6}", _
                             vbTab, _
                             "FE", _
                             Pad0(Hex(CByte(groupDelay And &HFF))), _
                             Pad0(Hex(CByte((groupDelay And &HFF00) / 256))), _
                             "FF", _
                             "FF", _
                             vbCrLf)


    End Sub

    ''' <summary>
    ''' Hex of a byte gives one or two digits, so only a single digit needs the leading zero: 10
    ''' becomes "0A", while 171 stays "AB".
    ''' </summary>
    Private Function Pad0(ByVal str As String) As String

        If str.Length = 1 Then
            str = "0" & str
        End If

        Return str

    End Function

End Class
End Namespace
