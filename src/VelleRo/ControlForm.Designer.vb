<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlForm
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlForm))
    Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel()
    Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel()
    Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel()
    Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel()
    Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel()
    Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
    Me.lblComPort = New System.Windows.Forms.ToolStripStatusLabel()
    Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
    Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
    Me.DataGridView1 = New System.Windows.Forms.DataGridView()
    Me.ArmPositionID = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ch = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Pos = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Rp = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Delay = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.JointPositionIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ArmPositionIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.ChannelDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.RampDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.PositionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.PauseDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.JointPositionsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
    Me.Sequence1 = New VelleRo.Sequence()
    Me.SequenceToolStrip = New System.Windows.Forms.ToolStrip()
    Me.AddButton = New System.Windows.Forms.ToolStripButton()
    Me.DeleteButton = New System.Windows.Forms.ToolStripButton()
    Me.txtSequenceSelector = New System.Windows.Forms.ToolStripTextBox()
    Me.RunButton = New System.Windows.Forms.ToolStripButton()
    Me.UpdateButton = New System.Windows.Forms.ToolStripButton()
    Me.txtSequenceDelay = New System.Windows.Forms.ToolStripTextBox()
    Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OpenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SequenceToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
    Me.SaveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ProjectToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
    Me.SequenceToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
    Me.PSCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
    Me.ChannelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.DiscoverPSCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ExportToSTAMPToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
    Me.SequenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.RepeatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
    Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
    Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
    Me.Project1 = New VelleRo.Project()
    Me.StatusStrip1.SuspendLayout()
    Me.SplitContainer1.Panel2.SuspendLayout()
    Me.SplitContainer1.SuspendLayout()
    Me.ToolStripContainer1.ContentPanel.SuspendLayout()
    Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
    Me.ToolStripContainer1.SuspendLayout()
    CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.JointPositionsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.Sequence1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SequenceToolStrip.SuspendLayout()
    Me.MenuStrip1.SuspendLayout()
    CType(Me.Project1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'BottomToolStripPanel
    '
    Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
    Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
    Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
    Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
    '
    'TopToolStripPanel
    '
    Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
    Me.TopToolStripPanel.Name = "TopToolStripPanel"
    Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
    Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
    '
    'RightToolStripPanel
    '
    Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
    Me.RightToolStripPanel.Name = "RightToolStripPanel"
    Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
    Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
    '
    'LeftToolStripPanel
    '
    Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
    Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
    Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
    Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
    Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
    '
    'ContentPanel
    '
    Me.ContentPanel.AutoScroll = True
    Me.ContentPanel.Size = New System.Drawing.Size(792, 517)
    '
    'StatusStrip1
    '
    Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblComPort})
    Me.StatusStrip1.Location = New System.Drawing.Point(0, 644)
    Me.StatusStrip1.Name = "StatusStrip1"
    Me.StatusStrip1.Size = New System.Drawing.Size(992, 22)
    Me.StatusStrip1.TabIndex = 2
    Me.StatusStrip1.Text = "StatusStrip1"
    '
    'lblComPort
    '
    Me.lblComPort.Name = "lblComPort"
    Me.lblComPort.Size = New System.Drawing.Size(111, 17)
    Me.lblComPort.Text = "ToolStripStatusLabel1"
    '
    'SplitContainer1
    '
    Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
    Me.SplitContainer1.Name = "SplitContainer1"
    '
    'SplitContainer1.Panel2
    '
    Me.SplitContainer1.Panel2.Controls.Add(Me.ToolStripContainer1)
    Me.SplitContainer1.Size = New System.Drawing.Size(992, 620)
    Me.SplitContainer1.SplitterDistance = 789
    Me.SplitContainer1.TabIndex = 6
    '
    'ToolStripContainer1
    '
    Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.DataGridView1)
    Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(199, 595)
    Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
    Me.ToolStripContainer1.Name = "ToolStripContainer1"
    Me.ToolStripContainer1.Size = New System.Drawing.Size(199, 620)
    Me.ToolStripContainer1.TabIndex = 5
    Me.ToolStripContainer1.Text = "ToolStripContainer1"
    '
    'ToolStripContainer1.TopToolStripPanel
    '
    Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.SequenceToolStrip)
    '
    'DataGridView1
    '
    Me.DataGridView1.AllowUserToAddRows = False
    Me.DataGridView1.AllowUserToOrderColumns = True
    Me.DataGridView1.AutoGenerateColumns = False
    Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ArmPositionID, Me.ch, Me.Pos, Me.Rp, Me.Delay, Me.JointPositionIDDataGridViewTextBoxColumn, Me.ArmPositionIDDataGridViewTextBoxColumn, Me.ChannelDataGridViewTextBoxColumn, Me.RampDataGridViewTextBoxColumn, Me.PositionDataGridViewTextBoxColumn, Me.PauseDataGridViewTextBoxColumn})
    Me.DataGridView1.DataSource = Me.JointPositionsBindingSource
    DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
    DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle1
    Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
    Me.DataGridView1.Name = "DataGridView1"
    Me.DataGridView1.RowHeadersVisible = False
    Me.DataGridView1.RowTemplate.Height = 18
    Me.DataGridView1.Size = New System.Drawing.Size(199, 595)
    Me.DataGridView1.TabIndex = 4
    '
    'ArmPositionID
    '
    Me.ArmPositionID.DataPropertyName = "ArmPositionID"
    Me.ArmPositionID.HeaderText = "Seq"
    Me.ArmPositionID.Name = "ArmPositionID"
    Me.ArmPositionID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
    Me.ArmPositionID.Width = 40
    '
    'ch
    '
    Me.ch.DataPropertyName = "Channel"
    Me.ch.HeaderText = "Ch"
    Me.ch.Name = "ch"
    Me.ch.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
    Me.ch.Width = 40
    '
    'Pos
    '
    Me.Pos.DataPropertyName = "Position"
    Me.Pos.HeaderText = "Pos"
    Me.Pos.Name = "Pos"
    Me.Pos.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
    Me.Pos.Width = 40
    '
    'Rp
    '
    Me.Rp.DataPropertyName = "Ramp"
    Me.Rp.HeaderText = "Rp"
    Me.Rp.Name = "Rp"
    Me.Rp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
    Me.Rp.Width = 40
    '
    'Delay
    '
    Me.Delay.DataPropertyName = "Pause"
    Me.Delay.HeaderText = "Dy"
    Me.Delay.Name = "Delay"
    Me.Delay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
    Me.Delay.Width = 40
    '
    'JointPositionIDDataGridViewTextBoxColumn
    '
    Me.JointPositionIDDataGridViewTextBoxColumn.DataPropertyName = "JointPositionID"
    Me.JointPositionIDDataGridViewTextBoxColumn.HeaderText = "JointPositionID"
    Me.JointPositionIDDataGridViewTextBoxColumn.Name = "JointPositionIDDataGridViewTextBoxColumn"
    Me.JointPositionIDDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
    Me.JointPositionIDDataGridViewTextBoxColumn.Visible = False
    '
    'ArmPositionIDDataGridViewTextBoxColumn
    '
    Me.ArmPositionIDDataGridViewTextBoxColumn.DataPropertyName = "ArmPositionID"
    Me.ArmPositionIDDataGridViewTextBoxColumn.HeaderText = "ArmPositionID"
    Me.ArmPositionIDDataGridViewTextBoxColumn.Name = "ArmPositionIDDataGridViewTextBoxColumn"
    Me.ArmPositionIDDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
    Me.ArmPositionIDDataGridViewTextBoxColumn.Visible = False
    '
    'ChannelDataGridViewTextBoxColumn
    '
    Me.ChannelDataGridViewTextBoxColumn.DataPropertyName = "Channel"
    Me.ChannelDataGridViewTextBoxColumn.HeaderText = "Channel"
    Me.ChannelDataGridViewTextBoxColumn.Name = "ChannelDataGridViewTextBoxColumn"
    Me.ChannelDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
    Me.ChannelDataGridViewTextBoxColumn.Visible = False
    '
    'RampDataGridViewTextBoxColumn
    '
    Me.RampDataGridViewTextBoxColumn.DataPropertyName = "Ramp"
    Me.RampDataGridViewTextBoxColumn.HeaderText = "Ramp"
    Me.RampDataGridViewTextBoxColumn.Name = "RampDataGridViewTextBoxColumn"
    Me.RampDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
    Me.RampDataGridViewTextBoxColumn.Visible = False
    '
    'PositionDataGridViewTextBoxColumn
    '
    Me.PositionDataGridViewTextBoxColumn.DataPropertyName = "Position"
    Me.PositionDataGridViewTextBoxColumn.HeaderText = "Position"
    Me.PositionDataGridViewTextBoxColumn.Name = "PositionDataGridViewTextBoxColumn"
    Me.PositionDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
    Me.PositionDataGridViewTextBoxColumn.Visible = False
    '
    'PauseDataGridViewTextBoxColumn
    '
    Me.PauseDataGridViewTextBoxColumn.DataPropertyName = "Pause"
    Me.PauseDataGridViewTextBoxColumn.HeaderText = "Pause"
    Me.PauseDataGridViewTextBoxColumn.Name = "PauseDataGridViewTextBoxColumn"
    Me.PauseDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
    Me.PauseDataGridViewTextBoxColumn.Visible = False
    '
    'JointPositionsBindingSource
    '
    Me.JointPositionsBindingSource.DataMember = "JointPositions"
    Me.JointPositionsBindingSource.DataSource = Me.Sequence1
    '
    'Sequence1
    '
    Me.Sequence1.DataSetName = "Sequence"
    Me.Sequence1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
    '
    'SequenceToolStrip
    '
    Me.SequenceToolStrip.Dock = System.Windows.Forms.DockStyle.None
    Me.SequenceToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddButton, Me.DeleteButton, Me.txtSequenceSelector, Me.RunButton, Me.UpdateButton, Me.txtSequenceDelay})
    Me.SequenceToolStrip.Location = New System.Drawing.Point(3, 0)
    Me.SequenceToolStrip.Name = "SequenceToolStrip"
    Me.SequenceToolStrip.Size = New System.Drawing.Size(196, 25)
    Me.SequenceToolStrip.TabIndex = 0
    '
    'AddButton
    '
    Me.AddButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.AddButton.Image = CType(resources.GetObject("AddButton.Image"), System.Drawing.Image)
    Me.AddButton.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.AddButton.Name = "AddButton"
    Me.AddButton.Size = New System.Drawing.Size(23, 22)
    Me.AddButton.Text = "+"
    Me.AddButton.ToolTipText = "Add"
    '
    'DeleteButton
    '
    Me.DeleteButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.DeleteButton.Image = CType(resources.GetObject("DeleteButton.Image"), System.Drawing.Image)
    Me.DeleteButton.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.DeleteButton.Name = "DeleteButton"
    Me.DeleteButton.Size = New System.Drawing.Size(23, 22)
    Me.DeleteButton.Text = "Delete"
    '
    'txtSequenceSelector
    '
    Me.txtSequenceSelector.Name = "txtSequenceSelector"
    Me.txtSequenceSelector.Size = New System.Drawing.Size(45, 25)
    Me.txtSequenceSelector.TextBox.MinimumSize = New System.Drawing.Size(45, 0)
    Me.txtSequenceSelector.ToolTipText = "Sequence"
    '
    'RunButton
    '
    Me.RunButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.RunButton.Image = CType(resources.GetObject("RunButton.Image"), System.Drawing.Image)
    Me.RunButton.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.RunButton.Name = "RunButton"
    Me.RunButton.Size = New System.Drawing.Size(23, 22)
    Me.RunButton.Text = "Run"
    '
    'UpdateButton
    '
    Me.UpdateButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.UpdateButton.Image = CType(resources.GetObject("UpdateButton.Image"), System.Drawing.Image)
    Me.UpdateButton.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.UpdateButton.Name = "UpdateButton"
    Me.UpdateButton.Size = New System.Drawing.Size(23, 22)
    Me.UpdateButton.Text = "Update"
    '
    'txtSequenceDelay
    '
    Me.txtSequenceDelay.Name = "txtSequenceDelay"
    Me.txtSequenceDelay.Size = New System.Drawing.Size(45, 25)
    Me.txtSequenceDelay.TextBox.MinimumSize = New System.Drawing.Size(45, 0)
    Me.txtSequenceDelay.ToolTipText = "Group Delay"
    '
    'FileToolStripMenuItem
    '
    Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem1, Me.SaveToolStripMenuItem1})
    Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
    Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
    Me.FileToolStripMenuItem.Text = "&File"
    '
    'OpenToolStripMenuItem1
    '
    Me.OpenToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProjectToolStripMenuItem, Me.SequenceToolStripMenuItem1})
    Me.OpenToolStripMenuItem1.Name = "OpenToolStripMenuItem1"
    Me.OpenToolStripMenuItem1.Size = New System.Drawing.Size(111, 22)
    Me.OpenToolStripMenuItem1.Text = "Open"
    '
    'ProjectToolStripMenuItem
    '
    Me.ProjectToolStripMenuItem.Name = "ProjectToolStripMenuItem"
    Me.ProjectToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
    Me.ProjectToolStripMenuItem.Text = "Project"
    '
    'SequenceToolStripMenuItem1
    '
    Me.SequenceToolStripMenuItem1.Name = "SequenceToolStripMenuItem1"
    Me.SequenceToolStripMenuItem1.Size = New System.Drawing.Size(132, 22)
    Me.SequenceToolStripMenuItem1.Text = "Sequence"
    '
    'SaveToolStripMenuItem1
    '
    Me.SaveToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProjectToolStripMenuItem1, Me.SequenceToolStripMenuItem2})
    Me.SaveToolStripMenuItem1.Name = "SaveToolStripMenuItem1"
    Me.SaveToolStripMenuItem1.Size = New System.Drawing.Size(111, 22)
    Me.SaveToolStripMenuItem1.Text = "Save"
    '
    'ProjectToolStripMenuItem1
    '
    Me.ProjectToolStripMenuItem1.Name = "ProjectToolStripMenuItem1"
    Me.ProjectToolStripMenuItem1.Size = New System.Drawing.Size(132, 22)
    Me.ProjectToolStripMenuItem1.Text = "Project"
    '
    'SequenceToolStripMenuItem2
    '
    Me.SequenceToolStripMenuItem2.Name = "SequenceToolStripMenuItem2"
    Me.SequenceToolStripMenuItem2.Size = New System.Drawing.Size(132, 22)
    Me.SequenceToolStripMenuItem2.Text = "Sequence"
    '
    'PSCToolStripMenuItem
    '
    Me.PSCToolStripMenuItem.Name = "PSCToolStripMenuItem"
    Me.PSCToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
    Me.PSCToolStripMenuItem.Text = "Baud"
    '
    'MenuStrip1
    '
    Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.PSCToolStripMenuItem, Me.ChannelsToolStripMenuItem, Me.DiscoverPSCToolStripMenuItem, Me.SequenceToolStripMenuItem})
    Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
    Me.MenuStrip1.Name = "MenuStrip1"
    Me.MenuStrip1.Size = New System.Drawing.Size(992, 24)
    Me.MenuStrip1.Stretch = False
    Me.MenuStrip1.TabIndex = 3
    Me.MenuStrip1.Text = "MenuStrip1"
    '
    'ChannelsToolStripMenuItem
    '
    Me.ChannelsToolStripMenuItem.Name = "ChannelsToolStripMenuItem"
    Me.ChannelsToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
    Me.ChannelsToolStripMenuItem.Text = "Channels"
    '
    'DiscoverPSCToolStripMenuItem
    '
    Me.DiscoverPSCToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetToolStripMenuItem, Me.ExportToSTAMPToolStripMenuItem1})
    Me.DiscoverPSCToolStripMenuItem.Name = "DiscoverPSCToolStripMenuItem"
    Me.DiscoverPSCToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
    Me.DiscoverPSCToolStripMenuItem.Text = "Tools"
    '
    'ResetToolStripMenuItem
    '
    Me.ResetToolStripMenuItem.Name = "ResetToolStripMenuItem"
    Me.ResetToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
    Me.ResetToolStripMenuItem.Text = "Discover PSC"
    '
    'ExportToSTAMPToolStripMenuItem1
    '
    Me.ExportToSTAMPToolStripMenuItem1.Name = "ExportToSTAMPToolStripMenuItem1"
    Me.ExportToSTAMPToolStripMenuItem1.Size = New System.Drawing.Size(166, 22)
    Me.ExportToSTAMPToolStripMenuItem1.Text = "Export to STAMP"
    '
    'SequenceToolStripMenuItem
    '
    Me.SequenceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RepeatToolStripMenuItem, Me.ClearToolStripMenuItem})
    Me.SequenceToolStripMenuItem.Name = "SequenceToolStripMenuItem"
    Me.SequenceToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
    Me.SequenceToolStripMenuItem.Text = "Sequence"
    '
    'RepeatToolStripMenuItem
    '
    Me.RepeatToolStripMenuItem.CheckOnClick = True
    Me.RepeatToolStripMenuItem.Name = "RepeatToolStripMenuItem"
    Me.RepeatToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
    Me.RepeatToolStripMenuItem.Text = "Repeat"
    '
    'ClearToolStripMenuItem
    '
    Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
    Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
    Me.ClearToolStripMenuItem.Text = "Clear"
    '
    'OpenFileDialog1
    '
    Me.OpenFileDialog1.FileName = "*.xml"
    Me.OpenFileDialog1.Filter = "XML files|*.xml"
    Me.OpenFileDialog1.Title = "Open"
    '
    'SaveFileDialog1
    '
    Me.SaveFileDialog1.FileName = "*.xml"
    Me.SaveFileDialog1.Filter = "XML files|*.xml"
    '
    'BackgroundWorker1
    '
    Me.BackgroundWorker1.WorkerSupportsCancellation = True
    '
    'Project1
    '
    Me.Project1.DataSetName = "Project"
    Me.Project1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
    '
    'ControlForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(992, 666)
    Me.Controls.Add(Me.SplitContainer1)
    Me.Controls.Add(Me.StatusStrip1)
    Me.Controls.Add(Me.MenuStrip1)
    Me.MainMenuStrip = Me.MenuStrip1
    Me.Name = "ControlForm"
    Me.Text = "TALBENOR"
    Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    Me.StatusStrip1.ResumeLayout(False)
    Me.StatusStrip1.PerformLayout()
    Me.SplitContainer1.Panel2.ResumeLayout(False)
    Me.SplitContainer1.ResumeLayout(False)
    Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
    Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
    Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
    Me.ToolStripContainer1.ResumeLayout(False)
    Me.ToolStripContainer1.PerformLayout()
    CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.JointPositionsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.Sequence1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.SequenceToolStrip.ResumeLayout(False)
    Me.SequenceToolStrip.PerformLayout()
    Me.MenuStrip1.ResumeLayout(False)
    Me.MenuStrip1.PerformLayout()
    CType(Me.Project1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Sequence1 As VelleRo.Sequence
  Friend WithEvents JointPositionsBindingSource As System.Windows.Forms.BindingSource
  Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
  Friend WithEvents lblComPort As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
  Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
  Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents PSCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
  Public WithEvents ChannelsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Project1 As VelleRo.Project
  Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
  Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
  Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
  Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
  Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
  Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
  Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
  Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
  Friend WithEvents SequenceToolStrip As System.Windows.Forms.ToolStrip
  Friend WithEvents AddButton As System.Windows.Forms.ToolStripButton
  Friend WithEvents DeleteButton As System.Windows.Forms.ToolStripButton
  Friend WithEvents txtSequenceSelector As System.Windows.Forms.ToolStripTextBox
  Friend WithEvents RunButton As System.Windows.Forms.ToolStripButton
  Friend WithEvents UpdateButton As System.Windows.Forms.ToolStripButton
  Friend WithEvents txtSequenceDelay As System.Windows.Forms.ToolStripTextBox
  Friend WithEvents DiscoverPSCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ResetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ArmPositionID As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ch As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Pos As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Rp As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents Delay As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents JointPositionIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ArmPositionIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents IndexDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents ChannelDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents RampDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents PositionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents PauseDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
  Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
  Friend WithEvents SequenceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents RepeatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ClearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents OpenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SequenceToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SaveToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ProjectToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents SequenceToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ExportToSTAMPToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem

End Class
