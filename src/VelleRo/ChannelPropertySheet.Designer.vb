<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChannelPropertySheet
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabChannel = New System.Windows.Forms.TabPage()
        Me.gbParent = New System.Windows.Forms.GroupBox()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.Slider = New System.Windows.Forms.TrackBar()
        Me.txtRamp = New System.Windows.Forms.TextBox()
        Me.txtMin = New System.Windows.Forms.TextBox()
        Me.txtPosition = New System.Windows.Forms.TextBox()
        Me.txtMax = New System.Windows.Forms.TextBox()
        Me.chkInverse = New System.Windows.Forms.CheckBox()
        Me.lblMax = New System.Windows.Forms.Label()
        Me.lblRamp = New System.Windows.Forms.Label()
        Me.lblMin = New System.Windows.Forms.Label()
        Me.lblPosition = New System.Windows.Forms.Label()
        Me.lblChannel = New System.Windows.Forms.Label()
        Me.gbChildChannels = New System.Windows.Forms.GroupBox()
        Me.lblChildPosition = New System.Windows.Forms.Label()
        Me.txtChildOffset = New System.Windows.Forms.TextBox()
        Me.cboChannels = New System.Windows.Forms.ComboBox()
        Me.chkChildActive = New System.Windows.Forms.CheckBox()
        Me.ChildSlider = New System.Windows.Forms.TrackBar()
        Me.txtChildRamp = New System.Windows.Forms.TextBox()
        Me.txtChildMin = New System.Windows.Forms.TextBox()
        Me.txtChildMax = New System.Windows.Forms.TextBox()
        Me.chkChildInverse = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.tabChannelProperty = New System.Windows.Forms.TabControl()
        Me.tabChannel.SuspendLayout()
        Me.gbParent.SuspendLayout()
        CType(Me.Slider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbChildChannels.SuspendLayout()
        CType(Me.ChildSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabChannelProperty.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabChannel
        '
        Me.tabChannel.Controls.Add(Me.gbParent)
        Me.tabChannel.Controls.Add(Me.gbChildChannels)
        Me.tabChannel.Controls.Add(Me.lblInfo)
        Me.tabChannel.Controls.Add(Me.btnOk)
        Me.tabChannel.Controls.Add(Me.btnCancel)
        Me.tabChannel.Controls.Add(Me.btnApply)
        Me.tabChannel.Location = New System.Drawing.Point(4, 22)
        Me.tabChannel.Name = "tabChannel"
        Me.tabChannel.Padding = New System.Windows.Forms.Padding(3)
        Me.tabChannel.Size = New System.Drawing.Size(327, 264)
        Me.tabChannel.TabIndex = 0
        Me.tabChannel.Text = "Channel"
        Me.tabChannel.UseVisualStyleBackColor = True
        '
        'gbParent
        '
        Me.gbParent.Controls.Add(Me.chkActive)
        Me.gbParent.Controls.Add(Me.Slider)
        Me.gbParent.Controls.Add(Me.txtRamp)
        Me.gbParent.Controls.Add(Me.txtMin)
        Me.gbParent.Controls.Add(Me.txtPosition)
        Me.gbParent.Controls.Add(Me.txtMax)
        Me.gbParent.Controls.Add(Me.chkInverse)
        Me.gbParent.Controls.Add(Me.lblMax)
        Me.gbParent.Controls.Add(Me.lblRamp)
        Me.gbParent.Controls.Add(Me.lblMin)
        Me.gbParent.Controls.Add(Me.lblPosition)
        Me.gbParent.Controls.Add(Me.lblChannel)
        Me.gbParent.Location = New System.Drawing.Point(6, 3)
        Me.gbParent.Name = "gbParent"
        Me.gbParent.Size = New System.Drawing.Size(155, 189)
        Me.gbParent.TabIndex = 20
        Me.gbParent.TabStop = False
        Me.gbParent.Text = "Main Channel"
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(84, 29)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 30
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        '
        'Slider
        '
        Me.Slider.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Slider.Location = New System.Drawing.Point(95, 52)
        Me.Slider.Name = "Slider"
        Me.Slider.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.Slider.Size = New System.Drawing.Size(45, 118)
        Me.Slider.TabIndex = 29
        '
        'txtRamp
        '
        Me.txtRamp.Location = New System.Drawing.Point(56, 133)
        Me.txtRamp.Name = "txtRamp"
        Me.txtRamp.Size = New System.Drawing.Size(33, 20)
        Me.txtRamp.TabIndex = 28
        '
        'txtMin
        '
        Me.txtMin.Location = New System.Drawing.Point(56, 107)
        Me.txtMin.Name = "txtMin"
        Me.txtMin.Size = New System.Drawing.Size(33, 20)
        Me.txtMin.TabIndex = 27
        '
        'txtPosition
        '
        Me.txtPosition.Location = New System.Drawing.Point(56, 81)
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.Size = New System.Drawing.Size(33, 20)
        Me.txtPosition.TabIndex = 26
        '
        'txtMax
        '
        Me.txtMax.Location = New System.Drawing.Point(56, 55)
        Me.txtMax.Name = "txtMax"
        Me.txtMax.Size = New System.Drawing.Size(33, 20)
        Me.txtMax.TabIndex = 25
        '
        'chkInverse
        '
        Me.chkInverse.AutoSize = True
        Me.chkInverse.Location = New System.Drawing.Point(26, 159)
        Me.chkInverse.Name = "chkInverse"
        Me.chkInverse.Size = New System.Drawing.Size(61, 17)
        Me.chkInverse.TabIndex = 24
        Me.chkInverse.Text = "Inverse"
        Me.chkInverse.UseVisualStyleBackColor = True
        Me.chkInverse.Visible = False
        '
        'lblMax
        '
        Me.lblMax.AutoSize = True
        Me.lblMax.Location = New System.Drawing.Point(23, 58)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(27, 13)
        Me.lblMax.TabIndex = 23
        Me.lblMax.Text = "Max"
        '
        'lblRamp
        '
        Me.lblRamp.AutoSize = True
        Me.lblRamp.Location = New System.Drawing.Point(15, 136)
        Me.lblRamp.Name = "lblRamp"
        Me.lblRamp.Size = New System.Drawing.Size(35, 13)
        Me.lblRamp.TabIndex = 22
        Me.lblRamp.Text = "Ramp"
        '
        'lblMin
        '
        Me.lblMin.AutoSize = True
        Me.lblMin.Location = New System.Drawing.Point(26, 110)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(24, 13)
        Me.lblMin.TabIndex = 21
        Me.lblMin.Text = "Min"
        '
        'lblPosition
        '
        Me.lblPosition.AutoSize = True
        Me.lblPosition.Location = New System.Drawing.Point(6, 84)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(44, 13)
        Me.lblPosition.TabIndex = 20
        Me.lblPosition.Text = "Position"
        '
        'lblChannel
        '
        Me.lblChannel.AutoSize = True
        Me.lblChannel.Location = New System.Drawing.Point(9, 29)
        Me.lblChannel.Name = "lblChannel"
        Me.lblChannel.Size = New System.Drawing.Size(46, 13)
        Me.lblChannel.TabIndex = 19
        Me.lblChannel.Text = "Channel"
        '
        'gbChildChannels
        '
        Me.gbChildChannels.Controls.Add(Me.lblChildPosition)
        Me.gbChildChannels.Controls.Add(Me.txtChildOffset)
        Me.gbChildChannels.Controls.Add(Me.cboChannels)
        Me.gbChildChannels.Controls.Add(Me.chkChildActive)
        Me.gbChildChannels.Controls.Add(Me.ChildSlider)
        Me.gbChildChannels.Controls.Add(Me.txtChildRamp)
        Me.gbChildChannels.Controls.Add(Me.txtChildMin)
        Me.gbChildChannels.Controls.Add(Me.txtChildMax)
        Me.gbChildChannels.Controls.Add(Me.chkChildInverse)
        Me.gbChildChannels.Controls.Add(Me.Label1)
        Me.gbChildChannels.Controls.Add(Me.Label2)
        Me.gbChildChannels.Controls.Add(Me.Label3)
        Me.gbChildChannels.Controls.Add(Me.Label4)
        Me.gbChildChannels.Location = New System.Drawing.Point(165, 3)
        Me.gbChildChannels.Name = "gbChildChannels"
        Me.gbChildChannels.Size = New System.Drawing.Size(146, 189)
        Me.gbChildChannels.TabIndex = 19
        Me.gbChildChannels.TabStop = False
        Me.gbChildChannels.Text = "Child Channel(s)"
        '
        'lblChildPosition
        '
        Me.lblChildPosition.AutoSize = True
        Me.lblChildPosition.Location = New System.Drawing.Point(93, 173)
        Me.lblChildPosition.Name = "lblChildPosition"
        Me.lblChildPosition.Size = New System.Drawing.Size(0, 13)
        Me.lblChildPosition.TabIndex = 45
        '
        'txtChildOffset
        '
        Me.txtChildOffset.Location = New System.Drawing.Point(56, 81)
        Me.txtChildOffset.Name = "txtChildOffset"
        Me.txtChildOffset.Size = New System.Drawing.Size(33, 20)
        Me.txtChildOffset.TabIndex = 44
        '
        'cboChannels
        '
        Me.cboChannels.FormattingEnabled = True
        Me.cboChannels.Location = New System.Drawing.Point(9, 29)
        Me.cboChannels.Name = "cboChannels"
        Me.cboChannels.Size = New System.Drawing.Size(72, 21)
        Me.cboChannels.TabIndex = 43
        '
        'chkChildActive
        '
        Me.chkChildActive.AutoSize = True
        Me.chkChildActive.Location = New System.Drawing.Point(84, 29)
        Me.chkChildActive.Name = "chkChildActive"
        Me.chkChildActive.Size = New System.Drawing.Size(56, 17)
        Me.chkChildActive.TabIndex = 42
        Me.chkChildActive.Text = "Active"
        Me.chkChildActive.UseVisualStyleBackColor = True
        '
        'ChildSlider
        '
        Me.ChildSlider.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ChildSlider.Location = New System.Drawing.Point(95, 52)
        Me.ChildSlider.Name = "ChildSlider"
        Me.ChildSlider.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.ChildSlider.Size = New System.Drawing.Size(45, 118)
        Me.ChildSlider.TabIndex = 41
        '
        'txtChildRamp
        '
        Me.txtChildRamp.Location = New System.Drawing.Point(56, 133)
        Me.txtChildRamp.Name = "txtChildRamp"
        Me.txtChildRamp.Size = New System.Drawing.Size(33, 20)
        Me.txtChildRamp.TabIndex = 40
        '
        'txtChildMin
        '
        Me.txtChildMin.Location = New System.Drawing.Point(56, 107)
        Me.txtChildMin.Name = "txtChildMin"
        Me.txtChildMin.Size = New System.Drawing.Size(33, 20)
        Me.txtChildMin.TabIndex = 39
        '
        'txtChildMax
        '
        Me.txtChildMax.Location = New System.Drawing.Point(56, 55)
        Me.txtChildMax.Name = "txtChildMax"
        Me.txtChildMax.Size = New System.Drawing.Size(33, 20)
        Me.txtChildMax.TabIndex = 37
        '
        'chkChildInverse
        '
        Me.chkChildInverse.AutoSize = True
        Me.chkChildInverse.Location = New System.Drawing.Point(26, 159)
        Me.chkChildInverse.Name = "chkChildInverse"
        Me.chkChildInverse.Size = New System.Drawing.Size(61, 17)
        Me.chkChildInverse.TabIndex = 36
        Me.chkChildInverse.Text = "Inverse"
        Me.chkChildInverse.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Max"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Ramp"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Min"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 32
        Me.Label4.Text = "Offset"
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(6, 195)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(305, 36)
        Me.lblInfo.TabIndex = 13
        Me.lblInfo.Text = "Info"
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(152, 233)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(34, 23)
        Me.btnOk.TabIndex = 17
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(192, 233)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(54, 23)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(252, 233)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(59, 23)
        Me.btnApply.TabIndex = 15
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'tabChannelProperty
        '
        Me.tabChannelProperty.Controls.Add(Me.tabChannel)
        Me.tabChannelProperty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabChannelProperty.Location = New System.Drawing.Point(0, 0)
        Me.tabChannelProperty.Name = "tabChannelProperty"
        Me.tabChannelProperty.SelectedIndex = 0
        Me.tabChannelProperty.Size = New System.Drawing.Size(335, 290)
        Me.tabChannelProperty.TabIndex = 0
        '
        'ChannelPropertySheet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 290)
        Me.Controls.Add(Me.tabChannelProperty)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ChannelPropertySheet"
        Me.ShowInTaskbar = False
        Me.Text = "Channel Properties"
        Me.TopMost = True
        Me.tabChannel.ResumeLayout(False)
        Me.gbParent.ResumeLayout(False)
        Me.gbParent.PerformLayout()
        CType(Me.Slider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbChildChannels.ResumeLayout(False)
        Me.gbChildChannels.PerformLayout()
        CType(Me.ChildSlider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabChannelProperty.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabChannel As System.Windows.Forms.TabPage
    Friend WithEvents gbParent As System.Windows.Forms.GroupBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents Slider As System.Windows.Forms.TrackBar
    Friend WithEvents txtRamp As System.Windows.Forms.TextBox
    Friend WithEvents txtMin As System.Windows.Forms.TextBox
    Friend WithEvents txtPosition As System.Windows.Forms.TextBox
    Friend WithEvents txtMax As System.Windows.Forms.TextBox
    Friend WithEvents chkInverse As System.Windows.Forms.CheckBox
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents lblRamp As System.Windows.Forms.Label
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents lblChannel As System.Windows.Forms.Label
    Friend WithEvents gbChildChannels As System.Windows.Forms.GroupBox
    Friend WithEvents lblChildPosition As System.Windows.Forms.Label
    Friend WithEvents txtChildOffset As System.Windows.Forms.TextBox
    Friend WithEvents cboChannels As System.Windows.Forms.ComboBox
    Friend WithEvents chkChildActive As System.Windows.Forms.CheckBox
    Friend WithEvents ChildSlider As System.Windows.Forms.TrackBar
    Friend WithEvents txtChildRamp As System.Windows.Forms.TextBox
    Friend WithEvents txtChildMin As System.Windows.Forms.TextBox
    Friend WithEvents txtChildMax As System.Windows.Forms.TextBox
    Friend WithEvents chkChildInverse As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents tabChannelProperty As System.Windows.Forms.TabControl
End Class
