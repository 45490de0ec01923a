Public Class ChannelPropertySheet

#Region "Data"
    Private WithEvents ICh As BuisnessLogicLayer.IChannel
    Private prChannel As BuisnessLogicLayer.PeerChannel
    Private Channel As BuisnessLogicLayer.PscChannel
    Private CancelUpdateEvent As Boolean 'used to flag if the Ui is updating data or users updating data
    Public Event PropertyChanged As System.EventHandler
#End Region

#Region "Logic"
    Sub New(ByVal DataSource As Object)
        CancelUpdateEvent = False
        'Startup Windows Forms Designer controls
        InitializeComponent()
        'Tell app that the Ui is loading so to dismiss events from controls
        CancelUpdateEvent = True

        'determine the type of data
        Dim typ As Type = DataSource.GetType()
        ' The match is on the simple type name, so a type with any other name, derived or not,
        ' takes neither branch and leaves ICh unset.
        Select Case typ.Name
            Case "PscChannel"
                Channel = DataSource
                prChannel = Nothing
                ICh = Channel
                Me.DisableChildUI()
            Case "PeerChannel"
                prChannel = DataSource
                ICh = prChannel
                Channel = Nothing
                Me.BindChildCombo(prChannel)
        End Select
        'Tell app that ui is finished
        CancelUpdateEvent = False
        ' Sliders drive the servo live from the start.
        chkActive.Checked = True

        Me.BindData()

    End Sub
    Private Sub DisableChildUI()
        gbChildChannels.Enabled = False
    End Sub
    Private Sub BindData()
        'bind data to controls
        lblChannel.Text = "Channel " & ICh.ChannelId
        txtMax.Text = ICh.Max
        txtMin.Text = ICh.Min
        txtRamp.Text = ICh.Ramp
        chkInverse.Checked = ICh.Inverse
        ' Maximum is set before Minimum and Value last, because a TrackBar throws when Value falls
        ' outside Minimum..Maximum.
        Slider.Maximum = ICh.Max
        Slider.Minimum = ICh.Min
        ' With Max 2000 and Min 1000 this gives 1000 / 3 = 333.33, which rounds to 333.
        Slider.TickFrequency = CInt((ICh.Max - ICh.Min) / 3)

        ' The box and the slider show the position as ICh_PositionChanged does, through its Inverse
        ' mapping.
        ICh_PositionChanged(ICh, EventArgs.Empty)
        lblInfo.Text = ""
    End Sub
    Private Sub BindChildCombo(ByVal parentChannel As BuisnessLogicLayer.PeerChannel)
        With Me.cboChannels
            For Each ch As BuisnessLogicLayer.PeerChannel In parentChannel.ChildChannels
                .Items.Add("Channel" & ch.ChannelId)
                AddHandler ch.PositionChanged, AddressOf ChildPositionChangedHandler
                AddHandler ch.OffsetChanged, AddressOf OffsetChangedHandler
            Next
            ' Setting index 0 raises SelectedIndexChanged, which binds the first child's data.
            ' This needs at least one child channel, because index 0 on an empty list throws.
            .SelectedIndex = 0 'setup handler for index change
        End With
    End Sub
    Private Sub BindChildData(ByVal parentChannel As BuisnessLogicLayer.PeerChannel)
        'Bind Data to child UI controls
        Dim ch As BuisnessLogicLayer.PeerChannel
        ch = GetChildDataSource(parentChannel)

        txtChildMax.Text = ch.Max
        lblChildPosition.Text = ch.Position
        txtChildOffset.Text = ch.Offset
        txtChildMin.Text = ch.Min
        txtChildRamp.Text = ch.Ramp
        chkChildInverse.Checked = ch.Inverse

        ChildSlider.Maximum = ch.Max
        ChildSlider.Minimum = ch.Min

        ChildSlider.TickFrequency = CInt((ch.Max - ch.Min) / 3)

        ChildSlider.Value = ch.Position
    End Sub
    Private Function GetChildDataSource(ByVal parentChannel As BuisnessLogicLayer.PeerChannel) As BuisnessLogicLayer.PeerChannel
        ' The combo items are added in ChildChannels order, so the selected index is the child's
        ' index.
        Return parentChannel.ChildChannels(cboChannels.SelectedIndex)
    End Function
    Private Sub Slider_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles Slider.Scroll
        ICh.Position = CType(sender, TrackBar).Value
        txtPosition.Text = CType(sender, TrackBar).Value
        ' Update repaints now, so the box follows the slider while it is being dragged.
        txtPosition.Update()
        lblChildPosition.Update()
        ' The position is always stored, but the servo only moves while Active is checked.
        If chkActive.Checked = True Then
            ICh.move()
        End If

    End Sub
    Private Sub ChildSlider_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChildSlider.Scroll
        Dim p As Integer = CType(sender, TrackBar).Value
        ' prChannel is only set for a PeerChannel. For a PscChannel the child group is disabled,
        ' so this handler cannot be reached.
        Dim ch As BuisnessLogicLayer.PeerChannel = GetChildDataSource(prChannel)
        ch.Position = p
        If chkChildActive.Checked = True Then
            ch.move()
        End If

    End Sub
    Private Sub txtPosition_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPosition.LostFocus
        Dim txt As Object = CType(sender, TextBox)
        ' Text that is no number is undone like a position out of bounds.
        Dim n As Object = txt.text

        'Bad things could happen out of bounds
        If IsNumeric(n) AndAlso (n <= Slider.Maximum And n >= Slider.Minimum) Then
            'and vice versa
            Slider.Value = n
        Else
            txtPosition.Undo()
            lblInfo.Text = String.Format("Position can not be >= {0} or <= {1}", Slider.Maximum, Slider.Minimum)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Apply()
    End Sub
    Private Function Apply() As Boolean
        ' Nothing is written unless Max, Min and Ramp are numbers.
        If Not (IsNumeric(txtMax.Text) And IsNumeric(txtMin.Text) And IsNumeric(txtRamp.Text)) Then
            lblInfo.Text = "Max, Min and Ramp must be numbers"
            Return False
        End If
        'update child channel - only one 
        'This makes the case for one child to one parent relationship
        If cboChannels.SelectedIndex >= 0 Then
            ' Only Inverse is written back for the child. The child Max, Min and Ramp boxes are
            ' display only.
            With GetChildDataSource(prChannel)
                .Inverse = chkChildInverse.Checked
            End With
        End If

        'Update Parent Channel
        ICh.Max = txtMax.Text
        ' Min is set first, so that a Min above the position raises the slider to it.
        ICh.Min = txtMin.Text
        ' Position comes from the slider, not from txtPosition. A value set by typing reaches the
        ' channel only here.
        ICh.Position = Slider.Value
        ICh.Ramp = txtRamp.Text
        ICh.Inverse = chkInverse.Checked
        ICh.move()
        Return True
    End Function
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If Apply() Then Me.Close()

    End Sub

    Private Sub txtMax_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMax.GotFocus
        lblInfo.Text = "Set the maximum position"
    End Sub
    Private Sub txtMin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMin.GotFocus
        lblInfo.Text = "Set the minimum position"
    End Sub
    Private Sub txtPosition_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPosition.GotFocus
        lblInfo.Text = "Set position.  Use this setting to save a default servo position"
    End Sub
    Private Sub txtRamp_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRamp.GotFocus
        lblInfo.Text = "Set the rotation speed.  Ramp can have a value of 0-63, 0 is the quickest setting"
    End Sub
    Private Sub chkActive_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkActive.GotFocus
        lblInfo.Text = "Activate the slider"
    End Sub
    Private Sub chkInverse_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInverse.GotFocus
        lblInfo.Text = "Inverse rotational direction"
    End Sub
    Private Sub ChannelPropertySheet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        lblInfo.Text = ""
    End Sub

    Private Sub cboChannels_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChannels.SelectedIndexChanged
        BindChildData(prChannel)
    End Sub
    Private Sub ICh_ChannelChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.ChannelChanged
        If Not prChannel Is Nothing Then
            BindChildData(prChannel)
        End If
    End Sub
    Private Sub ICh_MaxChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.MaxChanged
        Dim value As Integer = CType(sender, BuisnessLogicLayer.IChannel).Max
        'Potential issue, if maximum is set less than current slider value.  The slider can not have an out of bounds set
        If Slider.Value > value Then
            Slider.Maximum = value
            Slider.Value = value
        Else
            Slider.Maximum = value
        End If
    End Sub
    Private Sub ICh_MinChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.MinChanged
        Dim value As Integer = CType(sender, BuisnessLogicLayer.IChannel).Min
        'Potential issue, If minimum is set greater than current slider value.  The slider can not have an out of bounds set
        If Slider.Value < value Then
            Slider.Value = value
            Slider.Minimum = value
        Else
            Slider.Minimum = value
        End If
    End Sub

    Private Sub ICh_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.PositionChanged
        Dim p As Integer
        ' An inverse channel shows its position mirrored through Globals.Inverse. The stored
        ' Position is left unchanged.
        If ICh.Inverse Then
            p = BuisnessLogicLayer.Globals.Inverse(ICh.Max, ICh.Min, ICh.Position)
        Else
            p = ICh.Position
        End If
        txtPosition.Text = p
        txtPosition.Update()
        ' This throws if the mirrored value lies outside the slider's range.
        Slider.Value = p
        txtChildOffset.Update()
    End Sub

    Private Sub ICh_RampChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ICh.RampChanged
        txtRamp.Text = CType(sender, BuisnessLogicLayer.IChannel).Ramp
    End Sub
    Private Sub txtChildOffset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtChildOffset.LostFocus
        Dim offset As Integer
        Dim ch As BuisnessLogicLayer.PeerChannel

        ' Text that is no number is undone and leaves the offset as it is.
        If Not IsNumeric(CType(sender, TextBox).Text) Then
            CType(sender, TextBox).Undo()
            Exit Sub
        End If
        offset = CInt(CType(sender, TextBox).Text)
        ch = GetChildDataSource(prChannel)
        'update position if it changed
        Dim newoffset As Object
        If offset <> ch.Offset Then
            ' The child keeps its position relative to the new offset. For example, changing the
            ' offset from 10 to 25 moves the position by +15.
            newoffset = offset - ch.Offset
            'use temp variabl so other events don't update class
            With ch
                .Position = IIf(.Inverse, BuisnessLogicLayer.Globals.Inverse(.Max, .Min, .Position), .Position) + newoffset
            End With

        End If
        ' The offset is stored after the shift because the delta above is computed from the old
        ' offset.
        ch.Offset = offset


    End Sub

    Private Sub ChannelPropertySheet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The channels outlive the sheet, so its handlers are taken off them.
        If prChannel IsNot Nothing Then
            For Each ch As BuisnessLogicLayer.PeerChannel In prChannel.ChildChannels
                RemoveHandler ch.PositionChanged, AddressOf ChildPositionChangedHandler
                RemoveHandler ch.OffsetChanged, AddressOf OffsetChangedHandler
            Next
        End If
        ICh = Nothing
    End Sub

    Private Sub ChildPositionChangedHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ch As BuisnessLogicLayer.PeerChannel = CType(sender, BuisnessLogicLayer.PeerChannel)
        lblChildPosition.Text = ch.Position
        lblChildPosition.Update()
    End Sub
    Private Sub OffsetChangedHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ch As BuisnessLogicLayer.PeerChannel = CType(sender, BuisnessLogicLayer.PeerChannel)


        ' The limits are set before Value so the child position fits the range.
        ChildSlider.Maximum = ch.Max
        ChildSlider.Minimum = ch.Min
        ChildSlider.Value = ch.Position
        ChildSlider.Update()

        'child controls
        txtChildOffset.Text = ch.Offset
        txtChildOffset.Update()
        txtChildMax.Text = ch.Max
        txtChildMin.Text = ch.Min
        lblChildPosition.Text = ch.Position

    End Sub
#End Region

End Class
