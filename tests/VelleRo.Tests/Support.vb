Imports System.Reflection

''' <summary>
''' What the tests need around the program: the stand-in boards' logs, the main window as a user
''' starts it, the events a user's mouse and keys raise, and the modal windows the program opens.
''' </summary>
Friend Module Support

    Private ReadOnly Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>The lines that stand-in board n has logged (stubs/with-psc sets PSC_LOG_DIR).</summary>
    Function LogLines(ByVal board As Integer) As List(Of String)
        Dim file As String = Path.Combine(Environment.GetEnvironmentVariable("PSC_LOG_DIR"), "board" & board & ".log")
        Using reader As New StreamReader(New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return reader.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).ToList()
        End Using
    End Function

    ''' <summary>Waits until board n has logged the lines expected after line mark, and returns what it logged.</summary>
    Function LoggedSince(ByVal board As Integer, ByVal mark As Integer, ByVal ParamArray expected() As String) As List(Of String)
        Dim lines As List(Of String) = Nothing
        WaitFor(Function()
                    lines = LogLines(board).Skip(mark).ToList()
                    Return lines.Count >= expected.Length
                End Function, 3000)
        Assert.Equal(expected, lines)
        Return lines
    End Function

    Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 10000)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            If watch.ElapsedMilliseconds > milliseconds Then Exit Do
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Application.DoEvents()
    End Sub

    ''' <summary>The main window, shown, as the program starts it.</summary>
    Function StartProgram() As ControlForm
        Dim form As New ControlForm()
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Function ChannelControls(ByVal form As ControlForm) As List(Of PscChannelControl)
        Return form.SplitContainer1.Panel1.Controls.OfType(Of PscChannelControl)().ToList()
    End Function

    Function MenuItem(ByVal parent As ToolStripMenuItem, ByVal ParamArray path() As String) As ToolStripMenuItem
        For Each text As String In path
            parent = parent.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = text)
        Next
        Return parent
    End Function

    ''' <summary>Channels → PSC (n) → Channel k, and the control it adds.</summary>
    Function OpenChannel(ByVal form As ControlForm, ByVal board As Integer, ByVal channel As Integer) As PscChannelControl
        MenuItem(form.ChannelsToolStripMenuItem, "PSC (" & board & ")", "Channel " & channel).PerformClick()
        Return ChannelControls(form).Single(Function(c) c.Name = "PscChannelControl" & board & channel)
    End Function

    ''' <summary>The control's Properties button, and the sheet it opens.</summary>
    Function OpenSheet(ByVal control As PscChannelControl) As ChannelPropertySheet
        control.tsbProperties.PerformClick()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of ChannelPropertySheet)().Single()
    End Function

    ''' <summary>Opens two channels and groups the second into the first's control, which it returns.</summary>
    Function OpenGroup(ByVal form As ControlForm, ByVal board As Integer, ByVal channel As Integer, ByVal childBoard As Integer, ByVal child As Integer) As PscChannelControl
        Dim leader As PscChannelControl = OpenChannel(form, board, channel)
        OpenChannel(form, childBoard, child)
        Group(leader, "PSC_" & childBoard & "_Channel_" & child)
        Return leader
    End Function

    ''' <summary>Checks or unchecks an item of the control's group drop-down, such as "PSC_0_Channel_5".</summary>
    Sub Group(ByVal control As PscChannelControl, ByVal itemName As String)
        control.tsdbGroup.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Name = itemName).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Raises a control's event as a user's input does, through its On... method.</summary>
    Sub Raise(ByVal target As Object, ByVal onMethod As String, ByVal e As EventArgs)
        target.GetType().GetMethod(onMethod, Hidden Or BindingFlags.Public, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
        Application.DoEvents()
    End Sub

    ''' <summary>Types text into a box and presses Enter, as in a channel control.</summary>
    Sub TypeAndEnter(ByVal box As TextBox, ByVal text As String)
        box.Text = text
        Raise(box, "OnLostFocus", EventArgs.Empty)
        Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>Drags a slider to value, as a user does with the mouse.</summary>
    Sub Slide(ByVal slider As TrackBar, ByVal value As Integer)
        slider.Value = value
        Raise(slider, "OnScroll", EventArgs.Empty)
        Raise(slider, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>Runs action; each message box it shows is read and answered with its first button.</summary>
    Function MessageBoxTexts(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        WhileModal(action, Function(f)
                               If f.GetType().Name <> "MessageBoxForm" Then Return False
                               texts.Add(CStr(f.GetType().GetField("msgbox_text", Hidden).GetValue(f)))
                               DirectCast(f.GetType().GetField("buttons", Hidden).GetValue(f), Button())(0).PerformClick()
                               Return True
                           End Function)
        Return texts
    End Function

    ''' <summary>Runs action, which opens dialog; the dialog is given fileName and confirmed.</summary>
    Sub AnswerFileDialog(ByVal dialog As FileDialog, ByVal fileName As String, ByVal action As Action)
        Dim answered As Boolean = False
        WhileModal(action, Function(f)
                               Dim dialogForm As Form = DirectCast(GetType(FileDialog).GetField("form", Hidden).GetValue(dialog), Form)
                               If answered OrElse f IsNot dialogForm Then Return False
                               DirectCast(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dialog), ComboBox).Text = fileName
                               DirectCast(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dialog), Button).PerformClick()
                               answered = True
                               Return True
                           End Function)
        Assert.True(answered, "the file dialog was not shown")
    End Sub

    Private Sub WhileModal(ByVal action As Action, ByVal answer As Func(Of Form, Boolean))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Visible AndAlso answer(f) Then Exit For
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
    End Sub

    Function TempFile(ByVal extension As String) As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & extension)
    End Function

End Module
