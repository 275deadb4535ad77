' Handles the overview control's context-menu actions and the crossover marker on the graph.
' Kontext_Event first passes a password/remote check, then clears or copies single elements, or
' whole inputs or channels, in working preset 0. The targets come from bit masks in PU_Kontext,
' and a clear-all event resets the entire preset. Every branch except a cancelled clear-all then
' sends preset 0, records an undo step and redraws. Twenty channel LPF, HPF, gain and on/off
' controls route their mouse enter and leave events through Handle_XOver_Marker, which takes the
' channel digit from the control name and drives Main.UC_Graph1.
Partial Public Class UC_Overview
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' eKontext Event wurde vom Module aus gerufen.
    ''' </summary>
    ''' <param name="MyEvent"></param>
    ''' <remarks>Werte siehe PU_Kontext_Declaration.vb</remarks>
    Public Sub Kontext_Event(ByVal MyEvent As PU_Kontext.eKontextEvent)
        ' Everything below runs only when Handle_Password returns True for the Verify_if_RC_on
        ' check; otherwise the event is dropped without changing any settings.
        If Communication.Handle_Password(Communication.ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then
            ' SetInCh is skipped for clear-all, whose branch reads none of MyTabType, MyElement,
            ' MyNrOfAvailableInOrCh or FromNr, which the other branches use.
            If MyEvent <> PU_Kontext.eKontextEvent.eClear_All_Settings Then
                'Setting vom RENBELIX holen
                SetInCh(MySender)
            End If
            ' Every branch only changes preset 0 in memory; sending it to devices and controls is
            ' left to the shared steps after End Select.
            Select Case MyEvent
                Case PU_Kontext.eKontextEvent.eClear_Unit
                    Select Case MyTabType
                        Case Communication.eTabType.Input
                            For ii = 1 To MyNrOfAvailableInOrCh
                                ' BitsClear is a mask of targets where bit ii-1 selects number ii,
                                ' e.g. BitsClear = 5 (binary 101) with four entries resets numbers
                                ' 1 and 3 and leaves 2 and 4 alone. Elements not listed for the
                                ' tab type are skipped without effect.
                                If (PU_Kontext.BitsClear And (1 << (ii - 1))) <> 0 Then ' check if bit is set
                                    Select Case MyElement
                                        Case Communication.Element.EQ
                                            SeuerElemente.SetInputEQToDefault(0, ii)
                                        Case Communication.Element.Delay
                                            SeuerElemente.SetInputDelayToDefault(0, ii)
                                    End Select
                                End If
                            Next
                        ' Channel tabs accept more element kinds than input tabs; ChannelGain and
                        ' ChannelPhase both map to the same combined gain/phase reset call.
                        Case Communication.eTabType.Channel
                            For ii = 1 To MyNrOfAvailableInOrCh
                                If (PU_Kontext.BitsClear And (1 << (ii - 1))) <> 0 Then ' check if bit is set
                                    Select Case MyElement
                                        Case Communication.Element.ChannelGain, Communication.Element.ChannelPhase
                                            SeuerElemente.SetChannelGainPhaseToDefault(0, ii)
                                        Case Communication.Element.HPF
                                            SeuerElemente.SetChannelHPFToDefault(0, ii)
                                        Case Communication.Element.LPF
                                            SeuerElemente.SetChannelLPFToDefault(0, ii)
                                        Case Communication.Element.EQ
                                            SeuerElemente.SetChannelEQToDefault(0, ii)
                                        Case Communication.Element.Limiter
                                            SeuerElemente.SetChannelLimiterToDefault(0, ii)
                                        Case Communication.Element.Delay
                                            SeuerElemente.SetChannelDelayToDefault(0, ii)
                                        Case Communication.Element.Input_Routing
                                            SeuerElemente.SetChannelRoutingToDefault(0, ii)
                                    End Select
                                End If
                            Next
                    End Select
                ' Resets every element of each selected input or channel at once, using the same
                ' BitsClear mask as the single-element branch.
                Case PU_Kontext.eKontextEvent.eClear_InputOrChannel
                    For ii = 1 To MyNrOfAvailableInOrCh
                        If (PU_Kontext.BitsClear And (1 << (ii - 1))) <> 0 Then
                            Select Case MyTabType
                                Case Communication.eTabType.Input
                                    SeuerElemente.SetInputToDefault(0, ii)
                                Case Communication.eTabType.Channel
                                    SeuerElemente.SetChannelToDefault(0, ii, False)
                            End Select
                        End If
                    Next
                ' Copying uses the separate BitsCopy mask for targets and FromNr as the source
                ' number; a set bit for FromNr itself still produces a call with both numbers
                ' equal.
                Case PU_Kontext.eKontextEvent.eCopy_Unit
                    For ii = 1 To MyNrOfAvailableInOrCh
                        If (PU_Kontext.BitsCopy And (1 << (ii - 1))) <> 0 Then
                            Select Case MyTabType
                                Case Communication.eTabType.Input
                                    Select Case MyElement
                                        Case Communication.Element.EQ
                                            ' The same preset object is passed twice, so the copy
                                            ' stays within preset 0 and moves data between FromNr
                                            ' and each selected input.
                                            SeuerElemente.CopyInputEQ(Filterkurven.Preset(0), Filterkurven.Preset(0), ii, FromNr)
                                        Case Communication.Element.Delay
                                            SeuerElemente.CopyInputDelay(Filterkurven.Preset(0), Filterkurven.Preset(0), ii, FromNr)
                                    End Select
                                Case Communication.eTabType.Channel
                                    Select Case MyElement
                                        Case Communication.Element.ChannelGain, Communication.Element.ChannelPhase
                                            SeuerElemente.CopyChannelGainPhase(Filterkurven.Preset(0), Filterkurven.Preset(0), ii, FromNr)
                                        Case Communication.Element.HPF
                                            SeuerElemente.CopyChannelHPF(Filterkurven.Preset(0), Filterkurven.Preset(0), ii, FromNr)
                                        Case Communication.Element.LPF
                                            SeuerElemente.CopyChannelLPF(Filterkurven.Preset(0), Filterkurven.Preset(0), ii, FromNr)
                                        Case Communication.Element.EQ
                                            SeuerElemente.CopyChannelEQ(Filterkurven.Preset(0), Filterkurven.Preset(0), ii, FromNr)
                                        Case Communication.Element.Limiter
                                            SeuerElemente.CopyChannelLimiter(Filterkurven.Preset(0), Filterkurven.Preset(0), ii, FromNr)
                                        Case Communication.Element.Delay
                                            SeuerElemente.CopyChannelDelay(Filterkurven.Preset(0), Filterkurven.Preset(0), ii, FromNr)
                                        Case Communication.Element.Input_Routing
                                            SeuerElemente.CopyChannelRouting(Filterkurven.Preset(0), Filterkurven.Preset(0), ii, FromNr)
                                    End Select
                            End Select
                        End If
                    Next
                ' Copies the whole input or channel rather than one element, with the same
                ' BitsCopy mask and FromNr source as the branch above.
                Case PU_Kontext.eKontextEvent.eCopy_InputOrChannel
                    For ii = 1 To MyNrOfAvailableInOrCh
                        If (PU_Kontext.BitsCopy And (1 << (ii - 1))) <> 0 Then
                            Select Case MyTabType
                                Case Communication.eTabType.Input
                                    SeuerElemente.CopyInput(Filterkurven.Preset(0), Filterkurven.Preset(0), ii, FromNr)
                                Case Communication.eTabType.Channel
                                    SeuerElemente.CopyChannel(Filterkurven.Preset(0), Filterkurven.Preset(0), ii, FromNr)
                            End Select
                        End If
                    Next
                Case PU_Kontext.eKontextEvent.eClear_All_Settings
                    Dim ReturnValue As MsgBoxResult = MsgBoxResult.Ok
                    ' The confirmation dialog only appears when the working preset is flagged as
                    ' modified; otherwise ReturnValue stays Ok and the reset proceeds directly.
                    If Filterkurven.WorkingPresetModified_F = True Then
                        ReturnValue = myDialog_Info.MyMsgBox("Do you want To clear the Settings?", MsgBoxStyle.OkCancel, "Clear all Settings", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
                    End If
                    If ReturnValue = MsgBoxResult.Ok Then
                        ' Resets all of preset 0 regardless of tab type or selection, then clears
                        ' the modified state through Clear_SettingsModified_F.
                        SeuerElemente.SetPresetToDefault(0)
                        Clear_SettingsModified_F()
                        Main.Do_Fire_in_View_CheckChanged = False
                        Main.Do_Fire_in_View_CheckChanged = True
                        ' This status text is replaced by G_StatusText further down, while the
                        ' emptied preset name stays as set here.
                        Main.TSS_Global_Status.Text = "Reset Settings done"
                        Main.TSS_PresetName.Text = "" 'kein Preset Name
                    Else
                        ' Leaving here on Cancel skips the send, undo and refresh steps, so
                        ' nothing changes on the devices or in the undo history.
                        Exit Sub
                    End If
            End Select
            ' Runs after every event branch except a clear-all whose dialog was answered with
            ' Cancel, so the preset is sent, an undo step added and the view refreshed.
            If_RCon_SendPreset0toDSCandCallPCH("Reset Settings ...")

            'Setting an alle Geräte
            SeuerElemente.Send_PresetToSteuerelemente(0)

            'Special without PreSave to Undo-Stack!!!!!!!!!!
            Undo.AddPresetToUndo(Undo.eUndoPosition.eNext)


            'Statustext auf Main
            Main.TSS_Global_Status.Text = G_StatusText

            ' Redraws the overview from the updated preset first, then repaints the control
            ' itself.
            My_Refresh_Overview(True)
            Me.Refresh()

        End If
    End Sub

    ''' <summary>
    ''' Handle XOver Marker
    ''' </summary>
    Private Sub Handle_XOver_Marker(ByVal sender As Object, ByVal Leave As Boolean)

        ' On leave the sender is ignored and the graph is redrawn with filter number 0 for
        ' GlobalInputOrChannel, clearing any single-filter marker.
        If Leave Then
            Main.UC_Graph1.SingleEQDemandsGraph(0, True, GlobalInputOrChannel)
        Else
            ' The channel digit is the single character three places after the first underscore,
            ' e.g. "B_Ch3_LPF" gives position 2+3=5, i.e. "3", and "CB_Ch2_HPFOnOff" gives 3+3=6,
            ' i.e. "2"; only one digit is read, so channel numbers must stay single-digit.
            Dim control_name As String = sender.name.ToString()
            Dim HoveredChNr As Byte = CByte(Mid(control_name, InStr(control_name, "_") + 3, 1))
            ' The marker changes only for the channel currently shown (GlobalChNr). Names
            ' containing "LPF" pass 6 and all others, HPF and GainDB included, pass 7.
            If HoveredChNr = GlobalChNr Then
                '* change XOver Marker
                Main.UC_Graph1.SingleEQDemandsGraph(CByte(IIf(sender.name.ToString.Contains("LPF") = True, 6, 7)), False, 1)
            End If
        End If
    End Sub

    'XOver (LPF) Channel MouseENTER from OverView.TLP_Input
    Private Sub B_Ch1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles B_Ch1_LPF.MouseEnter, B_Ch2_LPF.MouseEnter, B_Ch3_LPF.MouseEnter, B_Ch4_LPF.MouseEnter, B_Ch1_HPF.MouseEnter, B_Ch2_HPF.MouseEnter, B_Ch3_HPF.MouseEnter, B_Ch4_HPF.MouseEnter, B_Ch1_GainDB.MouseEnter, B_Ch2_GainDB.MouseEnter, B_Ch3_GainDB.MouseEnter, B_Ch4_GainDB.MouseEnter, CB_Ch1_LPFOnOff.MouseEnter, CB_Ch2_LPFOnOff.MouseEnter, CB_Ch3_LPFOnOff.MouseEnter, CB_Ch4_LPFOnOff.MouseEnter, CB_Ch1_HPFOnOff.MouseEnter, CB_Ch2_HPFOnOff.MouseEnter, CB_Ch3_HPFOnOff.MouseEnter, CB_Ch4_HPFOnOff.MouseEnter
        ' FilterNrLast is reset to 0 before every marker update, even when the hovered channel
        ' doesn't match and no marker is drawn.
        ChartVar.FilterNrLast = 0
        Handle_XOver_Marker(sender, False)
    End Sub

    ''' <summary>
    ''' LPF, HPF, GainDB and on/off controls are handled here, matching the enter handler.
    ''' </summary>
    Private Sub B_Ch1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles B_Ch1_LPF.MouseLeave, B_Ch2_LPF.MouseLeave, B_Ch3_LPF.MouseLeave, B_Ch4_LPF.MouseLeave, B_Ch1_HPF.MouseLeave, B_Ch2_HPF.MouseLeave, B_Ch3_HPF.MouseLeave, B_Ch4_HPF.MouseLeave, B_Ch1_GainDB.MouseLeave, B_Ch2_GainDB.MouseLeave, B_Ch3_GainDB.MouseLeave, B_Ch4_GainDB.MouseLeave, CB_Ch1_LPFOnOff.MouseLeave, CB_Ch2_LPFOnOff.MouseLeave, CB_Ch3_LPFOnOff.MouseLeave, CB_Ch4_LPFOnOff.MouseLeave, CB_Ch1_HPFOnOff.MouseLeave, CB_Ch2_HPFOnOff.MouseLeave, CB_Ch3_HPFOnOff.MouseLeave, CB_Ch4_HPFOnOff.MouseLeave
        ' Every leave restores the normal graph unconditionally, whichever of the twenty controls
        ' was left.
        Handle_XOver_Marker(sender, True)
    End Sub

End Class
