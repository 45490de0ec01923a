<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PscChannelControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PscChannelControl))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tslChannelNum = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbProperties = New System.Windows.Forms.ToolStripButton
        Me.tsdbGroup = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsbReportServoPosition = New System.Windows.Forms.ToolStripButton
        Me.lblToolBarPosition = New System.Windows.Forms.ToolStripLabel
        Me.txtRamp = New System.Windows.Forms.TextBox
        Me.lblRamp = New System.Windows.Forms.Label
        Me.txtDelay = New System.Windows.Forms.TextBox
        Me.lblDelay = New System.Windows.Forms.Label
        Me.txtPosition = New System.Windows.Forms.TextBox
        Me.lblPosition = New System.Windows.Forms.Label
        Me.Slider = New System.Windows.Forms.TrackBar
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CenterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblGroup = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1.SuspendLayout()
        CType(Me.Slider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslChannelNum, Me.ToolStripSeparator1, Me.tsbProperties, Me.tsdbGroup, Me.tsbReportServoPosition, Me.lblToolBarPosition})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(166, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tslChannelNum
        '
        Me.tslChannelNum.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tslChannelNum.Name = "tslChannelNum"
        Me.tslChannelNum.Size = New System.Drawing.Size(40, 22)
        Me.tslChannelNum.Text = "CH##"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbProperties
        '
        Me.tsbProperties.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbProperties.Image = CType(resources.GetObject("tsbProperties.Image"), System.Drawing.Image)
        Me.tsbProperties.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbProperties.Name = "tsbProperties"
        Me.tsbProperties.Size = New System.Drawing.Size(23, 22)
        Me.tsbProperties.Text = "tsbProperties"
        '
        'tsdbGroup
        '
        Me.tsdbGroup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsdbGroup.Image = CType(resources.GetObject("tsdbGroup.Image"), System.Drawing.Image)
        Me.tsdbGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsdbGroup.Name = "tsdbGroup"
        Me.tsdbGroup.Size = New System.Drawing.Size(29, 22)
        Me.tsdbGroup.Text = "Group"
        '
        'tsbReportServoPosition
        '
        Me.tsbReportServoPosition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbReportServoPosition.Image = CType(resources.GetObject("tsbReportServoPosition.Image"), System.Drawing.Image)
        Me.tsbReportServoPosition.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReportServoPosition.Name = "tsbReportServoPosition"
        Me.tsbReportServoPosition.Size = New System.Drawing.Size(23, 22)
        Me.tsbReportServoPosition.Text = "ToolStripButton1"
        '
        'lblToolBarPosition
        '
        Me.lblToolBarPosition.Name = "lblToolBarPosition"
        Me.lblToolBarPosition.Size = New System.Drawing.Size(0, 22)
        '
        'txtRamp
        '
        Me.txtRamp.Location = New System.Drawing.Point(47, 44)
        Me.txtRamp.Name = "txtRamp"
        Me.txtRamp.Size = New System.Drawing.Size(35, 20)
        Me.txtRamp.TabIndex = 1
        '
        'lblRamp
        '
        Me.lblRamp.AutoSize = True
        Me.lblRamp.Location = New System.Drawing.Point(48, 28)
        Me.lblRamp.Name = "lblRamp"
        Me.lblRamp.Size = New System.Drawing.Size(35, 13)
        Me.lblRamp.TabIndex = 2
        Me.lblRamp.Text = "Ramp"
        '
        'txtDelay
        '
        Me.txtDelay.Location = New System.Drawing.Point(88, 44)
        Me.txtDelay.Name = "txtDelay"
        Me.txtDelay.Size = New System.Drawing.Size(35, 20)
        Me.txtDelay.TabIndex = 3
        '
        'lblDelay
        '
        Me.lblDelay.AutoSize = True
        Me.lblDelay.Location = New System.Drawing.Point(89, 28)
        Me.lblDelay.Name = "lblDelay"
        Me.lblDelay.Size = New System.Drawing.Size(34, 13)
        Me.lblDelay.TabIndex = 4
        Me.lblDelay.Text = "Delay"
        '
        'txtPosition
        '
        Me.txtPosition.Location = New System.Drawing.Point(6, 44)
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.Size = New System.Drawing.Size(35, 20)
        Me.txtPosition.TabIndex = 5
        '
        'lblPosition
        '
        Me.lblPosition.AutoSize = True
        Me.lblPosition.Location = New System.Drawing.Point(3, 28)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(44, 13)
        Me.lblPosition.TabIndex = 6
        Me.lblPosition.Text = "Position"
        '
        'Slider
        '
        Me.Slider.Location = New System.Drawing.Point(6, 70)
        Me.Slider.Maximum = 1250
        Me.Slider.Minimum = 250
        Me.Slider.Name = "Slider"
        Me.Slider.Size = New System.Drawing.Size(147, 45)
        Me.Slider.TabIndex = 7
        Me.Slider.TickFrequency = 100
        Me.Slider.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.Slider.Value = 250
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActive.Location = New System.Drawing.Point(129, 50)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(15, 14)
        Me.chkActive.TabIndex = 8
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CenterToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(119, 26)
        '
        'CenterToolStripMenuItem
        '
        Me.CenterToolStripMenuItem.Name = "CenterToolStripMenuItem"
        Me.CenterToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.CenterToolStripMenuItem.Text = "Center"
        '
        'lblGroup
        '
        Me.lblGroup.AutoSize = True
        Me.lblGroup.ForeColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblGroup.Location = New System.Drawing.Point(6, 104)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(0, 13)
        Me.lblGroup.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(125, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Active"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 23)
        '
        'PscChannelControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6, 13)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblPosition)
        Me.Controls.Add(Me.txtPosition)
        Me.Controls.Add(Me.lblDelay)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.txtDelay)
        Me.Controls.Add(Me.chkActive)
        Me.Controls.Add(Me.txtRamp)
        Me.Controls.Add(Me.lblRamp)
        Me.Controls.Add(Me.Slider)
        Me.Name = "PscChannelControl"
        Me.Size = New System.Drawing.Size(166, 124)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.Slider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents txtRamp As System.Windows.Forms.TextBox
    Friend WithEvents lblRamp As System.Windows.Forms.Label
    Friend WithEvents txtDelay As System.Windows.Forms.TextBox
    Friend WithEvents lblDelay As System.Windows.Forms.Label
    Friend WithEvents txtPosition As System.Windows.Forms.TextBox
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents Slider As System.Windows.Forms.TrackBar
    Friend WithEvents tslChannelNum As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbProperties As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents tsdbGroup As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CenterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblGroup As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tsbReportServoPosition As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblToolBarPosition As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton

End Class
