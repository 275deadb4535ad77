' Holds the settings of single filter and EQ bands (cutoff, gain, Q, type, slope, on/off) and
' pushes each change to the device through Communication.Sync. The parameter code sent is chosen
' by the band's FilterStyle and Durchlassbereich. Sending is skipped while the global
' SetPoperty_DoNotRaiseEvent or DoNotExecuteControlsDuringLoad flag is set.
' Class_ChannelFilterAndEQ and Class_InputEQ each own seven bands in slots 1 to 7, styled from
' Filterkurven.Preset(0), plus a group on/off flag that syncs on its own. InitMe must run before
' the setters, because it sets the item name and gain/Q limits they depend on.
Option Explicit On
Option Strict On

Imports LANREVIO.SettingsV2
Imports System.Math

Public Class Class_Filter
    Public Fc_Value As Decimal
    ''' <summary>
    ''' The Fc limits start here and are applied by clamping in FcValue; the Gain and Q limits start
    ''' at zero until InitMe or EQ_set_Gain_and_Q_MinMax_and_limit_Value sets them.
    ''' </summary>
    Public Fc_Maximum As Decimal = 20000
    Public Fc_Minimum As Decimal = 20
    Public Gain_Value As Decimal
    Public Gain_Maximum As Decimal
    Public Gain_Minimum As Decimal
    Public Q_Value As Decimal
    Public Q_Maximum As Decimal
    Public Q_Minimum As Decimal
    Public Fc_DecimalPlaces As Integer = 0
    Public Gain_DecimalPlaces As Integer = 1
    Public Q_DecimalPlaces As Integer = 1
    ''' <summary>
    ''' When True, the Fc, Q and Gain setters run and sync even if the new value equals the stored
    ''' one.
    ''' </summary>
    Public EQ_Type_Changed As Boolean
    ''' <summary>
    ''' Band slot 1 to 7 from InitMe; Filter_RaiseEvent maps slot 6 to LPF and 7 to HPF for
    ''' Filter-style bands.
    ''' </summary>
    Public Index As Integer
    Public FilterStyle As FilterRoutines.eFilterStyle
    ''' <summary>
    ''' Only Class_ChannelFilterAndEQ sets this, and only for slots 6 and 7; it picks the TP or HP
    ''' parameter codes in the setters and Execute methods.
    ''' </summary>
    Public Durchlassbereich As FilterRoutines.eDurchlassbereich
    Private InputOrChannel As Class_Delay.eInputOrChannel
    Public InputOrChannelNr As Integer
    Public SingleEQOnOff As Boolean

    ''' <summary>
    ''' Central send point for every setter. For Filter style only Index 6 and 7 produce a Sync, so
    ''' other Filter-style slots send nothing; EQ style always sends with the given parameter code.
    ''' </summary>
    Private Sub Filter_RaiseEvent(GP As Communication.GP)
        If Not SetPoperty_DoNotRaiseEvent And Not DoNotExecuteControlsDuringLoad Then
            ' GlobalIndex is written before the style check, so it changes even when no Sync
            ' follows.
            GlobalIndex = CByte(Index)
            Select Case FilterStyle
                Case FilterRoutines.eFilterStyle.Filter
                    Select Case Index
                        Case 7
                            Communication.Sync(Communication.Element.HPF, InputOrChannelNr, GP)
                        Case 6
                            Communication.Sync(Communication.Element.LPF, InputOrChannelNr, GP)
                    End Select
                Case FilterRoutines.eFilterStyle.EQ
                    Communication.Sync(Communication.Element.EQ, InputOrChannelNr, GP)
            End Select
        End If
    End Sub

#Region "OnOff"

    Private CB_EQOnOff_Checked As Boolean

    ''' <summary>
    ''' Acts only on a real change, and then sends the same type parameter code that
    ''' Execute_FilterType uses, not a separate on/off code.
    ''' </summary>
    Public Property EQOnOffChecked As Boolean
        Get
            Return CB_EQOnOff_Checked
        End Get
        Set(value As Boolean)
            Dim GP As Communication.GP
            If CB_EQOnOff_Checked <> value Then
                CB_EQOnOff_Checked = value
                Select Case FilterStyle
                    Case FilterRoutines.eFilterStyle.Filter
                        Select Case Durchlassbereich
                            Case FilterRoutines.eDurchlassbereich.LoPass
                                GP = Communication.GP.eParamFilterTypeTP
                            Case FilterRoutines.eDurchlassbereich.HiPass
                                GP = Communication.GP.eParamFilterTypeHP
                        End Select
                    Case FilterRoutines.eFilterStyle.EQ
                        GP = Communication.GP.eParamEQType
                End Select
                Filter_RaiseEvent(GP)
            End If
        End Set
    End Property

#End Region

#Region "Fc"

    Public Property FcValue As Decimal
        Get
            Return Fc_Value
        End Get
        Set(NewVal As Decimal)
            Dim GP As Communication.GP
            ' The equality test uses the unclamped value, so setting 25000 twice when 20000 is
            ' stored passes the test both times and resends.
            If EQ_Type_Changed Or Fc_Value <> NewVal Then
                ' Clamp to Fc_Minimum..Fc_Maximum, e.g. with the default limits 5 becomes 20 and
                ' 25000 becomes 20000.
                NewVal = CDec(IIf(NewVal < Fc_Minimum, Fc_Minimum, NewVal))
                NewVal = CDec(IIf(NewVal > Fc_Maximum, Fc_Maximum, NewVal))
                Fc_Value = NewVal
                ' When the comparison setting is on, the clamped value is also mirrored into the
                ' Data.FcNew text.
                If CBool(EVAL_Compare_Fc_and_Gain) Then Data.FcNew.Text = CStr(NewVal)
                Select Case FilterStyle
                    Case FilterRoutines.eFilterStyle.Filter
                        Select Case Durchlassbereich
                            Case FilterRoutines.eDurchlassbereich.LoPass
                                GP = Communication.GP.eParamFilterFcTP
                                If Not SetPoperty_DoNotRaiseEvent Then ChartVar_FilterNrLast = 6 'Chart darf nicht scrollen
                            Case FilterRoutines.eDurchlassbereich.HiPass
                                GP = Communication.GP.eParamFilterFcHP
                                If Not SetPoperty_DoNotRaiseEvent Then ChartVar_FilterNrLast = 7 'Chart darf nicht scrollen
                        End Select
                    Case FilterRoutines.eFilterStyle.EQ
                        GP = Communication.GP.eParamEQFC
                End Select
                Filter_RaiseEvent(GP)
            End If
        End Set
    End Property

#End Region

#Region "Q"

    Public Property QValue As Decimal
        Get
            Return Q_Value
        End Get
        Set(NewVal As Decimal)
            ' Out-of-range values are discarded, not clamped, yet the sync still runs and resends
            ' the unchanged Q; e.g. with Q_Maximum 20, setting 25 keeps the old Q.
            If EQ_Type_Changed Or Q_Value <> NewVal Then
                If NewVal >= Q_Minimum And NewVal <= Q_Maximum Then Q_Value = NewVal
                Filter_RaiseEvent(Communication.GP.eParamEQQ)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps Q_Value to a position in the lookup array that matches the current type via
    ''' ConvertValueToIndex; any other type yields 1, and the setter ignores writes.
    ''' </summary>
    Public Property QIndex As Integer
        Get
            Select Case FilterType_SelectedItem
                Case "Bell"
                    Return CInt(ConvertValueToIndex(Q_Value, Array_Q, UBound(Array_Q)))
                Case "Notch"
                    Return CInt(ConvertValueToIndex(Q_Value, Array_Q_Notch, UBound(Array_Q_Notch)))
                Case "VariQ Lo", "VariQ Hi"
                    Return CInt(ConvertValueToIndex(Q_Value, Array_VariQ, UBound(Array_VariQ)))
            End Select
            Return 1
        End Get
        Set(value As Integer)
        End Set
    End Property

#End Region

#Region "Gain"

    Public Property GainValue As Decimal
        Get
            Return Gain_Value
        End Get
        Set(NewVal As Decimal)
            ' Unlike QValue, an out-of-range gain is neither stored nor synced.
            If EQ_Type_Changed Or Gain_Value <> NewVal Then
                If NewVal >= Gain_Minimum And NewVal <= Gain_Maximum Then
                    Gain_Value = NewVal
                    If CBool(EVAL_Compare_Fc_and_Gain) Then Data.GainNew.Text = CStr(NewVal)
                    Filter_RaiseEvent(Communication.GP.eParamEQGaindB)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same lookup scheme as QIndex, but only Bell and Notch have gain arrays; other types yield 1.
    ''' </summary>
    Public Property GainIndex As Integer
        Get
            Select Case FilterType_SelectedItem
                Case "Bell"
                    Return CInt(ConvertValueToIndex(Gain_Value, Array_GaindB, UBound(Array_GaindB)))
                Case "Notch"
                    Return CInt(ConvertValueToIndex(Gain_Value, Array_GaindB_Notch, UBound(Array_GaindB_Notch)))
            End Select
            Return 1
        End Get
        Set(value As Integer)
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The setter discards writes; the item name changes only through an index change.
    ''' </summary>
    Public Property FilterTypeItem As String
        Get
            Return FilterType_SelectedItem
        End Get
        Set(value As String)
        End Set
    End Property
    'Alle FilterType
    Public Sub Set_FilterType(Index As FilterRoutines.eFilter2Char)
        ' Either branch ends in exactly one call of Execute_FilterType: the same index just
        ' resends and re-limits, a new index goes through the change handler first.
        If FilterType_SelectedIndex = CByte(Index) Then 'Alle Überprüfungen finden in FilterType_SelectedIndex statt
            Execute_FilterType()
        Else
            CB_FilterType_SelectedIndexChanged(CByte(Index))
        End If
    End Sub

    ''' <summary>
    ''' Unlike Set_FilterType, assigning the current index here does nothing.
    ''' </summary>
    Public Property FilterTypeIndex As Integer
        Get
            Return FilterType_SelectedIndex
        End Get
        Set(value As Integer)
            CB_FilterType_SelectedIndexChanged(value)
        End Set
    End Property

    ''' <summary>
    ''' The index and the item name are kept in step by CB_FilterType_SelectedIndexChanged; the
    ''' name, not the index, drives QIndex, GainIndex, the slope logic and the limits.
    ''' </summary>
    Private FilterType_SelectedIndex As Integer
    Private FilterType_SelectedItem As String
    'Nur Filtertype und EQ-Type
    Private Sub CB_FilterType_SelectedIndexChanged(Index As Integer)
        ' On a change, the name is looked up in the filter or EQ name list according to
        ' FilterStyle, and then the type is executed.
        If FilterType_SelectedIndex <> Index Then
            FilterType_SelectedIndex = Index
            Select Case FilterStyle
                Case FilterRoutines.eFilterStyle.Filter
                    FilterType_SelectedItem = ComboNameFilter(Index)
                Case FilterRoutines.eFilterStyle.EQ
                    FilterType_SelectedItem = ComboNameEQ(Index)
            End Select
            Execute_FilterType()
        End If
    End Sub
#Region "Slope BW + LW"

    ''' <summary>
    ''' Slope index on an eight-step scale shared with the Butterworth list. A Linkwitz text maps to
    ''' the odd index of the same dB step, e.g. "24dB" gives 3, and unknown text falls through to 0.
    ''' Butterworth and Bessel return the BW index, or the LW index when the BW index is -1.
    ''' </summary>
    Public Property FilterSlopeIndex As Integer
        Get
            Select Case FilterType_SelectedItem
                Case "Linkwitz"
                    Select Case SlopeLW_SelectedItem
                        Case "12dB"
                            Return 1
                        Case "24dB"
                            Return 3
                        Case "36dB"
                            Return 5
                        Case "48dB"
                            Return 7
                    End Select
                    Exit Select
                Case "Butterworth"
                    If SlopeBW_SelectedIndex = -1 Then
                        Return SlopeLW_SelectedIndex
                    Else
                        Return SlopeBW_SelectedIndex
                    End If
                Case "Bessel"
                    If SlopeBW_SelectedIndex = -1 Then
                        Return SlopeLW_SelectedIndex
                    Else
                        Return SlopeBW_SelectedIndex
                    End If
            End Select
            Return 0
        End Get

        Set(value As Integer)
            Dim Slope As Byte
            Select Case FilterType_SelectedItem
                Case "Linkwitz"
                    ' Pairs of indices collapse onto the four-step Linkwitz list, e.g. 4 or 5
                    ' gives Slope 2; values outside 0 to 7 leave Slope at 0.
                    Select Case value
                        Case 0, 1
                            Slope = 0
                        Case 2, 3
                            Slope = 1
                        Case 4, 5
                            Slope = 2
                        Case 6, 7
                            Slope = 3
                    End Select
                    If SlopeLW_SelectedIndex <> Slope Then
                        SlopeLW_SelectedIndex = Slope
                        SlopeLW_SelectedItem = ComboOrderLW(Slope)
                        Execute_SlopeLW()
                    End If
                Case "Butterworth"
                    ' Butterworth and Bessel share the BW fields, so switching between them keeps
                    ' the slope.
                    If SlopeBW_SelectedIndex <> value Then
                        SlopeBW_SelectedIndex = value
                        SlopeBW_SelectedItem = ComboOrderBW(value)
                        Execute_SlopeBW()
                    End If
                Case "Bessel"
                    If SlopeBW_SelectedIndex <> value Then
                        SlopeBW_SelectedIndex = value
                        SlopeBW_SelectedItem = ComboOrderBW(value)
                        Execute_SlopeBW()
                    End If
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The BW index uses the eight-step scale and the LW index the four-step scale; each
    ''' Execute_Slope method keeps the other pair in step.
    ''' </summary>
    Private SlopeBW_SelectedIndex As Integer
    Private SlopeBW_SelectedItem As String
    Private SlopeLW_SelectedIndex As Integer
    Private SlopeLW_SelectedItem As String

#End Region

#Region "Execute"

    Public Sub Execute_FilterType()
        Dim GP As Communication.GP
        Select Case FilterStyle
            Case FilterRoutines.eFilterStyle.Filter
                Select Case Durchlassbereich
                    Case FilterRoutines.eDurchlassbereich.LoPass
                        GP = Communication.GP.eParamFilterTypeTP
                    Case FilterRoutines.eDurchlassbereich.HiPass
                        GP = Communication.GP.eParamFilterTypeHP
                End Select
            Case FilterRoutines.eFilterStyle.EQ
                GP = Communication.GP.eParamEQType
        End Select
        Filter_RaiseEvent(GP)
        EQ_set_Gain_and_Q_MinMax_and_limit_Value()
    End Sub

    ''' <summary>
    ''' Sends the order parameter, then, when sending is enabled and the texts differ, moves the
    ''' Linkwitz selection to the step covering the BW slope, e.g. "18dB" becomes LW "24dB" with
    ''' index 1. BW texts outside the listed cases leave the LW fields as they are.
    ''' </summary>
    Private Sub Execute_SlopeBW()
        Dim GP As Communication.GP
        Select Case Durchlassbereich
            Case FilterRoutines.eDurchlassbereich.LoPass
                GP = Communication.GP.eParamFilterOrderTP
            Case FilterRoutines.eDurchlassbereich.HiPass
                GP = Communication.GP.eParamFilterOrderHP
        End Select
        Filter_RaiseEvent(GP)
        If Not SetPoperty_DoNotRaiseEvent Then
            If SlopeLW_SelectedItem <> SlopeBW_SelectedItem Then
                ' Inside this branch the flag is known to be False, so the restore below writes
                ' False back.
                Dim SavedDoNotRaiseEvent = SetPoperty_DoNotRaiseEvent 'Setzen aber nicht lesen
                SetPoperty_DoNotRaiseEvent = True
                Select Case SlopeBW_SelectedItem
                    Case "6dB", "12dB"
                        SlopeLW_SelectedItem = "12dB"
                        SlopeLW_SelectedIndex = 0
                    Case "18dB", "24dB"
                        SlopeLW_SelectedItem = "24dB"
                        SlopeLW_SelectedIndex = 1
                    Case "30dB", "36dB"
                        SlopeLW_SelectedItem = "36dB"
                        SlopeLW_SelectedIndex = 2
                    Case "42dB", "48dB"
                        SlopeLW_SelectedItem = "48dB"
                        SlopeLW_SelectedIndex = 3
                End Select
                SetPoperty_DoNotRaiseEvent = SavedDoNotRaiseEvent 'Den alten Wert wieder herstellen
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends the order parameter, then mirrors the Linkwitz choice into the BW fields, so a later
    ''' switch to Butterworth starts from the same slope.
    ''' </summary>
    Private Sub Execute_SlopeLW()
        Dim GP As Communication.GP
        Select Case Durchlassbereich
            Case FilterRoutines.eDurchlassbereich.LoPass
                GP = Communication.GP.eParamFilterOrderTP
            Case FilterRoutines.eDurchlassbereich.HiPass
                GP = Communication.GP.eParamFilterOrderHP
        End Select
        Filter_RaiseEvent(GP)
        If Not SetPoperty_DoNotRaiseEvent Then
            If SlopeBW_SelectedItem <> SlopeLW_SelectedItem Then
                Dim SavedDoNotRaiseEvent = SetPoperty_DoNotRaiseEvent 'Setzen aber nicht lesen
                SetPoperty_DoNotRaiseEvent = True
                ' The item text is copied and SlopeBW_SelectedIndex is set to the matching slope index.
                SlopeBW_SelectedItem = SlopeLW_SelectedItem
                ' For example LW index 2 ("36dB") gives BW index 5, the same value
                ' FilterSlopeIndex returns for "36dB".
                SlopeBW_SelectedIndex = 2 * SlopeLW_SelectedIndex + 1
                SetPoperty_DoNotRaiseEvent = SavedDoNotRaiseEvent 'Den alten Wert wieder herstellen
            End If
        End If
    End Sub

#End Region

#Region "EQ Gain and Q MinMax"

    ''' <summary>
    ''' Brings Q and Gain into the range of the current type through the property setters, so every
    ''' correction is synced, and only then stores the new limits. The setters therefore still check
    ''' against the previous limits. For example, going from Bell to Notch with gain 10: GainValue =
    ''' 0 is accepted under the old ±15 range and sent, then the range becomes -100..0.
    ''' </summary>
    Public Sub EQ_set_Gain_and_Q_MinMax_and_limit_Value()
        Select Case FilterType_SelectedItem
            ' These two keep their limits; types not named here, such as Bessel, fall through
            ' unchanged as well.
            Case "Linkwitz", "Butterworth"
            Case "Bell"
                If QValue > 20 Then QValue = 20 ' Bereich 0.5 bis 20
                If QValue < 0.5 Then QValue = CDec(0.5)
                Q_Minimum = CDec(0.5)
                Q_Maximum = CDec(20)
                If GainValue > 15 Then GainValue = 15 ' Bereich +/-15
                If GainValue < -15 Then GainValue = -15
                Gain_Minimum = -15
                Gain_Maximum = 15

            Case "Notch"
                If QValue > 30 Then QValue = 30 'Bereich 1 bis 30
                If QValue < 1 Then QValue = 1
                Q_Minimum = 1
                Q_Maximum = 30
                If GainValue > 0 Then GainValue = 0 'Bereich -100 bis 0
                If GainValue < -100 Then GainValue = -100
                Gain_Minimum = -100
                Gain_Maximum = 0

            ' Shelving types limit only the gain; Q and its limits stay as they were.
            Case "Shelv Lo 12", "Shelv Hi 12", "Shelv Lo 6", "Shelv Hi 6"
                If GainValue > 15 Then GainValue = 15 'Bereich +/-15
                If GainValue < -15 Then GainValue = -15
                Gain_Minimum = -15
                Gain_Maximum = 15

            Case "VariQ Lo", "VariQ Hi"
                If QValue > 7 Then QValue = 7 'Bereich 0.7 bis 7
                If QValue < 0.7 Then QValue = CDec(0.7)
                Q_Minimum = CDec(0.7)
                Q_Maximum = 7
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Records the band's identity and picks item 0 of the name list for its style. It sets
    ''' Bell-like Q and gain limits but sends nothing. Durchlassbereich and the Fc limits are left
    ''' to the caller and the field defaults.
    ''' </summary>
    Public Sub InitMe(InOrChNr As Integer, IndexNr As Integer, FilterStyleNr As FilterRoutines.eFilterStyle, InOrCh As Class_Delay.eInputOrChannel)
        InputOrChannelNr = InOrChNr
        FilterStyle = FilterStyleNr
        Index = IndexNr
        InputOrChannel = InOrCh
        Select Case FilterStyle
            Case FilterRoutines.eFilterStyle.Filter
                FilterType_SelectedItem = ComboNameFilter(0)
            Case FilterRoutines.eFilterStyle.EQ
                FilterType_SelectedItem = ComboNameEQ(0)
        End Select

        Q_Minimum = CDec(0.5)
        Q_Maximum = 20
        Gain_Minimum = -15
        Gain_Maximum = 15
    End Sub


End Class

''' <summary>
''' One channel's seven bands plus a channel-wide EQ on/off flag.
''' </summary>
Public Class Class_ChannelFilterAndEQ
    ''' <summary>
    ''' Eight slots, but InitMe fills only 1 to 7, so slot 0 stays Nothing.
    ''' </summary>
    Public A_FilterAndEQ(7) As Class_Filter
    Private ChannelNr As Long
    Private CB_AllEQ_OnOff_Checked As Boolean

    Public Property EQOnOffChecked As Boolean
        Get
            Return CB_AllEQ_OnOff_Checked
        End Get
        Set(value As Boolean)
            If CB_AllEQ_OnOff_Checked <> value Then
                CB_AllEQ_OnOff_Checked = value
                If Not SetPoperty_DoNotRaiseEvent And Not DoNotExecuteControlsDuringLoad Then
                    ' Sends only the on/off code for the whole channel and does not touch the
                    ' bands' own EQOnOffChecked.
                    Communication.Sync(Communication.Element.EQ, ChannelNr, Communication.GP.eParamEQOnOff)
                End If
            End If
        End Set
    End Property


    ''' <summary>
    ''' Creates the bands before the loop, because InitMe is called on each array element.
    ''' </summary>
    Public Sub InitMe(ChNr As Long)
        A_FilterAndEQ(1) = New Class_Filter
        A_FilterAndEQ(2) = New Class_Filter
        A_FilterAndEQ(3) = New Class_Filter
        A_FilterAndEQ(4) = New Class_Filter
        A_FilterAndEQ(5) = New Class_Filter
        A_FilterAndEQ(6) = New Class_Filter
        A_FilterAndEQ(7) = New Class_Filter

        For i = 1 To 7
            A_FilterAndEQ(i).InitMe(CInt(ChNr), i, Filterkurven.Preset(0).Channel(CInt(ChNr)).CoeSet(i).C_Style, Class_Delay.eInputOrChannel.eChannel)
        Next
        ' Set after InitMe, on the slots that Filter_RaiseEvent maps to LPF and HPF.
        A_FilterAndEQ(6).Durchlassbereich = FilterRoutines.eDurchlassbereich.LoPass
        A_FilterAndEQ(7).Durchlassbereich = FilterRoutines.eDurchlassbereich.HiPass

        ' Stored last, so the channel number for the on/off sync is only valid once InitMe has
        ' run.
        ChannelNr = ChNr
    End Sub
End Class
''' <summary>
''' Input-side counterpart of Class_ChannelFilterAndEQ; its bands never get a Durchlassbereich.
''' </summary>
Public Class Class_InputEQ
    Public A_InputEQ(7) As Class_Filter
    Private InputNr As Long
    Private CB_AllEQOnOff_Checked As Boolean

    Public Property EQOnOffChecked As Boolean
        Get
            Return CB_AllEQOnOff_Checked
        End Get
        Set(value As Boolean)
            If CB_AllEQOnOff_Checked <> value Then
                CB_AllEQOnOff_Checked = value
                If Not SetPoperty_DoNotRaiseEvent And Not DoNotExecuteControlsDuringLoad Then
                    Communication.Sync(Communication.Element.EQ, InputNr, Communication.GP.eParamEQOnOff)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same construction as the channel version, but reading the style from the preset's Input
    ''' entries and marking each band as an input.
    ''' </summary>
    Public Sub InitMe(InOrChNr As Long)

        A_InputEQ(1) = New Class_Filter
        A_InputEQ(2) = New Class_Filter
        A_InputEQ(3) = New Class_Filter
        A_InputEQ(4) = New Class_Filter
        A_InputEQ(5) = New Class_Filter
        A_InputEQ(6) = New Class_Filter
        A_InputEQ(7) = New Class_Filter

        For i = 1 To 7
            A_InputEQ(i).InitMe(CInt(InOrChNr), i, Filterkurven.Preset(0).Input(CInt(InOrChNr)).CoeSet(i).C_Style, Class_Delay.eInputOrChannel.eInput)
        Next

        InputNr = InOrChNr
    End Sub
End Class
