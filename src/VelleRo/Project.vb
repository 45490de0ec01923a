Partial Public Class Project

	''' <summary>
	''' The refresh methods set this to true and nothing in this class sets it back; callers reset
	''' it through Changed.
	''' </summary>
	Private _changed As Boolean

#Region "Events"

	''' <summary>
	'''		Occurs when the project has changed.
	''' </summary>
	''' <remarks></remarks>
	Public Event ProjectChanged As EventHandler

	''' <summary>
	'''		Occurs when the project is loading.
	''' </summary>
	''' <remarks>		
	'''		This event should to be local to load project to cantral location 
	'''		and easy to manage
	''' </remarks>
	Public Event LoadProject As EventHandler

	''' <summary>
	'''		Occurs when the Tables need to made a chang
	''' </summary>
	''' <remarks></remarks>
	Public Event PscTableUpdate As EventHandler

#End Region


#Region "Properties"

	''' <summary>
	'''		Gets or sets a value to Determine if project has changed
	''' </summary>
	''' <value>True if changed; otherwise, false.</value>
	''' <returns>True if changed; otherwise, false.</returns>
	''' <remarks></remarks>
	Public Property Changed() As Boolean
		Get
			Return _changed
		End Get
		Set(ByVal value As Boolean)
			_changed = value
		End Set
	End Property

#End Region

#Region "Methods"

	''' <summary>
	'''		This method will update the dataset on a Project Change Event.
	''' </summary>
	''' <param name="psc">A Generic List item containing Psc in a Current Project.</param>
	''' <param name="pscChannelControls">A Generic List Item containing PscChannel controls in a current Project.</param>
	''' <remarks>
	'''     This Update method will take all the lastest updates of a Project and 
	'''     entire it into the project dataset.
	''' </remarks>
	Public Sub OnUpdateProject(ByVal psc As List(Of BuisnessLogicLayer.ParallaxServoController), ByVal pscChannelControls As List(Of PscChannelControl))

		' Clear the dataset so it can be updated with the latest change 
		Clear()

		' Update tables
		RefreshPscTable(psc)
		' Clear() has already emptied all three tables, and the channel refresh empties its two
		' tables again before refilling them.
		RefreshPscChannel(pscChannelControls)

	End Sub

	''' <summary>
	'''     This sub will update The PscChannel and PscChildChannel tables on 
	'''     a Project Change Event.
	''' </summary>
	''' <param name="pscChannelControls">
	'''     A Generic List Item containing PscChannel controls in a current Project.
	'''     This list is containing to the most cart location for the access to 
	'''     PscChannel data
	''' </param>
	''' <remarks>
	''' </remarks>
	Private Sub RefreshPscChannel(ByVal pscChannelControls As List(Of PscChannelControl))

		' Clear the Child channel table
		PscChildChannel.Clear()

		' Clear the Psc Channel Table
		PscChannel.Rows.Clear()

		' Set the change property to True
		_changed = True

		' update the each PscChannel row to new values
		For Each pscChannelControl As PscChannelControl In pscChannelControls

			' PscChannelId is an AutoIncrement column, so the new row gets its key from the table
			' and that key is never copied from the control.
			Dim pscChannelDataRow As PscChannelRow = PscChannel.NewPscChannelRow

			' Get the latest PscChannel data
			pscChannelDataRow.ChannelId = pscChannelControl.DataSource.ChannelId
			' The control's screen position is stored in Long columns, so X and Y widen without
			' loss.
			pscChannelDataRow.LocationX = pscChannelControl.Location.X
			pscChannelDataRow.LocationY = pscChannelControl.Location.Y
			pscChannelDataRow.PscId = pscChannelControl.DataSource.PscId
			pscChannelDataRow.Position = pscChannelControl.DataSource.Position
			pscChannelDataRow.Ramp = pscChannelControl.DataSource.Ramp
			pscChannelDataRow.Max = pscChannelControl.DataSource.Max
			pscChannelDataRow.Min = pscChannelControl.DataSource.Min
			pscChannelDataRow.Inverse = pscChannelControl.DataSource.Inverse
			pscChannelDataRow.Delay = pscChannelControl.DataSource.Delay
			pscChannelDataRow.Grouped = pscChannelControl.DataSource.Grouped

			' Add newly updated DataRow to PscChannel table data
			PscChannel.Rows.Add(pscChannelDataRow)

			' Capture the Parent Id for Child Channel Tables
			Dim parentId As Integer = pscChannelDataRow.PscChannelId

			' The match is on the exact runtime type name. Only data sources whose type is named
			' PeerChannel get child rows, and a type derived from it under another name does not.
			Select Case pscChannelControl.DataSource.GetType.Name

				Case "PeerChannel"
					' Update child table and relationship
					RefreshChildChannel(CType(pscChannelControl.DataSource, BuisnessLogicLayer.PeerChannel), parentId)

			End Select

		Next

	End Sub

	''' <summary>
	'''     This sub will update the PscChildChannel table on a Project Change Event.
	''' </summary>
	''' <param name="pChannel">
	'''     The PeerChannel whose child channels are written to the
	'''     PscChildChannel table.
	''' </param>
	''' <param name="identity">
	'''     An Integer reprsentive of the Primary key in the PscChannnel Table.
	'''     This value will insume is relationship between the child channel and channel.
	''' </param>
	''' <remarks>
	''' </remarks>
	Private Sub RefreshChildChannel(ByVal pChannel As BuisnessLogicLayer.PeerChannel, ByVal identity As Integer)

		' Pull out the child collection
		Dim childChannels As List(Of BuisnessLogicLayer.PeerChannel) = pChannel.ChildChannels

		' Update the PscChildChannel through the child collection.
		For Each cChannel As BuisnessLogicLayer.PeerChannel In childChannels

			' Create a pscChildChannel DataRow
			Dim pscChildChannelDataRow As PscChildChannelRow = PscChildChannel.NewPscChildChannelRow

			' Capturing data from the dataSource of a pscChildChannel 
			pscChildChannelDataRow.ChannelId = cChannel.ChannelId
			' Child rows take no screen location; only top-level channels store LocationX and
			' LocationY.
			pscChildChannelDataRow.PscId = cChannel.PscId
			pscChildChannelDataRow.Position = cChannel.Position
			pscChildChannelDataRow.Ramp = cChannel.Ramp
			pscChildChannelDataRow.Max = cChannel.Max
			pscChildChannelDataRow.Min = cChannel.Min
			pscChildChannelDataRow.Delay = cChannel.Delay
			pscChildChannelDataRow.Grouped = cChannel.Grouped
			pscChildChannelDataRow.Inverse = cChannel.Inverse
			' This links the child to its parent through FK_PscChannel_PscChildChannel. The
			' Integer is narrowed to Short here, so a parent key above 32767 cannot be stored.
			pscChildChannelDataRow.PscChannelId = identity


			' Added the PscChildChannel tables and related table
			PscChildChannel.Rows.Add(pscChildChannelDataRow)

		Next

	End Sub

	''' <summary>
	''' This sub will update The PscTable on a Project Change Event.
	''' </summary>
	''' <param name="psc">A Generic List item containing Psc in a Current Project.</param>
	''' <remarks>
	'''     This sub will remove each previus row and insert all current Psc into the
	'''     dataSet.
	''' </remarks>
	Private Sub RefreshPscTable(ByVal psc As List(Of BuisnessLogicLayer.ParallaxServoController))

		' Clear the Psc Table
		Me.Psc.Rows.Clear()

		' Set changed property to true
		_changed = True

		' Update the Psc Table with mosr recent updates
		For Each pscObj As BuisnessLogicLayer.ParallaxServoController In psc

			' Create a Psc DataRow
			Dim pscDataRow As PscRow = Me.Psc.NewPscRow()

			' Capturing data from a valid Psc Object
			pscDataRow.PscId = pscObj.Id
			' Baud and Port are String columns, so they are saved as text.
			pscDataRow.Baud = pscObj.Baud
			pscDataRow.Port = pscObj.PortName

			' Added the updated the Psc table
			Me.Psc.AddPscRow(pscDataRow)

		Next

	End Sub

	''' <summary>
	'''     Writes this Project to the specified xml file.
	''' </summary>
	''' <param name="fileLocation"></param>
	''' <remarks>
	'''     This sub will save the DataSet to the users spicified file location.
	''' </remarks>
	Public Sub WriteToFile(ByVal fileLocation As String)

		' Assume fileLocation is valid

		Me.WriteXml(fileLocation, System.Data.XmlWriteMode.WriteSchema)
	End Sub

	''' <summary>
	'''     Load the Project file from a Xml file.
	''' </summary>
	''' <param name="fileLocation"></param>
	''' <remarks>
	'''     This sub will Load the project file from a previously saved location.
	''' </remarks>
	Public Sub LoadXmlData(ByVal fileLocation As String)

		' Assume fileLocation is valid

		' Clear the tables,rows and relations
		If Me IsNot Nothing Then
			' Clear removes every row but keeps the tables and relation. Loaded rows therefore
			' replace the current ones instead of meeting them under the unique PscChannelId and
			' PscId constraints.
			Me.Clear()
		End If

		' read the data into the Project's own tables; the file's schema describes the same tables
		Me.ReadXml(fileLocation, System.Data.XmlReadMode.IgnoreSchema)

		' Raise the Loadc Project Event
		OnLoadProject(EventArgs.Empty)
	End Sub

#End Region

#Region "Event Raisers"

	''' <summary>
	'''		Raises the <see cref="ProjectChanged"/> event.
	''' </summary>
	''' <param name="e">An EventArgs that contains the event data.</param>
	''' <remarks></remarks>
	Public Sub OnProjectChanged(ByVal e As EventArgs)
		' Neither OnUpdateProject nor the refresh methods raise this, so whoever changes the
		' project must call it.
		RaiseEvent ProjectChanged(Me, e)
	End Sub

	''' <summary>
	'''		Raises the <see cref="LoadProject"/> event.
	''' </summary>
	''' <param name="e">An EventArgs that contains the event data.</param>
	''' <remarks></remarks>
	Public Sub OnLoadProject(ByVal e As EventArgs)
		' This is raised only after ReadXml returns, so handlers see the loaded rows. If reading
		' throws, it is not raised at all.
		RaiseEvent LoadProject(Me, e)
	End Sub

#End Region

End Class
