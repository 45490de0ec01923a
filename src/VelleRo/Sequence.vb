Imports System.ComponentModel
Partial Class Sequence
  Public Event SequenceChanged As EventHandler
  Public Event SortGrid As EventHandler

#Region " Events "
  Public Event RecordChanged As BuisnessLogicLayer.RecordSetEventHandler
#End Region

  Public Event HighLightRow As BuisnessLogicLayer.RecordSetEventHandler

#Region "Methods "

  ''' <summary>
  ''' Adds a sequence to the table
  ''' </summary>
  ''' <param name="Delay">Delay used for the next position</param>
  ''' <remarks></remarks>
  Public Overloads Function Add(ByVal Delay As Int32, _
                               ByVal ch As List(Of BuisnessLogicLayer.PscChannel)) As Integer
    Dim index, sequenceid As Integer
    Try
      ' Delay becomes the arm position's pause. Each channel's own Delay is stored as its joint
      ' row's pause.
      sequenceid = NewArmPosition(Delay)
      index = 0
      For Each channel As BuisnessLogicLayer.PscChannel In ch
        NewJointPosition(sequenceid, index, channel)
        index += 1
      Next
    Catch ex As Exception
      ' The wrapped exception carries the original text, but callers only see a plain Exception
      ' type.
      Throw New Exception(ex.ToString)
    End Try
    ' The events are raised only when every joint position was added.
    OnSequenceChanged(EventArgs.Empty)
    OnSortGrid(EventArgs.Empty)
    Return sequenceid
  End Function
  ''' <summary>
  ''' Execute the sequence with the specified delay and movement delay
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Overloads Function ExecuteSequence(ByVal sequenceString As String, _
                                            ByRef ch As List(Of BuisnessLogicLayer.PscChannel), _
                                  ByVal bw As BackgroundWorker) As Integer

    Dim sequencelist As New List(Of Integer)
    Dim sequenceRows() As JointPositionsRow
    Try
      'if the sequence string is blank contruct a sequence string
      'that includes all sequences
      If sequenceString = Nothing OrElse sequenceString.Length = 0 Then
        ' A blank string means every step. With 3 rows this gives "1-3", which is indexes 0 to 2.
        ' With no rows it gives "1-0", which produces an empty list, so nothing moves and 0 is
        ' returned.
        sequenceString = "1-" & ArmPositions.Count
      End If

      'Get the sequence to be executed
      sequencelist = SplitSequenceString(sequenceString)


      'iterate through the sequence execting each record
      For Each Seq As Int32 In sequencelist

        ' Seq is a position in the Rows collection, not an ArmPositionID. An index beyond the last
        ' row fails and is reported by the general catch below.
        Dim armposition As ArmPositionsRow = ArmPositions(Seq)
        'raise event to update form
        Dim e As New BuisnessLogicLayer.SequenceEventArgs(CInt(armposition.Pause))
        OnRecordChanged(e)

        'get the jointpositions for the sequence
        sequenceRows = CType(armposition.GetChildRows("ArmPositions_JointPositions"), JointPositionsRow())

        'for each row load its data into the pscchannel object
        For Each row As JointPositionsRow In sequenceRows
          For Each channel As BuisnessLogicLayer.PscChannel In ch
            ' Channels with no stored joint row keep their previous values but are still moved
            ' below.
            If row.Channel = channel.ChannelId Then
              channel.Position = CInt(row.Position)
              channel.Ramp = CInt(row.Ramp)
              channel.Delay = CInt(row.Pause)
              Dim hlerow As BuisnessLogicLayer.SequenceEventArgs = New BuisnessLogicLayer.SequenceEventArgs(CInt(armposition.Pause), CInt(row.ArmPositionID))
              OnHighLightRow(hlerow)
            End If
          Next
        Next

        'Update the position of the channels
        For Each channel As BuisnessLogicLayer.PscChannel In ch
          channel.move()
          ' Cancellation is checked after each channel moves. Returning 1 leaves the remaining
          ' channels unmoved and skips the pause.
          If bw.CancellationPending Then
            Return 1
          End If
        Next
        'delay the next movement
        System.Threading.Thread.Sleep(CInt(armposition.Pause))

      Next

      Return 0
    Catch ex As InvalidOperationException
      Throw New InvalidOperationException("Error executing sequence", ex)
    Catch ex As Exception
      ' Any failure other than InvalidOperationException, such as a bad index or a null Pause,
      ' ends up as this plain message.
      Throw New Exception("An error condition occurred while executing sequence.")
    End Try

  End Function

  ''' <summary>
  ''' Execute the sequence with the specified delay and movement delay
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Overloads Function ExecuteSequence(ByVal sequenceString As String, _
                                            ByRef ch As List(Of BuisnessLogicLayer.PscChannel)) As Integer
    Dim sequencelist As New List(Of Integer)
    Dim sequenceRows() As JointPositionsRow
    Try
      'if the sequence string is blank contruct a sequence string
      'that includes all sequences
      If sequenceString = Nothing OrElse sequenceString.Length = 0 Then
        sequenceString = "1-" & ArmPositions.Count
      End If

      'Get the sequence to be executed
      sequencelist = SplitSequenceString(sequenceString)


      'iterate through the sequence execting each record
      For Each Seq As Int32 In sequencelist

        ' This overload has no cancellation, so it runs every listed step to the end.
        Dim armposition As ArmPositionsRow = ArmPositions(Seq)
        'raise event to update form
        Dim e As New BuisnessLogicLayer.SequenceEventArgs(CInt(armposition.Pause))
        OnRecordChanged(e)

        'get the jointpositions for the sequence
        sequenceRows = CType(armposition.GetChildRows("ArmPositions_JointPositions"), JointPositionsRow())

        'for each row load its data into the pscchannel object
        For Each row As JointPositionsRow In sequenceRows
          For Each channel As BuisnessLogicLayer.PscChannel In ch
            If channel.ChannelId = row.Channel Then
              channel.Position = CInt(row.Position)
              channel.Ramp = CInt(row.Ramp)
              channel.Delay = CInt(row.Pause)
              Dim hlerow As BuisnessLogicLayer.SequenceEventArgs = New BuisnessLogicLayer.SequenceEventArgs(CInt(armposition.Pause), CInt(row.ArmPositionID))
              OnHighLightRow(hlerow)
            End If
          Next
        Next

        'Update the position of the channels
        For Each channel As BuisnessLogicLayer.PscChannel In ch
          channel.move()
        Next
        'delay the next movement
        System.Threading.Thread.Sleep(CInt(armposition.Pause))

      Next

      Return 0
    Catch ex As InvalidOperationException
      Throw New InvalidOperationException("Error executing sequence", ex)
    Catch ex As Exception
      Throw New Exception("An error condition occurred while executing sequence.")
    End Try

  End Function

  Private Function SplitSequenceString(ByVal sequenceString As String) As List(Of Int32)
    Dim sequencelist As List(Of Int32) = New List(Of Integer)
    'retrieve commans delimited array
    Dim sequencestringlist() As String
    sequencestringlist = sequenceString.Split(","c)
    Try
      'iterate through results
      For Each seq As String In sequencestringlist
        If seq.Contains("-") Then
          Dim sequencesublist() As String = seq.Split("-"c)
          Dim sequencefirst As Int32 = CInt(sequencesublist(0))
          Dim sequencelast As Int32 = CInt(sequencesublist(1))
          ' A range covers both ends, so "2-4" gives rows 2, 3 and 4. A reversed range like "5-3"
          ' adds nothing, and only the first two parts of "1-2-3" are read.
          For seq2 As Int32 = sequencefirst To sequencelast
            ' Step numbers are one-based, but the list holds zero-based row indexes. For example,
            ' "2-4,7" becomes 1, 2, 3, 6.
            sequencelist.Add(seq2 - 1)
          Next
        Else
          sequencelist.Add(CInt(seq - 1))
        End If
      Next
      Return sequencelist
    Catch ex As InvalidCastException
      ' A part that is not a number, such as "a" or the empty end of "3-", fails to convert and is
      ' reported here.
      Throw New InvalidCastException("Invalid sequnce", ex)
    Catch ex As Exception
      Throw New ApplicationException("Error in Sequence.SplitSequenceString", ex)
    End Try
  End Function

  ''' <summary>
  ''' Gets the last squence added to the table
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function GetLastSequence() As Integer
    Return ArmPositions.Count
  End Function

  ''' <summary>
  ''' Loads the specified positions into the psc
  ''' </summary>
  ''' <param name="RecordNumber">The ArmPositons record to load</param>
  ''' <remarks></remarks>
  Public Sub LoadPositions(ByVal RecordNumber As Int32, ByRef ch As List(Of BuisnessLogicLayer.PscChannel))

    ' RecordNumber is used directly as a zero-based row index here.
    Dim ArmPositionRow As ArmPositionsRow = ArmPositions(RecordNumber)
    'get the Joint positions  for the arm position
    Dim JointPositionRows() As JointPositionsRow = CType(ArmPositionRow.GetChildRows("ArmPositions_JointPositions"), JointPositionsRow())

    For Each jointposition As JointPositionsRow In JointPositionRows
      'iterate through the channels
      For Each channel As BuisnessLogicLayer.PscChannel In ch
        'load the joint position into the psc channels
        If channel.ChannelId = jointposition.Channel Then
          channel.Delay = CInt(jointposition.Pause)
          channel.Ramp = CInt(jointposition.Ramp)
          channel.Position = CInt(jointposition.Position)
        End If
      Next
      Dim hlevent As BuisnessLogicLayer.SequenceEventArgs = New BuisnessLogicLayer.SequenceEventArgs(CInt(ArmPositionRow.Pause), CInt(jointposition.ArmPositionID))
      OnHighLightRow(hlevent)
    Next

    ' RecordChanged is raised once per channel, after that channel has moved.
    For Each channel As BuisnessLogicLayer.PscChannel In ch
      channel.move()
      Dim e As BuisnessLogicLayer.SequenceEventArgs = New BuisnessLogicLayer.SequenceEventArgs(CInt(ArmPositionRow.Pause))
      OnRecordChanged(e)
    Next


  End Sub

  ''' <summary>
  ''' Updates the specifed executeable speed
  ''' </summary>
  ''' <param name="RecordNumber"></param>
  ''' <param name="Delay"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function Update(ByVal RecordNumber As Int32, _
                      ByVal Delay As Int32, _
                      ByVal ch As List(Of BuisnessLogicLayer.PscChannel)) As Boolean

    ' RecordNumber is a zero-based row index here too.
    Dim ArmPositionRow As ArmPositionsRow = ArmPositions(RecordNumber)

    'Update sequence Delay
    ArmPositionRow.Pause = Delay

    'Delete all joint positions for the arm position
    For Each otherrow As JointPositionsRow In ArmPositionRow.GetChildRows("ArmPositions_JointPositions")
      ' The old joint rows are replaced by one new row per channel, so the stored channels always
      ' match the list passed in.
      otherrow.Delete()
    Next
    Dim index As Int32 = 0
    'Load all joint positions for arm position back into the table
    For Each channel As BuisnessLogicLayer.PscChannel In ch
      NewJointPosition(CInt(ArmPositionRow.ArmPositionID), index, channel)
      index += 1
    Next
    ' Only SortGrid is raised here, not SequenceChanged.
    OnSortGrid(EventArgs.Empty)
    Return True

  End Function

  ''' <summary>
  ''' Deletes the specified record
  ''' </summary>
  ''' <param name="RecordNumber"></param>
  ''' <returns>Returns boolean</returns>
  ''' <remarks></remarks>
  Public Function Delete(ByVal RecordNumber As Int32) As Boolean
    ' Delete takes a one-based record number, unlike LoadPositions and Update.
    Dim ArmPositionRow As ArmPositionsRow = ArmPositions(RecordNumber - 1)
    'get jointpositions and iterate through  deleting each joint position
    Dim JointPositionsRows() As JointPositionsRow = _
        CType(ArmPositionRow.GetChildRows("ArmPositions_JointPositions"), JointPositionsRow())

    'iterate thru and delete joint positions
    For Each Row As JointPositionsRow In JointPositionsRows
      ' The relation is built without constraints, so the child rows are not removed
      ' automatically. They must be deleted here, or they would be left orphaned.
      Row.Delete()
    Next
    'delete the arm position
    ArmPositionRow.Delete()
    ' Rows read from a file are only marked deleted until the change is accepted, and would keep
    ' their place in Rows and Count.
    AcceptChanges()
    ' The events fire only after both the joint rows and the arm row are gone.
    OnSequenceChanged(EventArgs.Empty)
    OnSortGrid(EventArgs.Empty)
    Return True
  End Function

  ''' <summary>
  ''' Adds a new arm position returning the id
  ''' </summary>
  ''' <returns>ArmPositionID</returns>
  ''' <remarks></remarks>
  Private Function NewArmPosition(ByVal pause As Int32) As Int32
    Dim row As ArmPositionsRow = ArmPositions.NewArmPositionsRow
    row.Pause = pause
    ArmPositions.Rows.Add(row)
    ' ArmPositionID is auto-incremented from a seed of 1 when the row is created, so it is already
    ' set here.
    Return CInt(row.ArmPositionID)
  End Function

  ''' <summary>
  ''' Adds a new joint position to the Jointpositions table
  ''' </summary>
  ''' <param name="sequenceId"></param>
  ''' <param name="Channel"></param>
  ''' <remarks></remarks>
  Public Sub NewJointPosition(ByVal sequenceId As Int32, ByVal index As Int32, ByVal Channel As BuisnessLogicLayer.PscChannel)
    Dim row As JointPositionsRow = JointPositions.NewJointPositionsRow
    ' No foreign key constraint exists, so an id with no matching arm position is accepted
    ' silently.
    row.ArmPositionID = sequenceId
    ' CByte throws an OverflowException if the channel id or the ramp is outside 0 to 255.
    row.Channel = CByte(Channel.ChannelId)
    row.Ramp = CByte(Channel.Ramp)
    row.Position = Channel.Position
    'store the pause from the channel
    row.Pause = Channel.Delay
    JointPositions.Rows.Add(row)
  End Sub

  ''' <summary>
  ''' Write the sequence to file
  ''' </summary>
  ''' <param name="FileName"></param>
  ''' <remarks></remarks>
  Public Sub WriteToFile(ByVal fileName As String)
    ' The schema is written into the file. LoadXmlData reads the rows into the set's own tables.
    WriteXml(fileName, XmlWriteMode.WriteSchema)
  End Sub

  ''' <summary>
  ''' Loads the sequence data from disk
  ''' </summary>
  ''' <param name="FileName"></param>
  ''' <remarks></remarks>
  Public Sub LoadXmlData(ByVal fileName As String)
    If Not Me Is Nothing Then
      ' The existing rows are cleared first so that the loaded rows replace them instead of being
      ' merged in.
      Clear()
    End If
    ReadXml(fileName, XmlReadMode.IgnoreSchema)
    OnSequenceChanged(EventArgs.Empty)
  End Sub

  ''' <summary>
  ''' Performs export to a stamp file for the EPROM
  ''' </summary>
  ''' <param name="sequenceString">Sequence data</param>
  ''' <param name="pc">PscChannel collection</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function ExecuteEepromExport(ByVal sequenceString As String, ByVal pc As List(Of PscChannelControl)) As BuisnessLogicLayer.ExportToStamp
    Dim sequencelist As New List(Of Integer)
    Dim eepromExport As New BuisnessLogicLayer.ExportToStamp
    'if the sequence string is blank contruct a sequence string
    'that includes all sequences
    If sequenceString = Nothing OrElse sequenceString.Length = 0 Then
      sequenceString = "1-" & ArmPositions.Count
    End If

    'Get the sequence to be executed
    sequencelist = SplitSequenceString(sequenceString)

    Dim jointRows() As JointPositionsRow
    'iterate through the sequence execting each record
    For Each Seq As Integer In sequencelist

      Dim armposition As ArmPositionsRow = ArmPositions(Seq)

      Dim delay As Integer = CInt(armposition.Pause)
      'get the jointpositions for the sequence
      jointRows = CType(armposition.GetChildRows("ArmPositions_JointPositions"), JointPositionsRow())

      'for each row load its data into the pscchannel object
      For Each row As JointPositionsRow In jointRows
        Dim pulse As Int32 = CInt(row.Position)
        'get the inverted position
        For Each channel As PscChannelControl In pc
          ' The stored position is written to the export as is, unless the matching channel is
          ' marked inverse.
          If channel.DataSource.ChannelId = row.Channel Then
            'if the channel is inverted then calculate the inverted position
            If channel.DataSource.Inverse Then
              pulse = BuisnessLogicLayer.Globals.Inverse(channel.DataSource.Max, channel.DataSource.Min, pulse)
            End If
          End If
        Next
        'add a row to the eepromexpor
        eepromExport.AddEepromRow(CInt(row.Channel), CInt(row.Ramp), pulse, CInt(row.Pause))
        'iterate through the channels and determine if this is a peer
        'channel if so iterate through the childchannels and add eeprom rows
        'for each
        For Each channel As PscChannelControl In pc
          ' Peer channels are recognised by their type name, so only a type named exactly
          ' "PeerChannel" gets child rows.
          If channel.DataSource.ChannelId = row.Channel And _
          channel.DataSource.GetType.Name = "PeerChannel" Then
            Dim offset As Integer
            Dim eepromOffsetPulse As Integer
            Dim peer As BuisnessLogicLayer.PeerChannel = CType(channel.DataSource, BuisnessLogicLayer.PeerChannel)
            For Each childChannel As BuisnessLogicLayer.PeerChannel In peer.ChildChannels
              offset = childChannel.Offset
              ' The child pulse starts from the parent pulse, which is already inverted if the
              ' parent is inverse, plus the child's offset. For example, 1500 + 50 = 1550, and
              ' that is then inverted again if the child is inverse.
              eepromOffsetPulse = pulse + offset
              'check for invert
              If childChannel.Inverse Then
                eepromOffsetPulse = BuisnessLogicLayer.Globals.Inverse(childChannel.Max, childChannel.Min, eepromOffsetPulse)
              End If
              ' Child rows take their ramp and delay from the child channel object, not from the
              ' stored joint row.
              eepromExport.AddEepromRow(childChannel.ChannelId, childChannel.Ramp, eepromOffsetPulse, childChannel.Delay)
            Next
          End If
        Next
      Next
      'add the delay after the arm positions
      eepromExport.AddEepromRow(delay)
    Next
    Return eepromExport

  End Function

  ''' <summary>
  ''' Resets the DataSet
  ''' </summary>
  ''' <remarks></remarks>
  Public Overrides Sub Reset()
    ' When there are no arm positions, Reset does nothing.
    If ArmPositions.Count > 0 Then
      ArmPositions.Clear()
      ArmPositions.Reset()
      JointPositions.Clear()
      JointPositions.Reset()
      MyBase.Reset()

      Me.EnforceConstraints = True
      Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
      Me.tableArmPositions = New ArmPositionsDataTable
      Tables.Add(Me.tableArmPositions)
      Me.tableJointPositions = New JointPositionsDataTable
      Tables.Add(Me.tableJointPositions)
      Me.relationArmPositions_JointPositions = New DataRelation("ArmPositions_JointPositions", New DataColumn() {Me.tableArmPositions.ArmPositionIDColumn}, New DataColumn() {Me.tableJointPositions.ArmPositionIDColumn}, False)
      Me.relationArmPositions_JointPositions.Nested = True
      Me.Relations.Add(Me.relationArmPositions_JointPositions)
    End If
  End Sub
  ''' <summary>
  ''' Raises event SequenceChanged
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub OnSequenceChanged(ByVal e As EventArgs)
    RaiseEvent SequenceChanged(Me, e)
  End Sub

  ''' <summary>
  ''' Raises event RecordChanged.
  ''' </summary>
#Region " Events "
  Private Sub OnRecordChanged(ByVal e As BuisnessLogicLayer.SequenceEventArgs)
    RaiseEvent RecordChanged(Me, e)
  End Sub
#End Region

  ''' <summary>
  ''' Raises event HighLightRow which allows highlighting of rows on Sequence editing form
  ''' </summary>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub OnHighLightRow(ByVal e As BuisnessLogicLayer.SequenceEventArgs)
    RaiseEvent HighLightRow(Me, e)
  End Sub

  Private Sub OnSortGrid(ByVal e As EventArgs)
    RaiseEvent SortGrid(Me, e)
  End Sub
#End Region
End Class
