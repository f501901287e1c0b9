' Drives a smoothly changing RGB colour, on a 0 to 1000 scale per channel, from Pribevel input
' slots and writes it to three output slots. A MilliTimer ticks at the polling interval and
' marshals each tick onto the UI thread to run PollSlots. PollSlots sets the target NewColor from
' slot readings, a 128-entry palette or an automatic waveform, depending on the chosen method. A
' separate 10 ms Timer1 moves the current colour r, g, b a fraction of the way toward that target
' on each tick, then pushes it to the output slots, a preview label and the trackbars. The shared
' EventsAreEnabled flag gates the handlers while the form loads, closes or updates its own
' controls.
Imports System.IO
Imports System.Threading

Public Class Form1

#Region "Data"
    ''' <summary>
    ''' Mirrors the combo's selected index; PollSlots and AutoChanger branch on it.
    ''' </summary>
    Private ChangeMethod As ChangeMethods
    Private Enum ChangeMethods
        EachSlotOneColor
        FirstSlotOnly
        Sinusoidal
        Semi_sinusoidal
        Triangular
    End Enum
    ''' <summary>
    ''' 128 palette entries, indexed 0..127, each channel on the 0..1000 scale.
    ''' </summary>
    Private RgbArray(127) As Color1000
    Public Structure Color1000
        Public r As Int32
        Public g As Int32
        Public b As Int32
    End Structure

    ''' <summary>
    ''' Keys are the note numbers currently held, and the stored value is always 0; a press is
    ''' ignored while its key is present, so a held slot sets the colour only once.
    ''' </summary>
    Private PlayingNotes As New Hashtable
    ''' <summary>
    ''' Target colour written by the polling and trackbar code; Timer1_Tick moves r, g, b toward it.
    ''' </summary>
    Private NewColor As Color1000
    ''' <summary>
    ''' Current output colour, kept as Singles so fractional steps accumulate from tick to tick.
    ''' </summary>
    Private r!, g!, b!
#End Region

#Region "Form events (needed for emulator also)"
    ' ====================================================================================
    '   FORM - LOAD
    ' ====================================================================================
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Avoid recursive events while creating the form
        EventsAreEnabled = False

        ' Read window title from the project properties/Application/Assembly
        Me.Text = AppTitleAndVersion("DorlaVik")

        ' Init comboboxes
        Combo_InitFromEnum(cmb_Method, GetType(ChangeMethods))
        cmb_Method.SelectedIndex = 0

        InitRgbArray()

        ' Load parameters from ini file
        Load_INI()

        ' Runs after Load_INI so ChangeMethod follows the combo selection as it stands after
        ' loading, before either timer starts.
        SetChangeMethod()

        ' The polling timer is created only after the palette and method are set, since each of
        ' its ticks calls PollSlots.
        mtimer = New MilliTimer(100)
        mtimer.Interval = txt_PollingTime.NumericValueInteger
        mtimer.Start()

        ' Fixed 10 ms output tick, independent of the polling interval.
        Timer1.Interval = 10
        Timer1.Start()


        ' Enable events now when the form is ready
        EventsAreEnabled = True

        ' Make sure the form will be drawn correctly
        Me.Refresh()

        ' application is ready, make it visible
        Me.Opacity = 1

    End Sub


    ' ====================================================================================
    '   FORM - CLOSING
    ' ====================================================================================
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disable form events
        EventsAreEnabled = False

        ' Save parameters in the ini file
        Save_INI()

        If mtimer IsNot Nothing Then
            mtimer.Stop()
        End If


    End Sub

    ' ====================================================================================
    '   FORM - POSITION CHANGED
    ' ====================================================================================
    Private Sub Form_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        If Not EventsAreEnabled Then Exit Sub
        LimitFormPosition(Me)
    End Sub

    ' ======================================================================================
    '   TIMER - UPDATE THE POLLING INTERVAL
    ' ======================================================================================
    Private Sub txt_PollingTime_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_PollingTime.TextChanged
        If Not EventsAreEnabled Then Exit Sub
        mtimer.Interval = txt_PollingTime.NumericValueInteger
    End Sub

#End Region


#Region "Timer (thread, multi-thread, and not multi-thread)"
    ' ======================================================================================
    '   TIMER ELAPSED (run in a separate thread)
    ' ======================================================================================
    Private WithEvents mtimer As MilliTimer
    Private Sub MilliTimerElapsed_ThreadSafe() Handles mtimer.MilliTimerElapsed
        ' Invoke blocks the timer thread until MilliTimerElapsed has run on the UI thread, so the
        ' controls and the shared colour fields are only touched there.
        Me.Invoke(New Action(Of Integer)(AddressOf MilliTimerElapsed), 0)
    End Sub
    Private Sub MilliTimerElapsed(ByVal n As Integer)

        ' Init input slots and manage pins
        PollSlots()

    End Sub

    ''' <summary>
    ''' Adds the interval on each call; after a second's worth the title shows the current
    ''' millisecond, e.g. with interval 100 that is every tenth call.
    ''' </summary>
    Private Sub TestTime()
        Static MilliCount As Double = 0

        MilliCount += mtimer.Interval

        If MilliCount >= 1000 Then
            MilliCount = 0
            Me.Text = DateTime.Now.Millisecond.ToString
        End If

    End Sub

#End Region


#Region "Processing"
    Friend Sub PollSlots()
        Select Case ChangeMethod

            ' -----------------------------------------------------------------------
            '   EACH SLOT AS A NOTE
            ' -----------------------------------------------------------------------
            Case ChangeMethods.EachSlotOneColor
                Dim idx As Int32 = txt_FirstInputSlot.NumericValueInteger

                ' Init input slots and manage pins
                If idx >= 0 Then

                    Dim cnt As Int32

                    ' Reads NumInputSlots consecutive slots; the note number is the position cnt,
                    ' not the slot number, so slot FirstInputSlot+3 presses note 3.
                    For cnt = 0 To txt_NumInputSlots.NumericValueInteger - 1
                        Dim num! = Pribevel.Slots.ReadSlot_NoNan(idx)
                        idx += 1

                        ' A reading of 600 presses and 500 releases. Only a new press changes the
                        ' target; a release leaves the last colour in place.
                        If num > 500 Then
                            PlayingNotes_Press(cnt)
                        Else
                            PlayingNotes_Release(cnt)
                        End If
                    Next
                End If

                ' -----------------------------------------------------------------------
                '  ONE SLOT ONLY
                ' -----------------------------------------------------------------------
            Case ChangeMethods.FirstSlotOnly
                Dim idx As Int32 = txt_FirstInputSlot.NumericValueInteger
                If idx >= 0 Then
                    Dim value As Int32 = Pribevel.Slots.ReadSlot_NoNan(idx)
                    ' Wraps a reading into 0..127, e.g. 130 gives 2 and -1 gives 127.
                    value = ((value Mod 128) + 128) Mod 128

                    ' Sets the target on every poll, so in this mode a trackbar change lasts only
                    ' until the next poll.
                    SetNewColor(RgbArray(value).r, RgbArray(value).g, RgbArray(value).b)
                End If
        ' -----------------------------------------------------------------------
        '  AUTO CHANGES
        ' -----------------------------------------------------------------------
            Case ChangeMethods.Sinusoidal, ChangeMethods.Semi_sinusoidal, ChangeMethods.Triangular
                AutoChanger()
        End Select
    End Sub

#End Region

#Region "Rgb predefined values"

    ''' <summary>
    ''' Cycles through 12 colours, so entries i and i+12 match (0, 12, 24 are all red).
    ''' </summary>
    Private Sub InitRgbArray()
        For i As Int32 = 0 To 127
            Dim c As Color

            Select Case i Mod 12
                Case 0 : c = Color.Red
                Case 1 : c = Color.RoyalBlue
                Case 2 : c = Color.Yellow
                Case 3 : c = Color.Fuchsia
                Case 4 : c = Color.DarkSeaGreen
                Case 5 : c = Color.Salmon
                Case 6 : c = Color.CadetBlue
                Case 7 : c = Color.Orange
                Case 8 : c = Color.PaleVioletRed
                Case 9 : c = Color.LimeGreen
                Case 10 : c = Color.Purple
                Case 11 : c = Color.CornflowerBlue
            End Select

            ' Scales each 0..255 byte toward 0..1000: 255 gives 997.05, stored as 997; 128 gives
            ' 500.48, stored as 500.
            RgbArray(i).r = c.R * 3.91
            RgbArray(i).g = c.G * 3.91
            RgbArray(i).b = c.B * 3.91

        Next
    End Sub

    ''' <summary>
    ''' Inverse of the palette scaling: 1000 / 3.92 is 255.1, converted to 255, and 500 gives
    ''' 127.55, converted to 128.
    ''' </summary>
    Private Function ColorFromArgb1000(ByVal r!, ByVal g!, ByVal b!) As Color
        Return Color.FromArgb(r / 3.92, g / 3.92, b / 3.92)
    End Function

#End Region

#Region "Playing notes"
    ''' <summary>
    ''' Removes every key 0..127; PlayingNotes_Release ignores keys that are absent.
    ''' </summary>
    Private Sub PlayingNotes_ReleaseAllNotes()
        For i As Int32 = 0 To 127
            PlayingNotes_Release(i)
        Next
    End Sub

    Private Sub PlayingNotes_Release(ByVal n As Int32)
        If PlayingNotes.Contains(n) Then
            PlayingNotes.Remove(n)
        End If
    End Sub
    ''' <summary>
    ''' Only a first press adds the key and sets the target to palette entry n.
    ''' </summary>
    Private Sub PlayingNotes_Press(ByVal n As Int32)
        If PlayingNotes.Contains(n) Then Exit Sub

        PlayingNotes.Add(n, 0)
        SetNewColor(RgbArray(n).r, RgbArray(n).g, RgbArray(n).b)
    End Sub

#End Region

#Region "Control mode events"
    Private Sub PribevelArmParams_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txt_FirstInputSlot.LostFocus, _
            txt_NumInputSlots.LostFocus, _
            txt_PollingTime.LostFocus, _
            txt_FirstOutputSlot.LostFocus, _
            txt_ChangeSpeed.LostFocus, _
            cmb_Method.LostFocus

        ' Leaving any of these inputs saves all parameters to the ini file.
        If Not EventsAreEnabled Then Exit Sub
        Save_INI()
    End Sub

    ' ---------------------------------------------------------------------
    '   COMBO DROP-DOWN EXPAND
    ' ---------------------------------------------------------------------
    Private Sub Combo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmb_Method.DropDown
        ' Taller items while the list is open, restored to 12 when it closes.
        CType(sender, System.Windows.Forms.ComboBox).ItemHeight = 16
    End Sub

    ' ---------------------------------------------------------------------
    '   COMBO DROP-DOWN COLLAPSE
    ' ---------------------------------------------------------------------
    Private Sub Combo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmb_Method.DropDownClosed
        CType(sender, System.Windows.Forms.ComboBox).ItemHeight = 12
    End Sub

    ' ---------------------------------------------------------------------
    '   COMBO CHANGES
    ' ---------------------------------------------------------------------
    Private Sub Combo_Methods_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs _
            ) Handles cmb_Method.SelectionChangeCommitted
        If Not EventsAreEnabled Then Exit Sub

        SetChangeMethod()
    End Sub

    Private Sub SetChangeMethod()
        ' SelectedIndex is converted straight to the enum, so combo position i is taken as the ith
        ' declared member: 0 is EachSlotOneColor through 4 Triangular.
        ChangeMethod = cmb_Method.SelectedIndex
    End Sub

    Private Sub TrackBar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_Red.LostFocus, TrackBar_Green.LostFocus, TrackBar_Blue.LostFocus

    End Sub

    Private Sub TrackBar_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_Red.Scroll, TrackBar_Green.Scroll, TrackBar_Blue.Scroll
        If Not EventsAreEnabled Then Exit Sub

        ' Sets both target and current colour, so the output jumps to the trackbar position
        ' instead of easing toward it.
        SetNewColor(TrackBar_Red.Value, TrackBar_Green.Value, TrackBar_Blue.Value)
        r = TrackBar_Red.Value
        g = TrackBar_Green.Value
        b = TrackBar_Blue.Value

    End Sub

    Private Sub SetNewColor(ByVal r As Int32, ByVal g As Int32, ByVal b As Int32)
        NewColor.r = r
        NewColor.g = g
        NewColor.b = b
    End Sub


#End Region

#Region "Send color to arduino"
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' f is the fraction of the remaining gap closed per tick: ChangeSpeed 10 gives 0.1, so
        ' going from 0 toward 1000 a channel reads 100, then 190, then 271; ChangeSpeed 100
        ' reaches the target at once.
        Dim f! = txt_ChangeSpeed.NumericValue / 100

        r += (NewColor.r - r) * f
        g += (NewColor.g - g) * f
        b += (NewColor.b - b) * f

        SendColorToOutput()
    End Sub

    Private Sub SendColorToOutput()

        Dim c As Color = ColorFromArgb1000(r, g, b)
        Label_Color.BackColor = c


        ' Three consecutive output slots carry red, green and blue; a negative first slot skips
        ' output.
        Dim idx As Int32 = txt_FirstOutputSlot.NumericValueInteger
        If idx >= 0 Then
            Pribevel.Slots.WriteSlot(idx + 0, r)
            Pribevel.Slots.WriteSlot(idx + 1, g)
            Pribevel.Slots.WriteSlot(idx + 2, b)
        End If

        ' Disable events while updating data entry
        EventsAreEnabled = False
        ' The flag is cleared around these assignments so that handlers gated by EventsAreEnabled,
        ' such as TrackBar_Scroll, do not treat them as user input.
        TrackBar_Red.Value = r
        TrackBar_Green.Value = g
        TrackBar_Blue.Value = b

        ' Enable events
        EventsAreEnabled = True
    End Sub

    Private Sub AutoChanger()
        ' Static phases persist across polls, one per channel, each kept in 0..1000.
        Static rd!, gd!, bd!

        Dim idx As Int32 = txt_FirstInputSlot.NumericValueInteger

        Dim vela!, velb!, velc!       ' velocity
        ' With a first input slot set, three consecutive slots give the phase steps per poll in
        ' thousandths, so a reading of 1000 means a step of 1; otherwise the fixed unequal steps
        ' make the channels drift apart.
        If idx > -1 Then
            vela = Pribevel.Slots.ReadSlot_NoNan(idx) / 1000
            velb = Pribevel.Slots.ReadSlot_NoNan(idx + 1) / 1000
            velc = Pribevel.Slots.ReadSlot_NoNan(idx + 2) / 1000
        Else
            vela = 1
            velb = 1.3
            velc = 1.7
        End If


        ' Increment angle. Each phase runs from 0 to 1000 for one full cycle.
        rd = ((rd + vela) Mod 1000 + 1000) Mod 1000
        ' The double Mod wraps both ways: 999.5 + 1 gives 0.5, and 0.2 - 1 gives 999.2.
        gd = ((gd + velb) Mod 1000 + 1000) Mod 1000
        bd = ((bd + velc) Mod 1000 + 1000) Mod 1000

        Select Case ChangeMethod

            Case ChangeMethods.Sinusoidal
                ' 0.0062831854 is 2π/1000, so phase 250 gives sin = 1 and phase 1000 completes the
                ' cycle.
                SetNewColor_Sinusoidal(Math.Sin(rd * 0.0062831854!), _
                                       Math.Sin(gd * 0.0062831854!), _
                                       Math.Sin(bd * 0.0062831854!))


            Case ChangeMethods.Semi_sinusoidal
                SetNewColor_SemiSinusoidal(Math.Sin(rd * 0.0062831854!), _
                                           Math.Sin(gd * 0.0062831854!), _
                                           Math.Sin(bd * 0.0062831854!))

            Case ChangeMethods.Triangular
                SetNewColor_Triangular(rd, gd, bd)

        End Select
    End Sub

    ''' <summary>
    ''' Maps sine -1..1 onto 0..1000: phase 0 gives 500, 250 gives 1000 and 750 gives 0.
    ''' </summary>
    Private Sub SetNewColor_Sinusoidal(ByVal r#, ByVal g#, ByVal b#)
        NewColor.r = r * 500 + 500
        NewColor.g = g * 500 + 500
        NewColor.b = b * 500 + 500
    End Sub

    ''' <summary>
    ''' The absolute sine gives two humps per cycle, each 0..1000, with zeros at phase 0 and 500.
    ''' </summary>
    Private Sub SetNewColor_SemiSinusoidal(ByVal r#, ByVal g#, ByVal b#)
        NewColor.r = Math.Abs(r) * 1000
        NewColor.g = Math.Abs(g) * 1000
        NewColor.b = Math.Abs(b) * 1000
    End Sub

    ''' <summary>
    ''' Folds phases above 500 back and doubles the result: 250 gives 500, 500 gives 1000, 750 folds
    ''' to 250 and gives 500.
    ''' </summary>
    Private Sub SetNewColor_Triangular(ByVal r#, ByVal g#, ByVal b#)
        If r >= 500 Then r = 1000 - r
        If g >= 500 Then g = 1000 - g
        If b >= 500 Then b = 1000 - b

        NewColor.r = r * 2
        NewColor.g = g * 2
        NewColor.b = b * 2
    End Sub
#End Region

End Class
