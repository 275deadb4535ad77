' Computes and displays frequency-response curves (amplitude in dB, phase in degrees) for input
' and channel EQ and crossover filters on a chart, and decides which chart series are visible and
' how they are labelled. DrawInputCourves fills per-filter arrays in InCourves and sums them per
' input. DrawChannelCourves does the same for channels in ChCourves, adding the routed input sums.
' DrawSumChannels and DrawSumInputs combine curves as complex phasors, and ShowCourves then
' switches series on or off for the active tab. Everything works on Preset(0) and shared module
' arrays, so inputs must be drawn before channels, and channels before the sums and visibility
' pass.
Option Explicit On
Option Infer On
Imports System.Windows.Forms.DataVisualization.Charting

Module Filterkurven
    ''' <summary>
    ''' Only element 0 is read or written in this module; every curve, label point and routing test
    ''' works on Preset(0).
    ''' </summary>
    Public Preset(20) As S_Preset
    Public Preset_Backup(20) As S_Preset
    ''' <summary>
    ''' Sample rate in Hz, passed both to coefficient calculation and to the amplitude/phase
    ''' evaluation, so both see the same rate.
    ''' </summary>
    Public Const C_Fa As Integer = 48000
    ''' <summary>
    ''' Channel and input curve stores are indexed 1 to 4 throughout; element 0 is never used by the
    ''' loops here.
    ''' </summary>
    Public ChCourves(4) As S_ChCourves
    Public InCourves(4) As S_InCourves
    ''' <summary>
    ''' Jagged array: CalculatePhaseAdder fills rows 1 and 2 for points 0 to Punkte, so those rows
    ''' must already be allocated to at least Punkte+1 elements.
    ''' </summary>
    Public XAxisPhaseAdder(4)() As Double
    Public ChartVar As S_ChartVar
    ''' <summary>
    ''' Frequency in Hz for each chart point index 0 to Punkte; every DataBindXY here pairs it with
    ''' a data array of the same length.
    ''' </summary>
    Public XAxisValues() As Double
    Public DoRefreshGraph As Boolean
    ''' <summary>
    ''' When set, DrawInputCourves, DrawChannelCourves and DrawSumCourves return at once and leave
    ''' all arrays and series untouched.
    ''' </summary>
    Public DoNotDrawFilterCourves As Boolean
    Public DoNotSendCourvesToChart As Boolean
    Private GlobalVolume As Single
    Public G_FilterI As Long
    Public WorkingPresetModified_F As Boolean

    ''' <summary>
    ''' SameIn sums feed chart series "All_Channels1" (Index 1) and AllCh sums feed "All_Channels2"
    ''' (Index 2); InSumA/InSumP are scratch results of DrawSumInputs that are overwritten for each
    ''' channel.
    ''' </summary>
    Public ChSumA_SameIn As S_Data, ChSumP_SameIn As S_Data
    Public ChSumA34 As S_Data, ChSumP34 As S_Data
    Public ChSumA_AllCh As S_Data, ChSumP_AllCh As S_Data
    Public InSumA As S_Data, InSumP As S_Data
    Public DummyCourve As S_Data
    ''' <summary>
    ''' Any nonzero value makes DrawSumChannels dump the all-channel sum into a text box after every
    ''' call.
    ''' </summary>
    Public TEST_ShowCourve = 0


    Public Const BorderWidth_Thin As Integer = 1
    Public Const BorderWidth_Highlighted As Integer = 1
    Public Const BorderWidth_Selected As Integer = 1
    ''' <summary>
    ''' Only the summed curve of the selected input or channel gets the wider border; the other
    ''' widths are used for thinner lines.
    ''' </summary>
    Public Const BorderWidth_Selected_Sum As Integer = 3
    Public Const BorderWidth_DeSelected As Integer = 2

    Public Font_Selected As New System.Drawing.Font("Segoe UI", 11, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Public Font_Deselected As New System.Drawing.Font("Segoe UI", 11, FontStyle.Regular, Drawing.GraphicsUnit.Pixel)
    Public Font_Channel As New System.Drawing.Font("Segoe UI", 9, FontStyle.Regular, Drawing.GraphicsUnit.Pixel)
    Public Font_12_Selected As New System.Drawing.Font("Segoe UI", 12, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Public Font_12_Deselected As New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular, Drawing.GraphicsUnit.Pixel)

    Public Color_Selected As System.Drawing.Color = Drawing.Color.White
    Public Color_Deselected As System.Drawing.Color = Drawing.Color.White
    ''' <summary>
    ''' Selected labels use the same hue as deselected ones but with alpha 128, so the label of the
    ''' filter being edited shows half-transparent.
    ''' </summary>
    Public InBackColor_Selected As System.Drawing.Color = Color.FromArgb(128, Color.Goldenrod)
    Public InBackColor_Deselected As System.Drawing.Color = Color.Goldenrod
    Public ChBackColor_Selected As System.Drawing.Color = Color.FromArgb(128, Color.OliveDrab)
    Public ChBackColor_Deselected As System.Drawing.Color = Color.OliveDrab
    Public BackColor_Selected_Mute As System.Drawing.Color = Color.FromArgb(128, Color.Gray)
    Public BackColor_Deselected_Mute As System.Drawing.Color = Color.Gray
    Public LineColor_Mute As System.Drawing.Color = Color.Gray

    ''' <summary>
    ''' Default label point indexes per channel (A, left) and per input (A, left; B, right), indexed
    ''' 1 to 4 with index 0 unused; the draw routines reset labels to these values and clamp the
    ''' found positions so A never goes below and B never goes above them.
    ''' </summary>
    Private DefaultPointChLableA() As UInteger = {0UI, 10UI, 20UI, 30UI, 40UI}
    Private DefaultPointChLableB() As UInteger = {0UI, 290UI, 280UI, 270UI, 260UI}
    Private DefaultPointInLableA() As UInteger = {0UI, 5UI, 15UI, 25UI, 35UI}
    Private DefaultPointInLableB() As UInteger = {0UI, 295UI, 285UI, 275UI, 265UI}

    ''' <summary>
    ''' Upper bounds of the 1-based loops over inputs and channels in this module.
    ''' </summary>
    Public NrOfAvailableChannels As Byte = 2
    Public NrOfAvailableInputs As Byte = 2

    Public ComboOrderBW() As String = {"6dB", "12dB", "18dB", "24dB", "30dB", "36dB", "42dB", "48dB"}
    Public ComboOrderLW() As String = {"12dB", "24dB", "36dB", "48dB"}
    Public ComboNameEQ() As String = {"Bell", "Shelv Lo 6", "Shelv Lo 12", "Shelv Hi 6", "Shelv Hi 12", "Notch", "Allpass 180", "Allpass 360", "VariQ Lo", "VariQ Hi"}
    Public ComboNameFilter() As String = {"Linkwitz", "Butterworth", "Bessel"}		'wegen Import/Export
    Public OnOffNames() As String = {"off", "on"}
    Public SlopeNames() As String = {"6dB", "12dB", "18dB", "24dB", "30dB", "36dB", "42dB", "48dB"}
    Public InputNames() As String = {"Input 1", "Input 2", "Input 3", "Input 4"}
    ''' <summary>
    ''' Index 0 is blank so CoeSet numbers 1 to 7 index the names directly; 6 and 7 are the low and
    ''' high pass, matching the LPF/HPF cases in Get_PointFc_And_Label.
    ''' </summary>
    Public Ch_FilterAndEQNames() As String = {"", "EQ 1", "EQ 2", "EQ 3", "EQ 4", "EQ 5", "Low Pass", "High Pass"}
    Public In_EQNames() As String = {"", "EQ 1", "EQ 2", "EQ 3", "EQ 4", "EQ 5", "EQ 6", "EQ 7"}
    Public TrueFalseNames() As String = {"False", "True"}
    Public FilterTypeNames() As String = {"Bypass", "Butterworth", "", "Linkwitz", "x", "Bell", "Shelv Lo 6", "Shelv Lo 12", "Shelv Hi 6", "Shelv Hi 12", "Notch", ""}

    ''' <summary>
    ''' Returns the name unchanged.
    ''' </summary>
    Private Function GetFilterTypeItem_Short(ByVal Name As String) As String
        Return Name
    End Function

    ''' <summary>
    ''' Reads the display name of a filter from the input or channel EQ arrays; any other tab type
    ''' yields an empty string.
    ''' </summary>
    Private Function GetFilterName(ByVal InOrChNr As Byte, ByVal CoeSetNr As Byte, ByVal InputOrChannel As eTabType) As String
        Select Case InputOrChannel
            Case eTabType.Input
                Return GetFilterTypeItem_Short(ArrayInputEQ(InOrChNr).A_InputEQ(CoeSetNr).FilterTypeItem)
            Case eTabType.Channel
                Return GetFilterTypeItem_Short(ArrayFilterEQ(InOrChNr).A_FilterAndEQ(CoeSetNr).FilterTypeItem)
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Always reads the channel slope from Preset(0), whatever InputOrChannel says; it is only
    ''' called for channel filters.
    ''' </summary>
    Private Function GetFilterSlope(ByVal InOrChNr As Byte, ByVal CoeSetNr As Byte, ByVal InputOrChannel As eTabType) As String
        Return Main.UC_Overview1.Slope_Name(Preset(0).Channel(InOrChNr).CoeSet(CoeSetNr).Slope)
    End Function

    ''' <summary>
    ''' For each chart point the phase shift is (delay / 344) * frequency, keeping only the
    ''' fractional cycle times 360. Example: a TrackBar value of 1000 gives delay_ms 1; at 1000 Hz,
    ''' 1/344*1000 = 2.907 cycles, and 0.907*360 ≈ 326.5 degrees. Row 2 uses a delay of 0, so every
    ''' entry there is 0.
    ''' </summary>
    Public Sub CalculatePhaseAdder()
        Dim Pha As Single
        Dim delay_ms As Single
        For I = 0 To ChartVar.xScaleValues.Punkte
            delay_ms = CSng(0 + Data.TrackBar1.Value / 1000)
            Pha = CSng((delay_ms / 344) * XAxisValues(I))
            Pha = CSng((Pha - Math.Truncate(Pha)) * 360)
            XAxisPhaseAdder(1)(I) = Pha

            delay_ms = 0
            Pha = CSng((delay_ms / 344) * XAxisValues(I))
            Pha = CSng((Pha - Math.Truncate(Pha)) * 360)
            XAxisPhaseAdder(2)(I) = Pha
        Next I
    End Sub

    ''' <summary>
    ''' Draw one filter
    ''' </summary>
    ''' <param name="ChNr">channel number</param>
    ''' <param name="CoeSetNr">Coefficient set number</param>
    ''' <param name="FilterSet">filter set</param>
    ''' <param name="ChGaindB">gain of the channel</param>
    ''' <param name="DataAmp">amplitude</param>
    ''' <param name="DataPha">phase</param>
    ''' <param name="FilterTypeItem">filter typen (Notch, Bell..)</param>
    ''' <remarks></remarks>
    Public Sub DrawOneFilter(ByVal ChNr As Long,
                             ByVal CoeSetNr As Long,
                             ByVal FilterSet As S_FilterSet,
                             ByVal ChGaindB As Single,
                             ByVal DataAmp() As Single,
                             ByVal DataPha() As Single,
                             ByVal FilterTypeItem As String)
        ' Computes one filter's response into DataAmp/DataPha, indexes 0 to Punkte, by summing the
        ' dB and degree contributions of each biquad stage. Adding dB values multiplies the linear
        ' gains, so the result is the cascade of all stages.
        Try
            Dim amp, pha, ReOldFilter As Single
            Dim Q, Fc, Gain As Single
            Dim NotchPoint, NotchPoint2, NotchLevel_dB, NotchAmp_dB As Double
            Dim iBiQuad As Integer
            ' The caller's gain argument is overwritten, so each single-filter curve starts at 0
            ' dB; channel gain and mono offset are added later, when the callers build SumA.
            ChGaindB = 0        'mit dem Volume-Poti addieren
            Q = CSng(FilterSet.Q)
            Fc = CSng(FilterSet.Fc)
            Gain = CSng(FilterSet.Gain)
            ' CalculateCoe works on shared state, so the coefficient set number must be stored in
            ' G_CoeSetNr before the call, and CalcAmpAndPha then reads the coefficients it
            ' produced.
            G_CoeSetNr = CByte(CoeSetNr)
            CalculateCoe(FilterSet, CDec(Fc), CDec(Q), CDec(Gain), C_Fa, True)
            ' The loop runs from 0 to NrBiQuad inclusive. ReOld and ReOldFilter are reset before
            ' each stage, so no carried-over value leaks from one stage to the next.
            For iBiQuad = 0 To FilterSet.NrBiQuad
                ReOld = 0
                ReOldFilter = 0
                For I = 0 To ChartVar.xScaleValues.Punkte
                    ' Only the first stage initialises the arrays; later stages add onto them, so
                    ' the arrays need not be cleared by the caller.
                    If iBiQuad = 0 Then
                        DataAmp(I) = ChGaindB
                        DataPha(I) = 0
                    End If
                    CalcAmpAndPha(amp, pha, CSng(XAxisValues(I)), C_Fa, iBiQuad, ReOldFilter)
                    DataAmp(I) += amp
                    DataPha(I) += pha
                Next I
            Next iBiQuad
            Select Case FilterTypeItem
                ' For peak-type filters the chart grid may not hit Fc exactly. Fc is mapped to its
                ' nearest point index and back to that point's frequency, and then the point at Fc
                ' is forced to exactly Gain, so the drawn peak shows the set gain.
                Case "Notch", "Bell"
                    '              f=NotchFreq, Q
                    NotchPoint = ConvertHzToPoint(CLng(Fc), ChartVar.xScaleValues.von, ChartVar.xScaleValues.bis, ChartVar.xScaleValues.Punkte)
                    NotchPoint2 = ConvertPointToHz(CLng(NotchPoint), ChartVar.xScaleValues.von, ChartVar.xScaleValues.bis, ChartVar.xScaleValues.Punkte)

                    NotchLevel_dB = CalcAmp(NotchPoint2, C_Fa, 0)
                    NotchAmp_dB = NotchLevel_dB - Gain
                    DataAmp(CInt(NotchPoint)) = Gain + ChGaindB
            End Select
        Catch ex As Exception
            ' On any failure the error is logged and shown. The arrays may then hold a partly
            ' accumulated curve, which callers still bind and sum.
            HandleException(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name, ex)
            MsgBox("Error DrawOneFilter() or Subfunction" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Turn in- and sum courves ON or OFF according to: input area, the working input, the input adjacent to the working input (if the channel has two inputs), included in the channel filter
    ''' </summary>
    Public Sub ShowInCourves()
        ' Enables the seven input EQ series, the four input sum series and the first all-channel
        ' sum. Nothing is redrawn; only Enabled and BorderWidth change, so the curve data must
        ' already be bound.
        Dim FilterOn_F, CourveOn_F, InSumNoIn As Boolean
        Dim InSumNr As Byte
        Dim BW As Integer

        ' An input EQ curve shows only on the input tab, and only when its own switch and the
        ' input's master AllEQOnOff are both on.
        For I = 1 To 7
            If ((Preset(0).Input(GlobalInNr).CoeSet(I).OnOff) And (Preset(0).Input(GlobalInNr).AllEQOnOff)) And (GlobalInputOrChannel = eTabType.Input) Then
                FilterOn_F = True
            Else
                FilterOn_F = False
            End If
            Main.UC_Graph1.Chart1.Series("InputEQ" & I).Enabled = FilterOn_F
        Next I

        For I = 1 To 4
            BW = BorderWidth_Thin
            CourveOn_F = True
            ' On the input tab an available input is shown when "view all inputs" is set, or when
            ' it is the selected input; the selected one is drawn thick. On the channel tab every
            ' input sum is first switched off here.
            If (I <= NrOfAvailableInputs) And (GlobalInputOrChannel = eTabType.Input) Then
                If Not (File.Ini_View_All_Inputs) Then
                    If I <> GlobalInNr Then
                        CourveOn_F = False
                    End If
                End If
                If (I = GlobalInNr) Then
                    BW = BorderWidth_Selected_Sum
                End If
            Else
                CourveOn_F = False
            End If
            Main.UC_Graph1.Chart1.Series("InputSumAmp" & I).Enabled = CourveOn_F
            Main.UC_Graph1.Chart1.Series("InputSumAmp" & I).BorderWidth = BW
        Next I

        'showing In-Add-Courves in channel tab
        If GlobalInputOrChannel = eTabType.Channel And File.Ini_View_Inputs Then
            ' Input sums are switched back on only for the inputs routed to the selected channel.
            CourveOn_F = False 'have to be false to avoid drawing a grey Input-Marker when file.ini.view_inputs is set to true
            InSumNoIn = False
            ' With the new routing, Input_Routing is a bit mask where bit i stands for input i+1.
            ' For example 5 (binary 0101) enables InputSumAmp1 and InputSumAmp3, both thin.
            If Main.NewFunctionForTeldaRio_InputRouting Then
                Dim iDO_Input_Routing = CByte(Preset(0).Channel(GlobalChNr).Input_Routing)
                For i = 0 To 3
                    If ((1 << i) And iDO_Input_Routing) > 0 Then
                        InSumNr = CByte(i + 1)
                        Main.UC_Graph1.Chart1.Series("InputSumAmp" & InSumNr).Enabled = True
                        Main.UC_Graph1.Chart1.Series("InputSumAmp" & InSumNr).BorderWidth = 1
                    End If
                Next
            Else
                ' With the old routing, Input_Routing holds a 0-based input index, so value 2
                ' enables InputSumAmp3, drawn thick.
                InSumNr = CByte(CByte(Preset(0).Channel(GlobalChNr).Input_Routing) + 1)
                Main.UC_Graph1.Chart1.Series("InputSumAmp" & InSumNr).Enabled = True
                Main.UC_Graph1.Chart1.Series("InputSumAmp" & InSumNr).BorderWidth = 3
            End If
        End If

        'showing total Input-Add-Courves
        If GlobalInputOrChannel = eTabType.Input Then
            ' On the channel tab this series is set instead by ShowChCourves, which runs after
            ' this method.
            Main.UC_Graph1.Chart1.Series("All_Channels" & 1).Enabled = File.Ini_Sum_Channels
        End If

    End Sub

    ''' <summary>
    '''belongs to ShowCourves(): turns the channel courves on or off
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ShowChCourves()
        ' Enables the seven filter series of the selected channel, the four channel sum series and
        ' the two all-channel sums, according to the tab and the view options.
        Dim CourveOn_F As Boolean
        Dim BW As Byte
        Dim ChInputNr As Integer
        For I = 1 To 7
            ' And binds tighter than Or, so sets 6 and 7 (low and high pass) show whenever they
            ' are on, while EQ sets 1 to 5 also need the channel's AllEQOnOff.
            If ((Preset(0).Channel(GlobalChNr).CoeSet(I).OnOff) And ((I > 5) Or (I <= 5) And Preset(0).Channel(GlobalChNr).AllEQOnOff)) And (GlobalInputOrChannel = eTabType.Channel) Then
                CourveOn_F = True
            Else
                CourveOn_F = False
            End If
            If Main.NewFunctionForTeldaRio_InputRouting Then
                ' With the new routing a channel that has no input hides all its filter curves.
                If Preset(0).Channel(GlobalChNr).Input_Routing = eInput_Routing.NoInputChosen Then CourveOn_F = False
            End If
            Main.UC_Graph1.Chart1.Series("FilterAndEQ" & I).Enabled = CourveOn_F
        Next I
        For I = 1 To 4
            If Main.NewFunctionForTeldaRio_InputRouting Then
                ' With the new routing this holds the channel's routing mask, so 0 means no input.
                ' The old routing always uses 1, so the test further down never hides a channel
                ' there.
                ChInputNr = CByte(Preset(0).Channel(I).Input_Routing)
            Else
                ChInputNr = 1
            End If
            BW = BorderWidth_DeSelected
            CourveOn_F = True
            Select Case GlobalInputOrChannel
                Case eTabType.Input  'input screen
                    ' On the input tab a channel sum shows only if channel viewing is enabled, the
                    ' channel exists, and it takes the selected input.
                    If File.Ini_View_Channels And (I <= NrOfAvailableChannels) Then
                        If Not Is_Channel_Input_included_in_GlobalInNr(CByte(I), CByte(GlobalInNr)) Then CourveOn_F = False
                    Else
                        CourveOn_F = False
                    End If
                Case eTabType.Channel  'channel screen
                    If (I <= NrOfAvailableChannels) Then
                        If I = GlobalChNr Then
                            BW = BorderWidth_Selected_Sum
                        End If
                        ' Unless all channels with the same input are to be shown: when channel
                        ' sums are enabled, only channels with routing equal to the selected
                        ' channel's routing stay visible; otherwise only the selected channel
                        ' stays visible.
                        If Not File.Ini_View_All_Channels_with_same_Input Then
                            If File.Ini_Sum_Channels Then
                                If Preset(0).Channel(I).Input_Routing <> Preset(0).Channel(GlobalChNr).Input_Routing Then CourveOn_F = False
                            Else
                                If I <> GlobalChNr Then CourveOn_F = False
                            End If
                        End If
                        If ChInputNr = 0 Then CourveOn_F = False
                    Else
                        CourveOn_F = False
                    End If
            End Select
            Main.UC_Graph1.Chart1.Series("SingleChannel" & I).BorderWidth = BW
            Main.UC_Graph1.Chart1.Series("SingleChannel" & I).Enabled = CourveOn_F
        Next I

        ' The total over all channels follows the ini option on both tabs.
        CourveOn_F = False
        If File.Ini_Sum_All_Channels Then CourveOn_F = True
        Main.UC_Graph1.Chart1.Series("All_Channels" & 2).Enabled = CourveOn_F

        If GlobalInputOrChannel = eTabType.Channel Then
            ' The same-input sum is shown on the channel tab when channel summing is enabled,
            ' except when the selected channel has no input.
            CourveOn_F = File.Ini_Sum_Channels
            If Main.NewFunctionForTeldaRio_InputRouting Then
                If Preset(0).Channel(GlobalChNr).Input_Routing = eInput_Routing.NoInputChosen Then CourveOn_F = False
            End If
            Main.UC_Graph1.Chart1.Series("All_Channels" & 1).Enabled = CourveOn_F
        End If
    End Sub

    ''' <summary>
    ''' Tests whether a channel takes a given 1-based input. With the new routing it tests bit
    ''' InNr-1 of the mask: routing 6 (0110) with InNr 2 is True and with InNr 1 is False. With the
    ''' old routing the stored value is the 0-based input, so routing 1 matches InNr 2.
    ''' </summary>
    Public Function Is_Channel_Input_included_in_GlobalInNr(ByVal ChNr As Byte, ByVal InNr As Byte) As Boolean
        If Main.NewFunctionForTeldaRio_InputRouting Then Return IIf((((CByte(Preset(0).Channel(ChNr).Input_Routing)) And (1 << (InNr - 1))) <> 0), True, False)
        Return IIf((CByte(Preset(0).Channel(ChNr).Input_Routing) = (InNr - 1)), True, False)
    End Function

    ''' <summary>
    ''' Sets the secondary volume axis offset to reflect the gain in front of the curves.
    ''' </summary>
    Public Sub Y2_Achsen_Scaling()          'für die Volume-Courves
        Dim QuadSum As Double
        ' On the channel tab each routed input adds 1 to QuadSum, or 0.5 if its pair is mono. The
        ' offset is the channel gain plus 20*log10(QuadSum). For example, inputs 1 and 2 with
        ' Mono12 give 1 and 0 dB, and without mono give 2 and about +6.02 dB. When no input is
        ' routed, 0 is added.
        If GlobalInputOrChannel = eTabType.Channel Then
            For I = 0 To 4
                ' Only inputs 1 to 4 (I 0 to 3) have a case; I 4 adds nothing.
                If Is_Channel_Input_included_in_GlobalInNr(GlobalChNr, I + 1) Then
                    Select Case I
                        Case 0, 1
                            If Preset(0).Mono12 Then QuadSum += 0.5 Else QuadSum += 1
                        Case 2, 3
                            If Preset(0).Mono34 Then QuadSum += 0.5 Else QuadSum += 1
                    End Select
                End If
            Next I
            Main.UC_Graph1.Change_Y2_Scaling(CDbl(Preset(0).Channel(GlobalChNr).Gain) + If(QuadSum > 0, 20 * Math.Log10(QuadSum), 0))
        ElseIf GlobalInputOrChannel = eTabType.Input Then
            ' On the input tab a mono pair lowers the scale by 6 dB, matching the -6 dB offset
            ' that DrawInputCourves applies; any other GlobalInNr leaves 0.
            Select Case GlobalInNr
                Case 1, 2
                    QuadSum = CDbl(IIf(Preset(0).Mono12, -6, 0))
                Case 3, 4
                    QuadSum = CDbl(IIf(Preset(0).Mono34, -6, 0))
            End Select
            Main.UC_Graph1.Change_Y2_Scaling(QuadSum)
        End If

    End Sub

    ''' <summary>
    ''' Turn Courves On or Off and Label them according to: - different areas (Input (0..5000Hz), Channel (0..5000Hz), master), - the working input, the input adjacent to the working input depending on the check-relation of the UC_overview1 or overview2, - the working channel, the channel next to the channel, input-relation
    ''' </summary>
    Public Sub ShowCourves()
        ' The axis scaling and the two visibility passes run in this order. ShowChCourves runs
        ' last, so its settings for shared series such as "All_Channels1" win on the channel tab.
        Dim LableStereo As String = ""

        Y2_Achsen_Scaling()     'setze die richtige Volumeskala 
        ShowInCourves()
        ShowChCourves()

        ' With the new routing the chart background is set to the named image when the selected
        ' channel has no input; the empty string clears it on every other call.
        If Main.NewFunctionForTeldaRio_InputRouting Then
            If GlobalInputOrChannel = eTabType.Channel Then
                LableStereo = CStr(IIf(Preset(0).Channel(GlobalChNr).Input_Routing = eInput_Routing.NoInputChosen, "no_input_selected_LightGray2", ""))
            End If
            Main.UC_Graph1.Chart1.ChartAreas(0).BackImage = LableStereo
        End If
    End Sub


#Region "Adding curves"
    ''' <summary>
    ''' Adds the summed curves of all inputs routed to a channel as phasors into InSumA/InSumP. Each
    ''' input's dB and degree value becomes re/im, the parts are summed and converted back. Example:
    ''' two inputs at 0 dB and 0° give re = 2, which is 6.02 dB. The same two at 0° and 180° cancel
    ''' and are floored to -100 dB.
    ''' </summary>
    Public Sub DrawSumInputs(ByVal ChNr As Byte)
        Dim I As Long
        Dim re, im As Double
        Dim InNr As Integer

        ' A routing of 0 (no input) returns at once and leaves InSumA/InSumP as they were;
        ' DrawChannelCourves only uses them for channels whose routing is above 0.
        If CByte(Preset(0).Channel(ChNr).Input_Routing) <= 0 Then Exit Sub

        ' InCourves sums must already be up to date for this point range, so DrawInputCourves has
        ' to run first.
        For I = 0 To ChartVar.xScaleValues.Punkte
            re = 0
            im = 0
            For InNr = 1 To 4 'kodieren 2^i
                If ((CByte(Preset(0).Channel(ChNr).Input_Routing)) And (1 << (InNr - 1))) <> 0 Then
                    re += Math.Cos(InCourves(InNr).SumP.Data(I) * Math.PI / 180) * (10 ^ (InCourves(InNr).SumA.Data(I) / 20))
                    im += Math.Sin(InCourves(InNr).SumP.Data(I) * Math.PI / 180) * (10 ^ (InCourves(InNr).SumA.Data(I) / 20))
                End If
            Next
            ' The magnitude is computed once to test for zero; log10 of 0 is avoided by the -100
            ' dB floor.
            InSumA.Data(I) = CSng(Math.Sqrt(Math.Pow(re, 2) + Math.Pow(im, 2)))
            If InSumA.Data(I) > 0 Then InSumA.Data(I) = CSng(20 * Math.Log10(Math.Sqrt(Math.Pow(re, 2) + Math.Pow(im, 2)))) Else InSumA.Data(I) = -100
            ' Atan2 of im and re returns angles between -180 and +180 degrees.
            InSumP.Data(I) = CSng(Math.Atan2(im, re) * 180 / Math.PI)
        Next
    End Sub


    'Die Frequenzgänge aller Kanäle für die Gesamtsumme aufaddieren
    Public Sub DrawSumChannels(ChSumA As S_Data, ChSumP As S_Data, ByVal ChNrFrom As Byte, ByVal ChNrTo As Byte, ByVal Index As Byte, ByVal SumInNr As Byte)
        ' Sums channel curves from ChNrFrom to ChNrTo as phasors into ChSumA/ChSumP and binds the
        ' amplitude to series "All_Channels" & Index. Muted channels are always skipped. Index 2
        ' includes every unmuted channel; Index 1 includes only those fed by SumInNr.
        Dim SumInputLevel_dB_Lin As Double
        Dim re, im As Double
        Dim I As Long
        Dim ChNr As Byte

        For I = 0 To ChartVar.xScaleValues.Punkte
            re = 0
            im = 0
            For ChNr = ChNrFrom To ChNrTo
                ' The level offset stays 0, so each channel enters with its own summed amplitude.
                SumInputLevel_dB_Lin = 0
                Select Case GlobalInputOrChannel
                    Case eTabType.Input  'input screen
                        ' On the input tab membership is tested with the routing helper, so with
                        ' the new routing a channel counts for every input set in its mask.
                        If Not Preset(0).Channel(ChNr).Mute And (Is_Channel_Input_included_in_GlobalInNr(ChNr, SumInNr) Or Index = 2) Then
                            re += Math.Cos(ChCourves(ChNr).SumP.Data(I) * Math.PI / 180) * (10 ^ ((ChCourves(ChNr).SumA.Data(I) + SumInputLevel_dB_Lin) / 20))
                            im += Math.Sin(ChCourves(ChNr).SumP.Data(I) * Math.PI / 180) * (10 ^ ((ChCourves(ChNr).SumA.Data(I) + SumInputLevel_dB_Lin) / 20))
                        End If
                    Case eTabType.Channel
                        ' On the channel tab the raw routing value must equal SumInNr, which
                        ' callers pass as the selected channel's routing, so channels with
                        ' identical routing are summed together.
                        If Not Preset(0).Channel(ChNr).Mute And (CByte(Preset(0).Channel(ChNr).Input_Routing) = SumInNr Or Index = 2) Then
                            re += Math.Cos(ChCourves(ChNr).SumP.Data(I) * Math.PI / 180) * (10 ^ ((ChCourves(ChNr).SumA.Data(I) + SumInputLevel_dB_Lin) / 20))
                            im += Math.Sin(ChCourves(ChNr).SumP.Data(I) * Math.PI / 180) * (10 ^ ((ChCourves(ChNr).SumA.Data(I) + SumInputLevel_dB_Lin) / 20))
                        End If
                End Select
            Next ChNr
            ChSumA.Data(I) = CSng(Math.Sqrt(Math.Pow(re, 2) + Math.Pow(im, 2)))
            If ChSumA.Data(I) > 0 Then ChSumA.Data(I) = CSng(20 * Math.Log10(Math.Sqrt(Math.Pow(re, 2) + Math.Pow(im, 2)))) Else ChSumA.Data(I) = -100
            ' Phase is Atan2 in degrees, so it always lies between -180 and +180, unlike the
            ' per-channel sums, which simply add degrees.
            ChSumP.Data(I) = CSng(Math.Atan2(im, re) * 180 / Math.PI)
        Next I
        Main.UC_Graph1.Chart1.Series("All_Channels" & Index).Points.DataBindXY(XAxisValues, ChSumA.Data)
        If TEST_ShowCourve Then ShowCourve_in_Textbox()
    End Sub

    ''' <summary>
    ''' Draw sum courves (to all channels and to same inputs, to all inputs and to same channels)
    ''' </summary>
    Public Sub DrawSumCourves()
        ' Recomputes both channel sums for the active tab; the visibility of the two series is
        ' decided separately in ShowChCourves.
        If DoNotDrawFilterCourves Then Exit Sub

        If GlobalInputOrChannel = eTabType.Input Then
            ' Index 1 sums the channels fed by the selected input, and Index 2 sums all channels.
            DrawSumChannels(ChSumA_SameIn, ChSumP_SameIn, 1, NrOfAvailableChannels, 1, CByte(GlobalInNr))
            DrawSumChannels(ChSumA_AllCh, ChSumP_AllCh, 1, NrOfAvailableChannels, 2, 0)
        End If
        If GlobalInputOrChannel = eTabType.Channel Then
            'Add all Ins to selected channel
            If Main.NewFunctionForTeldaRio_InputRouting Then
                ' With the new routing and no input on the selected channel, neither sum is
                ' recomputed, so both series keep their earlier data; ShowChCourves hides them in
                ' that case.
                If CByte(Preset(0).Channel(GlobalChNr).Input_Routing) <> eInput_Routing.NoInputChosen Then
                    DrawSumChannels(ChSumA_SameIn, ChSumP_SameIn, 1, NrOfAvailableChannels, 1, CByte(Preset(0).Channel(GlobalChNr).Input_Routing))
                    DrawSumChannels(ChSumA_AllCh, ChSumP_AllCh, 1, NrOfAvailableChannels, 2, 0)
                End If
            Else
                DrawSumChannels(ChSumA_SameIn, ChSumP_SameIn, 1, NrOfAvailableChannels, 1, CByte(Preset(0).Channel(GlobalChNr).Input_Routing))
                DrawSumChannels(ChSumA_AllCh, ChSumP_AllCh, 1, NrOfAvailableChannels, 2, 0)
            End If
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Finds the chart point nearest the filter's Fc and builds its label text, storing both in the
    ''' preset's CoeSet. Set_PointFc_And_Lable_EQ_And_XOVER later reads them back, so this must run
    ''' first.
    ''' </summary>
    Private Sub Get_PointFc_And_Label(ByVal InOrChNr As Byte, ByVal CoeSetNr As Byte, ByVal InputOrChannel As eTabType)
        Dim PointFc As Integer
        Dim FilterCharacteristic As eFilterAndEQCharacteristic
        Dim LableNr, LableName, LableValue As String

        ' der Mittelfrequenzpunkt
        Select Case InputOrChannel
            ' Fc is rounded to whole Hz before it is mapped onto the chart's point grid between
            ' von and bis.
            Case eTabType.Input
                PointFc = CInt(ConvertHzToPoint(CLng(Preset(0).Input(InOrChNr).CoeSet(CoeSetNr).Fc),
                                                ChartVar.xScaleValues.von, ChartVar.xScaleValues.bis, ChartVar.xScaleValues.Punkte))
                FilterCharacteristic = Preset(0).Input(InOrChNr).CoeSet(CoeSetNr).Type
            Case eTabType.Channel
                PointFc = CInt(ConvertHzToPoint(CLng(Preset(0).Channel(InOrChNr).CoeSet(CoeSetNr).Fc),
                                                ChartVar.xScaleValues.von, ChartVar.xScaleValues.bis, ChartVar.xScaleValues.Punkte))
                FilterCharacteristic = Preset(0).Channel(InOrChNr).CoeSet(CoeSetNr).Type
        End Select
        ' A Notch marker sits 4 points below the computed Fc point. Near the left edge this can go
        ' negative, and then nothing is stored below.
        If FilterCharacteristic = eFilterAndEQCharacteristic.Notch Then
            PointFc -= 4            'damit die Kurve in der Mitte liegt
        End If

        LableNr = ""
        LableName = ""
        Select Case InputOrChannel
            Case eTabType.Input  'input screen
                ' Number labels are "E" plus the set number, for example "E3". Channel sets 6 and
                ' 7 read "LPF " or "HPF " plus the slope name, and only when that filter is on.
                If File.Ini_Label_Nr Then LableNr = "E" & CoeSetNr
                If File.Ini_Label_Name Then LableName = GetFilterName(InOrChNr, CoeSetNr, InputOrChannel)
            Case eTabType.Channel  'channel screen
                Select Case CoeSetNr
                    Case 6
                        If Preset(0).Channel(InOrChNr).CoeSet(CoeSetNr).OnOff Then
                            If File.Ini_Label_Nr Then LableNr = "LPF " & GetFilterSlope(InOrChNr, CoeSetNr, InputOrChannel)
                            If File.Ini_Label_Name Then LableName = GetFilterName(InOrChNr, CoeSetNr, InputOrChannel)
                        End If
                    Case 7
                        If Preset(0).Channel(InOrChNr).CoeSet(CoeSetNr).OnOff Then
                            If File.Ini_Label_Nr Then LableNr = "HPF " & GetFilterSlope(InOrChNr, CoeSetNr, InputOrChannel)
                            If File.Ini_Label_Name Then LableName = GetFilterName(InOrChNr, CoeSetNr, InputOrChannel)
                        End If
                    Case Else
                        If File.Ini_Label_Nr Then LableNr = "E" & CoeSetNr
                        If File.Ini_Label_Name Then LableName = GetFilterName(InOrChNr, CoeSetNr, InputOrChannel)
                End Select
        End Select

        LableValue = ""
        ' When both options are set the number and name go on separate lines, for example "E3"
        ' newline name; with only one option set, only that part appears.
        If File.Ini_Label_Nr Then
            LableValue = LableNr
            If File.Ini_Label_Name Then LableValue += vbNewLine
        End If
        If File.Ini_Label_Name Then LableValue += LableName
        Select Case InputOrChannel
            Case eTabType.Input  'input screen
                ' A negative point leaves the previously stored label and point in place; CUInt
                ' would fail on a negative value.
                If PointFc >= 0 Then
                    Preset(0).Input(InOrChNr).CoeSet(CoeSetNr).Lable = LableValue
                    Preset(0).Input(InOrChNr).CoeSet(CoeSetNr).PointFc = CUInt(PointFc)
                End If
            Case eTabType.Channel
                If PointFc >= 0 Then
                    Preset(0).Channel(InOrChNr).CoeSet(CoeSetNr).Lable = LableValue
                    Preset(0).Channel(InOrChNr).CoeSet(CoeSetNr).PointFc = CUInt(PointFc)
                End If
        End Select
    End Sub

    Private Sub Set_Lable_and_Marker()

    End Sub

    ''' <summary>
    ''' Styles the data point at the filter's stored PointFc on its EQ series as a circle marker
    ''' with a label. The point index must exist in the series, so the series has to be bound and
    ''' Get_PointFc_And_Label called before this.
    ''' </summary>
    Public Sub Set_PointFc_And_Lable_EQ_And_XOVER(ByVal InOrChNr As Byte, ByVal CoeSetNr As Byte, ByVal InputOrChannel As eTabType)
        Dim BackgroundColor As System.Drawing.Color
        Dim PointLableText_F As Boolean
        Dim Lable, SeriesName As String
        Dim PointFc As UInteger
        Dim PointFont As Drawing.Font

        Select Case InputOrChannel
            Case eTabType.Input  'input screen
                ' The filter last edited, ChartVar.FilterNrLast, gets the half-transparent
                ' background and a larger marker, so it stands out among the others.
                If ChartVar.FilterNrLast = CoeSetNr Then       'den gerade bearbeiteten Filter speziell markieren, damit dieser schneller gefunden wird
                    BackgroundColor = InBackColor_Selected
                    PointFont = Font_Selected
                Else
                    BackgroundColor = InBackColor_Deselected
                    PointFont = Font_Selected
                End If
                Lable = Preset(0).Input(InOrChNr).CoeSet(CoeSetNr).Lable
                SeriesName = "InputEQ" & CoeSetNr
                PointFc = Preset(0).Input(InOrChNr).CoeSet(CoeSetNr).PointFc
                PointLableText_F = Preset(0).Input(InOrChNr).CoeSet(CoeSetNr).OnOff

            Case Else  'channel screen
                If ChartVar.FilterNrLast = CoeSetNr Then       'den gerade bearbeiteten Filter speziell markieren, damit dieser schneller gefunden wird
                    ' On the channel tab a muted channel uses the gray background pair instead of
                    ' the olive pair.
                    BackgroundColor = CType(IIf(Preset(0).Channel(InOrChNr).Mute, BackColor_Selected_Mute, ChBackColor_Selected), System.Drawing.Color)
                    PointFont = Font_Selected
                Else
                    BackgroundColor = CType(IIf(Preset(0).Channel(InOrChNr).Mute, BackColor_Deselected_Mute, ChBackColor_Deselected), System.Drawing.Color)
                    PointFont = Font_Selected
                End If

                ' Name der Points im Chart
                If Main.UC_Overview1.XOVER_active_F And CoeSetNr < 6 Then
                    Lable = ""
                Else
                    Lable = Preset(0).Channel(InOrChNr).CoeSet(CoeSetNr).Lable
                End If
                SeriesName = "FilterAndEQ" & CoeSetNr
                PointFc = Preset(0).Channel(InOrChNr).CoeSet(CoeSetNr).PointFc
                PointLableText_F = Preset(0).Channel(InOrChNr).CoeSet(CoeSetNr).OnOff
        End Select

        ' Filters that are off get no marker changes here.
        If PointLableText_F = True Then
            With Main.UC_Graph1.Chart1.Series(SeriesName).Points(CInt(PointFc))
                .MarkerStyle = MarkerStyle.Circle
                If ChartVar.FilterNrLast = CoeSetNr Then       'den gerade bearbeiteten Filter speziell markieren, damit dieser schneller gefunden wird
                    .MarkerSize = 9
                Else
                    .MarkerSize = 5
                End If
                .MarkerColor = System.Drawing.Color.DimGray
                .Label = Lable
                .Font = PointFont
                .LabelForeColor = Color_Selected
                .LabelBackColor = BackgroundColor
            End With
        End If
    End Sub

    ''' <summary>
    ''' Runs the full redraw in dependency order. Input sums are needed by the channel sums, channel
    ''' sums by the totals, and visibility comes last. The 0, 0 arguments select all inputs or
    ''' channels and all filters.
    ''' </summary>
    Public Sub Draw_Input_Channel_and_Sum_Courves_and_Show()
        DrawInputCourves(0, 0)
        DrawChannelCourves(0, 0)
        DrawSumCourves()
        ShowCourves()
    End Sub

#Region "InputCourves"
    ''' <summary>
    ''' Draw the filter courves of the input EQ courves 0 hz - xx hz
    ''' </summary>
    ''' <param name="InputNr">input number</param>
    ''' <param name="FilterNr">filter number</param>
    Public Sub DrawInputCourves(ByVal InputNr As Long, ByVal FilterNr As Long)
        ' InputNr 0 redraws all inputs, and FilterNr 0 redraws all seven EQs. The input sums are
        ' rebuilt for each input that is redrawn, and they are built from the stored per-filter
        ' arrays. A filter that is not redrawn in this call therefore contributes its last
        ' computed curve.
        Dim ChGainDB_Mono As Single
        Dim IsMono_F As Boolean
        Dim InputNr2 As Integer

        If DoNotDrawFilterCourves Then Exit Sub

        DoRefreshGraph = True   'die Option e.g. stereo im Main -> Auto Update, darf hier nicht reagieren
        For InputNr2 = 1 To NrOfAvailableInputs
            ' Inputs 1/2 and 3/4 form pairs; a pair flagged mono is lowered by 6 dB in its sum.
            IsMono_F = ((Preset(0).Mono12) And (InputNr2 = 1 Or InputNr2 = 2)) Or (((Preset(0).Mono34)) And (InputNr2 = 3 Or InputNr2 = 4))
            ChGainDB_Mono = CSng(IIf(IsMono_F, CDbl(-6), CDbl(0)))   'Mono: kein halber Pegel beim Invertieren
            ' Label points go back to their defaults on every pass; the clamps below keep them at
            ' these defaults.
            Preset(0).Input(InputNr2).PointLabelA = DefaultPointInLableA(InputNr2)
            Preset(0).Input(InputNr2).PointLabelB = DefaultPointInLableB(InputNr2)
            If InputNr2 = InputNr Or InputNr = 0 Then
                For I = 1 To 7
                    If I = FilterNr Or FilterNr = 0 Then
                        If Preset(0).Input(InputNr2).CoeSet(I).OnOff Then
                            If I > 7 Or I <= 7 And Preset(0).Input(InputNr2).AllEQOnOff Then
                                DrawOneFilter(InputNr2, I, Preset(0).Input(InputNr2).CoeSet(I), ChGainDB_Mono, InCourves(InputNr2).InputEQAmp(I).Data, InCourves(InputNr2).InputEQPha(I).Data, ArrayInputEQ(InputNr2).A_InputEQ(I).FilterTypeItem)
                                Get_PointFc_And_Label(CByte(InputNr2), CByte(I), eTabType.Input)
                                ' Only the selected input's EQ curves are bound to the visible
                                ' series and marked, unless InputNr is &HFF; curves of other
                                ' inputs are computed only for the sums.
                                If InputNr2 = GlobalInNr Or InputNr = &HFF Then      'nur für das Anzeigen der Werte und für den Filter, der gerade geändert wird
                                    Main.UC_Graph1.Chart1.Series("InputEQ" & I).Points.DataBindXY(XAxisValues, InCourves(GlobalInNr).InputEQAmp(I).Data)
                                    Set_PointFc_And_Lable_EQ_And_XOVER(CByte(InputNr2), CByte(I), eTabType.Input)
                                End If
                            End If
                        End If
                    End If
                Next I
                'die Sum aller Filter, inkl. dem Mono_Offset (-6dB)
                For PointNr = 0 To ChartVar.xScaleValues.Punkte
                    ' Each point starts at the mono offset with phase 0. The dB amplitudes and
                    ' degree phases of every active EQ are then added, with AllEQOnOff muting all
                    ' seven. Example: mono with one +3 dB bell gives -3 dB at the bell's peak.
                    InCourves(InputNr2).SumA.Data(PointNr) = ChGainDB_Mono
                    InCourves(InputNr2).SumP.Data(PointNr) = 0
                    For CoeNr = 1 To 7
                        If Preset(0).Input(InputNr2).CoeSet(CoeNr).OnOff Then
                            If Preset(0).Input(InputNr2).AllEQOnOff Then
                                InCourves(InputNr2).SumA.Data(PointNr) += InCourves(InputNr2).InputEQAmp(CoeNr).Data(PointNr)
                                InCourves(InputNr2).SumP.Data(PointNr) += InCourves(InputNr2).InputEQPha(CoeNr).Data(PointNr)
                            End If
                        End If
                    Next CoeNr
                Next PointNr
                ' The sum series is rebound even when no filter changed, so offset or switch
                ' changes always show.
                Main.UC_Graph1.Chart1.Series("InputSumAmp" & InputNr2).Points.DataBindXY(XAxisValues, InCourves(InputNr2).SumA.Data)
                If Preset(0).Input(InputNr2).PointLabelA < DefaultPointInLableA(InputNr2) Then Preset(0).Input(InputNr2).PointLabelA = DefaultPointInLableA(InputNr2)
                If Preset(0).Input(InputNr2).PointLabelB > DefaultPointInLableB(InputNr2) Then Preset(0).Input(InputNr2).PointLabelB = DefaultPointInLableB(InputNr2)
                ' The selected input on the input tab gets the "selected" marker image at both
                ' label points; all other inputs get the normal image.
                If GlobalInNr = InputNr2 And GlobalInputOrChannel = eTabType.Input Then     'nur den welcher Kanal gerade aktiv ist, mit dem Point-Image anzeigen
                    Main.UC_Graph1.Chart1.Series("InputSumAmp" & InputNr2).Points(CInt(Preset(0).Input(InputNr2).PointLabelA)).MarkerImage = Main.UC_Graph1.Res_In_Image_selected(InputNr2 - 1)
                    Main.UC_Graph1.Chart1.Series("InputSumAmp" & InputNr2).Points(CInt(Preset(0).Input(InputNr2).PointLabelB)).MarkerImage = Main.UC_Graph1.Res_In_Image_selected(InputNr2 - 1)
                Else
                    Main.UC_Graph1.Chart1.Series("InputSumAmp" & InputNr2).Points(CInt(Preset(0).Input(InputNr2).PointLabelA)).MarkerImage = Main.UC_Graph1.Res_In_Image(InputNr2 - 1)
                    Main.UC_Graph1.Chart1.Series("InputSumAmp" & InputNr2).Points(CInt(Preset(0).Input(InputNr2).PointLabelB)).MarkerImage = Main.UC_Graph1.Res_In_Image(InputNr2 - 1)
                End If
            End If
        Next InputNr2
    End Sub
    ''' <summary>
    ''' Puts a small gray circle on the channel sum curve at a filter's stored PointFc, only when
    ''' that filter is on; it is used for the low and high pass points.
    ''' </summary>
    Private Sub AddMarker(ByVal ChNr As Integer, ByVal CoeSetNr As Integer)
        Dim SerieName As String = "SingleChannel" & ChNr
        Dim iPoint As Integer = CInt(Preset(0).Channel(ChNr).CoeSet(CoeSetNr).PointFc)
        If Preset(0).Channel(ChNr).CoeSet(CoeSetNr).OnOff Then
            With Main.UC_Graph1.Chart1.Series(SerieName).Points(iPoint)
                .MarkerStyle = MarkerStyle.Circle
                .MarkerSize = 5
                .MarkerColor = Color.DimGray
            End With
        End If
    End Sub
#End Region

#Region "ChannelCourves"
    ''' <summary>
    ''' Draw the filter courves of the channel EQ
    ''' </summary>
    ''' <param name="ChannelNr">input number</param>
    ''' <param name="FilterNr">filter number</param>
    Public Sub DrawChannelCourves(ByVal ChannelNr As Long, ByVal FilterNr As Long)
        ' ChannelNr 0 redraws all channels. The linked channel and filter given by
        ' GlobalChNr_LinkFx and GlobalFiNr_LinkFx are always redrawn too. FilterNr 255 recomputes
        ' no single filter but still rebuilds the sums, labels and colors.
        Dim Pha As Single
        Dim PointNr As Long
        Dim InputDBLin As Long
        Dim PegelViewNr As Integer
        Dim LableName As String
        Dim NrOFINs As Byte

        If DoNotDrawFilterCourves Then Exit Sub

        DoRefreshGraph = True   'die Option e.g. stereo im Main -> Auto Update, darf hier nicht reagieren
        For PegelViewNr = 1 To NrOfAvailableChannels
            Preset(0).Channel(PegelViewNr).PointLabelA = DefaultPointChLableA(PegelViewNr)
            Preset(0).Channel(PegelViewNr).PointLabelB = DefaultPointChLableB(PegelViewNr)

            ' With the new routing the routed inputs are first combined into InSumA/InSumP for
            ' this channel, and the routing mask doubles as the input count test below.
            If Main.NewFunctionForTeldaRio_InputRouting Then
                NrOFINs = CByte(Preset(0).Channel(PegelViewNr).Input_Routing)
                DrawSumInputs(CByte(PegelViewNr))
            Else
                NrOFINs = 1
            End If

            If PegelViewNr = ChannelNr Or ChannelNr = 0 Or PegelViewNr = GlobalChNr_LinkFx Then
                If NrOFINs > 0 Then ' Nur Anzeigen wenn Input zugeordnet
                    For I = 1 To 7
                        If I = FilterNr Or FilterNr = 0 Or I = GlobalFiNr_LinkFx Then
                            If FilterNr <> 255 Then
                                ' With FilterNr 0 even filters that are off are recomputed, so
                                ' their stored arrays are fresh when they are later switched on.
                                If Preset(0).Channel(PegelViewNr).CoeSet(I).OnOff Or FilterNr = 0 Then
                                    If I > 5 Or I <= 5 And Preset(0).Channel(PegelViewNr).AllEQOnOff Then
                                        DrawOneFilter(PegelViewNr, I, Preset(0).Channel(PegelViewNr).CoeSet(I), CSng(Preset(0).Channel(PegelViewNr).Gain), ChCourves(PegelViewNr).FilterAndEQAmp(I).Data, ChCourves(PegelViewNr).FilterAndEQPha(I).Data, ArrayFilterEQ(PegelViewNr).A_FilterAndEQ(I).FilterTypeItem)
                                        Get_PointFc_And_Label(CByte(PegelViewNr), CByte(I), eTabType.Channel)
                                        If PegelViewNr = GlobalChNr Then      'nur für das Anzeigen der Werte
                                            Main.UC_Graph1.Chart1.Series("FilterAndEQ" & I).Points.DataBindXY(XAxisValues, ChCourves(GlobalChNr).FilterAndEQAmp(I).Data)
                                            Set_PointFc_And_Lable_EQ_And_XOVER(CByte(PegelViewNr), CByte(I), eTabType.Channel)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next I

                    'Die zusätzlichen Filter aufsummieren
                    Pha = CSng(Preset(0).Channel(PegelViewNr).Phase) * 180
                    ' Each point starts at the channel gain in dB, with phase Phase*180 degrees
                    ' (for example 1 gives 180° for an inverted channel). The active filter curves
                    ' are added on top; low and high pass ignore AllEQOnOff.
                    For PointNr = 0 To ChartVar.xScaleValues.Punkte
                        ChCourves(PegelViewNr).SumA.Data(PointNr) = CSng(Preset(0).Channel(PegelViewNr).Gain)
                        ChCourves(PegelViewNr).SumP.Data(PointNr) = Pha
                        For I = 1 To 7
                            If Preset(0).Channel(PegelViewNr).CoeSet(I).OnOff Then
                                If I > 5 Or I <= 5 And Preset(0).Channel(PegelViewNr).AllEQOnOff Then
                                    ChCourves(PegelViewNr).SumA.Data(PointNr) += ChCourves(PegelViewNr).FilterAndEQAmp(I).Data(PointNr)
                                    ChCourves(PegelViewNr).SumP.Data(PointNr) += ChCourves(PegelViewNr).FilterAndEQPha(I).Data(PointNr)
                                End If
                            End If
                        Next I
                        ' The input contribution is added in dB and degrees. With the new routing
                        ' this is the phasor sum from DrawSumInputs. With the old routing each
                        ' enum case selects one input's sum: NoInputChosen picks input 1,
                        ' eInRouting_0001 picks input 2, and so on.
                        If Main.NewFunctionForTeldaRio_InputRouting Then
                            ChCourves(PegelViewNr).SumA.Data(PointNr) += InSumA.Data(PointNr)
                            ChCourves(PegelViewNr).SumP.Data(PointNr) += InSumP.Data(PointNr)
                        Else
                            Select Case Preset(0).Channel(PegelViewNr).Input_Routing
                                Case eInput_Routing.NoInputChosen
                                    ChCourves(PegelViewNr).SumA.Data(PointNr) += InCourves(1).SumA.Data(PointNr)  'zusätzlich die Input-Courve auf die Channel-Courve aufaddieren   (nur die Amplitude)
                                    ChCourves(PegelViewNr).SumP.Data(PointNr) += InCourves(1).SumP.Data(PointNr)  'zusätzlich die Input-Courve auf die Channel-Courve aufaddieren   (nur die Phase)
                                Case eInput_Routing.eInRouting_0001
                                    ChCourves(PegelViewNr).SumA.Data(PointNr) += InCourves(2).SumA.Data(PointNr)  'zusätzlich die Input-Courve auf die Channel-Courve aufaddieren   (nur die Amplitude)
                                    ChCourves(PegelViewNr).SumP.Data(PointNr) += InCourves(2).SumP.Data(PointNr)  'zusätzlich die Input-Courve auf die Channel-Courve aufaddieren   (nur die Phase)
                                Case eInput_Routing.eInRouting_0010
                                    ChCourves(PegelViewNr).SumA.Data(PointNr) += InCourves(3).SumA.Data(PointNr)  'zusätzlich die Input-Courve auf die Channel-Courve aufaddieren   (nur die Amplitude)
                                    ChCourves(PegelViewNr).SumP.Data(PointNr) += InCourves(3).SumP.Data(PointNr)  'zusätzlich die Input-Courve auf die Channel-Courve aufaddieren   (nur die Phase)
                                Case eInput_Routing.eInRouting_0011
                                    ChCourves(PegelViewNr).SumA.Data(PointNr) += InCourves(4).SumA.Data(PointNr)  'zusätzlich die Input-Courve auf die Channel-Courve aufaddieren   (nur die Amplitude)
                                    ChCourves(PegelViewNr).SumP.Data(PointNr) += InCourves(4).SumP.Data(PointNr)  'zusätzlich die Input-Courve auf die Channel-Courve aufaddieren   (nur die Phase)
                            End Select
                        End If

                        ' Each channel uses a different threshold relative to the y-axis lower
                        ' bound. For example, with von = -40 the thresholds are -38, -32, -26 and
                        ' -20 dB, which places the channel labels at different heights.
                        Select Case PegelViewNr
                            Case 1
                                InputDBLin = CLng(ChartVar.yScaleValues.von * 0.95)   'max slope dB which supports the algorithm for setting the label position
                            Case 2
                                InputDBLin = CLng(ChartVar.yScaleValues.von * 0.8)   'max slope dB which supports the algorithm for setting the label position
                            Case 3
                                InputDBLin = CLng(ChartVar.yScaleValues.von * 0.65)   'max slope dB which supports the algorithm for setting the label position
                            Case 4
                                InputDBLin = CLng(ChartVar.yScaleValues.von * 0.5)   'max slope dB which supports the algorithm for setting the label position
                        End Select
                        If PointNr > 0 Then
                            ' Label A is taken at the first point where the curve rises through
                            ' the threshold, and only while A still holds its default. Label B
                            ' moves to the point before each point whose predecessor lies above
                            ' the threshold, so it ends near the right end of the part above the
                            ' threshold.
                            If ChCourves(PegelViewNr).SumA.Data(PointNr - 1) < InputDBLin And ChCourves(PegelViewNr).SumA.Data(PointNr) > InputDBLin Then      'kein speziellen Punkt
                                If Preset(0).Channel(PegelViewNr).PointLabelA = DefaultPointChLableA(PegelViewNr) Then      'kein speziellen Punkt
                                    Preset(0).Channel(PegelViewNr).PointLabelA = CUInt(PointNr)     'speichern, für den linken Rand
                                End If

                            ElseIf ChCourves(PegelViewNr).SumA.Data(PointNr - 1) > InputDBLin Then
                                Preset(0).Channel(PegelViewNr).PointLabelB = CUInt(PointNr - 1)      'speichern, für den rechten Rand
                            End If
                        End If

                    Next PointNr
                    ' The line turns gray for a muted channel, or with the new routing also when
                    ' no input is routed; otherwise it is olive.
                    Main.UC_Graph1.Chart1.Series("SingleChannel" & PegelViewNr).Points.DataBindXY(XAxisValues, ChCourves(PegelViewNr).SumA.Data)
                    If Main.NewFunctionForTeldaRio_InputRouting Then
                        Main.UC_Graph1.Chart1.Series("SingleChannel" & PegelViewNr).Color =
                            CType(IIf((Preset(0).Channel(PegelViewNr).Mute Or Preset(0).Channel(PegelViewNr).Input_Routing = 0),
                                      LineColor_Mute, System.Drawing.Color.OliveDrab), Color)
                    Else
                        Main.UC_Graph1.Chart1.Series("SingleChannel" & PegelViewNr).Color =
                            CType(IIf((Preset(0).Channel(PegelViewNr).Mute), LineColor_Mute, System.Drawing.Color.OliveDrab), Color)
                    End If

                    AddMarker(PegelViewNr, 6)   'Marker auf der Kurve anzeigen
                    AddMarker(PegelViewNr, 7)   'Marker auf der Kurve anzeigen

                    If PegelViewNr = GlobalChNr And GlobalInputOrChannel = eTabType.Channel Then    'nur dem welcher Kanal gerade aktiv ist, mit dem Point-Image anzeigen
                        Main.UC_Graph1.Chart1.Series("SingleChannel" & PegelViewNr).BorderWidth = BorderWidth_Selected_Sum
                    End If
                    If Preset(0).Channel(PegelViewNr).PointLabelA = DefaultPointChLableA(PegelViewNr) Then      'wenn kein Pegel -> setzte sie in die Ecke
                        If System.Math.Abs(ChCourves(PegelViewNr).SumA.Data(0)) > 3 Then Preset(0).Channel(PegelViewNr).PointLabelA = DefaultPointChLableA(PegelViewNr)
                    End If
                    If Preset(0).Channel(PegelViewNr).PointLabelB = DefaultPointChLableB(PegelViewNr) Then      'kein speziellen Punkt
                        If System.Math.Abs(ChCourves(PegelViewNr).SumA.Data(ChartVar.xScaleValues.Punkte)) > 3 Then Preset(0).Channel(PegelViewNr).PointLabelB = DefaultPointChLableB(PegelViewNr)
                    End If
                    ' A is kept at or above and B at or below the channel's defaults. For example,
                    ' channel 1 limits B to 290 even when the curve stays above the threshold to
                    ' the end.
                    If Preset(0).Channel(PegelViewNr).PointLabelA < DefaultPointChLableA(PegelViewNr) Then Preset(0).Channel(PegelViewNr).PointLabelA = DefaultPointChLableA(PegelViewNr)
                    If Preset(0).Channel(PegelViewNr).PointLabelB > DefaultPointChLableB(PegelViewNr) Then Preset(0).Channel(PegelViewNr).PointLabelB = DefaultPointChLableB(PegelViewNr)
                    ' The selected channel on the channel tab gets the "selected" image and all
                    ' others the normal one. Each uses its mute variant under the same gray
                    ' conditions as the line color.
                    If GlobalChNr = PegelViewNr And GlobalInputOrChannel = eTabType.Channel Then     'nur dem welcher Kanal gerade aktiv ist, mit dem Point-Image anzeigen
                        If Main.NewFunctionForTeldaRio_InputRouting Then
                            LableName = CStr(IIf((Preset(0).Channel(PegelViewNr).Mute Or (Preset(0).Channel(PegelViewNr).Input_Routing = 0)),
                                                 Main.UC_Graph1.Res_Ch_Image_selected_mute(PegelViewNr - 1), Main.UC_Graph1.Res_Ch_Image_selected(PegelViewNr - 1)))
                        Else
                            LableName = CStr(IIf(Preset(0).Channel(PegelViewNr).Mute, Main.UC_Graph1.Res_Ch_Image_selected_mute(PegelViewNr - 1), Main.UC_Graph1.Res_Ch_Image_selected(PegelViewNr - 1)))
                        End If
                        Main.UC_Graph1.Chart1.Series("SingleChannel" & PegelViewNr).Points(CInt(Preset(0).Channel(PegelViewNr).PointLabelA)).MarkerImage = LableName
                        Main.UC_Graph1.Chart1.Series("SingleChannel" & PegelViewNr).Points(CInt(Preset(0).Channel(PegelViewNr).PointLabelB)).MarkerImage = LableName
                    Else
                        If Main.NewFunctionForTeldaRio_InputRouting Then
                            LableName = CStr(IIf((Preset(0).Channel(PegelViewNr).Mute Or (Preset(0).Channel(PegelViewNr).Input_Routing = 0)), Main.UC_Graph1.Res_Ch_Image_mute(PegelViewNr - 1), Main.UC_Graph1.Res_Ch_Image(PegelViewNr - 1)))
                        Else
                            LableName = CStr(IIf(Preset(0).Channel(PegelViewNr).Mute, Main.UC_Graph1.Res_Ch_Image_mute(PegelViewNr - 1), Main.UC_Graph1.Res_Ch_Image(PegelViewNr - 1)))
                        End If
                        Main.UC_Graph1.Chart1.Series("SingleChannel" & PegelViewNr).Points(CInt(Preset(0).Channel(PegelViewNr).PointLabelA)).MarkerImage = LableName
                        Main.UC_Graph1.Chart1.Series("SingleChannel" & PegelViewNr).Points(CInt(Preset(0).Channel(PegelViewNr).PointLabelB)).MarkerImage = LableName
                    End If
                End If
            End If
        Next PegelViewNr

        ' After all channels are rebuilt, the all-channel total is always recomputed, and the
        ' same-input sum only on the channel tab, using the selected channel's routing as the
        ' input key.
        DrawSumChannels(ChSumA_AllCh, ChSumP_AllCh, 1, NrOfAvailableChannels, 2, 0)
        If GlobalInputOrChannel = eTabType.Channel Then DrawSumChannels(ChSumA_SameIn, ChSumP_SameIn, 1, NrOfAvailableChannels, 1, CByte(Preset(0).Channel(GlobalChNr).Input_Routing))
    End Sub
#End Region

    ''' <summary>
    ''' Writes one line per chart point with frequency, amplitude and phase of the all-channel sum,
    ''' separated by tabs. Counter is reset on every pass, so every point is written.
    ''' </summary>
    Public Sub ShowCourve_in_Textbox()
        Dim Counter As Long = 0
        Data.RichTextBox2.Text = ""
        'Punkt und Komma tauschen, damit Excel die Zahlen richtig interpretiert
        For I = 0 To ChartVar.xScaleValues.Punkte
            Counter = Counter + 1
            If Counter = 1 Then
                Counter = 0
                Data.RichTextBox2.Text += CStr(XAxisValues(I)) & ChrW(9)
                Data.RichTextBox2.Text += CStr(ChSumA_AllCh.Data(I)) & ChrW(9)
                Data.RichTextBox2.Text += CStr(ChSumP_AllCh.Data(I))
                Data.RichTextBox2.Text += vbLf
            End If
        Next I
        ' The three replacements swap '.' and ',' through '#' as a placeholder. For example
        ' "1,234.5" becomes "1,234#5", then "1.234#5", then "1.234,5".
        Data.RichTextBox2.Text = Replace(Data.RichTextBox2.Text, ".", "#")
        Data.RichTextBox2.Text = Replace(Data.RichTextBox2.Text, ",", ".")
        Data.RichTextBox2.Text = Replace(Data.RichTextBox2.Text, "#", ",")
    End Sub


End Module
