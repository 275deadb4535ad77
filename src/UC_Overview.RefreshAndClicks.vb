' Keeps a four-input, four-channel overview panel in step with the shared model arrays and routes
' clicks on it to edit popups. Every click goes through SetInCh, which updates the global
' selection from the control's name. GetGlobals parses the name by substring ("In1".."In4",
' "Ch1".."Ch4"), and only a real change of selection reopens the visible popups and redraws the
' curves. My_Refresh_Overview copies the model back onto all four columns of controls. It raises
' DoNotHandle_Steuerelemente while it writes and clears RefreshOverview beforehand.
' CheckBox_CheckedChanged does the opposite, writing a clicked on/off box back into the model.
Imports System.Windows.Forms.CheckBox
Imports LANREVIO.MyHIDModule
Imports LANREVIO.Class_RENBELIX_GeneralParameter
Imports LANREVIO.Class_Parametric
Imports LANREVIO.Form_Button_ComboBox
Imports System.IO.Ports

Partial Public Class UC_Overview
    Inherits UserControl

    ''' <summary>
    ''' Writes one channel's gain and mute state onto its gain button; GainValue is divided by 10
    ''' before formatting, so a stored 35 is passed to FormatGain as 3.5.
    ''' </summary>
    Private Sub Set_Gain(MyButton As MyButton, Channel As Class_Channel)

        ' Zero skips the formatter and shows a literal "0 dB".
        If Channel.GainValue <> 0 Then
            MyButton.MyText = PU_Gain.FormatGain(Channel.GainValue / 10)
        Else
            MyButton.MyText = "0 dB"
        End If
        ' A muted channel greys out its gain button; unmuting re-enables it here, since
        ' EnableChannel never re-enables this button.
        MyButton.MyEnabled = Not Channel.MuteValue

        MyButton.BackColor = System.Drawing.Color.DarkGray ' Farbe des Muteicon-Buttons auf darkgray zurückbauen; sie hat eine andere Farbe als die anderen Buttons

    End Sub
    ''' <summary>
    ''' Chooses the routing label: when the input-routing flag on Main is set, the text shows only
    ''' the menu mode ("MR" or "R"); otherwise it comes from RoutingText_MonoInput for the channel's
    ''' RoutingValue.
    ''' </summary>
    Private Sub Set_Routing(MyButton As MyButton, Channel As Class_Channel)
        If Main.NewFunctionForTeldaRio_InputRouting Then
            If Main.Menu_Multiple_Input_Routing.Checked Then
                MyButton.MyText = "MR"
            Else
                MyButton.MyText = "R"
            End If
        Else
            MyButton.MyText = RoutingText_MonoInput(Channel.RoutingValue)
        End If
        MyButton.ForeColor = Color.White
        MyButton.BackColor = Color.DarkGray ' Farbe des Muteicon-Buttons auf darkgray zurückbauen; sie hat eine andere Farbe als die anderen Buttons

    End Sub

    ''' <summary>
    ''' Rewrites every overview control from the model arrays for inputs and channels 1 to 4.
    ''' With_Refresh adds an immediate repaint.
    ''' </summary>
    Public Sub My_Refresh_Overview(ByVal With_Refresh As Boolean)
        ' Werte bei Bedarf aktualisieren
        '=============

        Main.UC_Overview1.RefreshOverview = False ' Ruft via Function Set_InOrCh_CheckBox(sender As Object) und Set_OnOff_Text Refresh_Overview auf

        ' Stays True while all controls are rewritten and is cleared only after the open popups
        ' have been refreshed.
        DoNotHandle_Steuerelemente = True

        Set_OnOff_Text_And_Check(Main.UC_Overview1.CB_Mono12, Preset(0).Mono12)
        Set_OnOff_Text_And_Check(Main.UC_Overview1.CB_Mono34, Preset(0).Mono34)

        'MonoInputMode Refresh
        For LocalChNr = 1 To 4
            ' Slot 6 of A_FilterAndEQ is the low-pass filter and slot 7 the high-pass filter, here
            ' and throughout the file.
            Set_OnOff_Text_And_Check(In_EQOnOff(LocalChNr), ArrayInputEQ(LocalChNr).EQOnOffChecked)
            Set_OnOff_Text_And_Check(In_DelayOnOff(LocalChNr), ArrayInputDelay(LocalChNr).DelayOnOffChecked)


            ' The mute box shows MuteValue directly, so a checked box means the channel is muted.
            Set_OnOff_Text_And_Check(Ch_MuteOnOff(LocalChNr), ArrayChannel(LocalChNr).MuteValue)
            Set_OnOff_Text_And_Check(Ch_EQOnOff(LocalChNr), ArrayFilterEQ(LocalChNr).EQOnOffChecked)
            Set_OnOff_Text_And_Check(Ch_LPFOnOff(LocalChNr), ArrayFilterEQ(LocalChNr).A_FilterAndEQ(6).EQOnOffChecked)
            Set_OnOff_Text_And_Check(Ch_HPFOnOff(LocalChNr), ArrayFilterEQ(LocalChNr).A_FilterAndEQ(7).EQOnOffChecked)
            Set_OnOff_Text_And_Check(Ch_LimitOnOff(LocalChNr), ArrayLimiter(LocalChNr).LimiterOnOffChecked)
            Set_OnOff_Text_And_Check(Ch_DelayOnOff(LocalChNr), ArrayChannelDelay(LocalChNr).DelayOnOffChecked)

            'Text
            'Inputs
            SetDelayText(In_DelayMs(LocalChNr), ArrayInputDelay(LocalChNr))
            ' EQ button colours follow the matching EQ on/off flag.
            SetMyButtonColors(In_EQ(LocalChNr), ArrayInputEQ(LocalChNr).EQOnOffChecked)


            'Channels
            Set_Gain(Ch_GainDB(LocalChNr), ArrayChannel(LocalChNr))
            Set_Routing(Ch_Routing(LocalChNr), ArrayChannel(LocalChNr))
            Set_FilterNameAndFc_Text(Ch_LPF(LocalChNr), ArrayFilterEQ(LocalChNr).A_FilterAndEQ(6))
            Set_FilterNameAndFc_Text(Ch_HPF(LocalChNr), ArrayFilterEQ(LocalChNr).A_FilterAndEQ(7))
            Set_LimiterThresh_Text(Ch_Limit(LocalChNr), ArrayLimiter(LocalChNr))
            SetDelayText(Ch_DelayMs(LocalChNr), ArrayChannelDelay(LocalChNr))


            SetMyButtonColors(Ch_EQ(LocalChNr), ArrayFilterEQ(LocalChNr).EQOnOffChecked)
            ' Must run after Set_Gain: for a muted channel it disables the same gain button again,
            ' together with the other value buttons.
            EnableChannel(LocalChNr, Not ArrayChannel(LocalChNr).MuteValue)
        Next LocalChNr

        ' Open popups are refreshed before the suppression flag drops, so they pick up the new
        ' model values too.
        Refresh_Elements()
        DoNotHandle_Steuerelemente = False

        ' One-shot request: the flag is cleared before the routing drawing is invalidated, so one
        ' request causes one redraw.
        If OnDrawRouting Then
            OnDrawRouting = False
            Overview_Routing_Invalidate()
        End If

        ' Control.Refresh repaints at once instead of waiting for the next paint message.
        If With_Refresh Then Me.Refresh()
    End Sub


    ''' <summary>
    ''' Shared click handler for all value buttons, with one popup per kind of element.
    ''' </summary>
    Private Sub Elements_Click(sender As Object, e As EventArgs) Handles _
        B_In1_EQ.Click, B_In2_EQ.Click, B_In3_EQ.Click, B_In4_EQ.Click, _
        B_In1_Delay.Click, B_In2_Delay.Click, B_In3_Delay.Click, B_In4_Delay.Click, _
        B_Ch1_EQ.Click, B_Ch2_EQ.Click, B_Ch3_EQ.Click, B_Ch4_EQ.Click, _
        B_Ch1_LPF.Click, B_Ch2_LPF.Click, B_Ch3_LPF.Click, B_Ch4_LPF.Click, _
        B_Ch1_HPF.Click, B_Ch2_HPF.Click, B_Ch3_HPF.Click, B_Ch4_HPF.Click, _
        B_Ch1_Limiter.Click, B_Ch2_Limiter.Click, B_Ch3_Limiter.Click, B_Ch4_Limiter.Click, _
        B_Ch1_Delay.Click, B_Ch2_Delay.Click, B_Ch3_Delay.Click, B_Ch4_Delay.Click, _
        B_Ch1_GainDB.Click, B_Ch2_GainDB.Click, B_Ch3_GainDB.Click, B_Ch4_GainDB.Click, _
        MB_Ch1_Routing.Click, MB_Ch2_Routing.Click, MB_Ch3_Routing.Click, MB_Ch4_Routing.Click

        ' Selects the clicked button's input or channel first (e.g. "B_Ch3_LPF" selects channel
        ' 3), so the popup opens with the globals already pointing at it.
        If TypeOf sender Is MyButton Then
            SetInCh(CType(sender, MyButton).Name)
        End If

        '========================================
        ' Input Page
        '========================================

        If sender Is B_In1_EQ Then
            ' Each branch passes the model object of its own column, so the popup edits that
            ' object directly.
            PU_InEQ.Open(ArrayInputEQ(1), False)
        ElseIf sender Is B_In2_EQ Then
            PU_InEQ.Open(ArrayInputEQ(2), False)
        ElseIf sender Is B_In3_EQ Then
            PU_InEQ.Open(ArrayInputEQ(3), False)
        ElseIf sender Is B_In4_EQ Then
            PU_InEQ.Open(ArrayInputEQ(4), False)
        ElseIf sender Is B_In1_Delay Then
            PU_Delay_In.Open(ArrayInputDelay(1), UC_Delay.eInputOrChannel.eInput)
        ElseIf sender Is B_In2_Delay Then
            PU_Delay_In.Open(ArrayInputDelay(2), UC_Delay.eInputOrChannel.eInput)
        ElseIf sender Is B_In3_Delay Then
            PU_Delay_In.Open(ArrayInputDelay(3), UC_Delay.eInputOrChannel.eInput)
        ElseIf sender Is B_In4_Delay Then
            PU_Delay_In.Open(ArrayInputDelay(4), UC_Delay.eInputOrChannel.eInput)

            '========================================
            ' Channel Page
            '========================================

        ElseIf sender Is B_Ch1_EQ Then
            PU_ChEQ.Open(ArrayFilterEQ(1), False)
        ElseIf sender Is B_Ch2_EQ Then
            PU_ChEQ.Open(ArrayFilterEQ(2), False)
        ElseIf sender Is B_Ch3_EQ Then
            PU_ChEQ.Open(ArrayFilterEQ(3), False)
        ElseIf sender Is B_Ch4_EQ Then
            PU_ChEQ.Open(ArrayFilterEQ(4), False)
        ElseIf sender Is B_Ch1_LPF Then
            ' The low-pass popup gets True and the high-pass popup False as second argument; both
            ' then call Handle_XOver_Marker with the sender.
            PU_Filter_LPF.Open(ArrayFilterEQ(1).A_FilterAndEQ(6), True)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch2_LPF Then
            PU_Filter_LPF.Open(ArrayFilterEQ(2).A_FilterAndEQ(6), True)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch3_LPF Then
            PU_Filter_LPF.Open(ArrayFilterEQ(3).A_FilterAndEQ(6), True)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch4_LPF Then
            PU_Filter_LPF.Open(ArrayFilterEQ(4).A_FilterAndEQ(6), True)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch1_HPF Then
            PU_Filter_HPF.Open(ArrayFilterEQ(1).A_FilterAndEQ(7), False)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch2_HPF Then
            PU_Filter_HPF.Open(ArrayFilterEQ(2).A_FilterAndEQ(7), False)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch3_HPF Then
            PU_Filter_HPF.Open(ArrayFilterEQ(3).A_FilterAndEQ(7), False)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch4_HPF Then
            PU_Filter_HPF.Open(ArrayFilterEQ(4).A_FilterAndEQ(7), False)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch1_Limiter Then
            ' The limiter popup also receives the clicked button itself.
            PU_Limiter.Open(ArrayLimiter(1), B_Ch1_Limiter)
        ElseIf sender Is B_Ch2_Limiter Then
            PU_Limiter.Open(ArrayLimiter(2), B_Ch2_Limiter)
        ElseIf sender Is B_Ch3_Limiter Then
            PU_Limiter.Open(ArrayLimiter(3), B_Ch3_Limiter)
        ElseIf sender Is B_Ch4_Limiter Then
            PU_Limiter.Open(ArrayLimiter(4), B_Ch4_Limiter)
        ElseIf sender Is B_Ch1_Delay Then
            PU_Delay_Ch.Open(ArrayChannelDelay(1), UC_Delay.eInputOrChannel.eChannel)
        ElseIf sender Is B_Ch2_Delay Then
            PU_Delay_Ch.Open(ArrayChannelDelay(2), UC_Delay.eInputOrChannel.eChannel)
        ElseIf sender Is B_Ch3_Delay Then
            PU_Delay_Ch.Open(ArrayChannelDelay(3), UC_Delay.eInputOrChannel.eChannel)
        ElseIf sender Is B_Ch4_Delay Then
            PU_Delay_Ch.Open(ArrayChannelDelay(4), UC_Delay.eInputOrChannel.eChannel)
        ElseIf sender Is B_Ch1_GainDB Then
            PU_Gain.Open(ArrayChannel(1))
        ElseIf sender Is B_Ch2_GainDB Then
            PU_Gain.Open(ArrayChannel(2))
        ElseIf sender Is B_Ch3_GainDB Then
            PU_Gain.Open(ArrayChannel(3))
        ElseIf sender Is B_Ch4_GainDB Then
            PU_Gain.Open(ArrayChannel(4))
        ElseIf sender Is MB_Ch1_Routing Then
            ' Every routing popup is opened with 0 as second argument.
            PU_Routing.Open(ArrayChannel(1), 0)
        ElseIf sender Is MB_Ch2_Routing Then
            PU_Routing.Open(ArrayChannel(2), 0)
        ElseIf sender Is MB_Ch3_Routing Then
            PU_Routing.Open(ArrayChannel(3), 0)
        ElseIf sender Is MB_Ch4_Routing Then
            PU_Routing.Open(ArrayChannel(4), 0)
        End If

    End Sub
    ''' <summary>
    ''' Sets the look and usability of one channel's controls: state True means unmuted. The checked
    ''' colour of the five on/off boxes is OliveDrab when enabled and WhiteSmoke when disabled.
    ''' </summary>
    Private Sub EnableChannel(ChNr As Byte, state As Boolean)

        Dim Checked_Backcolor As Color
        If state Then
            Checked_Backcolor = Color.OliveDrab
        Else
            Checked_Backcolor = Color.WhiteSmoke
        End If


        Ch_EQOnOff(ChNr).FlatAppearance.CheckedBackColor = Checked_Backcolor
        Ch_LPFOnOff(ChNr).FlatAppearance.CheckedBackColor = Checked_Backcolor
        Ch_HPFOnOff(ChNr).FlatAppearance.CheckedBackColor = Checked_Backcolor
        Ch_LimitOnOff(ChNr).FlatAppearance.CheckedBackColor = Checked_Backcolor
        Ch_DelayOnOff(ChNr).FlatAppearance.CheckedBackColor = Checked_Backcolor

        ' The on/off boxes follow state in both directions.
        Ch_EQOnOff(ChNr).MyEnabled = state
        Ch_LPFOnOff(ChNr).MyEnabled = state
        Ch_HPFOnOff(ChNr).MyEnabled = state
        Ch_LimitOnOff(ChNr).MyEnabled = state
        Ch_DelayOnOff(ChNr).MyEnabled = state

        'MuteOnOff
        If Not state Then
            Ch_GainDB(ChNr).MyEnabled = state
            Ch_LPF(ChNr).MyEnabled = state
            Ch_HPF(ChNr).MyEnabled = state
            Ch_EQ(ChNr).MyEnabled = state
            Ch_Limit(ChNr).MyEnabled = state
            Ch_DelayMs(ChNr).MyEnabled = state
        End If

    End Sub
    ''' <summary>
    ''' Handles clicks on every on/off box and the two mono boxes. The element is found by
    ''' substrings of the box name, and the model receives the inverse of the box's current Checked
    ''' value.
    ''' </summary>
    Public Sub CheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles _
        CB_Ch1_EQOnOff.Click, CB_Ch1_LimiterOnOff.Click, CB_Ch1_MuteOnOff.Click, _
        CB_In1_EQOnOff.Click, CB_In4_EQOnOff.Click, CB_In3_EQOnOff.Click, CB_In2_EQOnOff.Click, _
        CB_Ch2_MuteOnOff.Click, CB_Ch3_MuteOnOff.Click, CB_Ch4_MuteOnOff.Click, _
        CB_Ch1_DelayOnOff.Click, CB_In1_DelayOnOff.Click, CB_In2_DelayOnOff.Click, CB_In3_DelayOnOff.Click, CB_In4_DelayOnOff.Click, _
        CB_Ch2_EQOnOff.Click, CB_Ch2_LimiterOnOff.Click, CB_Ch2_DelayOnOff.Click, _
        CB_Ch3_DelayOnOff.Click, CB_Ch3_LimiterOnOff.Click, CB_Ch3_EQOnOff.Click, _
        CB_Ch4_DelayOnOff.Click, CB_Ch4_LimiterOnOff.Click, CB_Ch4_EQOnOff.Click, _
        CB_Ch1_LPFOnOff.Click, CB_Ch2_LPFOnOff.Click, CB_Ch3_LPFOnOff.Click, CB_Ch4_LPFOnOff.Click, _
        CB_Ch1_HPFOnOff.Click, CB_Ch2_HPFOnOff.Click, CB_Ch3_HPFOnOff.Click, CB_Ch4_HPFOnOff.Click, _
        CB_Mono12.Click, CB_Mono34.Click
        Dim Checked As Boolean = True
        Dim On_Off As Boolean = Not sender.Checked
        ' Name matching is case-sensitive, so "Limit" matches "LimiterOnOff" while "_In" does not
        ' match inside "Limiter".
        Dim Value As String = CType(sender, CheckBox).Name


        ' InStr returns a position, and any non-zero position converts to True; e.g.
        ' "CB_In3_DelayOnOff" gives True and "CB_Ch3_DelayOnOff" gives False.
        Dim Input As Boolean = InStr(Value, "_In") 'On Input-Click? Works even if Layout_Nr = eCh_Delay_Channel_Overview


        ' A failed password check changes nothing in the model and only sets Skip_OnClick.
        If Not Handle_Password(Communication.ePassword.Verify, G_MasterRENBELIX) Then
            Skip_OnClick = True
        Else

            If sender Is CB_Mono12 Then
                Preset(0).Mono12 = Not CB_Mono12.Checked
            ElseIf sender Is CB_Mono34 Then
                Preset(0).Mono34 = Not CB_Mono34.Checked
            End If
            ' Must come before the Select Case, because it sets LocalInChNr, the index every
            ' following model write uses. The mono box names contain neither "In" nor "Ch", so
            ' they leave LocalInChNr as it was.
            SetInCh(Value)
            RefreshOverview = True

            ' Several If tests can match the same name; e.g. "CB_Ch2_EQOnOff" only hits "EQ",
            ' while "Delay" and "Mute" never overlap with other keys.
            Select Case Input
                Case True
                    If InStr(Value, "EQ") Then ArrayInputEQ(LocalInChNr).EQOnOffChecked = On_Off
                    If InStr(Value, "Delay") Then ArrayInputDelay(LocalInChNr).DelayOnOffChecked = On_Off
                Case False
                    If InStr(Value, "Mute") Then ArrayChannel(LocalInChNr).MuteValue = On_Off
                    If InStr(Value, "EQ") Then ArrayFilterEQ(LocalInChNr).EQOnOffChecked = On_Off
                    If InStr(Value, "LPF") Then ArrayFilterEQ(LocalInChNr).A_FilterAndEQ(6).EQOnOffChecked = On_Off
                    If InStr(Value, "HPF") Then ArrayFilterEQ(LocalInChNr).A_FilterAndEQ(7).EQOnOffChecked = On_Off
                    If InStr(Value, "Limit") Then ArrayLimiter(LocalInChNr).LimiterOnOffChecked = On_Off
                    If InStr(Value, "Delay") Then ArrayChannelDelay(LocalInChNr).DelayOnOffChecked = On_Off
            End Select

            ' Only the labels of the clicked element are updated here, each from the value just
            ' written to the model.
            If Not Input Then 'In Mono Mode at inputs multiple channels Mute changes are Possible
                If InStr(Value, "Mute") Then Set_OnOff_Text(Ch_MuteOnOff(LocalInChNr), ArrayChannel(LocalInChNr).MuteValue)
                If InStr(Value, "EQ") Then Set_OnOff_Text(Ch_EQOnOff(LocalInChNr), ArrayFilterEQ(LocalInChNr).EQOnOffChecked)
                If InStr(Value, "LPF") Then Set_OnOff_Text(Ch_LPFOnOff(LocalInChNr), ArrayFilterEQ(LocalInChNr).A_FilterAndEQ(6).EQOnOffChecked)
                If InStr(Value, "HPF") Then Set_OnOff_Text(Ch_HPFOnOff(LocalInChNr), ArrayFilterEQ(LocalInChNr).A_FilterAndEQ(7).EQOnOffChecked)
                If InStr(Value, "Limit") Then Set_OnOff_Text(Ch_LimitOnOff(LocalInChNr), ArrayLimiter(LocalInChNr).LimiterOnOffChecked)
                If InStr(Value, "Delay") Then Set_OnOff_Text(Ch_DelayOnOff(LocalInChNr), ArrayChannelDelay(LocalInChNr).DelayOnOffChecked)
            Else
                ' Checked is always True at this point, so this test passes whenever Input is
                ' True.
                If Input = Checked Then
                    If InStr(Value, "EQ") Then Set_OnOff_Text(In_EQOnOff(LocalInChNr), ArrayInputEQ(LocalInChNr).EQOnOffChecked)
                    If InStr(Value, "Delay") Then Set_OnOff_Text(In_DelayOnOff(LocalInChNr), ArrayInputDelay(LocalInChNr).DelayOnOffChecked)
                End If
            End If

            ' Sende Daten ans RENBELIX
            If sender Is CB_Mono12 Then
                ' The mono boxes are the only ones synced from this handler, each with its own
                ' parameter id and the current LocalInChNr.
                Sync(Element.Mono, LocalInChNr, GP.eParamIn12MonoOnOff)
            ElseIf sender Is CB_Mono34 Then
                Sync(Element.Mono, LocalInChNr, GP.eParamIn34MonoOnOff)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Makes the given selector the only checked one among the eight input/channel selectors: all
    ''' are cleared and set to black text, then the sender is checked and set to white text.
    ''' </summary>
    Public Sub Set_InOrCh_CheckBox(sender As Object)
        Dim state As Boolean = sender.checked

        For LocalChNr = 1 To 4
            In_Input(LocalChNr).Checked = False
            In_Input(LocalChNr).ForeColor = Color.Black
            Ch_Channel(LocalChNr).Checked = False
            Ch_Channel(LocalChNr).ForeColor = Color.Black
        Next LocalChNr

        ' Late-bound property access on Object, so sender must expose ForeColor and checked at run
        ' time.
        sender.ForeColor = Color.White
        sender.checked = True
    End Sub

    Private Sub L_Input_Click(sender As Object, e As EventArgs) Handles B_Ch1.Click, B_In1.Click, B_In2.Click, B_In3.Click, B_In4.Click, B_Ch2.Click, B_Ch3.Click, B_Ch4.Click
        ' Selector names such as "B_In2" select input 2 through the same SetInCh path as the value
        ' buttons.
        SetInCh(CType(sender, MyCheckBox).Name)
    End Sub

    Private Sub B_MouseClick(sender As Object, e As MouseEventArgs) Handles B_Ch1.MouseUp, B_Ch2.MouseUp, B_Ch3.MouseUp, B_Ch4.MouseUp, B_In1.MouseUp, B_In2.MouseUp, B_In3.MouseUp, B_In4.MouseUp
        ' Only a right-button release records the box and opens the rename popup; other buttons
        ' leave InputOrChannel_CB unchanged.
        If e.Button = MouseButtons.Right Then
            InputOrChannel_CB = CType(sender, MyCheckBox)
            PU_Rename.Open()
        End If

    End Sub

    ''' <summary>
    ''' Updates GlobalChNr or GlobalInNr, LocalInChNr and the highlighted selector from a control
    ''' name. The result is True when the name lacks the current selection tag, e.g. current "In2"
    ''' and a name of "B_Ch3_EQ" gives True, while "B_In2_Delay" gives False.
    ''' </summary>
    Public Function GetGlobals(Value As String) As Boolean
        ' IIf evaluates both branches, so both numbers are read either way.
        Dim InOrCh As String = IIf(GlobalInputOrChannel = eTabType.Input, "In" & GlobalInNr, "Ch" & GlobalChNr)
        Dim ValueChanged As Boolean = Not Value.Contains(InOrCh)

        ' "Ch" is tested before "In". A name with neither, such as "CB_Mono12", changes no global
        ' but can still return True.
        If InStr(Value, "Ch") Then
            If InStr(Value, "Ch1") Then
                GlobalChNr = 1
                Set_InOrCh_CheckBox(B_Ch1)
            ElseIf InStr(Value, "Ch2") Then
                GlobalChNr = 2
                Set_InOrCh_CheckBox(B_Ch2)
            ElseIf InStr(Value, "Ch3") Then
                GlobalChNr = 3
                Set_InOrCh_CheckBox(B_Ch3)
            ElseIf InStr(Value, "Ch4") Then
                GlobalChNr = 4
                Set_InOrCh_CheckBox(B_Ch4)
            End If
            ' LocalInChNr mirrors whichever number was set last, so it indexes channel arrays or
            ' input arrays depending on the branch taken.
            LocalInChNr = GlobalChNr
            GlobalInputOrChannel = eTabType.Channel
        ElseIf InStr(Value, "In") Then
            If InStr(Value, "In1") Then
                GlobalInNr = 1
                Set_InOrCh_CheckBox(B_In1)
            ElseIf InStr(Value, "In2") Then
                GlobalInNr = 2
                Set_InOrCh_CheckBox(B_In2)
            ElseIf InStr(Value, "In3") Then
                GlobalInNr = 3
                Set_InOrCh_CheckBox(B_In3)
            ElseIf InStr(Value, "In4") Then
                GlobalInNr = 4
                Set_InOrCh_CheckBox(B_In4)
            End If
            LocalInChNr = GlobalInNr
            GlobalInputOrChannel = eTabType.Input

        End If

        Return ValueChanged
    End Function

    'UI-Form restaurieren
    Public Sub Refresh_Elements()
        ' Only visible popups are refreshed; hidden ones are left as they are.
        If PU_Filter_HPF.Visible Then PU_Filter_HPF.Refresh_Elements()
        If PU_Filter_LPF.Visible Then PU_Filter_LPF.Refresh_Elements()
        If PU_Limiter.Visible Then PU_Limiter.Refresh_Elements()
        If PU_Gain.Visible Then PU_Gain.Refresh_Elements()
        If PU_ChEQ.Visible Then PU_ChEQ.Refresh_Elements()
        If PU_Delay_Ch.Visible Then PU_Delay_Ch.Refresh_Elements()
        If PU_InEQ.Visible Then PU_InEQ.Refresh_Elements()
        If PU_Delay_In.Visible Then PU_Delay_In.Refresh_Elements()

    End Sub

    ''' <summary>
    ''' Reopens each visible popup on the newly selected number so it shows that input's or
    ''' channel's data. "all" reopens both groups, and matching is case-sensitive.
    ''' </summary>
    Public Sub Reopen_Small_Windows(value As String)
        If value.Contains("Ch") Or value.Contains("all") Then
            If PU_Filter_HPF.Visible Then PU_Filter_HPF.Open(ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(7), False)
            If PU_Filter_LPF.Visible Then PU_Filter_LPF.Open(ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(6), True)
            ' The limiter popup is reopened with the channel-1 limiter button whatever channel is
            ' selected.
            If PU_Limiter.Visible Then PU_Limiter.Open(ArrayLimiter(GlobalChNr), B_Ch1_Limiter)
            If PU_Gain.Visible Then PU_Gain.Open(ArrayChannel(GlobalChNr))
            If PU_ChEQ.Visible Then PU_ChEQ.Open(ArrayFilterEQ(GlobalChNr), False)
            If PU_Delay_Ch.Visible Then PU_Delay_Ch.Open(ArrayChannelDelay(GlobalChNr), UC_Delay.eInputOrChannel.eChannel)
        End If
        If value.Contains("In") Or value.Contains("all") Then
            If PU_InEQ.Visible Then PU_InEQ.Open(ArrayInputEQ(GlobalInNr), False)
            If PU_Delay_In.Visible Then PU_Delay_In.Open(ArrayInputDelay(GlobalInNr), UC_Delay.eInputOrChannel.eInput)
        End If
    End Sub


    ''' <summary>
    ''' Handle_Global_Link_Nr_and_Bits runs with the raw name before the selection is parsed. The
    ''' reopen and redraw steps run only when GetGlobals reports a change.
    ''' </summary>
    Public Sub SetInCh(Value As String)

        Handle_Global_Link_Nr_and_Bits(Value)

        If GetGlobals(Value) Then
            Reopen_Small_Windows(Value)

            Filterkurven.ShowCourves()
            Main.HandleLinkAndViewButtons()

        End If

    End Sub
    'Aufruf bei 'Overview_Hotkey' und beim laden der Presets
    Public Sub SetInCh_for_small_Window(Value As String, do_refresh_overview As Boolean)

        ' Switches only the kind of selection and keeps the last number of the other kind; e.g.
        ' with channel 3 selected and last input 2, a value containing "In" becomes "In2". Any
        ' other combination gives "", which skips the update.
        If Value.Contains("In") And GlobalInputOrChannel = eTabType.Channel Then
            Value = "In" & GlobalInNr
        ElseIf Value.Contains("Ch") And GlobalInputOrChannel = eTabType.Input Then
            Value = "Ch" & GlobalChNr
        Else
            Value = ""
        End If

        ' Set before any early exit, so the flag is written even when nothing is reselected.
        Main.UC_Overview1.RefreshOverview = do_refresh_overview

        If Not Value = "" Then
            ' Unlike SetInCh, this path neither calls Handle_Global_Link_Nr_and_Bits nor reopens
            ' popups.
            If GetGlobals(Value) Then
                Filterkurven.ShowCourves()
                Main.HandleLinkAndViewButtons()

            End If

        End If

    End Sub

End Class
