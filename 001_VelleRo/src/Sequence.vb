' Keeps a recorded motion sequence as a DataSet: each ArmPositions row is a step with a pause, and
' its JointPositions children hold a channel's id, ramp, position and pause, linked by the
' ArmPositions_JointPositions relation. Add and Update copy the state of PscChannel objects into
' these rows, and LoadPositions and ExecuteSequence copy rows back onto matching channels and call
' move. Playback and ExecuteEepromExport read their step range through SplitSequenceString. Events
' tell listeners about changed, played and highlighted steps.
Partial Class Sequence

    Inherits DataSet


    ''' <summary>
    ''' Raised by Add, Delete and LoadXmlData; SortGrid below is raised by Add, Update and Delete.
    ''' </summary>
    Public Event SequenceChanged As EventHandler
    Public Event SortGrid As EventHandler
    ''' <summary>
    ''' RecordChanged carries a step's pause; HighLightRow carries the pause and ArmPositionID of
    ''' each joint row applied to a channel.
    ''' </summary>
    Public Event RecordChanged As VelleRo.BuisnessLogicLayer.RecordSetEventHandler
    Public Event HighLightRow As VelleRo.BuisnessLogicLayer.RecordSetEventHandler

#Region " Public Methods "


    ''' <summary>
    ''' Appends a step with the given pause and one joint row per channel, and returns the new
    ''' ArmPositionID. A failure is rethrown as a plain Exception carrying the original text. In
    ''' that case no events follow, and rows already added stay.
    ''' </summary>
    Public Function Add(ByVal Delay As Integer, ByVal ch As List(Of VelleRo.BuisnessLogicLayer.PscChannel)) As Integer

        Dim record As Integer
        Try
            record = NewArmPosition(Delay)
            Dim index As Integer = 0
            For Each c As VelleRo.BuisnessLogicLayer.PscChannel In ch
                NewJointPosition(record, index, c)
                index += 1
            Next

        Catch ex As Exception
            Throw New Exception(ex.ToString)
        End Try

        OnSequenceChanged(EventArgs.Empty)
        OnSortGrid(EventArgs.Empty)
        Return record
    End Function

    ' 2 Methods to executing sequences.
    ' 1. Based on forms timer with sequence running in main form
    ' 2. In background worker 

    Public Function ExecuteSequence(ByVal sequenceString As String, _
                                    ByRef ch As List(Of VelleRo.BuisnessLogicLayer.PscChannel), _
                                    ByVal bw As System.ComponentModel.BackgroundWorker) As Integer

        ' Plays the listed steps, returning 0 when all were played or 1 when the BackgroundWorker
        ' asked to cancel.
        Dim positionList As New List(Of Integer)

        Try
            ' If no range is given Play all:
            If sequenceString = Nothing OrElse sequenceString.Length = 0 Then
                ' With three rows this gives "1-3", which is positions 0, 1 and 2. With no rows it
                ' gives "1-0", which yields no positions, so nothing moves and 0 is returned.
                sequenceString = "1-" & ArmPositions.Count
            End If
            positionList = SplitSequenceString(sequenceString)

            For Each sequenceNumber As Integer In positionList
                ' Positions index rows from 0 in table order. "1-5" with three rows fails at the
                ' fourth step, after three steps have already moved.
                Dim pr As ArmPositionsRow = ArmPositions(sequenceNumber)

                Dim rse As New BuisnessLogicLayer.SequenceEventArgs(pr.Pause)
                OnRecordChanged(rse)

                Dim jointRows As JointPositionsRow() = pr.GetChildRows("ArmPositions_JointPositions")

                ' All values of the step are set before any channel moves. Channels without a
                ' joint row keep their old values but are still moved.
                For Each j As JointPositionsRow In jointRows
                    For Each c As BuisnessLogicLayer.PscChannel In ch
                        If j.Channel = c.ChannelId Then
                            c.Position = j.Position
                            c.Ramp = j.Ramp
                            c.Delay = j.Pause

                            Dim r As New BuisnessLogicLayer.SequenceEventArgs(pr.Pause, j.ArmPositionID)
                            OnHighLightRow(r)
                        End If
                    Next
                Next
                For Each c As BuisnessLogicLayer.PscChannel In ch
                    c.move()

                    ' Checked after each channel, so a cancelled run may leave a step partly moved
                    ' and returns 1 without waiting out its pause.
                    If bw.CancellationPending = True Then
                        Return 1
                    End If

                Next
                ' Thread.Sleep takes milliseconds, so Pause holds the pose that long and blocks
                ' the calling thread.
                Threading.Thread.Sleep(pr.Pause)

            Next

            Return 0

        Catch ex As InvalidOperationException
            Throw New InvalidOperationException("Error executing sequence", ex)

        Catch ex As Exception
            ' Every failure other than InvalidOperationException, including a bad range, loses its
            ' type and message here.
            Throw New Exception("An error condition occurred while executing sequence.")

        End Try


    End Function


    ''' <summary>
    ''' Same playback without a cancellation check: once started, it runs through every listed step.
    ''' </summary>
    Public Function ExecuteSequence(ByVal sequenceString As String, _
                ByRef ch As List(Of VelleRo.BuisnessLogicLayer.PscChannel)) As Integer


        Dim positionList As New List(Of Integer)

        Try
            ' If no range is given Play all:
            If sequenceString = Nothing OrElse sequenceString.Length = 0 Then
                sequenceString = "1-" & ArmPositions.Count
            End If
            positionList = SplitSequenceString(sequenceString)

            For Each sequenceNumber As Integer In positionList
                Dim pr As ArmPositionsRow = ArmPositions(sequenceNumber)

                Dim rse As New BuisnessLogicLayer.SequenceEventArgs(pr.Pause)
                OnRecordChanged(rse)

                Dim jointRows As JointPositionsRow() = pr.GetChildRows("ArmPositions_JointPositions")

                For Each j As JointPositionsRow In jointRows
                    For Each c As BuisnessLogicLayer.PscChannel In ch
                        If c.ChannelId = j.Channel Then
                            c.Position = j.Position
                            c.Ramp = j.Ramp
                            c.Delay = j.Pause

                            Dim r As New BuisnessLogicLayer.SequenceEventArgs(pr.Pause, j.ArmPositionID)
                            OnHighLightRow(r)
                        End If
                    Next
                Next
                For Each c As BuisnessLogicLayer.PscChannel In ch
                    c.move()
                Next
                Threading.Thread.Sleep(pr.Pause)
            Next

            Return 0

        Catch ex As InvalidOperationException
            Throw New InvalidOperationException("Error executing sequence", ex)

        Catch ex As Exception
            Throw New Exception("An error condition occurred while executing sequence.")

        End Try


    End Function
    ''' <summary>
    ''' Turns range text into zero-based row positions: "1-3,5" gives 0, 1, 2, 4. Order and
    ''' duplicates are kept, a range like "3-1" adds nothing, and "1-3-5" reads only its first two
    ''' parts.
    ''' </summary>
    Private Function SplitSequenceString(ByVal sequenceString As String) As List(Of Integer)

        Const DelimiterComma As String = ","
        Const DelimiterRange As String = "-"

        Dim positionList As New List(Of Integer)

        Dim sequenceNumbers() As String = sequenceString.Split(DelimiterComma)

        Try

            For Each seqNumber As String In sequenceNumbers
                If seqNumber.Contains(DelimiterRange) Then

                    Dim parts() As String = seqNumber.Split(DelimiterRange)
                    ' Parts are converted to Integer implicitly. Non-numeric text raises
                    ' InvalidCastException, which is rethrown below with the original inside.
                    Dim startPosition As Integer = parts(0)
                    Dim endPosition As Integer = parts(1)
                    For i As Integer = startPosition To endPosition

                        positionList.Add(i - 1)
                    Next
                Else
                    positionList.Add(seqNumber - 1)
                End If
            Next

        Catch ex As InvalidCastException
            Throw New InvalidCastException("Invalid sequnce", ex)
        Catch ex As Exception
            Throw New ApplicationException("Error in Sequence.SplitSequenceString", ex)
        End Try

        Return positionList

    End Function

    Private Function GetLastSequence() As Integer
        Return ArmPositions.Count
    End Function

    ''' <summary>
    ''' Applies one step without pausing. RecordNumber is a zero-based row index here, whereas
    ''' Delete takes a one-based number. HighLightRow fires for each joint row even when no channel
    ''' matches, and RecordChanged fires once per moved channel.
    ''' </summary>
    Public Sub LoadPositions(ByVal RecordNumber As Integer, _
                             ByRef ch As List(Of VelleRo.BuisnessLogicLayer.PscChannel))


        Dim pr As ArmPositionsRow = ArmPositions(RecordNumber)
        Dim jointRows As JointPositionsRow() = pr.GetChildRows("ArmPositions_JointPositions")

        For Each j As JointPositionsRow In jointRows
            For Each c As BuisnessLogicLayer.PscChannel In ch
                If c.ChannelId = j.Channel Then
                    c.Delay = j.Pause
                    c.Ramp = j.Ramp
                    c.Position = j.Position
                End If
            Next

            Dim r As New BuisnessLogicLayer.SequenceEventArgs(pr.Pause, j.ArmPositionID)
            OnHighLightRow(r)
        Next

        For Each c As BuisnessLogicLayer.PscChannel In ch
            c.move()
            Dim r As New BuisnessLogicLayer.SequenceEventArgs(pr.Pause)
            OnRecordChanged(r)
        Next


    End Sub


    ''' <summary>
    ''' Replaces a step in place under the same ArmPositionID and zero-based RecordNumber, so the
    ''' step keeps its table position. It returns True whenever it does not throw and raises no
    ''' SequenceChanged.
    ''' </summary>
    Public Function Update(ByVal RecordNumber As Integer, _
                ByVal Delay As Integer, _
                ByVal ch As List(Of VelleRo.BuisnessLogicLayer.PscChannel)) As Boolean


        Dim pr As ArmPositionsRow = ArmPositions(RecordNumber)
        pr.Pause = Delay
        Dim jointRows As JointPositionsRow() = pr.GetChildRows("ArmPositions_JointPositions")
        For Each rw As JointPositionsRow In jointRows
            ' Rows that were not newly added stay in the table, marked deleted, until
            ' AcceptChanges runs.
            rw.Delete()
        Next
        Dim index As Integer = 0
        For Each c As VelleRo.BuisnessLogicLayer.PscChannel In ch

            NewJointPosition(pr.ArmPositionID, index, c)
            index += 1
        Next
        OnSortGrid(EventArgs.Empty)
        Return True
    End Function

    ''' <summary>
    ''' RecordNumber is one-based: Delete(1) removes row 0. AcceptChanges below commits every
    ''' pending change in the set, not only this one.
    ''' </summary>
    Public Function Delete(ByVal RecordNumber As Integer) As Boolean

        Dim pr As ArmPositionsRow = ArmPositions(RecordNumber - 1)
        Dim jointRows As JointPositionsRow() = pr.GetChildRows("ArmPositions_JointPositions")
        For Each rw As JointPositionsRow In jointRows
            rw.Delete()
        Next
        pr.Delete()
        ' Rows read from a file are only marked deleted until the change is accepted, and would
        ' keep their place in Rows and Count.
        AcceptChanges()
        OnSequenceChanged(EventArgs.Empty)
        OnSortGrid(EventArgs.Empty)

        Return True
    End Function

#End Region


#Region " New Data "

    ''' <summary>
    ''' The returned ArmPositionID is the parent key that callers pass to NewJointPosition.
    ''' </summary>
    Private Function NewArmPosition(ByVal pause As Integer) As Integer
        Dim rw As ArmPositionsRow = ArmPositions.NewArmPositionsRow
        rw.Pause = pause
        ArmPositions.Rows.Add(rw)

        Return rw.ArmPositionID
    End Function

    Public Sub NewJointPosition(ByVal sequenceId As Integer, _
                 ByVal index As Integer, _
                 ByVal Channel As VelleRo.BuisnessLogicLayer.PscChannel)

        Dim rw As JointPositionsRow = JointPositions.NewJointPositionsRow
        rw.ArmPositionID = sequenceId
        rw.Channel = Channel.ChannelId
        rw.Ramp = Channel.Ramp
        rw.Position = Channel.Position
        rw.Pause = Channel.Delay
        JointPositions.Rows.Add(rw)

    End Sub

#End Region

#Region "File IO"
    Public Sub WriteToFile(ByVal fileName As String)
        ' Writes the schema inline. LoadXmlData reads the rows into the set's own tables.
        WriteXml(fileName, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>
    ''' Clear empties every table first. IgnoreSchema skips the inline schema written by WriteToFile
    ''' and drops data that does not fit the existing tables.
    ''' </summary>
    Public Sub LoadXmlData(ByVal fileName As String)
        If Me IsNot Nothing Then
            Clear()
        End If
        ReadXml(fileName, XmlReadMode.IgnoreSchema)
        OnSequenceChanged(EventArgs.Empty)

    End Sub

#End Region

#Region "Eeprom Methods"

    ''' <summary>
    ''' Builds an export for the listed steps with the same range rules as ExecuteSequence. It adds
    ''' a row per joint, rows for PeerChannel children, and a pause-only row that closes each step.
    ''' Errors are not caught here.
    ''' </summary>
    Public Function ExecuteEepromExport(ByVal sequenceString As String, ByVal pc As List(Of PscChannelControl)) As VelleRo.BuisnessLogicLayer.ExportToStamp

        Dim positionList As New List(Of Integer)
        Dim et As New VelleRo.BuisnessLogicLayer.ExportToStamp
        ' If no range is given Play all:
        If sequenceString = Nothing OrElse sequenceString.Length = 0 Then
            sequenceString = "1-" & ArmPositions.Count
        End If
        positionList = SplitSequenceString(sequenceString)

        For Each sequenceNumber As Integer In positionList
            Dim pr As ArmPositionsRow = ArmPositions(sequenceNumber)
            Dim pause As Integer = pr.Pause

            Dim chData As JointPositionsRow() = pr.GetChildRows("ArmPositions_JointPositions")

            For Each cd As JointPositionsRow In chData
                Dim position As Integer = cd.Position
                Dim inverseMove As Boolean = False
                ' identify inverse move and convert position value.
                For Each c As PscChannelControl In pc
                    If c.DataSource.ChannelId = cd.Channel Then
                        If c.DataSource.Inverse = True Then
                            ' An inverse channel exports Globals.Inverse of the stored position
                            ' within its Max and Min.
                            position = VelleRo.BuisnessLogicLayer.Globals.Inverse(c.DataSource.Max, c.DataSource.Min, position)
                            inverseMove = True
                        End If
                    End If
                Next
                et.AddEepromRow(cd.Channel, cd.Ramp, position, cd.Pause)

                For Each c As PscChannelControl In pc
                    ' Peer channels are recognised by the exact runtime type name before the cast.
                    If c.DataSource.ChannelId = cd.Channel And c.DataSource.GetType.Name = "PeerChannel" Then
                        For Each pci As BuisnessLogicLayer.PeerChannel In CType(c.DataSource, VelleRo.BuisnessLogicLayer.PeerChannel).ChildChannels
                            ' Starts from the parent's exported value, already inverted if the
                            ' parent is inverse, and adds Offset: 1000 with Offset 50 gives 1050.
                            ' That value is then inverted within the child's range if the child is
                            ' inverse. Ramp and delay come from the child object, not the stored
                            ' row.
                            Dim pos As Integer = position + pci.Offset

                            If pci.Inverse = True Then
                                pos = VelleRo.BuisnessLogicLayer.Globals.Inverse(pci.Max, pci.Min, pos)
                            End If

                            et.AddEepromRow(
pci.ChannelId,
pci.Ramp,
pos,
pci.Delay)
                        Next
                    End If
                Next

            Next
            et.AddEepromRow(pause)
        Next

        Return et
    End Function
#End Region

#Region "Clear"
    ''' <summary>
    ''' Acts only when ArmPositions has rows; otherwise it leaves everything as is, including any
    ''' JointPositions rows. It empties both tables, lets DataSet.Reset drop all tables and
    ''' relations, then builds new table objects and the relation. References to the old tables
    ''' therefore no longer belong to this set.
    ''' </summary>
    Public Overrides Sub Reset()
        If ArmPositions.Count > 0 Then
            ArmPositions.Clear()
            ArmPositions.Reset()
            JointPositions.Clear()
            JointPositions.Reset()
            MyBase.Reset()
            Me.EnforceConstraints = True
            Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
            Me.tableArmPositions = New ArmPositionsDataTable()
            Me.Tables.Add(Me.tableArmPositions)
            Me.tableJointPositions = New JointPositionsDataTable()
            Me.Tables.Add(Me.tableJointPositions)
            ' Created without constraints, so joint rows are not checked against a step. Nested
            ' writes each step's joint rows inside it in XML.
            Me.relationArmPositions_JointPositions = New DataRelation("ArmPositions_JointPositions", New DataColumn() {Me.tableArmPositions.ArmPositionIDColumn}, New DataColumn() {Me.tableJointPositions.ArmPositionIDColumn}, False)
            Me.relationArmPositions_JointPositions.Nested = True
            Me.Relations.Add(Me.relationArmPositions_JointPositions)
        End If
    End Sub

#End Region

#Region "Event handling"
    ''' <summary>
    ''' Public, unlike the other raisers, so outside code can raise SequenceChanged too.
    ''' </summary>
    Public Sub OnSequenceChanged(ByVal e As EventArgs)
        RaiseEvent SequenceChanged(Me, e)
    End Sub

    Private Sub OnRecordChanged(ByVal e As VelleRo.BuisnessLogicLayer.SequenceEventArgs)
        RaiseEvent RecordChanged(Me, e)

    End Sub

    Private Sub OnHighLightRow(ByVal e As VelleRo.BuisnessLogicLayer.SequenceEventArgs)
        RaiseEvent HighLightRow(Me, e)

    End Sub

    Private Sub OnSortGrid(ByVal e As EventArgs)
        RaiseEvent SortGrid(Me, e)

    End Sub
#End Region

End Class
