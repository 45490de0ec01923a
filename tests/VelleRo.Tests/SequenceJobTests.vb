''' <summary>Recording, playing, saving and exporting sequences from the main window.</summary>
<Collection("boards")>
Public Class SequenceJobTests

    ''' <summary>Moves channel 8 of PSC 0 to each position and records it with + (Add).</summary>
    Private Shared Function Record(ByVal form As ControlForm, ByVal ParamArray positions() As Integer) As PscChannelControl
        ' Every record goes to channel 8 of PSC 0 with a 300 pause, and the channel is made active
        ' so that Add picks it up.
        Dim control As PscChannelControl = OpenChannel(form, 0, 8)
        control.chkActive.Checked = True
        form.txtSequenceDelay.Text = "300"
        For Each position As Integer In positions
            Slide(control.Slider, position)
            ' Each Add appends a new record numbered from 1, so n positions give records 1 to n.
            form.AddButton.PerformClick()
        Next
        Return control
    End Function

    Private Shared Function Recorded(ByVal form As ControlForm) As List(Of String)
        ' Each joint row becomes "record:channel@position" in table order, which shows numbering
        ' and order in one string.
        Return form.Sequence1.JointPositions.Rows.Cast(Of Sequence.JointPositionsRow)().
            Select(Function(r) r.ArmPositionID & ":" & r.Channel & "@" & r.Position).ToList()
    End Function

    Private Shared Sub Run(ByVal form As ControlForm, ByVal selection As String)
        form.txtSequenceSelector.Text = selection
        form.RunButton.PerformClick()
        ' Run plays on a background worker, so the helper waits for it to finish before anyone
        ' reads the log.
        WaitFor(Function() Not form.BackgroundWorker1.IsBusy)
    End Sub

    <Fact>
    Public Sub AddUpdateDelete_EditTheRecords_AndAMissingNumberIsAsked()
        Dim form As ControlForm = StartProgram()
        Try
            Assert.Equal({45, 45}, {form.txtSequenceSelector.TextBox.Width, form.txtSequenceDelay.TextBox.Width})
            Dim control As PscChannelControl = Record(form, 900, 400)
            Assert.Equal({"1:8@900", "2:8@400"}, Recorded(form))
            Assert.Equal(2, form.DataGridView1.Rows.Count)
            ' Each record keeps the delay of 300 that was in the box when it was added.
            Assert.Equal({300, 300}, form.Sequence1.ArmPositions.Rows.Cast(Of Sequence.ArmPositionsRow)().Select(Function(r) CInt(r.Pause)))

            Slide(control.Slider, 600)
            form.txtSequenceSelector.Text = "1"
            ' Update replaces record 1's joint row, and the new 600 row lands at the end of the
            ' table, so record 2 now comes first.
            form.UpdateButton.PerformClick()
            Assert.Equal({"2:8@400", "1:8@600"}, Recorded(form))

            form.txtSequenceSelector.Text = "2"
            ' Deleting record 2 removes its joint row and leaves record 1 with its number.
            form.DeleteButton.PerformClick()
            Assert.Equal({"1:8@600"}, Recorded(form))

            Slide(control.Slider, 500)
            form.txtSequenceSelector.Text = ""
            ' With no record number, Update and Delete both show the same message and change
            ' nothing.
            Assert.Equal({"Enter a record number!", "Enter a record number!"},
                         MessageBoxTexts(Sub()
                                             form.UpdateButton.PerformClick()
                                             form.DeleteButton.PerformClick()
                                         End Sub))

            form.txtSequenceSelector.Text = "1"
            ' A delay that is not a number stops both Add and Update before they touch the table,
            ' as the unchanged record shows.
            form.txtSequenceDelay.Text = "abc"
            Assert.Equal({"Enter a delay!", "Enter a delay!"},
                         MessageBoxTexts(Sub()
                                             form.AddButton.PerformClick()
                                             form.UpdateButton.PerformClick()
                                         End Sub))
            Assert.Equal({"1:8@600"}, Recorded(form))
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Run_PlaysAllOrTheSelectedPositions_InOrder_AndClearEmpties()
        Dim form As ControlForm = StartProgram()
        Try
            Record(form, 900, 400, 650)
            Dim mark As Integer = LogLines(0).Count
            Run(form, "")
            ' LoggedSince returns the new lines, so adding their count moves the mark past them
            ' for the next run.
            mark = LoggedSince(0, mark, "move 8 ramp 7 position 900", "move 8 ramp 7 position 400", "move 8 ramp 7 position 650").Count + mark
            ' A single number plays only that record.
            Run(form, "2")
            mark = LoggedSince(0, mark, "move 8 ramp 7 position 400").Count + mark
            ' Ranges and lists can be combined, so "1-2,3" plays records 1, 2 and 3 in order.
            Run(form, "1-2,3")
            LoggedSince(0, mark, "move 8 ramp 7 position 900", "move 8 ramp 7 position 400", "move 8 ramp 7 position 650")
            ' Clear empties both the records and their joint rows.
            form.ClearToolStripMenuItem.PerformClick()
            Assert.Equal(0, form.Sequence1.ArmPositions.Count)
            Assert.Empty(Recorded(form))
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Run_WithRepeat_LoopsUntilRunIsClickedAgain()
        Dim form As ControlForm = StartProgram()
        Try
            Record(form, 900, 400)
            Dim mark As Integer = LogLines(0).Count
            ' Repeat makes the run loop over records 1 and 2 until Run is clicked again.
            form.RepeatToolStripMenuItem.PerformClick()
            form.txtSequenceSelector.Text = ""
            form.RunButton.PerformClick()
            ' Two moves make one pass, so five logged lines mean at least two full passes have
            ' played.
            WaitFor(Function() LogLines(0).Count - mark >= 5)
            form.RunButton.PerformClick()
            WaitFor(Function() Not form.BackgroundWorker1.IsBusy)
            Dim played As List(Of String) = LogLines(0).Skip(mark).ToList()
            ' The upper bound of 8 allows for moves sent between the second click and the worker
            ' stopping, so only the first four lines are checked exactly.
            Assert.InRange(played.Count, 5, 8)
            Assert.Equal({"move 8 ramp 7 position 900", "move 8 ramp 7 position 400", "move 8 ramp 7 position 900", "move 8 ramp 7 position 400"}, played.Take(4))
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SaveAndOpenSequence_GivesThePositionsBack()
        Dim form As ControlForm = StartProgram()
        Try
            Record(form, 900, 400)
            Dim file As String = TempFile(".xml")
            AnswerFileDialog(form.SaveFileDialog1, file, Sub() form.SequenceToolStripMenuItem2.PerformClick())
            ' Saving writes XML in which each position is its own element.
            Assert.Contains("<Position>900</Position>", IO.File.ReadAllText(file))
            form.ClearToolStripMenuItem.PerformClick()
            ' Opening the file after Clear brings back both records and the grid's two rows.
            AnswerFileDialog(form.OpenFileDialog1, file, Sub() form.SequenceToolStripMenuItem1.PerformClick())
            Assert.Equal({"1:8@900", "2:8@400"}, Recorded(form))
            Assert.Equal(2, form.DataGridView1.Rows.Count)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExportToStamp_WritesTheSelectedPositions_WithGroupChildrenAndPauses()
        Dim form As ControlForm = StartProgram()
        Try
            Dim leader As PscChannelControl = OpenGroup(form, 0, 3, 0, 5)
            Dim sheet As ChannelPropertySheet = OpenSheet(leader)
            ' The child gets offset 100 and is made inverse, so its exported position differs from
            ' the leader's.
            sheet.txtChildOffset.Text = "100"
            Raise(sheet.txtChildOffset, "OnLostFocus", EventArgs.Empty)
            sheet.chkChildInverse.Checked = True
            sheet.btnOk.PerformClick()
            leader.chkActive.Checked = True
            ' Record 1 holds 600 with a pause of 1000, and record 2 holds 900 with a pause of 300.
            form.txtSequenceDelay.Text = "1000"
            Slide(leader.Slider, 600)
            form.AddButton.PerformClick()
            form.txtSequenceDelay.Text = "300"
            Slide(leader.Slider, 900)
            form.AddButton.PerformClick()

            ' Only record 2 is selected, so the export holds one move row for each channel, its
            ' pause and the end.
            form.txtSequenceSelector.Text = "2"
            Dim file As String = TempFile(".bs2")
            AnswerFileDialog(form.SaveFileDialog1, file, Sub() form.ExportToSTAMPToolStripMenuItem1.PerformClick())
            Dim text As String = IO.File.ReadAllText(file)
            ' Channel 3 at 900 ($0384); child 5 at 900 + 100, mirrored in its limits 350..1350 to
            ' 700 ($02BC); then the pause of 300 ($012C) and the end.
            Dim table As String = "Start DATA  $03,$07,$84,$03,$01," & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "$05,$07,$BC,$02,$01," & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "$FE,$2C,$01,$FF,$FF," & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "$FF"
            ' The table must come directly after the header comment line and end with a line
            ' break.
            Assert.Contains("'ch, rp, lp, hp, dy " & Environment.NewLine & table & Environment.NewLine, text)
            ' A pause row only pauses: the move stands in the ELSE of its IF.
            Assert.Matches("IF buff\(0\) = \$FE THEN\s+GOSUB GroupWait\s+ELSE\s+' Write servo postion to PSC\s+GOSUB Write_PSC\s+ENDIF", text)
        Finally
            form.Close()
        End Try
    End Sub

End Class
