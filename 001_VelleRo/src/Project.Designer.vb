'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("Project"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet"),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
Public Class Project
    Inherits Global.System.Data.DataSet
    
    Private tablePscChannel As PscChannelDataTable
    
    Private tablePscChildChannel As PscChildChannelDataTable
    
    Private tablePsc As PscDataTable
    
    Private relationFK_PscChannel_PscChildChannel As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("PscChannel")) Is Nothing) Then
                MyBase.Tables.Add(New PscChannelDataTable(ds.Tables("PscChannel")))
            End If
            If (Not (ds.Tables("PscChildChannel")) Is Nothing) Then
                MyBase.Tables.Add(New PscChildChannelDataTable(ds.Tables("PscChildChannel")))
            End If
            If (Not (ds.Tables("Psc")) Is Nothing) Then
                MyBase.Tables.Add(New PscDataTable(ds.Tables("Psc")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property PscChannel() As PscChannelDataTable
        Get
            Return Me.tablePscChannel
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property PscChildChannel() As PscChildChannelDataTable
        Get
            Return Me.tablePscChildChannel
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Psc() As PscDataTable
        Get
            Return Me.tablePsc
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As Project = CType(MyBase.Clone,Project)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("PscChannel")) Is Nothing) Then
                MyBase.Tables.Add(New PscChannelDataTable(ds.Tables("PscChannel")))
            End If
            If (Not (ds.Tables("PscChildChannel")) Is Nothing) Then
                MyBase.Tables.Add(New PscChildChannelDataTable(ds.Tables("PscChildChannel")))
            End If
            If (Not (ds.Tables("Psc")) Is Nothing) Then
                MyBase.Tables.Add(New PscDataTable(ds.Tables("Psc")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tablePscChannel = CType(MyBase.Tables("PscChannel"),PscChannelDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePscChannel) Is Nothing) Then
                Me.tablePscChannel.InitVars
            End If
        End If
        Me.tablePscChildChannel = CType(MyBase.Tables("PscChildChannel"),PscChildChannelDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePscChildChannel) Is Nothing) Then
                Me.tablePscChildChannel.InitVars
            End If
        End If
        Me.tablePsc = CType(MyBase.Tables("Psc"),PscDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePsc) Is Nothing) Then
                Me.tablePsc.InitVars
            End If
        End If
        Me.relationFK_PscChannel_PscChildChannel = Me.Relations("FK_PscChannel_PscChildChannel")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "Project"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/Project.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tablePscChannel = New PscChannelDataTable()
        MyBase.Tables.Add(Me.tablePscChannel)
        Me.tablePscChildChannel = New PscChildChannelDataTable()
        MyBase.Tables.Add(Me.tablePscChildChannel)
        Me.tablePsc = New PscDataTable()
        MyBase.Tables.Add(Me.tablePsc)
        Me.relationFK_PscChannel_PscChildChannel = New Global.System.Data.DataRelation("FK_PscChannel_PscChildChannel", New Global.System.Data.DataColumn() {Me.tablePscChannel.PscChannelIdColumn}, New Global.System.Data.DataColumn() {Me.tablePscChildChannel.PscChannelIdColumn}, false)
        Me.Relations.Add(Me.relationFK_PscChannel_PscChildChannel)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializePscChannel() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializePscChildChannel() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializePsc() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As Project = New Project()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function
    
    Public Event ProjectChanged As Global.System.EventHandler
    
    Public Event LoadProject As Global.System.EventHandler
    
    Public Event PscTableUpdate As Global.System.EventHandler
    
    '''<summary>
    ''' This flag lets the dataset know if any changes have been made or not.
    '''</summary>
    Private _changed As Boolean
    
    Public Property Changed() As Boolean
        Get
            Return _changed
        End Get
        Set(ByVal value As Boolean)
            _changed = value
        End Set
    End Property
    
    '''<summary>
    ''' Updates the psc and pscChannel dataSet table.
    '''</summary>
    Public Sub OnUpdateProject(ByVal psc As List(Of BuisnessLogicLayer.ParallaxServoController), ByVal pscChannelControls As List(Of PscChannelControl))
        Me.Clear()
        RefreshPscTable(psc)
        RefreshPscChannel(pscChannelControls)
        
    End Sub
    
    '''<summary>
    ''' Updates the PscChannel dataSet table.
    '''</summary>
    Private Sub RefreshPscChannel(ByVal pscChannelControls As List(Of PscChannelControl))
        Me.PscChildChannel.Clear()
        Me.PscChannel.Rows.Clear()
        Me._changed = True
        For Each ctrl As PscChannelControl In pscChannelControls
            Dim drPscChannel As PscChannelRow = Me.PscChannel.NewPscChannelRow()
            drPscChannel.ChannelId = CType(ctrl.DataSource.ChannelId, Short)
            drPscChannel.LocationX = ctrl.Location.X
            drPscChannel.LocationY = ctrl.Location.Y
            drPscChannel.PscId = CType(ctrl.DataSource.PscId, Short)
            drPscChannel.Position = CType(ctrl.DataSource.Position, Short)
            drPscChannel.Ramp = CType(ctrl.DataSource.Ramp, Short)
            drPscChannel.Max = CType(ctrl.DataSource.Max, Short)
            drPscChannel.Min = CType(ctrl.DataSource.Min, Short)
            drPscChannel.Inverse = ctrl.DataSource.Inverse
            drPscChannel.Delay = CType(ctrl.DataSource.Delay, Short)
            drPscChannel.Grouped = ctrl.DataSource.Grouped
            Me.PscChannel.Rows.Add(drPscChannel)
            Dim identity As Integer = drPscChannel.PscChannelId
            If (ctrl.DataSource.GetType().Name = "PeerChannel") Then
                RefreshChildChannel(CType(ctrl.DataSource, BuisnessLogicLayer.PeerChannel), identity)
            End If
        Next
    End Sub
    
    '''<summary>
    ''' Updates the PscChildChannel dataSet table
    '''</summary>
    Private Sub RefreshChildChannel(ByVal pChannel As BuisnessLogicLayer.PeerChannel, ByVal identity As Integer)
        Dim children As List(Of BuisnessLogicLayer.PeerChannel) = pChannel.ChildChannels
        For Each child As BuisnessLogicLayer.PeerChannel In children
            Dim drPscChildChannel As PscChildChannelRow = Me.PscChildChannel.NewPscChildChannelRow()
            drPscChildChannel.ChannelId = CType(child.ChannelId, Short)
            drPscChildChannel.PscId = CType(child.PscId, Short)
            drPscChildChannel.Position = CType(child.Position, Short)
            drPscChildChannel.Ramp = CType(child.Ramp, Short)
            drPscChildChannel.Max = CType(child.Max, Short)
            drPscChildChannel.Min = CType(child.Min, Short)
            drPscChildChannel.Delay = CType(child.Delay, Short)
            drPscChildChannel.Grouped = child.Grouped
            drPscChildChannel.Inverse = child.Inverse
            drPscChildChannel.PscChannelId = CType(identity, Short)
            Me.PscChildChannel.Rows.Add(drPscChildChannel)
        Next
    End Sub
    
    '''<summary>
    ''' Updates the psc dataSet table.
    '''</summary>
    Private Sub RefreshPscTable(ByVal psc As List(Of BuisnessLogicLayer.ParallaxServoController))
        Me.Psc.Rows.Clear()
        Me._changed = True
        For Each pscCon As BuisnessLogicLayer.ParallaxServoController In psc
            Dim drPsc As PscRow = Me.Psc.NewPscRow
            drPsc.PscId = CType(pscCon.Id, Short)
            drPsc.Baud = CStr(CType(pscCon.Baud, Integer))
            drPsc.Port = pscCon.PortName
            Me.Psc.AddPscRow(drPsc)
        Next
        
    End Sub
    
    Public Sub WriteToFile(ByVal fileLocation As String)
        Me.WriteXml(fileLocation, Global.System.Data.XmlWriteMode.WriteSchema)
    End Sub
    
    Public Sub LoadXmlData(ByVal fileLocation As String)
        If (Me Is Nothing) = False Then
            Me.Clear()
        End If
        Dim settings As New Global.System.Xml.XmlReaderSettings()
        settings.DtdProcessing = Global.System.Xml.DtdProcessing.Ignore
        settings.XmlResolver = Nothing
        Using reader As Global.System.Xml.XmlReader = Global.System.Xml.XmlReader.Create(fileLocation, settings)
            Me.ReadXml(reader, Global.System.Data.XmlReadMode.ReadSchema)
        End Using
        OnLoadProject(EventArgs.Empty)
    End Sub
    
    Public Sub OnProjectChanged(ByVal e As EventArgs)
        RaiseEvent ProjectChanged(Me, e)
    End Sub
    
    Public Sub OnLoadProject(ByVal e As EventArgs)
        RaiseEvent LoadProject(Me, e)
    End Sub
    
    Public Delegate Sub PscChannelRowChangeEventHandler(ByVal sender As Object, ByVal e As PscChannelRowChangeEvent)
    
    Public Delegate Sub PscChildChannelRowChangeEventHandler(ByVal sender As Object, ByVal e As PscChildChannelRowChangeEvent)
    
    Public Delegate Sub PscRowChangeEventHandler(ByVal sender As Object, ByVal e As PscRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class PscChannelDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnChannelId As Global.System.Data.DataColumn
        
        Private columnLocationX As Global.System.Data.DataColumn
        
        Private columnLocationY As Global.System.Data.DataColumn
        
        Private columnPscId As Global.System.Data.DataColumn
        
        Private columnPscChannelId As Global.System.Data.DataColumn
        
        Private columnPosition As Global.System.Data.DataColumn
        
        Private columnRamp As Global.System.Data.DataColumn
        
        Private columnMax As Global.System.Data.DataColumn
        
        Private columnMin As Global.System.Data.DataColumn
        
        Private columnInverse As Global.System.Data.DataColumn
        
        Private columnDelay As Global.System.Data.DataColumn
        
        Private columnGrouped As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "PscChannel"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ChannelIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChannelId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LocationXColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocationX
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LocationYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocationY
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PscIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPscId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PscChannelIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPscChannelId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PositionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPosition
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RampColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRamp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InverseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInverse
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DelayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDelay
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GroupedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrouped
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As PscChannelRow
            Get
                Return CType(Me.Rows(index),PscChannelRow)
            End Get
        End Property
        
        Public Event PscChannelRowChanging As PscChannelRowChangeEventHandler
        
        Public Event PscChannelRowChanged As PscChannelRowChangeEventHandler
        
        Public Event PscChannelRowDeleting As PscChannelRowChangeEventHandler
        
        Public Event PscChannelRowDeleted As PscChannelRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddPscChannelRow(ByVal row As PscChannelRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddPscChannelRow( _
                    ByVal ChannelId As Short,  _
                    ByVal LocationX As Long,  _
                    ByVal LocationY As Long,  _
                    ByVal PscId As Short,  _
                    ByVal Position As Short,  _
                    ByVal Ramp As Short,  _
                    ByVal Max As Short,  _
                    ByVal Min As Short,  _
                    ByVal Inverse As Boolean,  _
                    ByVal Delay As Short,  _
                    ByVal Grouped As Boolean) As PscChannelRow
            Dim rowPscChannelRow As PscChannelRow = CType(Me.NewRow,PscChannelRow)
            Dim columnValuesArray() As Object = New Object() {ChannelId, LocationX, LocationY, PscId, Nothing, Position, Ramp, Max, Min, Inverse, Delay, Grouped}
            rowPscChannelRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPscChannelRow)
            Return rowPscChannelRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PscChannelDataTable = CType(MyBase.Clone,PscChannelDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PscChannelDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnChannelId = MyBase.Columns("ChannelId")
            Me.columnLocationX = MyBase.Columns("LocationX")
            Me.columnLocationY = MyBase.Columns("LocationY")
            Me.columnPscId = MyBase.Columns("PscId")
            Me.columnPscChannelId = MyBase.Columns("PscChannelId")
            Me.columnPosition = MyBase.Columns("Position")
            Me.columnRamp = MyBase.Columns("Ramp")
            Me.columnMax = MyBase.Columns("Max")
            Me.columnMin = MyBase.Columns("Min")
            Me.columnInverse = MyBase.Columns("Inverse")
            Me.columnDelay = MyBase.Columns("Delay")
            Me.columnGrouped = MyBase.Columns("Grouped")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnChannelId = New Global.System.Data.DataColumn("ChannelId", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChannelId)
            Me.columnLocationX = New Global.System.Data.DataColumn("LocationX", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocationX)
            Me.columnLocationY = New Global.System.Data.DataColumn("LocationY", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocationY)
            Me.columnPscId = New Global.System.Data.DataColumn("PscId", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPscId)
            Me.columnPscChannelId = New Global.System.Data.DataColumn("PscChannelId", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPscChannelId)
            Me.columnPosition = New Global.System.Data.DataColumn("Position", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPosition)
            Me.columnRamp = New Global.System.Data.DataColumn("Ramp", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRamp)
            Me.columnMax = New Global.System.Data.DataColumn("Max", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMax)
            Me.columnMin = New Global.System.Data.DataColumn("Min", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMin)
            Me.columnInverse = New Global.System.Data.DataColumn("Inverse", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInverse)
            Me.columnDelay = New Global.System.Data.DataColumn("Delay", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDelay)
            Me.columnGrouped = New Global.System.Data.DataColumn("Grouped", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrouped)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("ProjectTableKey1", New Global.System.Data.DataColumn() {Me.columnPscChannelId}, false))
            Me.columnPscChannelId.AutoIncrement = true
            Me.columnPscChannelId.AllowDBNull = false
            Me.columnPscChannelId.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewPscChannelRow() As PscChannelRow
            Return CType(Me.NewRow,PscChannelRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PscChannelRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PscChannelRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.PscChannelRowChangedEvent) Is Nothing) Then
                RaiseEvent PscChannelRowChanged(Me, New PscChannelRowChangeEvent(CType(e.Row,PscChannelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.PscChannelRowChangingEvent) Is Nothing) Then
                RaiseEvent PscChannelRowChanging(Me, New PscChannelRowChangeEvent(CType(e.Row,PscChannelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.PscChannelRowDeletedEvent) Is Nothing) Then
                RaiseEvent PscChannelRowDeleted(Me, New PscChannelRowChangeEvent(CType(e.Row,PscChannelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.PscChannelRowDeletingEvent) Is Nothing) Then
                RaiseEvent PscChannelRowDeleting(Me, New PscChannelRowChangeEvent(CType(e.Row,PscChannelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovePscChannelRow(ByVal row As PscChannelRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As Project = New Project()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "PscChannelDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class PscChildChannelDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnChannelId As Global.System.Data.DataColumn
        
        Private columnPscId As Global.System.Data.DataColumn
        
        Private columnPscChannelId As Global.System.Data.DataColumn
        
        Private columnPosition As Global.System.Data.DataColumn
        
        Private columnRamp As Global.System.Data.DataColumn
        
        Private columnMax As Global.System.Data.DataColumn
        
        Private columnMin As Global.System.Data.DataColumn
        
        Private columnInverse As Global.System.Data.DataColumn
        
        Private columnPscChildChannelId As Global.System.Data.DataColumn
        
        Private columnDelay As Global.System.Data.DataColumn
        
        Private columnGrouped As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "PscChildChannel"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ChannelIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnChannelId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PscIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPscId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PscChannelIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPscChannelId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PositionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPosition
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RampColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRamp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property MinColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMin
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property InverseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnInverse
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PscChildChannelIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPscChildChannelId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DelayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDelay
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property GroupedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGrouped
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As PscChildChannelRow
            Get
                Return CType(Me.Rows(index),PscChildChannelRow)
            End Get
        End Property
        
        Public Event PscChildChannelRowChanging As PscChildChannelRowChangeEventHandler
        
        Public Event PscChildChannelRowChanged As PscChildChannelRowChangeEventHandler
        
        Public Event PscChildChannelRowDeleting As PscChildChannelRowChangeEventHandler
        
        Public Event PscChildChannelRowDeleted As PscChildChannelRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddPscChildChannelRow(ByVal row As PscChildChannelRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddPscChildChannelRow( _
                    ByVal ChannelId As Short,  _
                    ByVal PscId As Short,  _
                    ByVal parentPscChannelRowByFK_PscChannel_PscChildChannel As PscChannelRow,  _
                    ByVal Position As Short,  _
                    ByVal Ramp As Short,  _
                    ByVal Max As Short,  _
                    ByVal Min As Short,  _
                    ByVal Inverse As Boolean,  _
                    ByVal Delay As Short,  _
                    ByVal Grouped As Boolean) As PscChildChannelRow
            Dim rowPscChildChannelRow As PscChildChannelRow = CType(Me.NewRow,PscChildChannelRow)
            Dim columnValuesArray() As Object = New Object() {ChannelId, PscId, Nothing, Position, Ramp, Max, Min, Inverse, Nothing, Delay, Grouped}
            If (Not (parentPscChannelRowByFK_PscChannel_PscChildChannel) Is Nothing) Then
                columnValuesArray(2) = parentPscChannelRowByFK_PscChannel_PscChildChannel(4)
            End If
            rowPscChildChannelRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPscChildChannelRow)
            Return rowPscChildChannelRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PscChildChannelDataTable = CType(MyBase.Clone,PscChildChannelDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PscChildChannelDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnChannelId = MyBase.Columns("ChannelId")
            Me.columnPscId = MyBase.Columns("PscId")
            Me.columnPscChannelId = MyBase.Columns("PscChannelId")
            Me.columnPosition = MyBase.Columns("Position")
            Me.columnRamp = MyBase.Columns("Ramp")
            Me.columnMax = MyBase.Columns("Max")
            Me.columnMin = MyBase.Columns("Min")
            Me.columnInverse = MyBase.Columns("Inverse")
            Me.columnPscChildChannelId = MyBase.Columns("PscChildChannelId")
            Me.columnDelay = MyBase.Columns("Delay")
            Me.columnGrouped = MyBase.Columns("Grouped")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnChannelId = New Global.System.Data.DataColumn("ChannelId", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnChannelId)
            Me.columnPscId = New Global.System.Data.DataColumn("PscId", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPscId)
            Me.columnPscChannelId = New Global.System.Data.DataColumn("PscChannelId", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPscChannelId)
            Me.columnPosition = New Global.System.Data.DataColumn("Position", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPosition)
            Me.columnRamp = New Global.System.Data.DataColumn("Ramp", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRamp)
            Me.columnMax = New Global.System.Data.DataColumn("Max", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMax)
            Me.columnMin = New Global.System.Data.DataColumn("Min", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMin)
            Me.columnInverse = New Global.System.Data.DataColumn("Inverse", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnInverse)
            Me.columnPscChildChannelId = New Global.System.Data.DataColumn("PscChildChannelId", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPscChildChannelId)
            Me.columnDelay = New Global.System.Data.DataColumn("Delay", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDelay)
            Me.columnGrouped = New Global.System.Data.DataColumn("Grouped", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGrouped)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("PscChildChannelKey1", New Global.System.Data.DataColumn() {Me.columnPscChildChannelId}, false))
            Me.columnPscChannelId.AllowDBNull = false
            Me.columnPscChannelId.Caption = "ParentId"
            Me.columnPscChildChannelId.AutoIncrement = true
            Me.columnPscChildChannelId.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewPscChildChannelRow() As PscChildChannelRow
            Return CType(Me.NewRow,PscChildChannelRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PscChildChannelRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PscChildChannelRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.PscChildChannelRowChangedEvent) Is Nothing) Then
                RaiseEvent PscChildChannelRowChanged(Me, New PscChildChannelRowChangeEvent(CType(e.Row,PscChildChannelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.PscChildChannelRowChangingEvent) Is Nothing) Then
                RaiseEvent PscChildChannelRowChanging(Me, New PscChildChannelRowChangeEvent(CType(e.Row,PscChildChannelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.PscChildChannelRowDeletedEvent) Is Nothing) Then
                RaiseEvent PscChildChannelRowDeleted(Me, New PscChildChannelRowChangeEvent(CType(e.Row,PscChildChannelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.PscChildChannelRowDeletingEvent) Is Nothing) Then
                RaiseEvent PscChildChannelRowDeleting(Me, New PscChildChannelRowChangeEvent(CType(e.Row,PscChildChannelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovePscChildChannelRow(ByVal row As PscChildChannelRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As Project = New Project()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "PscChildChannelDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class PscDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        Private columnPscId As Global.System.Data.DataColumn
        
        Private columnBaud As Global.System.Data.DataColumn
        
        Private columnPort As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Psc"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PscIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPscId
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property BaudColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBaud
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PortColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPort
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As PscRow
            Get
                Return CType(Me.Rows(index),PscRow)
            End Get
        End Property
        
        Public Event PscRowChanging As PscRowChangeEventHandler
        
        Public Event PscRowChanged As PscRowChangeEventHandler
        
        Public Event PscRowDeleting As PscRowChangeEventHandler
        
        Public Event PscRowDeleted As PscRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddPscRow(ByVal row As PscRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddPscRow(ByVal PscId As Short, ByVal Baud As String, ByVal Port As String) As PscRow
            Dim rowPscRow As PscRow = CType(Me.NewRow,PscRow)
            Dim columnValuesArray() As Object = New Object() {PscId, Baud, Port}
            rowPscRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPscRow)
            Return rowPscRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PscDataTable = CType(MyBase.Clone,PscDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PscDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnPscId = MyBase.Columns("PscId")
            Me.columnBaud = MyBase.Columns("Baud")
            Me.columnPort = MyBase.Columns("Port")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnPscId = New Global.System.Data.DataColumn("PscId", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPscId)
            Me.columnBaud = New Global.System.Data.DataColumn("Baud", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBaud)
            Me.columnPort = New Global.System.Data.DataColumn("Port", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPort)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("PscKey1", New Global.System.Data.DataColumn() {Me.columnPscId}, false))
            Me.columnPscId.Unique = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewPscRow() As PscRow
            Return CType(Me.NewRow,PscRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PscRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PscRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.PscRowChangedEvent) Is Nothing) Then
                RaiseEvent PscRowChanged(Me, New PscRowChangeEvent(CType(e.Row,PscRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.PscRowChangingEvent) Is Nothing) Then
                RaiseEvent PscRowChanging(Me, New PscRowChangeEvent(CType(e.Row,PscRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.PscRowDeletedEvent) Is Nothing) Then
                RaiseEvent PscRowDeleted(Me, New PscRowChangeEvent(CType(e.Row,PscRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.PscRowDeletingEvent) Is Nothing) Then
                RaiseEvent PscRowDeleting(Me, New PscRowChangeEvent(CType(e.Row,PscRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemovePscRow(ByVal row As PscRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As Project = New Project()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "PscDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class PscChannelRow
        Inherits Global.System.Data.DataRow
        
        Private tablePscChannel As PscChannelDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePscChannel = CType(Me.Table,PscChannelDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ChannelId() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChannel.ChannelIdColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChannelId' in table 'PscChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChannel.ChannelIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LocationX() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePscChannel.LocationXColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LocationX' in table 'PscChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChannel.LocationXColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LocationY() As Long
            Get
                Try 
                    Return CType(Me(Me.tablePscChannel.LocationYColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LocationY' in table 'PscChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChannel.LocationYColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PscId() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChannel.PscIdColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PscId' in table 'PscChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChannel.PscIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PscChannelId() As Short
            Get
                Return CType(Me(Me.tablePscChannel.PscChannelIdColumn),Short)
            End Get
            Set
                Me(Me.tablePscChannel.PscChannelIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Position() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChannel.PositionColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Position' in table 'PscChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChannel.PositionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Ramp() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChannel.RampColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ramp' in table 'PscChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChannel.RampColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Max() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChannel.MaxColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Max' in table 'PscChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChannel.MaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Min() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChannel.MinColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Min' in table 'PscChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChannel.MinColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inverse() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePscChannel.InverseColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Inverse' in table 'PscChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChannel.InverseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Delay() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChannel.DelayColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Delay' in table 'PscChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChannel.DelayColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Grouped() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePscChannel.GroupedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Grouped' in table 'PscChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChannel.GroupedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChannelIdNull() As Boolean
            Return Me.IsNull(Me.tablePscChannel.ChannelIdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChannelIdNull()
            Me(Me.tablePscChannel.ChannelIdColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLocationXNull() As Boolean
            Return Me.IsNull(Me.tablePscChannel.LocationXColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLocationXNull()
            Me(Me.tablePscChannel.LocationXColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLocationYNull() As Boolean
            Return Me.IsNull(Me.tablePscChannel.LocationYColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLocationYNull()
            Me(Me.tablePscChannel.LocationYColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPscIdNull() As Boolean
            Return Me.IsNull(Me.tablePscChannel.PscIdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPscIdNull()
            Me(Me.tablePscChannel.PscIdColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPositionNull() As Boolean
            Return Me.IsNull(Me.tablePscChannel.PositionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPositionNull()
            Me(Me.tablePscChannel.PositionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRampNull() As Boolean
            Return Me.IsNull(Me.tablePscChannel.RampColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRampNull()
            Me(Me.tablePscChannel.RampColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMaxNull() As Boolean
            Return Me.IsNull(Me.tablePscChannel.MaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMaxNull()
            Me(Me.tablePscChannel.MaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMinNull() As Boolean
            Return Me.IsNull(Me.tablePscChannel.MinColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMinNull()
            Me(Me.tablePscChannel.MinColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsInverseNull() As Boolean
            Return Me.IsNull(Me.tablePscChannel.InverseColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetInverseNull()
            Me(Me.tablePscChannel.InverseColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDelayNull() As Boolean
            Return Me.IsNull(Me.tablePscChannel.DelayColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDelayNull()
            Me(Me.tablePscChannel.DelayColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGroupedNull() As Boolean
            Return Me.IsNull(Me.tablePscChannel.GroupedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGroupedNull()
            Me(Me.tablePscChannel.GroupedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function GetPscChildChannelRows() As PscChildChannelRow()
            If (Me.Table.ChildRelations("FK_PscChannel_PscChildChannel") Is Nothing) Then
                Return New PscChildChannelRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_PscChannel_PscChildChannel")),PscChildChannelRow())
            End If
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class PscChildChannelRow
        Inherits Global.System.Data.DataRow
        
        Private tablePscChildChannel As PscChildChannelDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePscChildChannel = CType(Me.Table,PscChildChannelDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ChannelId() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChildChannel.ChannelIdColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ChannelId' in table 'PscChildChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChildChannel.ChannelIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PscId() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChildChannel.PscIdColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PscId' in table 'PscChildChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChildChannel.PscIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PscChannelId() As Short
            Get
                Return CType(Me(Me.tablePscChildChannel.PscChannelIdColumn),Short)
            End Get
            Set
                Me(Me.tablePscChildChannel.PscChannelIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Position() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChildChannel.PositionColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Position' in table 'PscChildChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChildChannel.PositionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Ramp() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChildChannel.RampColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ramp' in table 'PscChildChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChildChannel.RampColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Max() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChildChannel.MaxColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Max' in table 'PscChildChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChildChannel.MaxColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Min() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChildChannel.MinColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Min' in table 'PscChildChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChildChannel.MinColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Inverse() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePscChildChannel.InverseColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Inverse' in table 'PscChildChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChildChannel.InverseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PscChildChannelId() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChildChannel.PscChildChannelIdColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PscChildChannelId' in table 'PscChildChannel' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChildChannel.PscChildChannelIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Delay() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePscChildChannel.DelayColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Delay' in table 'PscChildChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChildChannel.DelayColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Grouped() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tablePscChildChannel.GroupedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Grouped' in table 'PscChildChannel' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePscChildChannel.GroupedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PscChannelRow() As PscChannelRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_PscChannel_PscChildChannel")),PscChannelRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_PscChannel_PscChildChannel"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsChannelIdNull() As Boolean
            Return Me.IsNull(Me.tablePscChildChannel.ChannelIdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetChannelIdNull()
            Me(Me.tablePscChildChannel.ChannelIdColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPscIdNull() As Boolean
            Return Me.IsNull(Me.tablePscChildChannel.PscIdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPscIdNull()
            Me(Me.tablePscChildChannel.PscIdColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPositionNull() As Boolean
            Return Me.IsNull(Me.tablePscChildChannel.PositionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPositionNull()
            Me(Me.tablePscChildChannel.PositionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRampNull() As Boolean
            Return Me.IsNull(Me.tablePscChildChannel.RampColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRampNull()
            Me(Me.tablePscChildChannel.RampColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMaxNull() As Boolean
            Return Me.IsNull(Me.tablePscChildChannel.MaxColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMaxNull()
            Me(Me.tablePscChildChannel.MaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsMinNull() As Boolean
            Return Me.IsNull(Me.tablePscChildChannel.MinColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetMinNull()
            Me(Me.tablePscChildChannel.MinColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsInverseNull() As Boolean
            Return Me.IsNull(Me.tablePscChildChannel.InverseColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetInverseNull()
            Me(Me.tablePscChildChannel.InverseColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPscChildChannelIdNull() As Boolean
            Return Me.IsNull(Me.tablePscChildChannel.PscChildChannelIdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPscChildChannelIdNull()
            Me(Me.tablePscChildChannel.PscChildChannelIdColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDelayNull() As Boolean
            Return Me.IsNull(Me.tablePscChildChannel.DelayColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDelayNull()
            Me(Me.tablePscChildChannel.DelayColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsGroupedNull() As Boolean
            Return Me.IsNull(Me.tablePscChildChannel.GroupedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetGroupedNull()
            Me(Me.tablePscChildChannel.GroupedColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class PscRow
        Inherits Global.System.Data.DataRow
        
        Private tablePsc As PscDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablePsc = CType(Me.Table,PscDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PscId() As Short
            Get
                Try 
                    Return CType(Me(Me.tablePsc.PscIdColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PscId' in table 'Psc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePsc.PscIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Baud() As String
            Get
                Try 
                    Return CType(Me(Me.tablePsc.BaudColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Baud' in table 'Psc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePsc.BaudColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Port() As String
            Get
                Try 
                    Return CType(Me(Me.tablePsc.PortColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Port' in table 'Psc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablePsc.PortColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPscIdNull() As Boolean
            Return Me.IsNull(Me.tablePsc.PscIdColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPscIdNull()
            Me(Me.tablePsc.PscIdColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsBaudNull() As Boolean
            Return Me.IsNull(Me.tablePsc.BaudColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetBaudNull()
            Me(Me.tablePsc.BaudColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPortNull() As Boolean
            Return Me.IsNull(Me.tablePsc.PortColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPortNull()
            Me(Me.tablePsc.PortColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class PscChannelRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As PscChannelRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As PscChannelRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As PscChannelRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class PscChildChannelRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As PscChildChannelRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As PscChildChannelRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As PscChildChannelRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class PscRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As PscRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As PscRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As PscRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
