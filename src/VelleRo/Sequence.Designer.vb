Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Schema

  '''<summary>
  '''Represents a strongly typed in-memory cache of data.
  '''</summary>
<Serializable(), _
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.ComponentModel.ToolboxItem(True), _
 System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"), _
 System.Xml.Serialization.XmlRootAttribute("Sequence"), _
 System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")> _
  Partial Public Class Sequence
    Inherits DataSet

    Private tableArmPositions As ArmPositionsDataTable

    Private tableJointPositions As JointPositionsDataTable

    Private relationArmPositions_JointPositions As DataRelation

    Private _schemaSerializationMode As SchemaSerializationMode = SchemaSerializationMode.IncludeSchema

    <DebuggerNonUserCodeAttribute()> _
    Public Sub New()
      MyBase.New()
      Me.BeginInit()
      Me.InitClass()
      Dim schemaChangedHandler As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
      AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
      AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
      Me.EndInit()
    End Sub

    <DebuggerNonUserCodeAttribute()> _
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
      MyBase.New(info, context, False)
      If (Me.IsBinarySerialized(info, context) = True) Then
        Me.InitVars(False)
        Dim schemaChangedHandler1 As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
        Return
      End If
      Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
      If (Me.DetermineSchemaSerializationMode(info, context) = SchemaSerializationMode.IncludeSchema) Then
        Dim ds As DataSet = New DataSet()
        ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
        If (Not (ds.Tables("ArmPositions")) Is Nothing) Then
          MyBase.Tables.Add(New ArmPositionsDataTable(ds.Tables("ArmPositions")))
        End If
        If (Not (ds.Tables("JointPositions")) Is Nothing) Then
          MyBase.Tables.Add(New JointPositionsDataTable(ds.Tables("JointPositions")))
        End If
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        Me.InitVars()
      Else
        Me.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(strSchema)))
      End If
      Me.GetSerializationData(info, context)
      Dim schemaChangedHandler As CollectionChangeEventHandler = AddressOf Me.SchemaChanged
      AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
      AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <DebuggerNonUserCodeAttribute(), _
     Browsable(False), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property ArmPositions() As ArmPositionsDataTable
      Get
        Return Me.tableArmPositions
      End Get
    End Property

    <DebuggerNonUserCodeAttribute(), _
     Browsable(False), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property JointPositions() As JointPositionsDataTable
      Get
        Return Me.tableJointPositions
      End Get
    End Property

    <Browsable(True), _
     DebuggerNonUserCodeAttribute(), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As SchemaSerializationMode
      Get
        Return Me._schemaSerializationMode
      End Get
      Set(ByVal value As SchemaSerializationMode)
        Me._schemaSerializationMode = value
      End Set
    End Property

    <DebuggerNonUserCodeAttribute(), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As DataTableCollection
      Get
        Return MyBase.Tables
      End Get
    End Property

    <DebuggerNonUserCodeAttribute(), _
     DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As DataRelationCollection
      Get
        Return MyBase.Relations
      End Get
    End Property

    <DebuggerNonUserCodeAttribute()> _
    Protected Overrides Sub InitializeDerivedDataSet()
      Me.BeginInit()
      Me.InitClass()
      Me.EndInit()
    End Sub

    <DebuggerNonUserCodeAttribute()> _
    Public Overrides Function Clone() As DataSet
      Dim cln As Sequence = CType(MyBase.Clone, Sequence)
      cln.InitVars()
      cln.SchemaSerializationMode = Me.SchemaSerializationMode
      Return cln
    End Function

    <DebuggerNonUserCodeAttribute()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
      Return False
    End Function

    <DebuggerNonUserCodeAttribute()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
      Return False
    End Function

    <DebuggerNonUserCodeAttribute()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
      If (Me.DetermineSchemaSerializationMode(reader) = SchemaSerializationMode.IncludeSchema) Then
        Me.Reset()
        Dim ds As DataSet = New DataSet()
        ds.ReadXml(reader)
        If (Not (ds.Tables("ArmPositions")) Is Nothing) Then
          MyBase.Tables.Add(New ArmPositionsDataTable(ds.Tables("ArmPositions")))
        End If
        If (Not (ds.Tables("JointPositions")) Is Nothing) Then
          MyBase.Tables.Add(New JointPositionsDataTable(ds.Tables("JointPositions")))
        End If
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        Me.InitVars()
      Else
        Me.ReadXml(reader)
        Me.InitVars()
      End If
    End Sub

    <DebuggerNonUserCodeAttribute()> _
    Protected Overrides Function GetSchemaSerializable() As XmlSchema
      Dim stream As IO.MemoryStream = New IO.MemoryStream()
      Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
      stream.Position = 0
      Return XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    <DebuggerNonUserCodeAttribute()> _
    Friend Overloads Sub InitVars()
      Me.InitVars(True)
    End Sub

    <DebuggerNonUserCodeAttribute()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
      Me.tableArmPositions = CType(MyBase.Tables("ArmPositions"), ArmPositionsDataTable)
      If (initTable = True) Then
        If (Not (Me.tableArmPositions) Is Nothing) Then
          Me.tableArmPositions.InitVars()
        End If
      End If
      Me.tableJointPositions = CType(MyBase.Tables("JointPositions"), JointPositionsDataTable)
      If (initTable = True) Then
        If (Not (Me.tableJointPositions) Is Nothing) Then
          Me.tableJointPositions.InitVars()
        End If
      End If
      Me.relationArmPositions_JointPositions = Me.Relations("ArmPositions_JointPositions")
    End Sub

    <DebuggerNonUserCodeAttribute()> _
    Private Sub InitClass()
      Me.DataSetName = "Sequence"
      Me.Prefix = ""
      Me.Namespace = "http://tempuri.org/Sequence.xsd"
      Me.EnforceConstraints = True
      Me.SchemaSerializationMode = SchemaSerializationMode.IncludeSchema
      Me.tableArmPositions = New ArmPositionsDataTable()
      MyBase.Tables.Add(Me.tableArmPositions)
      Me.tableJointPositions = New JointPositionsDataTable()
      MyBase.Tables.Add(Me.tableJointPositions)
      Me.relationArmPositions_JointPositions = New DataRelation("ArmPositions_JointPositions", New DataColumn() {Me.tableArmPositions.ArmPositionIDColumn}, New DataColumn() {Me.tableJointPositions.ArmPositionIDColumn}, False)
      Me.relationArmPositions_JointPositions.Nested = True
      Me.Relations.Add(Me.relationArmPositions_JointPositions)
    End Sub

    <DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeArmPositions() As Boolean
      Return False
    End Function

    <DebuggerNonUserCodeAttribute()> _
    Private Function ShouldSerializeJointPositions() As Boolean
      Return False
    End Function

    <DebuggerNonUserCodeAttribute()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As CollectionChangeEventArgs)
      If (e.Action = CollectionChangeAction.Remove) Then
        Me.InitVars()
      End If
    End Sub

    <DebuggerNonUserCodeAttribute()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
      Dim ds As Sequence = New Sequence()
      Dim type As XmlSchemaComplexType = New XmlSchemaComplexType()
      Dim schemaSequence As XmlSchemaSequence = New XmlSchemaSequence()
      Dim any As XmlSchemaAny = New XmlSchemaAny()
      any.Namespace = ds.Namespace
      schemaSequence.Items.Add(any)
      type.Particle = schemaSequence
      Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
      If xs.Contains(dsSchema.TargetNamespace) Then
        Dim s1 As IO.MemoryStream = New IO.MemoryStream()
        Dim s2 As IO.MemoryStream = New IO.MemoryStream()
        Try
          Dim schema As XmlSchema = Nothing
          dsSchema.Write(s1)
          Dim schemas As IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
          While schemas.MoveNext
            schema = CType(schemas.Current, XmlSchema)
            s2.SetLength(0)
            schema.Write(s2)
            If (s1.Length = s2.Length) Then
              s1.Position = 0
              s2.Position = 0

              While ((s1.Position <> s1.Length) _
                          AndAlso (s1.ReadByte = s2.ReadByte))


              End While
              If (s1.Position = s1.Length) Then
                Return type
              End If
            End If

          End While
        Finally
          If (Not (s1) Is Nothing) Then
            s1.Close()
          End If
          If (Not (s2) Is Nothing) Then
            s2.Close()
          End If
        End Try
      End If
      xs.Add(dsSchema)
      Return type
    End Function

    Public Delegate Sub ArmPositionsRowChangeEventHandler(ByVal sender As Object, ByVal e As ArmPositionsRowChangeEvent)

    Public Delegate Sub JointPositionsRowChangeEventHandler(ByVal sender As Object, ByVal e As JointPositionsRowChangeEvent)

    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
  <Serializable(), _
   System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class ArmPositionsDataTable
      Inherits DataTable
      Implements System.Collections.IEnumerable

      Private columnArmPositionID As DataColumn

      Private columnPause As DataColumn

      <DebuggerNonUserCodeAttribute()> _
      Public Sub New()
        MyBase.New()
        Me.TableName = "ArmPositions"
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Friend Sub New(ByVal table As DataTable)
        MyBase.New()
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

      <DebuggerNonUserCodeAttribute()> _
      Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
        Me.InitVars()
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public ReadOnly Property ArmPositionIDColumn() As DataColumn
        Get
          Return Me.columnArmPositionID
        End Get
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public ReadOnly Property PauseColumn() As DataColumn
        Get
          Return Me.columnPause
        End Get
      End Property

      <DebuggerNonUserCodeAttribute(), _
       Browsable(False)> _
      Public ReadOnly Property Count() As Integer
        Get
          Return Me.Rows.Count
        End Get
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public Default ReadOnly Property Item(ByVal index As Integer) As ArmPositionsRow
        Get
          Return CType(Me.Rows(index), ArmPositionsRow)
        End Get
      End Property

      Public Event ArmPositionsRowChanging As ArmPositionsRowChangeEventHandler

      Public Event ArmPositionsRowChanged As ArmPositionsRowChangeEventHandler

      Public Event ArmPositionsRowDeleting As ArmPositionsRowChangeEventHandler

      Public Event ArmPositionsRowDeleted As ArmPositionsRowChangeEventHandler

      <DebuggerNonUserCodeAttribute()> _
      Public Overloads Sub AddArmPositionsRow(ByVal row As ArmPositionsRow)
        Me.Rows.Add(row)
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Overloads Function AddArmPositionsRow(ByVal Pause As Int64) As ArmPositionsRow
        Dim rowArmPositionsRow As ArmPositionsRow = CType(Me.NewRow, ArmPositionsRow)
        Dim columnValuesArray() As Object = New Object() {Nothing, Pause}
        rowArmPositionsRow.ItemArray = columnValuesArray
        Me.Rows.Add(rowArmPositionsRow)
        Return rowArmPositionsRow
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Public Function FindByArmPositionID(ByVal ArmPositionID As Int64) As ArmPositionsRow
        Return CType(Me.Rows.Find(New Object() {ArmPositionID}), ArmPositionsRow)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Public Overridable Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.Rows.GetEnumerator
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Public Overrides Function Clone() As DataTable
        Dim cln As ArmPositionsDataTable = CType(MyBase.Clone, ArmPositionsDataTable)
        cln.InitVars()
        Return cln
      End Function


      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Function CreateInstance() As DataTable
        Return New ArmPositionsDataTable()
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Friend Sub InitVars()
        Me.columnArmPositionID = MyBase.Columns("ArmPositionID")
        Me.columnPause = MyBase.Columns("Pause")
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Private Sub InitClass()
        Me.columnArmPositionID = New DataColumn("ArmPositionID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.columnArmPositionID)
        Me.columnPause = New DataColumn("Pause", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.columnPause)
        Me.Constraints.Add(New UniqueConstraint("Constraint1", New DataColumn() {Me.columnArmPositionID}, True))
        Me.columnArmPositionID.AutoIncrement = True
        Me.columnArmPositionID.AutoIncrementSeed = 1
        Me.columnArmPositionID.AllowDBNull = False
        Me.columnArmPositionID.Unique = True
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Function NewArmPositionsRow() As ArmPositionsRow
        Return CType(Me.NewRow, ArmPositionsRow)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New ArmPositionsRow(builder)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Function GetRowType() As System.Type
        Return GetType(ArmPositionsRow)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowChanged(e)
        RaiseEvent ArmPositionsRowChanged(Me, New ArmPositionsRowChangeEvent(CType(e.Row, ArmPositionsRow), e.Action))
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowChanging(e)
        RaiseEvent ArmPositionsRowChanging(Me, New ArmPositionsRowChangeEvent(CType(e.Row, ArmPositionsRow), e.Action))
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowDeleted(e)
        RaiseEvent ArmPositionsRowDeleted(Me, New ArmPositionsRowChangeEvent(CType(e.Row, ArmPositionsRow), e.Action))
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowDeleting(e)
        RaiseEvent ArmPositionsRowDeleting(Me, New ArmPositionsRowChangeEvent(CType(e.Row, ArmPositionsRow), e.Action))
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Sub RemoveArmPositionsRow(ByVal row As ArmPositionsRow)
        Me.Rows.Remove(row)
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Shared Function GetTypedTableSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
        Dim type As XmlSchemaComplexType = New XmlSchemaComplexType()
        Dim schemaSequence As XmlSchemaSequence = New XmlSchemaSequence()
        Dim ds As Sequence = New Sequence()
        Dim any1 As XmlSchemaAny = New XmlSchemaAny()
        any1.Namespace = "http://www.w3.org/2001/XMLSchema"
        any1.MinOccurs = New Decimal(0)
        any1.MaxOccurs = Decimal.MaxValue
        any1.ProcessContents = XmlSchemaContentProcessing.Lax
        schemaSequence.Items.Add(any1)
        Dim any2 As XmlSchemaAny = New XmlSchemaAny()
        any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
        any2.MinOccurs = New Decimal(1)
        any2.ProcessContents = XmlSchemaContentProcessing.Lax
        schemaSequence.Items.Add(any2)
        Dim attribute1 As XmlSchemaAttribute = New XmlSchemaAttribute()
        attribute1.Name = "namespace"
        attribute1.FixedValue = ds.Namespace
        type.Attributes.Add(attribute1)
        Dim attribute2 As XmlSchemaAttribute = New XmlSchemaAttribute()
        attribute2.Name = "tableTypeName"
        attribute2.FixedValue = "ArmPositionsDataTable"
        type.Attributes.Add(attribute2)
        type.Particle = schemaSequence
        Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
          Dim s1 As IO.MemoryStream = New IO.MemoryStream()
          Dim s2 As IO.MemoryStream = New IO.MemoryStream()
          Try
            Dim schema As XmlSchema = Nothing
            dsSchema.Write(s1)
            Dim schemas As IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
            While schemas.MoveNext
              schema = CType(schemas.Current, XmlSchema)
              s2.SetLength(0)
              schema.Write(s2)
              If (s1.Length = s2.Length) Then
                s1.Position = 0
                s2.Position = 0

                While ((s1.Position <> s1.Length) _
                            AndAlso (s1.ReadByte = s2.ReadByte))


                End While
                If (s1.Position = s1.Length) Then
                  Return type
                End If
              End If

            End While
          Finally
            If (Not (s1) Is Nothing) Then
              s1.Close()
            End If
            If (Not (s2) Is Nothing) Then
              s2.Close()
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
  <Serializable(), _
   System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"), _
   System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class JointPositionsDataTable
      Inherits DataTable
      Implements System.Collections.IEnumerable

      Private columnJointPositionID As DataColumn

      Private columnArmPositionID As DataColumn

      Private columnChannel As DataColumn

      Private columnRamp As DataColumn

      Private columnPosition As DataColumn

      Private columnPause As DataColumn

      <DebuggerNonUserCodeAttribute()> _
      Public Sub New()
        MyBase.New()
        Me.TableName = "JointPositions"
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Friend Sub New(ByVal table As DataTable)
        MyBase.New()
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

      <DebuggerNonUserCodeAttribute()> _
      Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
        Me.InitVars()
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public ReadOnly Property JointPositionIDColumn() As DataColumn
        Get
          Return Me.columnJointPositionID
        End Get
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public ReadOnly Property ArmPositionIDColumn() As DataColumn
        Get
          Return Me.columnArmPositionID
        End Get
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public ReadOnly Property ChannelColumn() As DataColumn
        Get
          Return Me.columnChannel
        End Get
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public ReadOnly Property RampColumn() As DataColumn
        Get
          Return Me.columnRamp
        End Get
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public ReadOnly Property PositionColumn() As DataColumn
        Get
          Return Me.columnPosition
        End Get
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public ReadOnly Property PauseColumn() As DataColumn
        Get
          Return Me.columnPause
        End Get
      End Property

      <DebuggerNonUserCodeAttribute(), _
       Browsable(False)> _
      Public ReadOnly Property Count() As Integer
        Get
          Return Me.Rows.Count
        End Get
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public Default ReadOnly Property Item(ByVal index As Integer) As JointPositionsRow
        Get
          Return CType(Me.Rows(index), JointPositionsRow)
        End Get
      End Property

      Public Event JointPositionsRowChanging As JointPositionsRowChangeEventHandler

      Public Event JointPositionsRowChanged As JointPositionsRowChangeEventHandler

      Public Event JointPositionsRowDeleting As JointPositionsRowChangeEventHandler

      Public Event JointPositionsRowDeleted As JointPositionsRowChangeEventHandler

      <DebuggerNonUserCodeAttribute()> _
      Public Overloads Sub AddJointPositionsRow(ByVal row As JointPositionsRow)
        Me.Rows.Add(row)
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Overloads Function AddJointPositionsRow(ByVal Channel As Byte, ByVal Ramp As Byte, ByVal Position As Int64, ByVal Pause As Int64) As JointPositionsRow
        Dim rowJointPositionsRow As JointPositionsRow = CType(Me.NewRow, JointPositionsRow)
        Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, Channel, Ramp, Position, Pause}
        rowJointPositionsRow.ItemArray = columnValuesArray
        Me.Rows.Add(rowJointPositionsRow)
        Return rowJointPositionsRow
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Public Function FindByJointPositionID(ByVal JointPositionID As Int64) As JointPositionsRow
        Return CType(Me.Rows.Find(New Object() {JointPositionID}), JointPositionsRow)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Public Overridable Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Me.Rows.GetEnumerator
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Public Overrides Function Clone() As DataTable
        Dim cln As JointPositionsDataTable = CType(MyBase.Clone, JointPositionsDataTable)
        cln.InitVars()
        Return cln
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Function CreateInstance() As DataTable
        Return New JointPositionsDataTable()
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Friend Sub InitVars()
        Me.columnJointPositionID = MyBase.Columns("JointPositionID")
        Me.columnArmPositionID = MyBase.Columns("ArmPositionID")
        Me.columnChannel = MyBase.Columns("Channel")
        Me.columnRamp = MyBase.Columns("Ramp")
        Me.columnPosition = MyBase.Columns("Position")
        Me.columnPause = MyBase.Columns("Pause")
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Private Sub InitClass()
        Me.columnJointPositionID = New DataColumn("JointPositionID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.columnJointPositionID)
        Me.columnArmPositionID = New DataColumn("ArmPositionID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.columnArmPositionID)
        Me.columnChannel = New DataColumn("Channel", GetType(System.Byte), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.columnChannel)
        Me.columnRamp = New DataColumn("Ramp", GetType(System.Byte), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.columnRamp)
        Me.columnPosition = New DataColumn("Position", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.columnPosition)
        Me.columnPause = New DataColumn("Pause", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
        MyBase.Columns.Add(Me.columnPause)
        Me.Constraints.Add(New UniqueConstraint("Constraint1", New DataColumn() {Me.columnJointPositionID}, True))
        Me.columnJointPositionID.AutoIncrement = True
        Me.columnJointPositionID.AutoIncrementSeed = 1
        Me.columnJointPositionID.AllowDBNull = False
        Me.columnJointPositionID.Unique = True
        Me.columnArmPositionID.AutoIncrement = True
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Function NewJointPositionsRow() As JointPositionsRow
        Return CType(Me.NewRow, JointPositionsRow)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
        Return New JointPositionsRow(builder)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Function GetRowType() As System.Type
        Return GetType(JointPositionsRow)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowChanged(e)
        RaiseEvent JointPositionsRowChanged(Me, New JointPositionsRowChangeEvent(CType(e.Row, JointPositionsRow), e.Action))
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowChanging(e)
        RaiseEvent JointPositionsRowChanging(Me, New JointPositionsRowChangeEvent(CType(e.Row, JointPositionsRow), e.Action))
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowDeleted(e)
        RaiseEvent JointPositionsRowDeleted(Me, New JointPositionsRowChangeEvent(CType(e.Row, JointPositionsRow), e.Action))
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
        MyBase.OnRowDeleting(e)
        RaiseEvent JointPositionsRowDeleting(Me, New JointPositionsRowChangeEvent(CType(e.Row, JointPositionsRow), e.Action))
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Sub RemoveJointPositionsRow(ByVal row As JointPositionsRow)
        Me.Rows.Remove(row)
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Shared Function GetTypedTableSchema(ByVal xs As XmlSchemaSet) As XmlSchemaComplexType
        Dim type As XmlSchemaComplexType = New XmlSchemaComplexType()
        Dim schemaSequence As XmlSchemaSequence = New XmlSchemaSequence()
        Dim ds As Sequence = New Sequence()
        Dim any1 As XmlSchemaAny = New XmlSchemaAny()
        any1.Namespace = "http://www.w3.org/2001/XMLSchema"
        any1.MinOccurs = New Decimal(0)
        any1.MaxOccurs = Decimal.MaxValue
        any1.ProcessContents = XmlSchemaContentProcessing.Lax
        schemaSequence.Items.Add(any1)
        Dim any2 As XmlSchemaAny = New XmlSchemaAny()
        any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
        any2.MinOccurs = New Decimal(1)
        any2.ProcessContents = XmlSchemaContentProcessing.Lax
        schemaSequence.Items.Add(any2)
        Dim attribute1 As XmlSchemaAttribute = New XmlSchemaAttribute()
        attribute1.Name = "namespace"
        attribute1.FixedValue = ds.Namespace
        type.Attributes.Add(attribute1)
        Dim attribute2 As XmlSchemaAttribute = New XmlSchemaAttribute()
        attribute2.Name = "tableTypeName"
        attribute2.FixedValue = "JointPositionsDataTable"
        type.Attributes.Add(attribute2)
        type.Particle = schemaSequence
        Dim dsSchema As XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
          Dim s1 As IO.MemoryStream = New IO.MemoryStream()
          Dim s2 As IO.MemoryStream = New IO.MemoryStream()
          Try
            Dim schema As XmlSchema = Nothing
            dsSchema.Write(s1)
            Dim schemas As IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
            While schemas.MoveNext
              schema = CType(schemas.Current, XmlSchema)
              s2.SetLength(0)
              schema.Write(s2)
              If (s1.Length = s2.Length) Then
                s1.Position = 0
                s2.Position = 0

                While ((s1.Position <> s1.Length) _
                            AndAlso (s1.ReadByte = s2.ReadByte))


                End While
                If (s1.Position = s1.Length) Then
                  Return type
                End If
              End If

            End While
          Finally
            If (Not (s1) Is Nothing) Then
              s1.Close()
            End If
            If (Not (s2) Is Nothing) Then
              s2.Close()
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
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class ArmPositionsRow
      Inherits DataRow

      Private tableArmPositions As ArmPositionsDataTable

      <DebuggerNonUserCodeAttribute()> _
      Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        Me.tableArmPositions = CType(Me.Table, ArmPositionsDataTable)
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Property ArmPositionID() As Int64
        Get
          Return CType(Me(Me.tableArmPositions.ArmPositionIDColumn), Int64)
        End Get
        Set(ByVal value As Int64)
          Me(Me.tableArmPositions.ArmPositionIDColumn) = value
        End Set
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public Property Pause() As Int64
        Get
          Try
            Return CType(Me(Me.tableArmPositions.PauseColumn), Int64)
          Catch e As InvalidCastException
            Throw New StrongTypingException("The value for column 'Pause' in table 'ArmPositions' is DBNull.", e)
          End Try
        End Get
        Set(ByVal value As Int64)
          Me(Me.tableArmPositions.PauseColumn) = value
        End Set
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public Function IsPauseNull() As Boolean
        Return Me.IsNull(Me.tableArmPositions.PauseColumn)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Public Sub SetPauseNull()
        Me(Me.tableArmPositions.PauseColumn) = System.Convert.DBNull
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Function GetJointPositionsRows() As JointPositionsRow()
        If (Me.Table.ChildRelations("ArmPositions_JointPositions") Is Nothing) Then
          Return New JointPositionsRow(-1) {}
        Else
          Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("ArmPositions_JointPositions")), JointPositionsRow())
        End If
      End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class JointPositionsRow
      Inherits DataRow

      Private tableJointPositions As JointPositionsDataTable


      <DebuggerNonUserCodeAttribute()> _
      Friend Sub New(ByVal rb As DataRowBuilder)
        MyBase.New(rb)
        Me.tableJointPositions = CType(Me.Table, JointPositionsDataTable)
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Property JointPositionID() As Int64
        Get
          Return CType(Me(Me.tableJointPositions.JointPositionIDColumn), Int64)
        End Get
        Set(ByVal value As Int64)
          Me(Me.tableJointPositions.JointPositionIDColumn) = value
        End Set
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public Property ArmPositionID() As Int64
        Get
          Try
            Return CType(Me(Me.tableJointPositions.ArmPositionIDColumn), Int64)
          Catch e As InvalidCastException
            Throw New StrongTypingException("The value for column 'ArmPositionID' in table 'JointPositions' is DBNull.", e)
          End Try
        End Get
        Set(ByVal value As Int64)
          Me(Me.tableJointPositions.ArmPositionIDColumn) = value
        End Set
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public Property Channel() As Byte
        Get
          Try
            Return CType(Me(Me.tableJointPositions.ChannelColumn), Byte)
          Catch e As InvalidCastException
            Throw New StrongTypingException("The value for column 'Channel' in table 'JointPositions' is DBNull.", e)
          End Try
        End Get
        Set(ByVal value As Byte)
          Me(Me.tableJointPositions.ChannelColumn) = value
        End Set
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public Property Ramp() As Byte
        Get
          Try
            Return CType(Me(Me.tableJointPositions.RampColumn), Byte)
          Catch e As InvalidCastException
            Throw New StrongTypingException("The value for column 'Ramp' in table 'JointPositions' is DBNull.", e)
          End Try
        End Get
        Set(ByVal value As Byte)
          Me(Me.tableJointPositions.RampColumn) = value
        End Set
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public Property Position() As Int64
        Get
          Try
            Return CType(Me(Me.tableJointPositions.PositionColumn), Int64)
          Catch e As InvalidCastException
            Throw New StrongTypingException("The value for column 'Position' in table 'JointPositions' is DBNull.", e)
          End Try
        End Get
        Set(ByVal value As Int64)
          Me(Me.tableJointPositions.PositionColumn) = value
        End Set
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public Property Pause() As Int64
        Get
          Try
            Return CType(Me(Me.tableJointPositions.PauseColumn), Int64)
          Catch e As InvalidCastException
            Throw New StrongTypingException("The value for column 'Pause' in table 'JointPositions' is DBNull.", e)
          End Try
        End Get
        Set(ByVal value As Int64)
          Me(Me.tableJointPositions.PauseColumn) = value
        End Set
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public Property ArmPositionsRow() As ArmPositionsRow
        Get
          Return CType(Me.GetParentRow(Me.Table.ParentRelations("ArmPositions_JointPositions")), ArmPositionsRow)
        End Get
        Set(ByVal value As ArmPositionsRow)
          Me.SetParentRow(value, Me.Table.ParentRelations("ArmPositions_JointPositions"))
        End Set
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public Function IsArmPositionIDNull() As Boolean
        Return Me.IsNull(Me.tableJointPositions.ArmPositionIDColumn)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Public Sub SetArmPositionIDNull()
        Me(Me.tableJointPositions.ArmPositionIDColumn) = System.Convert.DBNull
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Function IsChannelNull() As Boolean
        Return Me.IsNull(Me.tableJointPositions.ChannelColumn)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Public Sub SetChannelNull()
        Me(Me.tableJointPositions.ChannelColumn) = System.Convert.DBNull
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Function IsRampNull() As Boolean
        Return Me.IsNull(Me.tableJointPositions.RampColumn)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Public Sub SetRampNull()
        Me(Me.tableJointPositions.RampColumn) = System.Convert.DBNull
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Function IsPositionNull() As Boolean
        Return Me.IsNull(Me.tableJointPositions.PositionColumn)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Public Sub SetPositionNull()
        Me(Me.tableJointPositions.PositionColumn) = System.Convert.DBNull
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public Function IsPauseNull() As Boolean
        Return Me.IsNull(Me.tableJointPositions.PauseColumn)
      End Function

      <DebuggerNonUserCodeAttribute()> _
      Public Sub SetPauseNull()
        Me(Me.tableJointPositions.PauseColumn) = System.Convert.DBNull
      End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class ArmPositionsRowChangeEvent
      Inherits EventArgs

      Private eventRow As ArmPositionsRow

      Private eventAction As DataRowAction

      <DebuggerNonUserCodeAttribute()> _
      Public Sub New(ByVal row As ArmPositionsRow, ByVal action As DataRowAction)
        MyBase.New()
        Me.eventRow = row
        Me.eventAction = action
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public ReadOnly Property Row() As ArmPositionsRow
        Get
          Return Me.eventRow
        End Get
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public ReadOnly Property Action() As DataRowAction
        Get
          Return Me.eventAction
        End Get
      End Property
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Public Class JointPositionsRowChangeEvent
      Inherits EventArgs

      Private eventRow As JointPositionsRow

      Private eventAction As DataRowAction

      <DebuggerNonUserCodeAttribute()> _
      Public Sub New(ByVal row As JointPositionsRow, ByVal action As DataRowAction)
        MyBase.New()
        Me.eventRow = row
        Me.eventAction = action
      End Sub

      <DebuggerNonUserCodeAttribute()> _
      Public ReadOnly Property Row() As JointPositionsRow
        Get
          Return Me.eventRow
        End Get
      End Property

      <DebuggerNonUserCodeAttribute()> _
      Public ReadOnly Property Action() As DataRowAction
        Get
          Return Me.eventAction
        End Get
      End Property
    End Class

  End Class
