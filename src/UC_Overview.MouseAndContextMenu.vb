' Handles mouse and context-menu input for the overview's input and channel controls. A wheel turn
' over a delay, gain, limiter or filter button changes that value by one step through a popup
' editor. A right mouse press sets up and opens the PU_Kontext copy/clear popup. Rename events
' change the input and channel labels. B_MouseDown sets the shared fields FromNr, SName,
' CopyToNumbers, MyTabType and MyElement before it calls Prepare_Kontext, which reads them.
' Mouse-enter handlers move keyboard focus so that wheel messages reach the button under the
' pointer.
Imports LANREVIO.Communication

Partial Public Class UC_Overview
    Inherits System.Windows.Forms.UserControl


#Region "B_MouseWheel"
    ''' <summary>
    ''' The password check runs first. SetInCh is then given the button's name, and the sender's
    ''' identity picks one of 24 targets. Math.Sign reduces any wheel delta to -1, 0 or +1, so a
    ''' delta of 240 passes +1 and a delta of -120 passes -1. Only the direction reaches the
    ''' editors, not the size of the scroll.
    ''' </summary>
    Private Sub B_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B_In1_Delay.MouseWheel, B_In2_Delay.MouseWheel, B_In3_Delay.MouseWheel, B_In4_Delay.MouseWheel, B_Ch1_Delay.MouseWheel, B_Ch2_Delay.MouseWheel, B_Ch3_Delay.MouseWheel, B_Ch4_Delay.MouseWheel, B_Ch1_HPF.MouseWheel, B_Ch2_HPF.MouseWheel, B_Ch3_HPF.MouseWheel, B_Ch4_HPF.MouseWheel, B_Ch1_LPF.MouseWheel, B_Ch2_LPF.MouseWheel, B_Ch3_LPF.MouseWheel, B_Ch4_LPF.MouseWheel, B_Ch4_GainDB.MouseWheel, B_Ch4_Limiter.MouseWheel, B_Ch3_Limiter.MouseWheel, B_Ch2_Limiter.MouseWheel, B_Ch1_Limiter.MouseWheel, B_Ch3_GainDB.MouseWheel, B_Ch2_GainDB.MouseWheel, B_Ch1_GainDB.MouseWheel
        ' If Handle_Password returns False, the wheel event is dropped before any value or
        ' selection changes.
        If Not Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then
            Return
        End If

        ' DirectCast throws InvalidCastException if any control wired to this handler is not a
        ' MyButton.
        SetInCh(DirectCast(sender, MyButton).Name)

        If sender Is B_In1_Delay Then
            ' Input delays go through PU_Delay_In with ArrayInputDelay, and channel delays go
            ' through PU_Delay_Ch with ArrayChannelDelay. In both cases the array index equals the
            ' digit in the button name.
            PU_Delay_In.Inc_Dec_Value(Math.Sign(e.Delta), ArrayInputDelay(1), UC_Delay.eInputOrChannel.eInput)
        ElseIf sender Is B_In2_Delay Then
            PU_Delay_In.Inc_Dec_Value(Math.Sign(e.Delta), ArrayInputDelay(2), UC_Delay.eInputOrChannel.eInput)
        ElseIf sender Is B_In3_Delay Then
            PU_Delay_In.Inc_Dec_Value(Math.Sign(e.Delta), ArrayInputDelay(3), UC_Delay.eInputOrChannel.eInput)
        ElseIf sender Is B_In4_Delay Then
            PU_Delay_In.Inc_Dec_Value(Math.Sign(e.Delta), ArrayInputDelay(4), UC_Delay.eInputOrChannel.eInput)
            '#############
        ElseIf sender Is B_Ch1_Delay Then
            PU_Delay_Ch.Inc_Dec_Value(Math.Sign(e.Delta), ArrayChannelDelay(1), UC_Delay.eInputOrChannel.eChannel)
        ElseIf sender Is B_Ch2_Delay Then
            PU_Delay_Ch.Inc_Dec_Value(Math.Sign(e.Delta), ArrayChannelDelay(2), UC_Delay.eInputOrChannel.eChannel)
        ElseIf sender Is B_Ch3_Delay Then
            PU_Delay_Ch.Inc_Dec_Value(Math.Sign(e.Delta), ArrayChannelDelay(3), UC_Delay.eInputOrChannel.eChannel)
        ElseIf sender Is B_Ch4_Delay Then
            PU_Delay_Ch.Inc_Dec_Value(Math.Sign(e.Delta), ArrayChannelDelay(4), UC_Delay.eInputOrChannel.eChannel)

            '################################################ GainDB
        ElseIf sender Is B_Ch1_GainDB Then
            ' Gain buttons pass the whole ArrayChannel entry, not a single field, to PU_Gain.
            PU_Gain.Inc_Dec_Value(Math.Sign(e.Delta), ArrayChannel(1))
        ElseIf sender Is B_Ch2_GainDB Then
            PU_Gain.Inc_Dec_Value(Math.Sign(e.Delta), ArrayChannel(2))
        ElseIf sender Is B_Ch3_GainDB Then
            PU_Gain.Inc_Dec_Value(Math.Sign(e.Delta), ArrayChannel(3))
        ElseIf sender Is B_Ch4_GainDB Then
            PU_Gain.Inc_Dec_Value(Math.Sign(e.Delta), ArrayChannel(4))

            '################ LIMITERrrrr
        ElseIf sender Is B_Ch1_Limiter Then
            ' Limiter buttons step the ArrayLimiter entry of the same number through PU_Limiter.
            PU_Limiter.Inc_Dec_Value(Math.Sign(e.Delta), ArrayLimiter(1))
        ElseIf sender Is B_Ch2_Limiter Then
            PU_Limiter.Inc_Dec_Value(Math.Sign(e.Delta), ArrayLimiter(2))
        ElseIf sender Is B_Ch3_Limiter Then
            PU_Limiter.Inc_Dec_Value(Math.Sign(e.Delta), ArrayLimiter(3))
        ElseIf sender Is B_Ch4_Limiter Then
            PU_Limiter.Inc_Dec_Value(Math.Sign(e.Delta), ArrayLimiter(4))
            '##################### Filter LPF
        ElseIf sender Is B_Ch1_LPF Then
            ' LPF buttons edit FcValue of entry 6 of the channel's A_FilterAndEQ, while HPF
            ' buttons further down edit entry 7. Handle_XOver_Marker is called after every filter
            ' change but never for delay, gain or limiter.
            PU_Filter_LPF.IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(Math.Sign(e.Delta), ArrayFilterEQ(1).A_FilterAndEQ(6).FcValue, Nothing)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch2_LPF Then
            PU_Filter_LPF.IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(Math.Sign(e.Delta), ArrayFilterEQ(2).A_FilterAndEQ(6).FcValue, Nothing)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch3_LPF Then
            PU_Filter_LPF.IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(Math.Sign(e.Delta), ArrayFilterEQ(3).A_FilterAndEQ(6).FcValue, Nothing)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch4_LPF Then
            PU_Filter_LPF.IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(Math.Sign(e.Delta), ArrayFilterEQ(4).A_FilterAndEQ(6).FcValue, Nothing)
            Handle_XOver_Marker(sender, False)
            '############################# Filter HPF
        ElseIf sender Is B_Ch1_HPF Then
            PU_Filter_HPF.IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(Math.Sign(e.Delta), ArrayFilterEQ(1).A_FilterAndEQ(7).FcValue, Nothing)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch2_HPF Then
            PU_Filter_HPF.IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(Math.Sign(e.Delta), ArrayFilterEQ(2).A_FilterAndEQ(7).FcValue, Nothing)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch3_HPF Then
            PU_Filter_HPF.IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(Math.Sign(e.Delta), ArrayFilterEQ(3).A_FilterAndEQ(7).FcValue, Nothing)
            Handle_XOver_Marker(sender, False)
        ElseIf sender Is B_Ch4_HPF Then
            PU_Filter_HPF.IncDec_Set_Value_And_GetNewIncrement_And_Show_SelectAll_Text_And_Refr_Overview(Math.Sign(e.Delta), ArrayFilterEQ(4).A_FilterAndEQ(7).FcValue, Nothing)
            Handle_XOver_Marker(sender, False)

        End If
    End Sub
#End Region

    ''' <summary>
    ''' WinForms sends wheel messages to the focused control, so focusing the hovered button lets
    ''' B_MouseWheel receive scrolls without a click. Focus is called late-bound because sender is
    ''' typed Object.
    ''' </summary>
    Private Sub B_MouseEnter(ByVal sender As Object, _
                              ByVal e As EventArgs) _
         Handles B_Ch1_GainDB.MouseEnter, _
                 B_Ch2_GainDB.MouseEnter, _
                 B_Ch3_GainDB.MouseEnter, _
                 B_Ch4_GainDB.MouseEnter, _
                 B_In1_Delay.MouseEnter, _
                 B_In2_Delay.MouseEnter, _
                 B_In3_Delay.MouseEnter, _
                 B_In4_Delay.MouseEnter, _
                 B_Ch1_Delay.MouseEnter, _
                 B_Ch2_Delay.MouseEnter, _
                 B_Ch3_Delay.MouseEnter, _
                 B_Ch4_Delay.MouseEnter, _
                 B_Ch1_HPF.MouseEnter, _
                 B_Ch2_HPF.MouseEnter, _
                 B_Ch3_HPF.MouseEnter, _
                 B_Ch4_HPF.MouseEnter, _
                 B_Ch1_LPF.MouseEnter, _
                 B_Ch2_LPF.MouseEnter, _
                 B_Ch3_LPF.MouseEnter, _
                 B_Ch4_LPF.MouseEnter, _
                 B_Ch1_Limiter.MouseEnter, _
                 B_Ch2_Limiter.MouseEnter, _
                 B_Ch3_Limiter.MouseEnter, _
                 B_Ch4_Limiter.MouseEnter

        sender.Focus()
    End Sub

    ''' <summary>
    ''' When the pointer enters the control's own surface, focus moves to L_InDelay. Later wheel
    ''' turns then no longer reach the last hovered value button.
    ''' </summary>
    Private Sub UC_Overview_MouseEnter(ByVal sender As Object, _
                                        ByVal e As EventArgs) _
         Handles Me.MouseEnter

        L_InDelay.Focus()
    End Sub


    ''' <summary>
    ''' InStr returns the match position, or 0, which is used as a Boolean. The patterns are tested
    ''' from "1_" to "4_" and the first hit wins. For example, "B_Ch3_HPF" contains "3_" and gives
    ''' "3", and "MB_Ch2_Routing" gives "2". The result is a digit string that the caller converts
    ''' with CByte.
    ''' </summary>
    Private Function Get_Sender_Nr(ByVal Name As String) As String

        If InStr(Name, "1_") Then
            Return CStr(1)
        ElseIf InStr(Name, "2_") Then
            Return CStr(2)
        ElseIf InStr(Name, "3_") Then
            Return CStr(3)
        ElseIf InStr(Name, "4_") Then
            Return CStr(4)
        Else
            ' Names with no digit followed by an underscore, such as CB_Mono12, CB_Mono34 or the
            ' control's own name, end up here and count as number 1.
            Return CStr(1) ' Sollte NIE vorkommen!
        End If
    End Function

    ''' <summary>
    ''' Tests bit (InOrChNr - 1) of GlobalInLinkBits for inputs or GlobalChLinkBits for channels.
    ''' For example, with GlobalChLinkBits = 5 (binary 0101), channel 3 gives 5 And 4 = 4, which is
    ''' True. Any other TabType returns False.
    ''' </summary>
    Private Function IsChInLink(ByVal InOrChNr As Byte, _
                                ByVal SenderNr As Byte, _
                                ByVal TabType As Communication.eTabType) As Boolean

        Select Case TabType
            Case eTabType.Input
                ' A number is never reported as linked to itself. Passing SenderNr 0, as
                ' Prepare_Kontext does, turns the call into a plain test of InOrChNr's own link
                ' bit.
                If InOrChNr = SenderNr Then
                    Return False

                ElseIf (GlobalInLinkBits And (1 << (InOrChNr - 1))) Then
                    Return True
                End If
            Case eTabType.Channel
                If InOrChNr = SenderNr Then
                    Return False

                ElseIf (GlobalChLinkBits And (1 << (InOrChNr - 1))) Then
                    Return True
                End If
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Pre-checks the popup boxes based on link state. FromNr and SName must already be set by
    ''' B_MouseDown. Each linked partner's bit is ORed into CopyToNumbers. For example, FromNr 2
    ''' with link bits 0111 and four channels marks 1 and 3, so CopyToNumbers = 5.
    ''' </summary>
    Private Sub Prepare_Kontext(ByVal NrofInOrCh As Byte, _
                                ByVal TabType As Communication.eTabType)
        PU_Kontext._NrOfAvailableInOrCh = NrofInOrCh

        ' For a sender named MyOVerView1, only the count is stored, and no box is pre-checked.
        If SName = "MyOVerView1" Then
            Return
        End If

        ' If FromNr itself is linked, every other linked number up to NrofInOrCh becomes a copy
        ' and clear target, and the copy buttons are enabled.
        If IsChInLink(FromNr, 0, TabType) Then
            For InChNr As Integer = 1 To NrofInOrCh
                If IsChInLink(CByte(InChNr), FromNr, TabType) Then
                    CopyToNumbers = CByte(CopyToNumbers Or (1 << (InChNr - 1)))
                    PU_Kontext.CB_Clear(InChNr).Checked = True
                    PU_Kontext.CB_Copy(InChNr).Checked = True
                    PU_Kontext.B_Copy_Unit.Enabled = True
                    PU_Kontext.B_Copy_Channel.Enabled = True
                End If
            Next
        Else

            ' Subtraction binds tighter than the shift operator, so this is 1 << (FromNr - 1);
            ' FromNr 3 gives 4. ClearNumbers is overwritten here, not ORed.
            ClearNumbers = CByte(1 << FromNr - 1)
            PU_Kontext.CB_Clear(FromNr).Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on any mouse button over the listed controls or the overview itself. Every press resets
    ''' the popup, CopyToNumbers, FromNr and SName, but only a right press fills in and opens
    ''' PU_Kontext.
    ''' </summary>
    Private Sub B_MouseDown(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles Me.MouseDown, _
                B_Ch1_GainDB.MouseDown, _
                B_Ch2_GainDB.MouseDown, _
                B_Ch3_GainDB.MouseDown, _
                B_Ch4_GainDB.MouseDown, _
                CB_Ch1_EQOnOff.MouseDown, _
                CB_Ch1_LimiterOnOff.MouseDown, _
                B_Ch1_Limiter.MouseDown, _
                B_Ch1_LPF.MouseDown, _
                B_Ch1_HPF.MouseDown, _
                B_Ch1_Delay.MouseDown, _
                B_In1_Delay.MouseDown, _
                CB_In1_EQOnOff.MouseDown, _
                B_In4_Delay.MouseDown, _
                CB_In4_EQOnOff.MouseDown, _
                CB_In3_EQOnOff.MouseDown, _
                B_In3_Delay.MouseDown, _
                CB_In2_EQOnOff.MouseDown, _
                B_In2_Delay.MouseDown, _
                CB_Ch1_DelayOnOff.MouseDown, _
                CB_In1_DelayOnOff.MouseDown, _
                CB_In2_DelayOnOff.MouseDown, _
                CB_In3_DelayOnOff.MouseDown, _
                CB_In4_DelayOnOff.MouseDown, _
                CB_Ch2_EQOnOff.MouseDown, _
                CB_Ch2_LimiterOnOff.MouseDown, _
                B_Ch2_Limiter.MouseDown, _
                B_Ch2_LPF.MouseDown, _
                B_Ch2_HPF.MouseDown, _
                B_Ch2_Delay.MouseDown, _
                CB_Ch2_DelayOnOff.MouseDown, _
                B_Ch3_Delay.MouseDown, _
                B_Ch3_HPF.MouseDown, _
                CB_Ch3_DelayOnOff.MouseDown, _
                B_Ch3_Limiter.MouseDown, _
                CB_Ch3_LimiterOnOff.MouseDown, _
                CB_Ch3_EQOnOff.MouseDown, _
                B_Ch3_LPF.MouseDown, _
                B_Ch4_HPF.MouseDown, _
                CB_Ch4_DelayOnOff.MouseDown, _
                B_Ch4_Limiter.MouseDown, _
                B_Ch4_Delay.MouseDown, _
                CB_Ch4_LimiterOnOff.MouseDown, _
                CB_Ch4_EQOnOff.MouseDown, _
                B_Ch4_LPF.MouseDown, _
                CB_Ch1_LPFOnOff.MouseDown, _
                CB_Ch2_LPFOnOff.MouseDown, _
                CB_Ch3_LPFOnOff.MouseDown, _
                CB_Ch4_LPFOnOff.MouseDown, _
                CB_Ch1_HPFOnOff.MouseDown, _
                CB_Ch2_HPFOnOff.MouseDown, _
                CB_Ch3_HPFOnOff.MouseDown, _
                CB_Ch4_HPFOnOff.MouseDown, _
                B_Ch1_EQ.MouseDown, _
                B_Ch4_EQ.MouseDown, _
                B_Ch2_EQ.MouseDown, _
                B_Ch3_EQ.MouseDown, _
                B_In1_EQ.MouseDown, _
                B_In2_EQ.MouseDown, _
                B_In3_EQ.MouseDown, _
                B_In4_EQ.MouseDown, _
                MB_Ch1_Routing.MouseDown, _
                MB_Ch2_Routing.MouseDown, _
                MB_Ch3_Routing.MouseDown, _
                MB_Ch4_Routing.MouseDown, _
                CB_Mono12.MouseDown, _
                CB_Mono34.MouseDown


        Dim MyTab As String = ""
        Dim MyName As String = ""

        PU_Kontext.init()
        ' CopyToNumbers must start at zero because Prepare_Kontext only ORs bits into it.
        CopyToNumbers = 0

        ' Get_Sender_Nr always returns one of "1" to "4", so this CByte conversion cannot
        ' overflow.
        FromNr = CByte(Get_Sender_Nr(sender.name)) ' sollte EXAKT den sender als nr enthalten
        SName = sender.name

        ' Control.MouseButtons reads the live button state rather than e.Button. A left or middle
        ' press therefore only updates FromNr and SName.
        If Control.MouseButtons = Windows.Forms.MouseButtons.Right Then
            MySender = sender.name


            ' All eight boxes are re-enabled and reset to black on each open because the Else
            ' branch below may have greyed them out on an earlier open.
            For InOrChnr As Integer = 1 To 4
                PU_Kontext.CB_Copy(InOrChnr).Enabled = True
                PU_Kontext.CB_Clear(InOrChnr).Enabled = True
                PU_Kontext.CB_Copy(InOrChnr).MyEnabled = True
                PU_Kontext.CB_Clear(InOrChnr).MyEnabled = True

                PU_Kontext.CB_Copy(InOrChnr).FlatAppearance.BorderColor = Color.Black
                PU_Kontext.CB_Clear(InOrChnr).FlatAppearance.BorderColor = Color.Black

                PU_Kontext.CB_Copy(InOrChnr).ForeColor = Color.Black
                PU_Kontext.CB_Clear(InOrChnr).ForeColor = Color.Black
            Next

            ' The source number is pre-checked for clearing. Its copy box is disabled and shown in
            ' silver, since a number is not copied onto itself. The copy buttons stay off unless
            ' Prepare_Kontext finds a linked target.
            PU_Kontext.CB_Clear(FromNr).Checked = True
            PU_Kontext.B_Clear_Unit.Enabled = True
            PU_Kontext.B_Clear_Channel.Enabled = True

            PU_Kontext.CB_Copy(FromNr).BackColor = Color.Silver
            PU_Kontext.CB_Copy(FromNr).ForeColor = Color.White
            PU_Kontext.CB_Copy(FromNr).Enabled = False

            PU_Kontext.B_Copy_Unit.Enabled = False
            PU_Kontext.B_Copy_Channel.Enabled = False

            Dim sndr As String = sender.name

            ' The sender is classified by substring, with "_In" tested before "_Ch". Names
            ' containing neither, such as CB_Mono12, CB_Mono34 or the overview itself, take the
            ' Else branch.
            If InStr(sender.name, "_In") Then

                For In_Nr As Integer = 1 To 4
                    ' 48 is the character code of "0", so In_Nr 3 gives Chr(51) = "3".
                    PU_Kontext.CB_Copy(In_Nr).MyText = Chr(48 + In_Nr) ' Numbers
                    PU_Kontext.CB_Clear(In_Nr).MyText = Chr(48 + In_Nr) ' Numbers

                    PU_Kontext.CB_Copy(In_Nr).FlatAppearance.CheckedBackColor = Color.Goldenrod
                    PU_Kontext.CB_Clear(In_Nr).FlatAppearance.CheckedBackColor = Color.Goldenrod
                Next
                ' MyTab is set only for "_EQ" or "_Delay" names. Any other input name leaves it
                ' empty, and the button labels then read just "Clear " and "Copy ".
                MyName = "Input"
                MyTabType = eTabType.Input
                MyNrOfAvailableInOrCh = NrOfAvailableInputs

                If InStr(sender.name, "_EQ") Then
                    MyElement = Element.EQ
                    MyTab = "EQ"
                ElseIf InStr(sender.name, "_Delay") Then
                    MyElement = Element.Delay
                    MyTab = "Delay"
                End If
            ElseIf InStr(sender.name, "_Ch") Then

                For Ch_Nr As Integer = 1 To 4
                    ' 64 is the code just below "A", so Ch_Nr 2 gives Chr(66) = "B".
                    PU_Kontext.CB_Copy(Ch_Nr).MyText = Chr(64 + Ch_Nr) ' A,B,C....
                    PU_Kontext.CB_Clear(Ch_Nr).MyText = Chr(64 + Ch_Nr) ' A,B,C....

                    PU_Kontext.CB_Copy(Ch_Nr).FlatAppearance.CheckedBackColor = Color.OliveDrab
                    PU_Kontext.CB_Clear(Ch_Nr).FlatAppearance.CheckedBackColor = Color.OliveDrab
                Next
                MyName = "Channel"
                MyTabType = eTabType.Channel
                MyNrOfAvailableInOrCh = NrOfAvailableChannels

                ' The branches are tested in order, and each listed channel name matches exactly
                ' one of them. For example, CB_Ch1_LimiterOnOff matches "_Limiter", and
                ' B_Ch2_GainDB matches "_Gain".
                If InStr(sender.name, "_EQ") Then

                    MyElement = Element.EQ
                    MyTab = "EQ"
                ElseIf InStr(sender.name, "_HPF") Then

                    MyElement = Element.HPF
                    MyTab = "HPF"
                ElseIf InStr(sender.name, "_LPF") Then

                    MyElement = Element.LPF
                    MyTab = "LPF"
                ElseIf InStr(sender.name, "_Gain") Then
                    MyElement = Element.ChannelGain
                    MyTab = "Gain"
                ElseIf InStr(sender.name, "_Delay") Then
                    MyElement = Element.Delay
                    MyTab = "Delay"
                ElseIf InStr(sender.name, "_Limiter") Then
                    MyElement = Element.Limiter
                    MyTab = "Limiter"
                ElseIf InStr(sender.name, "_Routing") Then
                    MyElement = Element.Input_Routing
                    MyTab = "Routing"
                End If
            Else
                ' Every copy and clear box is greyed out and disabled here. MyTabType, MyElement
                ' and MyNrOfAvailableInOrCh are not assigned in this branch, so Prepare_Kontext
                ' receives the values they held before.
                For Ch_Nr As Integer = 1 To 4
                    PU_Kontext.CB_Copy(Ch_Nr).MyEnabled = False
                    PU_Kontext.CB_Clear(Ch_Nr).MyEnabled = False

                    PU_Kontext.CB_Copy(Ch_Nr).Enabled = False
                    PU_Kontext.CB_Clear(Ch_Nr).Enabled = False

                    PU_Kontext.CB_Copy(Ch_Nr).FlatAppearance.BorderColor = Color.DarkGray
                    PU_Kontext.CB_Clear(Ch_Nr).FlatAppearance.BorderColor = Color.DarkGray

                    PU_Kontext.CB_Copy(Ch_Nr).ForeColor = Color.DarkGray
                    PU_Kontext.CB_Clear(Ch_Nr).ForeColor = Color.DarkGray
                Next


                PU_Kontext.B_Clear_Unit.Enabled = False
                PU_Kontext.B_Clear_Channel.Enabled = False
            End If

            ' Captions are built from MyTab and MyName, which stay empty for senders that matched
            ' no branch.
            PU_Kontext.B_Clear_Unit.Text = "Clear " & MyTab
            PU_Kontext.B_Copy_Unit.Text = "Copy " & MyTab

            PU_Kontext.B_Clear_Channel.Text = "Clear " & MyName
            PU_Kontext.B_Copy_Channel.Text = "Copy " & MyName

            ' Prepare_Kontext runs after the defaults above, so its checks and enables override
            ' them. For example, copy buttons disabled earlier become enabled when a linked target
            ' exists. The popup is then refreshed and opened.
            Prepare_Kontext(MyNrOfAvailableInOrCh, MyTabType)
            PU_Kontext.Refresh()
            PU_Kontext.Open()
        End If
    End Sub

    ''' <summary>
    ''' A "B_In" prefix gives "Input " plus the last character. Any other name shifts its last digit
    ''' by 16 character codes to a letter, so "B_Ch3" ends in "3" (51), and 67 gives "Channel C".
    ''' The name is expected to end in a digit from 1 to 4.
    ''' </summary>
    Private Function Convert_NameToString(ByVal value As String) As String

        If Strings.Left(value, 4) = "B_In" Then
            Return "Input " & Strings.Right(value, 1)
        Else
            Return "Channel " & Chr(Asc(Strings.Right(value, 1)) + 16)
        End If
    End Function

    ''' <summary>
    ''' The text is measured in the box's own font. If it is at least as wide as the box, the full
    ''' name goes into a tooltip and the text is left-aligned. Otherwise the tooltip is cleared and
    ''' the text is centered.
    ''' </summary>
    Public Sub Set_InputOrChannel_Text(ByVal InputOrChannel_CB_l As MyCheckBox, ByVal name As String)

        InputOrChannel_CB_l.MyText = name
        If Not TextRenderer.MeasureText(name, InputOrChannel_CB_l.Font).Width < InputOrChannel_CB_l.Size.Width Then
            ToolTip1.SetToolTip(InputOrChannel_CB_l, name)
            InputOrChannel_CB_l.TextAlign = ContentAlignment.MiddleLeft
        Else
            ToolTip1.SetToolTip(InputOrChannel_CB_l, "")
            InputOrChannel_CB_l.TextAlign = ContentAlignment.MiddleCenter
        End If
        InputOrChannel_CB_l.Refresh()
    End Sub

    ''' <summary>
    ''' Works on InputOrChannel_CB, which must already point at the box the rename popup was opened
    ''' for. eRename applies the dialog text only when the user confirms with OK. eResetName
    ''' restores the default label derived from the box's name.
    ''' </summary>
    Public Sub Rename_Event(ByVal MyEvent As PU_Rename.eKontextEvent)
        Dim Name As String

        Dim My_CB_Name As String = InputOrChannel_CB.Name

        Select Case MyEvent
            Case PU_Rename.eKontextEvent.eRename
                Name = Convert_NameToString(InputOrChannel_CB.Name)
                ' The title uses the default name derived from the control, while the edit field
                ' is prefilled with the current label.
                myDialog_ChangeName.L_Title.Text = "Change Name of " & Name
                myDialog_ChangeName.NewRENBELIXName.Text = InputOrChannel_CB.MyText
                If myDialog_ChangeName.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Set_InputOrChannel_Text(InputOrChannel_CB, myDialog_ChangeName.NewRENBELIXName.Text)
                End If

            Case PU_Rename.eKontextEvent.eResetName
                Set_InputOrChannel_Text(InputOrChannel_CB, Convert_NameToString(InputOrChannel_CB.Name))

            Case PU_Rename.eKontextEvent.eResetAll
                ' These fixed defaults match what Convert_NameToString produces for B_In1 through
                ' B_Ch4, so eResetAll gives each box the same text that eResetName would.
                Set_InputOrChannel_Text(B_In1, "Input 1")
                Set_InputOrChannel_Text(B_In2, "Input 2")
                Set_InputOrChannel_Text(B_In3, "Input 3")
                Set_InputOrChannel_Text(B_In4, "Input 4")
                Set_InputOrChannel_Text(B_Ch1, "Channel A")
                Set_InputOrChannel_Text(B_Ch2, "Channel B")
                Set_InputOrChannel_Text(B_Ch3, "Channel C")
                Set_InputOrChannel_Text(B_Ch4, "Channel D")
        End Select

    End Sub

End Class
