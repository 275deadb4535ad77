' Partial of the main form that drives the filter-value overlay on the graph, the periodic device
' poll, the undo/redo menu items and the form's native window styling. When the graph raises
' FreqAndAmp2, the selected filter's settings are read from Preset(0) for the current input or
' channel. They are shown in a small label frame whose rows and height depend on the filter type.
' T_Timer1_Send runs a repeating pass of sync, pending sends, level refresh and mute/volume
' polling; it stops itself on entry and restarts in Finally, so a new tick cannot start while one
' is still working. CreateParams and WndProc share aeroEnabled: the property refreshes it and adds
' a drop shadow when composition is off, while WndProc extends the DWM frame when it is on.
Imports System.Drawing
Imports System.Threading
Imports LANREVIO.Communication
Imports LANREVIO.MyHIDModule
Imports LANREVIO.Main_Funktionen
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.InteropServices

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Public Enum MsgBox_e
        Show = -1
        DoNotSow = 0
    End Enum


    ''' <summary>
    ''' Fills and sizes the filter-value overlay for the filter last touched on the graph. DoVisible
    ''' starts true when ChartVar.FilterNrLast or G_FilterParameterType is nonzero, and only then
    ''' are values read from Preset(0). Afterwards it is narrowed by the filter's OnOff flag, so a
    ''' switched-off filter hides the whole frame. If DoVisible starts false, onoff keeps its
    ''' default False and everything stays hidden.
    ''' </summary>
    Private Sub UC_Graph1_FreqAndAmp2(ByVal freq As Double, ByVal amp As Double) Handles UC_Graph1.FreqAndAmp2
        Dim onoff As Boolean
        Dim Type As eFilterAndEQCharacteristic
        Dim Q As Double
        Dim Fc As Double
        Dim gain As Double
        Dim DoVisible As Boolean = Convert.ToBoolean(ChartVar.FilterNrLast) Or CBool(G_FilterParameterType)

        If DoVisible Then

            Dim PassiveFilter As String = ""
            Dim FilterTypeText As String = ""
            ' GlobalInputOrChannel picks which Preset(0) array supplies the coefficient set; for
            ' any other tab value nothing is read, onoff stays False and the frame is hidden.
            Select Case GlobalInputOrChannel
                Case eTabType.Input
                    Dim InNr As Byte = GlobalInNr
                    ' Input filters always get "E" plus the slot number as their label, e.g. slot
                    ' 3 gives "E3:".
                    FilterTypeText = "E" & ChartVar.FilterNrLast & ":"
                    Type = Preset(0).Input(InNr).CoeSet(ChartVar.FilterNrLast).Type
                    Fc = CDbl(Preset(0).Input(InNr).CoeSet(ChartVar.FilterNrLast).Fc)
                    gain = CDbl(Preset(0).Input(InNr).CoeSet(ChartVar.FilterNrLast).Gain)
                    Q = CDbl(Preset(0).Input(InNr).CoeSet(ChartVar.FilterNrLast).Q)
                    onoff = Preset(0).Input(InNr).CoeSet(ChartVar.FilterNrLast).OnOff

                Case eTabType.Channel
                    Dim ChNr As Byte = GlobalChNr
                    Type = Preset(0).Channel(ChNr).CoeSet(ChartVar.FilterNrLast).Type
                    Fc = CDbl(Preset(0).Channel(ChNr).CoeSet(ChartVar.FilterNrLast).Fc)
                    gain = CDbl(Preset(0).Channel(ChNr).CoeSet(ChartVar.FilterNrLast).Gain)
                    Q = CDbl(Preset(0).Channel(ChNr).CoeSet(ChartVar.FilterNrLast).Q)
                    onoff = Preset(0).Channel(ChNr).CoeSet(ChartVar.FilterNrLast).OnOff

                    ' Channel slots 1 to 5 are labelled like input slots. Slots 6 and 7 append the
                    ' slope name to the type text and show the channel's own Gain instead of the
                    ' coefficient set's. Any other slot number leaves the first label empty.
                    Select Case ChartVar.FilterNrLast
                        Case 1 To 5
                            FilterTypeText = "E" & ChartVar.FilterNrLast & ":"

                        Case 6 'LPF
                            FilterTypeText = "LPF:"
                            PassiveFilter = SlopeNames(Preset(0).Channel(ChNr).CoeSet(6).Slope)
                            gain = CDbl(Preset(0).Channel(ChNr).Gain)

                        Case 7 'HPF
                            FilterTypeText = "HPF:"
                            PassiveFilter = SlopeNames(Preset(0).Channel(ChNr).CoeSet(7).Slope)
                            gain = CDbl(Preset(0).Channel(ChNr).Gain)
                    End Select
            End Select

            ' Anzeige der Values der Filter 
            L_Filter_Values_A1.Text = FilterTypeText
            L_Filter_Values_B1.Text = FilterType(Type) & PassiveFilter
            ' n0 rounds to whole hertz with the current culture's group separator, e.g. Fc =
            ' 1000.4 shows "1,000Hz" under an English culture; gain gets one decimal, e.g. -3.04
            ' shows "-3.0dB".
            L_Filter_Values_B2.Text = String.Format("{0:n0}", Fc) & "Hz"
            L_Filter_Values_B3.Text = String.Format("{0:n1}", gain) & "dB"
            ' Only Bell and Notch (one decimal) and the VariQ types (two decimals, e.g. 0.707
            ' shows "0.71") fill the Q row; every other type blanks it.
            Select Case Type
                Case eFilterAndEQCharacteristic.Bell, eFilterAndEQCharacteristic.Notch
                    L_Filter_Values_A4.Text = "Q:"
                    L_Filter_Values_B4.Text = String.Format("{0:n1}", Q)
                Case eFilterAndEQCharacteristic.VariQ_Lo, eFilterAndEQCharacteristic.VariQ_Hi
                    L_Filter_Values_A4.Text = "Q:"
                    L_Filter_Values_B4.Text = String.Format("{0:n2}", Q)
                Case Else
                    L_Filter_Values_A4.Text = ""
                    L_Filter_Values_B4.Text = ""
            End Select

            ' All eight labels go back to the normal font first, so only the pair matching
            ' G_FilterParameterType ends up highlighted and no highlight from an earlier call
            ' lingers.
            L_Filter_Values_A1.Font = Font_Deselected
            L_Filter_Values_B1.Font = Font_Deselected
            L_Filter_Values_A2.Font = Font_Deselected
            L_Filter_Values_B2.Font = Font_Deselected
            L_Filter_Values_A3.Font = Font_Deselected
            L_Filter_Values_B3.Font = Font_Deselected
            L_Filter_Values_A4.Font = Font_Deselected
            L_Filter_Values_B4.Font = Font_Deselected
            Select Case G_FilterParameterType
                Case eFPT.Type
                    L_Filter_Values_A1.Font = Font_Selected
                    L_Filter_Values_B1.Font = Font_Selected
                Case eFPT.Fc
                    L_Filter_Values_A2.Font = Font_Selected
                    L_Filter_Values_B2.Font = Font_Selected
                Case eFPT.Gain
                    L_Filter_Values_A3.Font = Font_Selected
                    L_Filter_Values_B3.Font = Font_Selected
                Case eFPT.Q
                    L_Filter_Values_A4.Font = Font_Selected
                    L_Filter_Values_B4.Font = Font_Selected
            End Select

        End If
        DoVisible = DoVisible And onoff

        L_Filter_Values_A1.Visible = DoVisible
        L_Filter_Values_A2.Visible = DoVisible
        L_Filter_Values_A3.Visible = DoVisible
        L_Filter_Values_B1.Visible = DoVisible
        L_Filter_Values_B2.Visible = DoVisible
        L_Filter_Values_B3.Visible = DoVisible

        ' The Q row is shown, and the frame grows from 43 to 56 pixels, only for Bell/Notch and
        ' VariQ. Bell/Notch show all four rows, allpass types show only type and frequency, VariQ
        ' shows type, frequency and Q without gain, and every other type shows the first three
        ' rows.
        If DoVisible And (Type = eFilterAndEQCharacteristic.Bell Or Type = eFilterAndEQCharacteristic.Notch) Then
            L_Filter_Values_A4.Visible = True
            L_Filter_Values_B4.Visible = True
            L_Filter_Values_A4.BringToFront()
            L_Filter_Values_B4.BringToFront()
            TB_Filter_Values_Frame.Size = New Size(131, 56)

        ElseIf DoVisible And (Type = eFilterAndEQCharacteristic.Allpass_180 Or Type = eFilterAndEQCharacteristic.Allpass_360) Then
            L_Filter_Values_A3.Visible = False
            L_Filter_Values_B3.Visible = False

            L_Filter_Values_A4.Visible = False
            L_Filter_Values_B4.Visible = False
            L_Filter_Values_A4.BringToFront()
            L_Filter_Values_B4.BringToFront()
            TB_Filter_Values_Frame.Size = New Size(131, 43)

        ElseIf DoVisible And (Type = eFilterAndEQCharacteristic.VariQ_Lo Or Type = eFilterAndEQCharacteristic.VariQ_Hi) Then
            L_Filter_Values_A3.Visible = False
            L_Filter_Values_B3.Visible = False

            L_Filter_Values_A4.Visible = True
            L_Filter_Values_B4.Visible = True
            L_Filter_Values_A4.BringToFront()
            L_Filter_Values_B4.BringToFront()
            TB_Filter_Values_Frame.Size = New Size(131, 56)

        Else
            L_Filter_Values_A4.Visible = False
            L_Filter_Values_B4.Visible = False
            TB_Filter_Values_Frame.Size = New Size(131, 43)
        End If

        TB_Filter_Values_Frame.Visible = DoVisible
        ' Cleared after every call, so a parameter highlight, and the DoVisible it forces, applies
        ' to one graph event only; the next event shows the overlay only if a filter number is
        ' set.
        G_FilterParameterType = eFPT.MeNothing

    End Sub

    ''' <summary>
    ''' When the pointer leaves any overlay label or the frame, the graph re-checks whether it is
    ''' now outside the chart.
    ''' </summary>
    Private Sub L_Filter_Values_A1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles L_Filter_Values_A1.MouseLeave, L_Filter_Values_B1.MouseLeave, L_Filter_Values_A2.MouseLeave, L_Filter_Values_A3.MouseLeave, L_Filter_Values_A4.MouseLeave, L_Filter_Values_B2.MouseLeave, L_Filter_Values_B3.MouseLeave, L_Filter_Values_B4.MouseLeave, TB_Filter_Values_Frame.MouseLeave
        UC_Graph1.Chart1_Check_if_Mouse_is_outside()
    End Sub

    ''' <summary>
    ''' Spins on Timer1_Send_ongoing_F, pumping messages with DoEvents on each pass, and stops the
    ''' send timer only afterwards. T_Timer1_Send_Tick restarts the timer in its Finally block, so a
    ''' Stop issued while a tick is still running would be undone. The loop has no timeout: it
    ''' returns only once the flag is cleared.
    ''' </summary>
    Public Sub Wait_Timer1_finished_and_Stop()
        While Timer1_Send_ongoing_F
            Application.DoEvents()
        End While
        T_Timer1_Send.Stop()
    End Sub
    ''' <summary>
    ''' Same wait without stopping the timer, for callers that need the current send to finish while
    ''' the timer keeps running.
    ''' </summary>
    Public Sub Wait_Timer1_finished()
        While Timer1_Send_ongoing_F
            Application.DoEvents()
        End While
    End Sub

    ' Wird alle 500 mS vom Timer 1 aufgerufen
    Private Sub Handle_Mute_Volume()
        Try
            ' Solange diese Abfrage erfolgt soll Timer 1 nichts tun
            If W_DeviceList.Visible And Not Firmware_Update_ongoing And W_DeviceList.B_Mute_and_Volume_state Then
                Mute_Volume_Cnt -= 1
                Dim MuteTXT = ""
                Dim VolumeTXT = ""
                If Mute_Volume_Cnt <= 0 Then '<= damit eq 0 Siehe oben
                    Mute_Volume_Cnt = 1000
                    ' Visits device indices 0 through G_NrOfConnectedDSCs, skipping entries whose
                    ' Reply_from_Bootloader is set or whose HID_Handle is Nothing.
                    For RENBELIXIdx = 0 To G_NrOfConnectedDSCs
                        If RENBELIX_Status(RENBELIXIdx).Reply_from_Bootloader = False And Not IsNothing(RENBELIX_Status(RENBELIXIdx).HID_Handle) Then

                            ' Abfrage über Mute und Volume der InputReportBuffer ist gültig, wir sind im Normalzustand
                            If Not HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetLevels, RENBELIXIdx, ChkInOrCh.DoNotCheckInOrCh, ePWCheck.SkipPWCheck) Then Exit Sub
                            ' From RENBELIX to RC 2f 05 00 11 0b 0a 0c 0d 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 00 03 00 00 00 80 80 80 80 00 00 00 00 00 00 00 00 00 03 00 00 00 00 00
                            For Idx = 0 To 3
                                ' Read from MyInputReportBuffer after eCMD_GetLevels: byte 53
                                ' equal to 1 marks the volume bytes as valid, and volumes for
                                ' indices 0 to 3 come from bytes 49 to 52 (48 + Idx + 1). The
                                ' previous value goes to Volume_old first. A failed send leaves
                                ' the whole routine, so later devices wait for the next poll 1000
                                ' calls on.
                                If MyInputReportBuffer(53) = 1 Then
                                    W_DeviceList.Volume_old(Idx) = CInt(RENBELIX_Status(RENBELIXIdx).RENBELIX_Volume(Idx))
                                    RENBELIX_Status(RENBELIXIdx).RENBELIX_Volume(Idx) = MyInputReportBuffer(48 + Idx + 1)
                                End If

                                W_DeviceList.Mute_old(Idx) = RENBELIX_Status(RENBELIXIdx).RENBELIX_Mute(Idx)
                                ' Mute states are bits of byte 63 (59 + 4), bit Idx for index Idx;
                                ' e.g. byte 63 = 5 (binary 0101) marks indices 0 and 2 muted and 1
                                ' and 3 not. The old state is saved to Mute_old first, as with the
                                ' volume.
                                RENBELIX_Status(RENBELIXIdx).RENBELIX_Mute(Idx) = CBool((MyInputReportBuffer(59 + 4) >> (Idx And 7)) And 1)
                            Next

                            If W_DeviceList.Mute_old(0) <> RENBELIX_Status(RENBELIXIdx).RENBELIX_Mute(0) Then
                                Dim xx = 2
                            End If

                            ' Runs only after old and new values are both stored for this device,
                            ' so the column updates see both.
                            W_DeviceList.Columns_Mute(RENBELIXIdx)
                            W_DeviceList.Columns_Volume(RENBELIXIdx)
                        End If
                    Next
                End If
            Else
                Mute_Volume_Cnt = 10
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Holds the result of the last Timer1_Send_if_SendRequest call, refreshed on each tick.
    ''' </summary>
    Public Timer1_State As Boolean = True          ' = False: Timer1_Send wurde beendet, sonst True
    ' Wird alle 30 mSekunden aufgerufen
    Private Sub T_Timer1_Send_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles T_Timer1_Send.Tick

        Try
            ' The timer is stopped while the pass works and restarted in Finally, so the interval
            ' counts from the end of one pass and no tick fires during a long HID exchange.
            ' Timer1_ongoing_F marks the same span. Each pass runs Sync2, pending sends, the level
            ' meter and the mute/volume poll, in that order.
            T_Timer1_Send.Stop()
            If Timer1_ongoing_F Then
                Dim x = 1
            End If
            Timer1_ongoing_F = True

            ' Nachricht an PIC senden falls der PIC Daten haben möchte: Er hat dann RCon_Required_F = True gesetzt.
            '            Pttttt BIG: Timer1_Send_if_SendRequest wird keine Daten senden wenn G_BootloaderMode ist. Wir kommen also nicht in Bootloadermode.

            Communication.Sync2()
            Timer1_State = Timer1_Send_if_SendRequest()

            UC_Volume1.GetLevel()

            Handle_Mute_Volume()

        Catch ex As Exception
        Finally
            Timer1_ongoing_F = False
            T_Timer1_Send.Start()
        End Try

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Sends the bootloader command to the device at index 0 only.
        HID_Send_Command(Commands.eCMD_GotToBootloader, 0)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub CB_Level_OnOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CB_Level_OnOff.Click
        UC_Volume1.ToggleLevelIndikator(CB_Level_OnOff.Checked)
    End Sub

    ''' <summary>
    ''' WinForms reads this when the window handle is created, so aeroEnabled is refreshed first and
    ''' these styles apply from creation. The style gains bits &amp;H80000 and &amp;H20000, then the
    ''' mask &amp;HFFFEFFFF clears only bit &amp;H10000. The drop-shadow class style is added only
    ''' when composition is off; when it is on, WndProc extends the DWM frame instead.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            CheckAeroEnabled()
            Dim cp As CreateParams = MyBase.CreateParams
            cp.Style = cp.Style Or 524288 Or 131072
            cp.Style = cp.Style And &HFFFEFFFF
            If ((Not Me.aeroEnabled)) Then
                cp.ClassStyle = cp.ClassStyle Or NativeConstants.CS_DROPSHADOW
                Return cp
            Else
                Return cp
            End If
        End Get
    End Property

    ''' <summary>
    ''' Every message, handled or not, still reaches the base WndProc, because Exit Select only
    ''' leaves the Select. On WM_NCPAINT with composition on, window attribute 2 is set to 2 and the
    ''' DWM frame is extended one pixel into the client area at the top; with composition off
    ''' nothing extra happens.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case (m.Msg)
            Case NativeConstants.WM_NCPAINT
                Dim Value As Integer
                Value = 2
                If (Not Me.aeroEnabled) Then
                Else
                    NativeMethods.DwmSetWindowAttribute(Me.Handle, 2, Value, 4)
                    Dim margins As NativeStructs.MARGINS = New NativeStructs.MARGINS
                    margins.bottomHeight = 0
                    margins.leftWidth = 0
                    margins.rightWidth = 0
                    margins.topHeight = 1
                    NativeMethods.DwmExtendFrameIntoClientArea(Me.Handle, margins)
                End If
                Exit Select
            ' Message &H219 with WParam 32768 or 32772 reruns the HID handling with False; other
            ' WParam values are ignored here.
            Case &H219
                If m.WParam.ToInt32 = 32768 Or m.WParam.ToInt32 = 32772 Then
                    HID_Handle_the_HID(False)
                End If
                Exit Select
        End Select
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' DWM exists only on Windows NT 6 and later, so DwmIsCompositionEnabled is called only there
    ''' and composition counts as off elsewhere. enabled starts at 0, and only a value of exactly 1
    ''' counts as on.
    ''' </summary>
    Private Sub CheckAeroEnabled()
        If (Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6) Then
            Dim enabled As Integer = 0
            Dim response As Integer = NativeMethods.DwmIsCompositionEnabled(enabled)
            Me.aeroEnabled = (enabled = 1)
        Else
            Me.aeroEnabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs Exe_Undo only when Handle_Password with Verify_if_RC_on allows it. UserAction_ongoing_F
    ''' turns away a second undo or redo arriving while one is running. Afterwards the menu strip is
    ''' repainted and If_RCon_SendPreset0toDSCandCallPCH is called with an empty string.
    ''' </summary>
    Private Sub Menu2_Undo_Click(sender As Object, e As EventArgs) Handles Menu2_Undo.Click
        If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then
            If UserAction_ongoing_F = True Then 'Undo or Redo is ongoing
                Exit Sub
            End If
            UserAction_ongoing_F = True

            Exe_Undo()
            MenuStrip2.Invalidate()
            Call If_RCon_SendPreset0toDSCandCallPCH("")

            UserAction_ongoing_F = False
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the undo handler, with the same password check, guard flag and follow-up calls,
    ''' around Exe_Redo.
    ''' </summary>
    Private Sub Menu2_Redo_Click(sender As Object, e As EventArgs) Handles Menu2_Redo.Click
        If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then
            If UserAction_ongoing_F = True Then 'Undo or Redo is ongoing
                Exit Sub
            End If
            UserAction_ongoing_F = True

            Exe_Redo()
            MenuStrip2.Invalidate()
            Call If_RCon_SendPreset0toDSCandCallPCH("")

            UserAction_ongoing_F = False
        End If

    End Sub

    Public CopyRight As String = "Copyright: Example Audio, Max Velrevia, Example Street 1, 00000 Exampletown, GERMANY"
    Public CopyRight_Byte() As Byte = {&H43, &H6F, &H70, &H79, &H72, &H69, &H67, &H68, &H74, &H3A, &H20, &H45, &H78, &H61, &H6D, &H70, &H6C, &H65, &H20, &H41, &H75, &H64, &H69, &H6F, &H2C, &H20, &H4D, &H61, &H78, &H20, &H4D, &H75, &H65, &H6C, &H6C, &H65, &H72, &H2C, &H20, &H45, &H78, &H61, &H6D, &H70, &H6C, &H65, &H20, &H53, &H74, &H72, &H65, &H65, &H74, &H20, &H31, &H2C, &H20, &H30, &H30, &H30, &H30, &H30, &H20, &H45, &H78, &H61, &H6D, &H70, &H6C, &H65, &H74, &H6F, &H77, &H6E, &H2C, &H20, &H47, &H45, &H52, &H4D, &H41, &H4E, &H59}

    ''' <summary>
    ''' The renderers can only be set after InitializeComponent has created both strips. For Each
    ''' casts every top-level item of MenuStrip1 to ToolStripMenuItem, so each item there must be of
    ''' that type.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        MenuStrip1.Renderer = New MyRenderer()
        MenuStrip2.Renderer = New MyRenderer()
        ' .NET draws a menu's drop-down with the strip's renderer, Mono with its own: the preset
        ' items' clear, copy, rename and protect buttons are drawn only by MyRenderer.
        For Each Item As ToolStripMenuItem In MenuStrip1.Items : Item.DropDown.Renderer = MenuStrip1.Renderer : Next
    End Sub

    Private Sub B_DVolume_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Menu_Multiple_Input_Routing_Click(sender As Object, e As EventArgs) Handles Menu_Multiple_Input_Routing.Click
        UC_Overview1.My_Refresh_Overview(False)
    End Sub

    Friend Do_Fire_in_View_CheckChanged As Boolean = False

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Each change of the checkbox, to checked or to unchecked, triggers the firmware dialog's
        ' bootloader request.
        myDialog_FWUpdate.Goto_Bootloader_And_Get_Status()
    End Sub

    Private Sub Menu_RENBELIX_Click(sender As Object, e As EventArgs) Handles Menu_RENBELIX.Click
        ' Preset names are read only while remote control is off.
        If G_RemoteControlOn_F = False Then
            ' -1 means there is no master RENBELIX, so nothing is read.
            If G_MasterRENBELIX > -1 Then
                RENBELIX_Read_All_UandF_Preset_Names(G_MasterRENBELIX)
            End If
        End If
    End Sub

    Public Structure MyMenuButton
        Public Hover As Boolean
        Public Enabled As Boolean
        Public Selected As Boolean
    End Structure

End Class


Public Class NativeStructs
    ' <Summary>
    ' MARGINS Structure 
    ' <Summary>
    Public Structure MARGINS
        Public leftWidth As Int32
        Public rightWidth As Int32
        Public topHeight As Int32
        Public bottomHeight As Int32
    End Structure
End Class
''' <summary>
''' These are reached only after CheckAeroEnabled's version check (DwmIsCompositionEnabled) or while
''' aeroEnabled is set (the other two).
''' </summary>
Public Class NativeMethods

    ' <Summary>
    ' Extends the window frame behind the client area
    ' <Summary>
    ' <Param name="hWnd">The handle to the window in which the frame will be extended into the client area.<Param>
    ' <Param name="pMarInset">A pointer to a MARGINS structure that describes the margins to use when extending the frame into the client area.<Param>
    <DllImport("dwmapi")> _
    Public Shared Function DwmExtendFrameIntoClientArea(hWnd As IntPtr, ByRef pMarInset As NativeStructs.MARGINS) As Integer
    End Function

    ''' <summary>
    ''' attrValue is passed ByRef so DWM receives a pointer to the Integer, and attrSize must be its
    ''' size, 4 bytes.
    ''' </summary>
    <DllImport("dwmapi")> _
    Friend Shared Function DwmSetWindowAttribute(hwnd As IntPtr, attr As Integer, ByRef attrValue As Integer, attrSize As Integer) As Integer
    End Function

    ''' <summary>
    ''' pfEnabled receives 1 when composition is on; the returned HRESULT is separate from that
    ''' flag.
    ''' </summary>
    <DllImport("dwmapi.dll")> _
    Public Shared Function DwmIsCompositionEnabled(ByRef pfEnabled As Integer) As Integer
    End Function

End Class
Public Class NativeConstants

    Public Const CS_DROPSHADOW As Integer = &H20000
    Public Const WM_NCPAINT As Integer = &H85

End Class


Public Class VerticalProgressBar
    Inherits ProgressBar
    Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Read at handle creation, so bit &amp;H4 is in the native style from the start rather than
    ''' changed later.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.Style = cp.Style Or &H4
            Return cp
        End Get
    End Property

End Class

Public Class MyContextStrip

End Class
