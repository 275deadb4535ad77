' Computes biquad coefficients for the filter, EQ, shelving and allpass types a preset can hold,
' and evaluates their magnitude and phase across a logarithmic frequency axis for charting.
' RedimCoeSet sizes the shared CoeSet buffer. CalculateCoe then fills its sections for one
' S_FilterSet, normalizes each so b(n,0) is 1, and writes the last used section index back into
' NrBiQuad. CalcAmp, CalcPha and CalcAmpAndPha read one section of that same buffer per call, so a
' curve must be evaluated before the next CalculateCoe call overwrites it. Phase unwrapping across
' successive frequency points depends on the module-level ReOld and a PhaAdder held by the caller,
' while the Convert functions map between chart point index and hertz on a log10 scale.
Imports System.IO
Imports System.Drawing.Design
Imports System.Windows.Forms.DataVisualization.Charting

Public Module FilterRoutines

#Region "_____ DECLARATIONS _____"
    Public Const C_NrOfInputEQ As Integer = 7
    Public Const C_NrOfChannelEQ As Integer = 5
    Public Const C_NrOfFilterAndEQ As Integer = 7

    Public Const C_NrOF_LPF As Integer = 6
    Public Const C_NrOF_HPF As Integer = 7
    Public Const C_NrOfFilter As Integer = 2

    Public Const C_NrOfPreset As Integer = 20

    Public Const C_NrOfInputs As Integer = 4
    Public Const C_NrOfChannels As Integer = 4

    ''' <summary>
    ''' Matches the 300-point width that ConvertHzToPoint_Fix hard-codes.
    ''' </summary>
    Public Const C_NrOfPoints As Integer = 300


    ''' <summary>
    ''' Shared working buffer. a(section, k) holds numerator and b(section, k) denominator
    ''' coefficients, as CalcAmp's |A|/|B| ratio shows. CalculateCoe and the Calc functions index it
    ''' directly, so RedimCoeSet must size it first, and every CalculateCoe call replaces its
    ''' contents.
    ''' </summary>
    Public CoeSet As S_Coeffizenten
    Public G_CoeSetNr As Byte
    Public Input2Bit() As Byte = {&H1, &H2, &H4, &H8, &H3, &H7, &HF, &HB, &H5, &HD, &H9, &H6, &HE, &HA, &HC}
    Public Bit2Input() As Byte = {&H0, &H0, &H1, &H4, &H2, &H8, &HB, &H5, &H3, &HA, &HD, &H7, &HE, &H9, &HC, &H6}

    Public EVAL_CoeSet_RENBELIX(1) As S_COE
    ''' <summary>
    ''' When EVAL_SendCOEtoPC is set, CalculateCoe copies sections 0 and 1 in here. Each element's a
    ''' and b arrays must already reach index 2.
    ''' </summary>
    Public EVAL_CoeSet_PC(1) As S_COE

    Public SetPoperty_DoNotRaiseEvent As Boolean
#End Region

    ''' <summary>
    ''' Holds a point count and a lower and upper bound, the same three quantities that
    ''' ConvertPointToHz and ConvertHzToPoint take as arguments.
    ''' </summary>
    Structure S_ScaleValues
        Public Punkte As Long
        Public von As Long
        Public bis As Long
    End Structure

    Structure S_ChartVar
        Public xScaleValues As S_ScaleValues
        Public yScaleValues As S_ScaleValues
        Public FilterNrLast As Long
        Public FilterNrChanged As Boolean
    End Structure

    ''' <summary>
    ''' Coefficients of a single section; a and b are indexed 0 to 2 like one row of S_Coeffizenten.
    ''' </summary>
    Structure S_COE
        Dim a() As Decimal
        Dim b() As Decimal
    End Structure

    Structure S_Data
        Dim Data() As Single
    End Structure

    Structure S_InCourves
        Dim SumA As S_Data
        Dim SumP As S_Data
        Dim InputEQAmp() As S_Data
        Dim InputEQPha() As S_Data
    End Structure

    ''' <summary>
    ''' eBypass makes CalculateCoe return a unity section. Value 4 is unused. Bell through VariQ_Hi
    ''' are exactly 5 above the matching enum_Filter values, for example ShelvLo_12dB 7 against
    ''' Shelv_lo_12 2.
    ''' </summary>
    Enum eFilterAndEQCharacteristic As Byte
        eBypass = 0
        Butterworth = 1
        Bessel = 2
        Linkwitz = 3
        Bell = 5
        ShelvLo_6dB = 6
        ShelvLo_12dB = 7
        ShelvHi_6dB = 8
        ShelvHi_12dB = 9
        Notch = 10
        Allpass_180 = 11
        Allpass_360 = 12
        VariQ_Lo = 13
        VariQ_Hi = 14
    End Enum
    ''' <summary>
    ''' The numbering differs from eFilterAndEQCharacteristic (Linkwitz is 0 here but 3 there), so
    ''' values must be mapped between the two enums rather than cast.
    ''' </summary>
    Enum eFilter2Char As Byte
        Linkwitz = 0
        Butterworth = 1
        Bessel = 2
    End Enum
    ''' <summary>
    ''' The EQ types in ComboNameEQ order, as FilterTypeIndex holds them for EQ bands.
    ''' </summary>
    Enum enum_Filter As Byte
        Bell = 0
        Shelv_lo_6 = 1
        Shelv_lo_12 = 2
        Shelv_hi_6 = 3
        Shelv_hi_12 = 4
        Notch = 5
        Allpass_180 = 6
        Allpass_360 = 7
        VariQ_Lo = 8
        VariQ_Hi = 9
    End Enum

    ''' <summary>
    ''' Only the Bessel, Butterworth and Linkwitz branches of CalculateCoe read this; every other
    ''' type ignores it.
    ''' </summary>
    Enum eDurchlassbereich As Byte
        LoPass = 0
        HiPass = 1
    End Enum
    Enum eFilterStyle As Byte
        EQ = 1
        Filter = 2
    End Enum
    ''' <summary>
    ''' Two-dimensional coefficient store indexed (section, coefficient), sized 8 by 3 by
    ''' RedimCoeSet.
    ''' </summary>
    Structure S_Coeffizenten
        Dim a(,) As Decimal
        Dim b(,) As Decimal
    End Structure

    Structure S_ChCourves
        Public SumA As S_Data
        Public SumP As S_Data
        Dim FilterAndEQAmp() As S_Data
        Dim FilterAndEQPha() As S_Data
    End Structure

    ''' <summary>
    ''' CalculateCoe reads only Type, Slope and C_HiLo from this structure and writes NrBiQuad.
    ''' Frequency, Q and gain reach it as separate arguments. Slope is the filter order minus one,
    ''' so Slope 3 means fourth order.
    ''' </summary>
    Structure S_FilterSet
        Dim OnOff As Boolean
        Dim Type As eFilterAndEQCharacteristic
        Dim FilterTypeIndex As Byte
        Dim Slope As Long
        Dim NrBiQuad As Integer
        Dim Gain As Decimal
        Dim Fc As Decimal
        Dim Q As Decimal
        Dim C_HiLo As eDurchlassbereich
        Dim C_Style As eFilterStyle
        Dim PointFc As UInt32
        Dim Lable As String
    End Structure

    Structure S_Delay
        Dim OnOff As Boolean
        Dim ms As Decimal
    End Structure

    Structure S_Limiter
        Dim OnOff As Boolean
        Dim AttackTime_ms As Decimal
        Dim ReleaseTime_ms As Decimal
        Dim Threshold_dB As Decimal
        Dim Fc As Decimal
    End Structure

    ''' <summary>
    ''' Each name spells the input mask in binary, for example eInRouting_1011 = 11 = 8 + 2 + 1.
    ''' Mask 0 is NoInputChosen.
    ''' </summary>
    Enum eInput_Routing As Byte
        NoInputChosen = 0
        eInRouting_0001 = 1
        eInRouting_0010 = 2
        eInRouting_0100 = 4
        eInRouting_1000 = 8
        eInRouting_0011 = 3
        eInRouting_0111 = 7
        eInRouting_1111 = 15
        eInRouting_1011 = 11
        eInRouting_0101 = 5
        eInRouting_1101 = 13
        eInRouting_1001 = 9
        eInRouting_0110 = 6
        eInRouting_1110 = 14
        eInRouting_1010 = 10
        eInRouting_1100 = 12

    End Enum

    Enum eWiz_2Ch_WizardType_te
        eWiz_off = 0
        eWiz_2Ch_FR = 1
        eWiz_2Ch_2W = 2
        eWiz_2Ch_SatSub_br = 3
    End Enum

    Enum eWiz_4Ch_WizardType_te
        eWiz_off = 0
        eWiz_4Ch_FR = 1
        eWiz_4Ch_2W_Stereo = 2
        eWiz_4Ch_3W_br = 3
        eWiz_4Ch_4W = 4
        eWiz_4Ch_SatSub_br = 5
    End Enum


    Structure S_Channel
        Dim Mute As Boolean
        Dim Input_Routing As eInput_Routing
        Dim Gain As Decimal
        Dim Phase As Boolean
        Dim AllEQOnOff As Boolean
        Dim CoeSet() As S_FilterSet
        Dim Delay As S_Delay
        Dim Limiter As S_Limiter

        Public PointLabelA As UInt32
        Public PointLabelB As UInt32
    End Structure

    Structure S_Input
        Dim AllEQOnOff As Boolean
        Dim CoeSet() As S_FilterSet
        Dim Delay As S_Delay

        Public PointLabelA As UInt32
        Public PointLabelB As UInt32
    End Structure

    Structure S_Preset
        Dim Name As String
        Dim Description As String
        Dim WizardType As Byte
        Dim PresetProtected As Boolean
        Dim Channel() As S_Channel
        Dim Input() As S_Input
        Public PointLabelA() As UInt32
        Public PointLabelB() As UInt32
        Public Mono12 As Boolean
        Public Mono34 As Boolean
    End Structure


    ''' <summary>
    ''' The row index is the filter order minus one. Each row holds up to four (B0, B1) pairs, read
    ''' by section index as columns 2l and 2l+1, and unused slots are zero.
    ''' </summary>
    Dim bessel(,) As Single = {{1, 0, 0, 0, 0, 0, 0, 0},
    {1.361654, 0.618034, 0, 0, 0, 0, 0, 0},
    {0.999629, 0.477191, 0.756043, 0, 0, 0, 0, 0},
    {0.774254, 0.388991, 1.339664, 0.488904, 0, 0, 0, 0},
    {0.621595, 0.324533, 1.140177, 0.412845, 0.665639, 0, 0, 0},
    {0.513054, 0.275641, 0.968607, 0.350473, 1.221734, 0.388718, 0, 0},
    {0.433228, 0.238072, 0.830363, 0.301095, 1.094437, 0.339457, 0.593694, 0},
    {0.372765, 0.208745, 0.720236, 0.262125, 0.975366, 0.297924, 1.11125, 0.316161}}


    ''' <summary>
    ''' Allocates eight sections of three coefficients each. ReDim without Preserve zeroes any
    ''' earlier contents. It must run before CalculateCoe, CalcAmp, CalcPha or CalcAmpAndPha touch
    ''' CoeSet.
    ''' </summary>
    Public Sub RedimCoeSet()
        ReDim CoeSet.a(7, 2)
        ReDim CoeSet.b(7, 2)
    End Sub


    ''' <summary>
    ''' Fills CoeSet for one filter at sample rate FS and leaves it normalized. Most types use the
    ''' bilinear transform, and gain is handled as a magnitude in dB with boost and cut usually
    ''' built as mirror images. Q must be nonzero for Bell, Notch and VariQ, because a zero Q
    ''' divides a Decimal by zero and raises an exception. Fc and FS are assumed to be positive,
    ''' with Fc below FS / 2.
    ''' </summary>
    Sub CalculateCoe(ByRef Filter As S_FilterSet, ByVal Fc As Decimal, ByVal Q As Decimal, ByVal GaindB As Decimal, ByVal FS As Decimal, ByVal OnOff As Boolean)
        Dim k As Long
        Dim FilterOrder As Long
        Dim n As Long
        Dim K0 As Decimal
        Dim Wd As Decimal 'Wd = Frequenz RESCALED
        Dim K02 As Decimal 'K02 = Wd ^ 2
        Dim FS2 As Decimal
        Dim Wd2 As Decimal 'Wd2 = (2 * FS) ^ 2

        Dim Wc As Decimal
        Dim WcNorm As Decimal
        Dim g As Decimal
        Dim ZB As Decimal
        Dim NB As Decimal
        Dim Kw2 As Decimal
        Dim Aa As Decimal
        Dim AaDb As Decimal
        Dim AaLin As Decimal
        Dim AA2 As Single
        Dim BB2 As Single

        Dim p(7) As Decimal
        Dim qk(7) As Decimal
        ' NrOfBiQuad is the index of the last section, not a count. For example, Slope 2 gives
        ' order 3 and index 1 (two sections, one of them first order), and Slope 7 gives order 8
        ' and index 3.
        FilterOrder = Filter.Slope + 1
        Dim NrOfBiQuad As Long = (FilterOrder - 1) \ 2

        ' Wd = 2·FS·tan(π·Fc/FS) is the prewarped angular frequency, so the digital response
        ' matches Fc exactly. Wc is the unwarped angular frequency, used by VariQ and the shelving
        ' types.
        K0 = FS / Math.PI * Math.Tan(Math.PI * Fc / FS)
        Wd = 2 * Math.PI * K0
        K02 = (Wd * Wd)
        FS2 = 2.0 * FS
        Wd2 = (FS2 * FS2)
        Wc = 2 * Math.PI * Fc

        WcNorm = 2 * Math.PI * Fc / FS
        ' Aa is 10^(|G|/40), the square root of the linear gain that the 12 dB shelves use. AaDb
        ' is the signed linear gain. AaLin is the linear gain of |G| minus 1, so 6 dB gives about
        ' 0.995.
        Aa = System.Math.Pow(10, System.Math.Abs(GaindB) * 0.025)
        AaDb = System.Math.Pow(10, GaindB / 20)
        AaLin = System.Math.Pow(10, System.Math.Abs(GaindB) / 20) - 1


        ' Only sections 0 to 3 are reset to unity. With Slope at most 7, no path below writes or
        ' normalizes beyond section 3, and types that fill only section 0 leave the others as
        ' passthrough.
        For n = 0 To 3
            CoeSet.a(n, 0) = 1
            CoeSet.a(n, 1) = 0
            CoeSet.a(n, 2) = 0
            CoeSet.b(n, 0) = 1
            CoeSet.b(n, 1) = 0
            CoeSet.b(n, 2) = 0
        Next
        ' The bypass exit returns before the normalization step and before NrBiQuad is written, so
        ' NrBiQuad keeps its earlier value. Testing Fc = 0 also keeps the tangent and the
        ' divisions below away from a zero frequency.
        If OnOff = False Or Fc = 0 Or Filter.Type = FilterRoutines.eFilterAndEQCharacteristic.eBypass Then
            CoeSet.a(0, 0) = 1
            CoeSet.b(0, 0) = 1
            Exit Sub
        Else

            Select Case Filter.Type
                Case FilterRoutines.eFilterAndEQCharacteristic.Bessel
                    Dim Beta01 As Single
                    Dim Beta02 As Single
                    Dim Beta0 As Single
                    Dim Q02 As Single
                    Dim l As Long
                    Dim i As Long

                    Dim B0 As Single
                    Dim B1 As Single

                    ' The Bessel path prewarps through Beta = tan(π·Fc/FS) and builds each section
                    ' already divided by its b0, so the later normalization divides by 1.
                    Beta01 = Math.Tan((Fc * Math.PI) / FS)
                    Beta02 = (Beta01 ^ 2)
                    Select Case Filter.C_HiLo

                        Case FilterRoutines.eDurchlassbereich.LoPass
                            ' Row FilterOrder - 1 of the bessel table supplies one pair per
                            ' section, so the order must lie between 1 and 8. For odd orders
                            ' the last pair has a zero second value.
                            For l = 0 To NrOfBiQuad
                                B0 = bessel(FilterOrder - 1, l * 2)
                                B1 = bessel(FilterOrder - 1, l * 2 + 1)

                                Q02 = (1 / (Beta02 + B0 * Beta01 + B1))
                                CoeSet.a(l, 0) = Beta02 * Q02
                                CoeSet.a(l, 1) = Beta02 * Q02 * 2.0
                                CoeSet.a(l, 2) = Beta02 * Q02
                                CoeSet.b(l, 0) = 1
                                CoeSet.b(l, 1) = 2.0 * (Beta02 - B1) * Q02
                                CoeSet.b(l, 2) = (Beta02 - B0 * Beta01 + B1) * Q02
                            Next

                        Case FilterRoutines.eDurchlassbereich.HiPass
                            For i = 0 To NrOfBiQuad
                                B0 = bessel(FilterOrder - 1, i * 2)
                                B1 = bessel(FilterOrder - 1, i * 2 + 1)

                                ' The high-pass swaps the roles of 1 and Beta² relative to the
                                ' low-pass (the s→1/s mapping), and its numerator Q02·(1 − 2z⁻¹ +
                                ' z⁻²) is zero at DC.
                                Q02 = (1 / (1.0 + B0 * Beta01 + B1 * Beta02))
                                CoeSet.a(i, 0) = Q02
                                CoeSet.a(i, 1) = Q02 * -2.0
                                CoeSet.a(i, 2) = Q02
                                CoeSet.b(i, 0) = 1
                                CoeSet.b(i, 1) = 2.0 * (B1 * Beta02 - 1.0) * Q02
                                CoeSet.b(i, 2) = (1.0 - B0 * Beta01 + B1 * Beta02) * Q02
                            Next
                    End Select


                Case FilterRoutines.eFilterAndEQCharacteristic.Allpass_180
                    'Alpha=-(1-tan(omega0/2))/(1+tan(omega0/2))
                    ZB = -(1 - System.Math.Tan((Wc / 2) / FS)) / (1 + System.Math.Tan((Wc / 2) / FS))
                    ' This is a first-order allpass, (ZB + z⁻¹)/(1 + ZB·z⁻¹), whose magnitude is 1
                    ' at every frequency, so only the phase changes around Fc.
                    CoeSet.a(0, 0) = ZB
                    CoeSet.a(0, 1) = 1
                    CoeSet.a(0, 2) = 0
                    CoeSet.b(0, 0) = 1
                    CoeSet.b(0, 1) = ZB
                    CoeSet.b(0, 2) = 0

                Case FilterRoutines.eFilterAndEQCharacteristic.Allpass_360
                    ZB = -(1 - System.Math.Tan((Wc / 2) / FS)) / (1 + System.Math.Tan((Wc / 2) / FS))
                    ' These coefficients are the square of the first-order allpass above, (ZB +
                    ' z⁻¹)²/(1 + ZB·z⁻¹)², which doubles the phase shift while keeping unity
                    ' magnitude.
                    CoeSet.a(0, 0) = ZB * ZB
                    CoeSet.a(0, 1) = ZB * 2
                    CoeSet.a(0, 2) = 1
                    CoeSet.b(0, 0) = 1
                    CoeSet.b(0, 1) = ZB * 2
                    CoeSet.b(0, 2) = ZB * ZB

                Case FilterRoutines.eFilterAndEQCharacteristic.VariQ_Lo
                    ' This is a bilinear second-order low-pass with free Q and unwarped Wc. At DC
                    ' the numerator sums to 4·Wc² and the denominator to 4·Wc², so the gain there
                    ' is exactly 1.
                    CoeSet.a(0, 0) = Wc * Wc
                    CoeSet.a(0, 1) = 2 * Wc * Wc
                    CoeSet.a(0, 2) = Wc * Wc
                    CoeSet.b(0, 0) = Wc * Wc + Wd2 + Wc * FS2 / Q
                    CoeSet.b(0, 1) = 2 * Wc * Wc - 2 * Wd2
                    CoeSet.b(0, 2) = Wc * Wc + Wd2 - Wc * FS2 / Q

                Case FilterRoutines.eFilterAndEQCharacteristic.VariQ_Hi
                    ' The high-pass counterpart has numerator (2FS)²·(1 − z⁻¹)². At z = −1 both
                    ' the numerator and the denominator equal 4·(2FS)², so the gain at Nyquist is
                    ' 1.
                    CoeSet.a(0, 0) = Wd2
                    CoeSet.a(0, 1) = -2 * Wd2
                    CoeSet.a(0, 2) = Wd2
                    CoeSet.b(0, 0) = Wc * Wc + Wd2 + Wc * FS2 / Q
                    CoeSet.b(0, 1) = 2 * Wc * Wc - 2 * Wd2
                    CoeSet.b(0, 2) = Wc * Wc + Wd2 - Wc * FS2 / Q

                Case FilterRoutines.eFilterAndEQCharacteristic.Butterworth, FilterRoutines.eFilterAndEQCharacteristic.Linkwitz
                    ' Linkwitz is built as a Butterworth of half the order, duplicated. For
                    ' example, Slope 3 gives order 4, which halves to order 2 with NrOfBiQuad 0,
                    ' and the copy step below adds a second identical section. Assigning with /=
                    ' to a Long rounds half to even for odd orders.
                    If Filter.Type = FilterRoutines.eFilterAndEQCharacteristic.Linkwitz Then
                        FilterOrder /= 2
                        NrOfBiQuad \= 2
                    End If
                    For k = 0 To NrOfBiQuad
                        ' g sets the angle of each Butterworth pole. For order 3, k = 0 gives g ≈
                        ' 0.667, a complex pair, and k = 1 gives g = 1, so qk = Wd·sin(π) is
                        ' essentially zero and that section becomes first order.
                        g = (2 * k + 1) / 2 / FilterOrder + 0.5
                        p(k) = Wd * System.Math.Cos(Math.PI * g)
                        qk(k) = Wd * System.Math.Sin(Math.PI * g)
                    Next

                    Select Case Filter.C_HiLo

                        Case FilterRoutines.eDurchlassbereich.LoPass
                            For k = 0 To NrOfBiQuad
                                ' The 0.001 threshold catches the real pole of odd orders, because
                                ' sin(π) is not exactly zero in floating point.
                                If qk(k) < 0.001 Then
                                    'einfacher Filter
                                    CoeSet.a(k, 0) = Wd
                                    CoeSet.a(k, 1) = Wd
                                    CoeSet.a(k, 2) = 0
                                    CoeSet.b(k, 0) = Wd + FS2
                                    CoeSet.b(k, 1) = Wd - FS2
                                    CoeSet.b(k, 2) = 0
                                Else

                                    ' The low-pass second-order section has the pole pair p ± j·qk
                                    ' and numerator Wd²·(1 + 2z⁻¹ + z⁻²), which is zero at
                                    ' Nyquist.
                                    CoeSet.a(k, 0) = K02
                                    CoeSet.a(k, 1) = K02 * 2
                                    CoeSet.a(k, 2) = K02
                                    CoeSet.b(k, 0) = (Wd2 - 2 * p(k) * FS2 + p(k) * p(k) + qk(k) * qk(k))
                                    CoeSet.b(k, 1) = -2 * Wd2 + 2 * (p(k) * p(k) + qk(k) * qk(k))
                                    CoeSet.b(k, 2) = (Wd2 + 2 * p(k) * FS2 + p(k) * p(k) + qk(k) * qk(k))
                                End If
                            Next

                        Case FilterRoutines.eDurchlassbereich.HiPass
                            For k = 0 To NrOfBiQuad
                                If qk(k) < 0.001 Then
                                    'einfacher Filter
                                    CoeSet.a(k, 0) = FS2
                                    CoeSet.a(k, 1) = -FS2
                                    CoeSet.a(k, 2) = 0
                                    CoeSet.b(k, 0) = Wd + FS2
                                    CoeSet.b(k, 1) = Wd - FS2
                                    CoeSet.b(k, 2) = 0
                                Else
                                    ' The high-pass uses the same denominator with numerator
                                    ' (2FS)²·(1 − z⁻¹)², which is zero at DC.
                                    CoeSet.a(k, 0) = Wd2
                                    CoeSet.a(k, 1) = Wd2 * -2
                                    CoeSet.a(k, 2) = Wd2
                                    CoeSet.b(k, 0) = (Wd2 - 2 * p(k) * FS2 + p(k) * p(k) + qk(k) * qk(k))
                                    CoeSet.b(k, 1) = -2 * Wd2 + 2 * (p(k) * p(k) + qk(k) * qk(k))
                                    CoeSet.b(k, 2) = (Wd2 + 2 * p(k) * FS2 + p(k) * p(k) + qk(k) * qk(k))
                                End If
                            Next
                    End Select
                    If Filter.Type = FilterRoutines.eFilterAndEQCharacteristic.Linkwitz Then
                        For k = 0 To NrOfBiQuad
                            ' The copy places the duplicate sections directly after the originals.
                            ' Index n becomes 2n + 1, so order 4 ends with sections 0 and 1, and
                            ' order 6 ends with sections 0 to 3.
                            CoeSet.a(k + NrOfBiQuad + 1, 0) = CoeSet.a(k, 0)
                            CoeSet.a(k + NrOfBiQuad + 1, 1) = CoeSet.a(k, 1)
                            CoeSet.a(k + NrOfBiQuad + 1, 2) = CoeSet.a(k, 2)
                            CoeSet.b(k + NrOfBiQuad + 1, 0) = CoeSet.b(k, 0)
                            CoeSet.b(k + NrOfBiQuad + 1, 1) = CoeSet.b(k, 1)
                            CoeSet.b(k + NrOfBiQuad + 1, 2) = CoeSet.b(k, 2)
                        Next
                        NrOfBiQuad *= 2
                        NrOfBiQuad += 1
                    End If

                Case FilterRoutines.eFilterAndEQCharacteristic.Bell
                    'Alpha=0.5*(1-tan (omega0/(2*Q))/(1+tan(omega0/(2*Q)))
                    'g=(0.5-Alpha)/2
                    'B=-(0.5+Alpha)*COS(omega0)

                    ZB = 0.5 * (1 - System.Math.Tan((WcNorm / 2) / Q)) / (1 + System.Math.Tan((WcNorm / 2) / Q))
                    ' g and NB follow the formulas in the comment above. ZB now includes the
                    ' factor 0.5, so the unity section here is expressed with a leading
                    ' coefficient of 1/2.
                    g = (0.5 - ZB) / 2
                    NB = -(0.5 + ZB) * System.Math.Cos(WcNorm)

                    ' A GaindB of exactly 0 matches neither case, so section 0 stays unity. A cut
                    ' swaps the numerator and denominator of the boost, so −6 dB is the exact
                    ' inverse of +6 dB.
                    Select Case GaindB
                        Case Is < 0
                            'Cut
                            CoeSet.b(0, 0) = 0.5 + (AaLin * g)
                            CoeSet.b(0, 1) = NB
                            CoeSet.b(0, 2) = ZB - (AaLin * g)

                            CoeSet.a(0, 0) = 1 / 2
                            CoeSet.a(0, 1) = NB
                            CoeSet.a(0, 2) = ZB

                        Case Is > 0
                            'boost
                            CoeSet.a(0, 0) = 0.5 + (AaLin * g)
                            CoeSet.a(0, 1) = NB
                            CoeSet.a(0, 2) = ZB - (AaLin * g)

                            CoeSet.b(0, 0) = 1 / 2
                            CoeSet.b(0, 1) = NB
                            CoeSet.b(0, 2) = ZB
                    End Select

                Case FilterRoutines.eFilterAndEQCharacteristic.Notch
                    ' With GaindB 0, AaDb is 1 and the numerator equals the denominator, so the
                    ' section is flat. Other gains scale only the middle term 2·ZB·FS2 by AaDb,
                    ' which raises or lowers the response around Fc.
                    ZB = AaDb * 0.5 * Wd / Q
                    CoeSet.a(0, 0) = K02 + 2 * ZB * FS2 + Wd2
                    CoeSet.a(0, 1) = 2 * (K02 - Wd2)
                    CoeSet.a(0, 2) = K02 - 2 * ZB * FS2 + Wd2
                    CoeSet.b(0, 0) = K02 + Wd * FS2 / Q + Wd2
                    CoeSet.b(0, 1) = 2 * (K02 - Wd2)
                    CoeSet.b(0, 2) = K02 - Wd * FS2 / Q + Wd2

                Case FilterRoutines.eFilterAndEQCharacteristic.ShelvLo_12dB
                    ' Forcing Q to 1 makes the square-root term √2 whatever Aa is. Q is passed
                    ' ByVal, so the caller's value is unchanged.
                    Q = 1
                    ' Alpha=sin(omega/FS)/2*sqrt((A+1/A)*(1/Q-1)+2)
                    g = (System.Math.Sin(Wc / FS)) / 2 * System.Math.Sqrt((CSng(Aa) + 1 / CSng(Aa)) * (1 / CSng(Q) - 1) + 2)
                    ' ZweiWurzelAA=2*SQRT(A)*Alpha
                    ZB = 2 * CSng(g) * Math.Sqrt(Aa)

                    ' A boost puts the Aa-weighted expression in the numerator, and a cut swaps
                    ' the two. At GaindB 0, Aa is 1 and the two expressions become identical, so
                    ' the section is flat.
                    If GaindB >= 0 Then
                        CoeSet.b(0, 0) = CSng(Aa) + 1 + (CSng(Aa) - 1) * System.Math.Cos(WcNorm) + ZB
                        CoeSet.b(0, 1) = (CSng(Aa) - 1 + (CSng(Aa) + 1) * System.Math.Cos(WcNorm)) * (-2.0)
                        CoeSet.b(0, 2) = CSng(Aa) + 1 + (CSng(Aa) - 1) * System.Math.Cos(WcNorm) - ZB

                        CoeSet.a(0, 0) = Aa * (CSng(Aa) + 1 - (CSng(Aa) - 1) * System.Math.Cos(WcNorm) + ZB)
                        CoeSet.a(0, 1) = Aa * (CSng(Aa) - 1 - (CSng(Aa) + 1) * System.Math.Cos(WcNorm)) * 2.0
                        CoeSet.a(0, 2) = Aa * (CSng(Aa) + 1 - (CSng(Aa) - 1) * System.Math.Cos(WcNorm) - ZB)
                    Else
                        CoeSet.a(0, 0) = CSng(Aa) + 1 + (CSng(Aa) - 1) * System.Math.Cos(WcNorm) + ZB
                        CoeSet.a(0, 1) = (CSng(Aa) - 1 + (CSng(Aa) + 1) * System.Math.Cos(WcNorm)) * (-2.0)
                        CoeSet.a(0, 2) = CSng(Aa) + 1 + (CSng(Aa) - 1) * System.Math.Cos(WcNorm) - ZB

                        CoeSet.b(0, 0) = Aa * (CSng(Aa) + 1 - (CSng(Aa) - 1) * System.Math.Cos(WcNorm) + ZB)
                        CoeSet.b(0, 1) = Aa * (CSng(Aa) - 1 - (CSng(Aa) + 1) * System.Math.Cos(WcNorm)) * 2.0
                        CoeSet.b(0, 2) = Aa * (CSng(Aa) + 1 - (CSng(Aa) - 1) * System.Math.Cos(WcNorm) - ZB)
                    End If

                Case FilterRoutines.eFilterAndEQCharacteristic.ShelvLo_6dB
                    If GaindB >= 0 Then
                        ' This is a first-order shelf. At DC (z = 1) the numerator is 2·(1 +
                        ' AaLin) and the denominator is 2, giving 10^(|G|/20). At Nyquist both
                        ' equal 2·FS2/Wc, giving 1.
                        CoeSet.a(0, 0) = 1 + AaLin + FS2 / Wc
                        CoeSet.a(0, 1) = 1 + AaLin - FS2 / Wc
                        CoeSet.a(0, 2) = 0

                        CoeSet.b(0, 0) = (1 + FS2 / Wc)
                        CoeSet.b(0, 1) = (1 - FS2 / Wc)
                        CoeSet.b(0, 2) = 0
                    Else

                        CoeSet.b(0, 0) = 1 + AaLin + FS2 / Wc
                        CoeSet.b(0, 1) = 1 + AaLin - FS2 / Wc
                        CoeSet.b(0, 2) = 0

                        CoeSet.a(0, 0) = (1 + FS2 / Wc)
                        CoeSet.a(0, 1) = (1 - FS2 / Wc)
                        CoeSet.a(0, 2) = 0
                    End If

                Case FilterRoutines.eFilterAndEQCharacteristic.ShelvHi_12dB
                    ' Q is fixed at 1 here as in ShelvLo_12dB, and the high shelf flips the signs
                    ' of the cosine terms relative to the low shelf.
                    Q = 1
                    ' Alpha=sin(omega/FS)/2*sqrt((A+1/A)*(1/Q-1)+2)
                    g = (System.Math.Sin(Wc / FS)) / 2 * System.Math.Sqrt((CSng(Aa) + 1 / CSng(Aa)) * (1 / CSng(Q) - 1) + 2)
                    ' ZweiWurzelAA=2*SQRT(A)*Alpha
                    ZB = 2 * CSng(g) * Math.Sqrt(Aa)

                    If GaindB >= 0 Then
                        CoeSet.b(0, 0) = CSng(Aa) + 1 - (CSng(Aa) - 1) * Math.Cos(WcNorm) + ZB
                        CoeSet.b(0, 1) = ((CSng(Aa) - 1) - (CSng(Aa) + 1) * Math.Cos(WcNorm)) * 2.0
                        CoeSet.b(0, 2) = CSng(Aa) + 1 - (CSng(Aa) - 1) * Math.Cos(WcNorm) - ZB

                        CoeSet.a(0, 0) = Aa * ((CSng(Aa) + 1) + (CSng(Aa) - 1) * Math.Cos(WcNorm) + ZB)
                        CoeSet.a(0, 1) = Aa * ((CSng(Aa) - 1) + (CSng(Aa) + 1) * Math.Cos(WcNorm)) * -2.0
                        CoeSet.a(0, 2) = Aa * ((CSng(Aa) + 1) + (CSng(Aa) - 1) * Math.Cos(WcNorm) - ZB)
                    Else
                        CoeSet.a(0, 0) = CSng(Aa) + 1 - (CSng(Aa) - 1) * Math.Cos(WcNorm) + ZB
                        CoeSet.a(0, 1) = ((CSng(Aa) - 1) - (CSng(Aa) + 1) * Math.Cos(WcNorm)) * 2.0
                        CoeSet.a(0, 2) = CSng(Aa) + 1 - (CSng(Aa) - 1) * Math.Cos(WcNorm) - ZB

                        CoeSet.b(0, 0) = Aa * ((CSng(Aa) + 1) + (CSng(Aa) - 1) * Math.Cos(WcNorm) + ZB)
                        CoeSet.b(0, 1) = Aa * ((CSng(Aa) - 1) + (CSng(Aa) + 1) * Math.Cos(WcNorm)) * -2.0
                        CoeSet.b(0, 2) = Aa * ((CSng(Aa) + 1) + (CSng(Aa) - 1) * Math.Cos(WcNorm) - ZB)
                    End If
                Case FilterRoutines.eFilterAndEQCharacteristic.ShelvHi_6dB
                    If GaindB >= 0 Then
                        ' This mirrors ShelvLo_6dB. At DC both the numerator and the denominator
                        ' are 2·Wc/FS2, giving unity, while at Nyquist the ratio is (1 + AaLin),
                        ' or its inverse for a cut.
                        CoeSet.a(0, 0) = (Wc / FS2 + 1) + AaLin
                        CoeSet.a(0, 1) = Wc / FS2 - 1 - AaLin
                        CoeSet.a(0, 2) = 0

                        CoeSet.b(0, 0) = (Wc / FS2 + 1)
                        CoeSet.b(0, 1) = Wc / FS2 - 1
                        CoeSet.b(0, 2) = 0

                    Else
                        CoeSet.b(0, 0) = (Wc / FS2 + 1) + AaLin
                        CoeSet.b(0, 1) = Wc / FS2 - 1 - AaLin
                        CoeSet.b(0, 2) = 0

                        CoeSet.a(0, 0) = (Wc / FS2 + 1)
                        CoeSet.a(0, 1) = Wc / FS2 - 1
                        CoeSet.a(0, 2) = 0
                    End If
            End Select

            ' Normalization divides every section by its own b(n,0), so that coefficient must be
            ' nonzero. Sections that were left at unity stay unchanged.
            For n = 0 To NrOfBiQuad
                CoeSet.a(n, 0) = CoeSet.a(n, 0) / CoeSet.b(n, 0)
                CoeSet.a(n, 1) = CoeSet.a(n, 1) / CoeSet.b(n, 0)
                CoeSet.a(n, 2) = CoeSet.a(n, 2) / CoeSet.b(n, 0)
                CoeSet.b(n, 1) = CoeSet.b(n, 1) / CoeSet.b(n, 0)
                CoeSet.b(n, 2) = CoeSet.b(n, 2) / CoeSet.b(n, 0)
                CoeSet.b(n, 0) = 1
            Next
            ' Callers receive the index of the last section, so the active sections are 0 through
            ' NrBiQuad.
            Filter.NrBiQuad = NrOfBiQuad

            ' For inspection, sections 0 and 1 are copied out and listed in Data.RichTextBox1
            ' along with intermediate values. Application.DoEvents lets the text box repaint
            ' before the work continues.
            If (EVAL_SendCOEtoPC) Then
                EVAL_CoeSet_PC(0).a(0) = CoeSet.a(0, 0)
                EVAL_CoeSet_PC(0).a(1) = CoeSet.a(0, 1)
                EVAL_CoeSet_PC(0).a(2) = CoeSet.a(0, 2)
                EVAL_CoeSet_PC(0).b(1) = CoeSet.b(0, 1)
                EVAL_CoeSet_PC(0).b(2) = CoeSet.b(0, 2)
                EVAL_CoeSet_PC(1).a(0) = CoeSet.a(1, 0)
                EVAL_CoeSet_PC(1).a(1) = CoeSet.a(1, 1)
                EVAL_CoeSet_PC(1).a(2) = CoeSet.a(1, 2)
                EVAL_CoeSet_PC(1).b(1) = CoeSet.b(1, 1)
                EVAL_CoeSet_PC(1).b(2) = CoeSet.b(1, 2)

                Select Case Filter.Type
                    Case FilterRoutines.eFilterAndEQCharacteristic.Butterworth, FilterRoutines.eFilterAndEQCharacteristic.Linkwitz
                        Data.RichTextBox1.Text = "Butter/Link" & vbCrLf & vbCrLf
                        Data.RichTextBox1.Text &= "a0: " & CoeSet.a(0, 0) & vbCrLf
                        Data.RichTextBox1.Text &= "a1: " & CoeSet.a(0, 1) & vbCrLf
                        Data.RichTextBox1.Text &= "a2: " & CoeSet.a(0, 2) & vbCrLf
                        Data.RichTextBox1.Text &= "b1: " & CoeSet.b(0, 1) & vbCrLf
                        Data.RichTextBox1.Text &= "b2: " & CoeSet.b(0, 2) & vbCrLf & vbCrLf
                        Data.RichTextBox1.Text &= "a0: " & CoeSet.a(1, 0) & vbCrLf
                        Data.RichTextBox1.Text &= "a1: " & CoeSet.a(1, 1) & vbCrLf
                        Data.RichTextBox1.Text &= "a2: " & CoeSet.a(1, 2) & vbCrLf
                        Data.RichTextBox1.Text &= "b1: " & CoeSet.b(1, 1) & vbCrLf
                        Data.RichTextBox1.Text &= "b2: " & CoeSet.b(1, 2) & vbCrLf & vbCrLf
                        Data.RichTextBox1.Text &= "wNorm    : " & Wd & vbCrLf
                        Data.RichTextBox1.Text &= "c        : " & FS2 & vbCrLf
                        Data.RichTextBox1.Text &= "AA       : " & g & vbCrLf & vbCrLf
                    Case Else
                        Data.RichTextBox1.Text = "Bell" & vbCrLf & vbCrLf
                        Data.RichTextBox1.Text &= "a0: " & CoeSet.a(0, 0) & vbCrLf
                        Data.RichTextBox1.Text &= "a1: " & CoeSet.a(0, 1) & vbCrLf
                        Data.RichTextBox1.Text &= "a2: " & CoeSet.a(0, 2) & vbCrLf
                        Data.RichTextBox1.Text &= "b1: " & CoeSet.b(0, 1) & vbCrLf
                        Data.RichTextBox1.Text &= "b2: " & CoeSet.b(0, 2) & vbCrLf & vbCrLf
                        Data.RichTextBox1.Text &= "w        : " & WcNorm & vbCrLf
                        Data.RichTextBox1.Text &= "GainShelv: " & Aa & vbCrLf
                        Data.RichTextBox1.Text &= "AA       : " & g & vbCrLf
                        Data.RichTextBox1.Text &= "BB       : " & ZB & vbCrLf
                End Select
                Application.DoEvents()
            End If


            ' Sections 0 and 1 are printed whatever NrBiQuad is. When EVAL_PrintCoeToFile is also
            ' set, each section is written to File.sw with a header holding its index and Fc.
            If EVAL_PrintCoe Then
                Dim i As Integer
                Dim str As String
                For i = 0 To 1
                    Data.RichTextBox1.Text &= CoeSet.a(i, 0) & vbCrLf
                    Data.RichTextBox1.Text &= CoeSet.a(i, 1) & vbCrLf
                    Data.RichTextBox1.Text &= CoeSet.a(i, 2) & vbCrLf

                    Data.RichTextBox1.Text &= CoeSet.b(i, 1) & vbCrLf
                    Data.RichTextBox1.Text &= CoeSet.b(i, 2) & vbCrLf

                    If EVAL_PrintCoeToFile Then
                        File.sw.WriteLine("Order " & i & " (" & Fc & ")")
                        str = CoeSet.a(i, 0)
                        ' Decimal-to-String follows the current culture, so in comma-decimal
                        ' locales the comma is replaced to keep a point as the separator.
                        str = Replace(str, ",", ".")
                        File.sw.WriteLine(str)
                        str = CoeSet.a(i, 1)
                        str = Replace(str, ",", ".")
                        File.sw.WriteLine(str)
                        str = CoeSet.a(i, 2)
                        str = Replace(str, ",", ".")
                        File.sw.WriteLine(str)
                        str = CoeSet.b(i, 1)
                        str = Replace(str, ",", ".")
                        File.sw.WriteLine(str)
                        str = CoeSet.b(i, 2)
                        str = Replace(str, ",", ".")
                        File.sw.WriteLine(str)
                        File.sw.WriteLine("")
                    End If
                Next i
                Data.RichTextBox1.Text = Replace(Data.RichTextBox1.Text, ",", ".")
            End If
        End If

    End Sub

    ''' <summary>
    ''' ReOld holds the real part of X·conj(Y) from the previous point (the variable called Im in
    ''' the Calc functions). A value of 0 is treated as the first point of a sweep, so it is reset
    ''' to 0 before a new curve.
    ''' </summary>
    Public ReOld As Single
    ''' <summary>
    ''' Evaluates section OrderNr of CoeSet at frequency Xin for sample rate Fa, returning the
    ''' magnitude in dB through Amp and the unwrapped phase through Pha. PhaAdder accumulates 180°
    ''' steps across successive calls. Halving every coefficient cancels in the ratio.
    ''' </summary>
    Public Sub CalcAmpAndPha(ByRef Amp As Single, ByRef Pha As Single, ByVal Xin As Single, ByVal Fa As Single, ByVal OrderNr As Long, ByRef PhaAdder As Single)
        Dim Xre As Double
        Dim Xim As Double
        Dim Yre As Double
        Dim Yim As Double
        Dim Re As Double
        Dim Im As Double
        Dim ReQua As Double
        Dim ImQua As Double
        Dim deg As Double

        Dim A(2) As Double
        Dim B(2) As Double

        A(0) = CoeSet.a(OrderNr, 0) / 2
        A(1) = CoeSet.a(OrderNr, 1) / 2
        A(2) = CoeSet.a(OrderNr, 2) / 2

        B(0) = CoeSet.b(OrderNr, 0) / 2
        B(1) = CoeSet.b(OrderNr, 1) / 2
        B(2) = CoeSet.b(OrderNr, 2) / 2


        Xre = 0
        Xim = 0
        Yre = 0
        Yim = 0
        Dim i As Integer
        ' The sums use e^(+jω) rather than e^(−jω). For real coefficients this gives the conjugate
        ' response, so the magnitude is unchanged.
        For i = 0 To 2
            Xre = Xre + A(i) * System.Math.Cos(i * 2 * System.Math.PI * Xin / Fa)
            Xim = Xim + A(i) * System.Math.Sin(i * 2 * System.Math.PI * Xin / Fa)
            Yre = Yre + B(i) * System.Math.Cos(i * 2 * System.Math.PI * Xin / Fa)
            Yim = Yim + B(i) * System.Math.Sin(i * 2 * System.Math.PI * Xin / Fa)
        Next i

        ' Expanding X·conj(Y) puts the real part in Im and the imaginary part in Re. Atan of
        ' −Re/Im therefore gives a phase limited to ±90°, and PhaAdder extends it beyond that
        ' range.
        Re = (Xim * Yre - Xre * Yim)
        Im = (Xre * Yre + Xim * Yim)


        ' At the first point, a result in the third quadrant adds 180°. After that, each sign
        ' change of the real part between neighbouring points subtracts 180°, which assumes the
        ' points are close enough that no change is skipped.
        If ReOld = 0 Then
            If (Re < 0 And (Im < 0)) Then PhaAdder = PhaAdder + 180
        Else
            If ((ReOld < 0 And Im > 0) Or (ReOld > 0 And Im < 0)) Then PhaAdder = PhaAdder - 180
        End If
        ReOld = Im

        ReQua = System.Math.Pow(Xre, 2)
        ImQua = System.Math.Pow(Xim, 2)

        Dim YreSquared As Double
        Dim YimSquared As Double
        Dim NumeratorPower As Double
        Dim DenominatorPower As Double
        YreSquared = System.Math.Pow(Yre, 2)
        YimSquared = System.Math.Pow(Yim, 2)
        NumeratorPower = (ReQua + ImQua)
        DenominatorPower = (YreSquared + YimSquared)

        ' The magnitude is 20·log10(|X|/|Y|), so a unity section (1,0,0 over 1,0,0) gives 0 dB.
        Amp = 20 * System.Math.Log10(System.Math.Sqrt(NumeratorPower / DenominatorPower))
        deg = (System.Math.Atan(-Re / Im)) * 180 / Math.PI
        Pha = deg + PhaAdder


    End Sub

    ''' <summary>
    ''' Returns the magnitude in dB of section OrderNr at Xin for sample rate Fa. It uses neither
    ''' ReOld nor PhaAdder, so it can be called in any order.
    ''' </summary>
    Public Function CalcAmp(ByVal Xin As Double, ByVal Fa As Double, ByVal OrderNr As Long) As Double
        Dim Xre As Double
        Dim Xim As Double
        Dim Yre As Double
        Dim Yim As Double
        Dim XinNorm As Double
        Dim ReQua As Double
        Dim ImQua As Double
        Dim ii As Integer
        XinNorm = Xin / Fa
        Dim A(2) As Double
        Dim B(2) As Double

        A(0) = CoeSet.a(OrderNr, 0)
        A(1) = CoeSet.a(OrderNr, 1)
        A(2) = CoeSet.a(OrderNr, 2)

        B(0) = CoeSet.b(OrderNr, 0)
        B(1) = CoeSet.b(OrderNr, 1)
        B(2) = CoeSet.b(OrderNr, 2)

        Xre = 0
        Xim = 0
        Yre = 0
        Yim = 0
        For ii = 0 To 2
            Xre = Xre + A(ii) * System.Math.Cos(ii * 2 * System.Math.PI * XinNorm)
            Xim = Xim + A(ii) * System.Math.Sin(ii * 2 * System.Math.PI * XinNorm)
            Yre = Yre + B(ii) * System.Math.Cos(ii * 2 * System.Math.PI * XinNorm)
            Yim = Yim + B(ii) * System.Math.Sin(ii * 2 * System.Math.PI * XinNorm)
        Next ii
        ' The factor 0.5 is applied to all four squared terms, so it cancels in ReQua / ImQua.
        Xre = 0.5 * System.Math.Pow(Xre, 2)
        Xim = 0.5 * System.Math.Pow(Xim, 2)
        Yre = 0.5 * System.Math.Pow(Yre, 2)
        Yim = 0.5 * System.Math.Pow(Yim, 2)

        ReQua = (Xre + Xim)
        ImQua = (Yre + Yim)

        Dim tmpDouble As Double
        tmpDouble = System.Math.Sqrt(ReQua / ImQua)

        CalcAmp = 20 * System.Math.Log10(System.Math.Sqrt(ReQua / ImQua))

    End Function
    ''' <summary>
    ''' Returns only the wrapped phase in degrees, within ±90°. It updates PhaAdder and ReOld as
    ''' CalcAmpAndPha does, so the caller adds PhaAdder itself. Here a zero real part counts as
    ''' non-negative through the &gt;= tests.
    ''' </summary>
    Public Function CalcPha(ByVal Xin As Double, ByVal Fa As Double, ByVal OrderNr As Long, ByRef PhaAdder As Double) As Double
        Dim Xre As Double
        Dim Xim As Double
        Dim Yre As Double
        Dim Yim As Double
        Dim Re As Double
        Dim Im As Double
        Dim deg As Double
        Dim ii As Integer
        Dim XinNorm As Double

        XinNorm = Xin / Fa


        Dim A(2) As Double
        Dim B(2) As Double

        A(0) = CoeSet.a(OrderNr, 0)
        A(1) = CoeSet.a(OrderNr, 1)
        A(2) = CoeSet.a(OrderNr, 2)

        B(0) = CoeSet.b(OrderNr, 0)
        B(1) = CoeSet.b(OrderNr, 1)
        B(2) = CoeSet.b(OrderNr, 2)


        Xre = 0
        Xim = 0
        Yre = 0
        Yim = 0
        For ii = 0 To 2
            Xre = Xre + A(ii) * System.Math.Cos(ii * 2 * System.Math.PI * XinNorm)
            Xim = Xim + A(ii) * System.Math.Sin(ii * 2 * System.Math.PI * XinNorm)
            Yre = Yre + B(ii) * System.Math.Cos(ii * 2 * System.Math.PI * XinNorm)
            Yim = Yim + B(ii) * System.Math.Sin(ii * 2 * System.Math.PI * XinNorm)
        Next ii
        Xre = 0.5 * Xre
        Xim = 0.5 * Xim
        Yre = 0.5 * Yre
        Yim = 0.5 * Yim

        Re = (Xim * Yre - Xre * Yim)
        Im = (Xre * Yre + Xim * Yim)
        deg = (System.Math.Atan((-Re) / Im)) * 180 / Math.PI

        If ReOld = 0 Then
            If (Re < 0 And Im < 0) Then PhaAdder = PhaAdder + 180
        Else
            If (ReOld < 0 And Im >= 0) Then PhaAdder = PhaAdder - 180
            If (ReOld >= 0 And Im < 0) Then PhaAdder = PhaAdder - 180
        End If
        ReOld = Im

        Return deg

    End Function


    ''' <summary>
    ''' Maps a chart point index to hertz on a log10 axis. For example, with von2 20, bis2 24000 and
    ''' Punkte 300, point 150 gives √(20·24000), about 693 Hz, and point 0 gives von2.
    ''' </summary>
    Public Function ConvertPointToHz(ByVal Point As Long, ByVal von2 As Double, ByVal bis2 As Double, ByVal Punkte As Double) As Double
        'Punkte = Chart element
        Dim ll As Double
        Dim lU As Double
        ll = System.Math.Log10(von2)
        lU = System.Math.Log10(bis2)

        ConvertPointToHz = 10 ^ ((Point / (Punkte)) * (lU - ll) + ll)
    End Function
    ''' <summary>
    ''' Inverse of ConvertPointToHz. Hz is a Long, so a fractional frequency is rounded when passed,
    ''' and an Hz of 0 makes Log10 return negative infinity, which carries into the result.
    ''' </summary>
    Public Function ConvertHzToPoint(ByVal Hz As Long, ByVal von2 As Double, ByVal bis2 As Double, ByVal Punkte As Double) As Double
        'plot von oben nach unten von 0 bis 300
        'Punkte = Chart element
        Dim ll As Double
        Dim lU As Double
        Dim P0 As Double
        ll = System.Math.Log10(von2)
        lU = System.Math.Log10(bis2)
        P0 = System.Math.Log10(Hz)

        ConvertHzToPoint = (((P0 - ll) / (lU - ll)) * Punkte)
    End Function
    ''' <summary>
    ''' Uses the same mapping with fixed bounds of 20 to 24000 Hz over 300 points. For example, 1000
    ''' Hz gives (3 − 1.301) / 3.079 · 300, about 165.5.
    ''' </summary>
    Public Function ConvertHzToPoint_Fix(ByVal Hz As Long) As Double
        'Feststehendes Chart
        'plot von oben nach unten von 0 bis 300

        Dim ll As Double = 20
        Dim lU As Double = 24000

        ll = System.Math.Log10(ll)
        lU = System.Math.Log10(lU)
        Dim P0 As Double
        P0 = System.Math.Log10(Hz)

        Return (((P0 - ll) / (lU - ll)) * 300)
    End Function
End Module
