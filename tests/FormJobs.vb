Imports System.IO
Imports System.Threading
Imports DorlaVik.Pribevel

' One test a job of the program, through a shown Form1.
Public Class FormJobs

    <Fact>
    Public Sub Start_ShowsTitleMethodsAndDesignerValues()
        WithForm(Sub(f)
                     ' The expected title matches AppTitleAndVersion: the name, a space, then the
                     ' three-part version.
                     Assert.Equal("DorlaVik " & GetType(Form1).Assembly.GetName().Version.ToString(3), f.Text)
                     Assert.Equal({"EachSlotOneColor", "FirstSlotOnly", "Sinusoidal", "Semi_sinusoidal", "Triangular"}, _
                                  f.cmb_Method.Items.Cast(Of String)())
                     Assert.Equal(0, f.cmb_Method.SelectedIndex)
                     ' ShowForm deleted the INI, so these are the designer's values.
                     Assert.Equal({"-1", "12", "-1", "5", "30"}, {f.txt_FirstInputSlot.Text, f.txt_NumInputSlots.Text, _
                                  f.txt_FirstOutputSlot.Text, f.txt_PollingTime.Text, f.txt_ChangeSpeed.Text})
                     Assert.Equal(1.0, f.Opacity)
                     Assert.True(f.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Sliders_ReachColourBoxAndOutputSlots()
        WithForm(Sub(f)
                     f.txt_FirstOutputSlot.Text = "20"
                     f.TrackBar_Red.Value = 500
                     f.TrackBar_Green.Value = 300
                     f.TrackBar_Blue.Value = 100
                     ' Setting Value from code raises no Scroll event, so OnScroll is called
                     ' directly, after all three sliders are set.
                     Raise(f.TrackBar_Green, "OnScroll", EventArgs.Empty)
                     Assert.True(WaitFor(Function() Outputs(20).SequenceEqual({500.0F, 300.0F, 100.0F})))
                     ' Color.FromArgb takes Int32, so each quotient is rounded: 127.55 gives 128,
                     ' 76.53 gives 77, 25.51 gives 26.
                     Assert.Equal(Color.FromArgb(500 / 3.92, 300 / 3.92, 100 / 3.92), f.Label_Color.BackColor)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Fade_ClosesChangeSpeedOfTheGapEachTick_AndWritesNothingAtMinusOne()
        WithForm(Sub(f)
                     ' With the timer stopped, each Raise of OnTick advances the fade by exactly
                     ' one step.
                     f.Timer1.Stop()
                     Slots.WriteSlot(30, 5)
                     Slots.WriteSlot(20, 7)
                     f.txt_FirstInputSlot.Text = "30"
                     ChooseMethod(f, 1)
                     ' Reads slot 30 (5) directly, so the FirstSlotOnly target becomes
                     ' RgbArray(5).
                     f.PollSlots()
                     Dim target As Single() = RgbOf(f, 5)

                     Raise(f.Timer1, "OnTick", EventArgs.Empty)
                     ' FirstOutputSlot is still -1 here, so the tick writes nothing and slot 20
                     ' keeps 7.
                     Assert.Equal(7.0F, Slots.ReadSlot_NoNan(20))
                     Assert.Equal(CInt(target(0) * 0.3F), f.TrackBar_Red.Value)

                     f.txt_FirstOutputSlot.Text = "20"
                     Dim expected As Single() = target.Select(Function(t) t * 0.3F).ToArray()
                     For tick As Int32 = 2 To 3
                         ' Each tick closes 30% of the remaining gap. For example, with a target
                         ' of 1000 starting from 0, the values are 300, 510, then 657.
                         expected = expected.Select(Function(v, i) v + (target(i) - v) * 0.3F).ToArray()
                         Raise(f.Timer1, "OnTick", EventArgs.Empty)
                         For i As Int32 = 0 To 2
                             ' Compared to 2 decimal places, allowing for Single rounding.
                             Assert.Equal(expected(i), Outputs(20)(i), 2)
                         Next
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub EachSlotOneColor_SlotAbove500GivesItsNotesColour()
        WithForm(Sub(f)
                     For i As Int32 = 40 To 51
                         ' Only slot 45, the sixth input from 40, exceeds 500, so index 5 is
                         ' expected.
                         Slots.WriteSlot(i, If(i = 45, 800, 500))
                     Next
                     ' A ChangeSpeed of 100 reaches the target in one tick, so the outputs equal
                     ' RgbArray exactly.
                     f.txt_ChangeSpeed.Text = "100"
                     f.txt_FirstOutputSlot.Text = "20"
                     f.txt_FirstInputSlot.Text = "40"
                     Assert.True(WaitFor(Function() Outputs(20).SequenceEqual(RgbOf(f, 5))))
                 End Sub)
    End Sub

    <Fact>
    Public Sub FirstSlotOnly_WrapsEveryReadingInto0To127()
        WithForm(Sub(f)
                     Slots.WriteSlot(30, 130)
                     f.txt_ChangeSpeed.Text = "100"
                     f.txt_FirstOutputSlot.Text = "20"
                     f.txt_FirstInputSlot.Text = "30"
                     ChooseMethod(f, 1)
                     ' 130 is expected as 2 (130 - 128), and -1 as 127.
                     Assert.True(WaitFor(Function() Outputs(20).SequenceEqual(RgbOf(f, 2))))
                     Slots.WriteSlot(30, -1)
                     Assert.True(WaitFor(Function() Outputs(20).SequenceEqual(RgbOf(f, 127))))
                 End Sub)
    End Sub

    ' Rates 250, 0 and 125 read from slots 70..72 move the phases to known points at each poll;
    ' choosing each method in the list switches PollSlots to it at once.
    <Fact>
    Public Sub AutoChanges_ChosenInTheList_MoveTheColour()
        WithForm(Sub(f)
                     f.Timer1.Stop()
                     Slots.WriteSlot(70, 250000)
                     Slots.WriteSlot(71, 0)
                     Slots.WriteSlot(72, 125000)
                     f.txt_ChangeSpeed.Text = "100"
                     f.txt_FirstOutputSlot.Text = "20"
                     f.txt_FirstInputSlot.Text = "70"
                     Dim expected As Single()() = {New Single() {1000, 500, 854}, New Single() {0, 0, 1000}, New Single() {500, 0, 750}}
                     For m As Int32 = 0 To 2
                         ' Indexes 2, 3 and 4 are Sinusoidal, Semi_sinusoidal and Triangular in
                         ' the list checked by the first test.
                         ChooseMethod(f, 2 + m)
                         f.PollSlots()
                         Raise(f.Timer1, "OnTick", EventArgs.Empty)
                         Assert.Equal(expected(m), Outputs(20))
                     Next
                     ' A negative rate runs the triangle backward: phase 750 - 1000 wraps to 750.
                     Slots.WriteSlot(70, -1000000)
                     f.PollSlots()
                     Raise(f.Timer1, "OnTick", EventArgs.Empty)
                     Assert.Equal(500.0F, Outputs(20)(0))

                     ' Fixed rates when First input slot is -1, polled by the timer.
                     f.Timer1.Start()
                     f.txt_FirstInputSlot.Text = "-1"
                     ' With -1, the running timer's polls use fixed rates, so red leaves 500.
                     Assert.True(WaitFor(Function() Outputs(20)(0) <> 500))
                 End Sub)
    End Sub

    <Fact>
    Public Sub LoopTime_NewValueAppliesAtOnce()
        WithForm(Sub(f)
                     f.txt_PollingTime.Text = "250"
                     ' Read through reflection from the private timer; the new text takes effect
                     ' without a restart.
                     Assert.Equal(250, CType(Field(f, "_mtimer"), MilliTimer).Interval)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Parameters_SavedWhenAFieldIsLeft_ComeBackAtNextStart()
        WithForm(Sub(f)
                     f.txt_FirstInputSlot.Text = "33"
                     f.txt_ChangeSpeed.Text = "55"
                     ChooseMethod(f, 4)
                     f.Location = New Point(40, 50)
                     ' Raising LostFocus directly runs the save; the location set just before must
                     ' be saved with it.
                     Raise(f.txt_ChangeSpeed, "OnLostFocus", EventArgs.Empty)
                     Assert.Contains("ChangeSpeed=55", File.ReadAllLines(IniFile))
                 End Sub)

        ' keepIni keeps the file, so this form loads what the first one saved.
        Dim g As Form1 = ShowForm(keepIni:=True)
        Try
            Assert.Equal({"33", "55"}, {g.txt_FirstInputSlot.Text, g.txt_ChangeSpeed.Text})
            Assert.Equal(4, g.cmb_Method.SelectedIndex)
            ' Checks that the internal method follows the restored selection, not only the list.
            Assert.Equal(4, CInt(Field(g, "ChangeMethod")))
            Assert.Equal(New Point(40, 50), g.Location)
        Finally
            g.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Window_MovedPartlyOffTheScreen_ComesBackInside()
        WithForm(Sub(f)
                     Dim area As Rectangle = Screen.FromControl(f).WorkingArea
                     ' The form is expected to be pulled back at once, as LimitFormPosition clamps
                     ' x to at most Right - Width and at least Left.
                     f.Location = New Point(area.Right - 50, area.Bottom - 20)
                     Assert.True(area.Contains(f.Bounds))
                     f.Location = New Point(area.Left - 50, area.Top - 20)
                     Assert.True(area.Contains(f.Bounds))
                 End Sub)
    End Sub

    <Fact>
    Public Sub NumericFields_ClampTypedValues_ArrowKeysAndDrag()
        WithForm(Sub(f)
                     f.txt_ChangeSpeed.Text = "500"
                     Assert.Equal(100, f.txt_ChangeSpeed.NumericValueInteger)
                     f.txt_PollingTime.Text = ""
                     ' Empty text reads as MinValue, which is 1 for this field.
                     Assert.Equal(1, f.txt_PollingTime.NumericValueInteger)
                     Raise(f.txt_NumInputSlots, "OnKeyDown", New KeyEventArgs(Keys.Up))
                     ' Up adds ArrowsIncrement to 12; the expected "13" has no decimals.
                     Assert.Equal("13", f.txt_NumInputSlots.Text)
                     Raise(f.txt_NumInputSlots, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 10, 0))
                     ' The mouse moves 10 px up from the press at Y 10, so 13 must become 15.
                     Raise(f.txt_NumInputSlots, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 5, 0, 0))
                     Assert.Equal(15.0, f.txt_NumInputSlots.NumericValue, 6)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Close_SavesAndStopsTheTimer()
        Dim polls As Int32
        Dim f As Form1 = Nothing
        WithForm(Sub(form)
                     f = form
                     f.txt_PollingTime.Text = "1"
                     ' Counts ticks at a 1 ms interval, alongside the form's own handler.
                     AddHandler CType(Field(f, "_mtimer"), MilliTimer).MilliTimerElapsed, Sub() Interlocked.Increment(polls)
                     Assert.True(WaitFor(Function() polls > 20))
                 End Sub)
        ' After the close, the count must stay fixed through a wait and DoEvents, showing the
        ' timer thread ended with the form.
        Dim count As Int32 = polls
        Thread.Sleep(50)
        Application.DoEvents()
        Assert.Equal(count, polls)
        Assert.True(f.IsDisposed)
        ' Closing saved the last polling time.
        Assert.Contains("PollingTime=1", File.ReadAllLines(IniFile))
    End Sub

End Class
