' The forms share the display and the registered ready message, so the tests run one after another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' SplashScreen's start form in this process: start.main with its arguments, the resize after 2 s,
''' the title's pulse, the dictionary's ready message (as dictionary.ReaderAndEvents.vb CloseStartForm sends it)
''' and the rule for closing on a click. Friend and private members are reached by reflection.
''' </summary>
Public Class SplashTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Member(form As start, name As String) As Object
        Return GetType(start).GetProperty(name, Flags).GetValue(form)
    End Function

    Private Shared Sub CallSub(target As Object, type As Type, name As String, ParamArray args() As Object)
        type.GetMethod(name, Flags).Invoke(target, args)
    End Sub

    ''' <summary>A click on the title, as the user makes it: Label.OnClick raises Click.</summary>
    Private Shared Sub ClickTitle(form As start)
        CallSub(Member(form, "ApplicationTitle"), GetType(Control), "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Runs the message loop until the condition holds or the seconds have passed.</summary>
    Private Shared Function PumpUntil(condition As Func(Of Boolean), seconds As Double) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        While Not condition() AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return condition()
    End Function

    ''' <summary>Shows a new start form; closed is set when it closes.</summary>
    Private Shared Function ShowStart(closed As Boolean()) As start
        Dim form As New start
        AddHandler form.FormClosed, Sub() closed(0) = True
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Stops the form's timers, then closes it. start has no Dispose for its components, so its
    ''' timers would otherwise tick on in the tests' message loops after the form is gone (the
    ''' program itself ends when its form closes).
    ''' </summary>
    Private Shared Sub Finish(form As start)
        CType(Member(form, "timMain"), Timer).Stop()
        CType(Member(form, "timMain2"), Timer).Stop()
        form.Close()
    End Sub

    ''' <summary>Runs start.main(args); a timer in the same message loop reads the labels, then closes the form.</summary>
    Private Shared Function RunMain(ParamArray args() As String) As String()
        Dim texts As String() = Nothing
        Dim failure As Exception = Nothing
        Using timer As New Timer With {.Interval = 1}
            AddHandler timer.Tick,
                Sub()
                    timer.Stop()
                    Dim form As start = Application.OpenForms.OfType(Of start)().First()
                    ' A failure is kept for later: thrown in the loop, Mono would show its exception dialog.
                    Try
                        texts = {CType(Member(form, "ApplicationTitle"), Label).Text, CType(Member(form, "Version"), Label).Text}
                    Catch ex As Exception
                        failure = ex
                    End Try
                    Finish(form)
                End Sub
            timer.Start()
            start.main(args)
        End Using
        If failure IsNot Nothing Then Throw failure
        Return texts
    End Function

    <Fact>
    Public Sub MainShowsTitleAndVersionFromItsArgumentsOrTheDefaults()
        Assert.Equal({"Dictionary is loading", "Version 2.3"}, RunMain("Dictionary", "2", "3"))
        Assert.Equal({"... is loading", "Version ."}, RunMain())
        Assert.Empty(Application.OpenForms)
    End Sub

    <Fact>
    Public Sub GrowsToFullSizeAfterTwoSecondsThenPulsesTheTitle()
        Dim closed As Boolean() = {False}
        Dim form As start = ShowStart(closed)
        Try
            Dim title As Label = CType(Member(form, "ApplicationTitle"), Label)
            Dim rtbText As RichTextBox = CType(Member(form, "rtbText"), RichTextBox)
            Dim startColor As Color = title.ForeColor
            ' Other test programs on the display may broadcast the ready message; unchecked, it only hides the box.
            CType(Member(form, "chkCloseIfFinished"), CheckBox).Checked = False
            Assert.True(form.Width < 480 AndAlso form.Height < 220)
            Assert.False(rtbText.Visible)

            Assert.False(PumpUntil(Function() form.Width = 480, 1.5))
            Assert.True(PumpUntil(Function() CType(Member(form, "timMain2"), Timer).Enabled, 5))
            Assert.Equal(New Size(480, 220), form.Size)
            Assert.True(rtbText.Visible)
            Assert.Equal(20.0F, CType(Member(form, "TableLayoutPanel2"), TableLayoutPanel).RowStyles(1).Height)
            Assert.True(PumpUntil(Function() title.ForeColor.ToArgb() <> startColor.ToArgb(), 2))
        Finally
            Finish(form)
        End Try
        Assert.True(closed(0))
    End Sub

    ''' <summary>The title's grey after each of the pulse's ticks, from the given grey.</summary>
    Private Shared Function TitleGreys(grey As Integer, ticks As Integer) As List(Of Integer)
        Dim closed As Boolean() = {False}
        Dim form As start = ShowStart(closed)
        Try
            Dim title As Label = CType(Member(form, "ApplicationTitle"), Label)
            title.ForeColor = Color.FromArgb(grey, grey, grey)
            Dim greys As New List(Of Integer)
            For i As Integer = 1 To ticks
                CallSub(form, GetType(start), "timMain2_Tick", form, EventArgs.Empty)
                greys.Add(title.ForeColor.R)
            Next
            Return greys
        Finally
            Finish(form)
        End Try
    End Function

    <Fact>
    Public Sub TitleGreyStepsByTenUpToAHundredAboveItsStartOrToWhiteAndBack()
        Assert.Equal({60, 70, 80, 90, 100, 110, 120, 130, 140, 150, 140, 130, 120, 110, 100, 90, 80, 70, 60, 50, 60, 70, 80, 90, 100}, TitleGreys(50, 25))
        Assert.Equal({210, 220, 230, 240, 250, 255, 245, 235, 225, 215, 205, 195, 205}, TitleGreys(200, 13))
    End Sub

    <Fact>
    Public Sub ReadyMessageBroadcastByTheDictionaryClosesTheSplash()
        Dim closed As Boolean() = {False}
        Dim form As start = ShowStart(closed)
        Try
            ' As dictionary.ReaderAndEvents.vb CloseStartForm sends it from the same program folder.
            Dim messageName As String = Path.GetDirectoryName(Application.ExecutablePath).Replace("\", "_")
            Dim recipients As Integer = 8
            Assert.Equal(1, APICallsClass.BroadcastSystemMessage(18, recipients, APICallsClass.RegisterWindowMessage(messageName), 0, 0))
            Assert.True(PumpUntil(Function() closed(0), 5))
        Finally
            Finish(form)
        End Try
    End Sub

    <Fact>
    Public Sub ClickClosesOnlyAfterTheReadyMessageOrFortySecondsOfPulsing()
        Dim messageName As String = Path.GetDirectoryName(Application.ExecutablePath).Replace("\", "_")
        Dim ready As Message = Message.Create(IntPtr.Zero, start.RegisterWindowMessage(messageName), IntPtr.Zero, IntPtr.Zero)

        ' Before either a click only shows the close box; 200 ticks of 200 ms are not yet over 40 s.
        Dim closed As Boolean() = {False}
        Dim form As start = ShowStart(closed)
        Try
            CallSub(form, GetType(start), "OnChangeSizeDone")
            ClickTitle(form)
            Assert.True(form.ControlBox)
            For i As Integer = 1 To 200
                CallSub(form, GetType(start), "timMain2_Tick", form, EventArgs.Empty)
            Next
            ClickTitle(form)
            Assert.False(closed(0))
            CallSub(form, GetType(start), "timMain2_Tick", form, EventArgs.Empty)
            ClickTitle(form)
            Assert.True(closed(0))
        Finally
            Finish(form)
        End Try

        ' With the box unchecked the ready message only hides the box; the next click closes.
        closed(0) = False
        form = ShowStart(closed)
        Try
            CType(Member(form, "chkCloseIfFinished"), CheckBox).Checked = False
            CallSub(form, GetType(start), "WndProc", ready)
            Assert.False(closed(0))
            Assert.False(CType(Member(form, "chkCloseIfFinished"), CheckBox).Visible)
            ClickTitle(form)
            Assert.True(closed(0))
        Finally
            Finish(form)
        End Try
    End Sub

End Class
