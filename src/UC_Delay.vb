''' <summary>
''' Edits one delay value for an input or a channel and keeps it in four units at once:
''' milliseconds, feet, meters and samples. The numeric box NUD_Distance shows the value in
''' whichever unit button is checked. Its ValueChanged handler runs ConvertDistances, which rounds
''' to whole samples and derives the other three units. The handler then refreshes the four button
''' captions and syncs the delay through Communication unless a suppression flag is set. InitMe must
''' run first, because it sets the role and, through SetMaxDistance, the per-unit maxima.
''' DelayEnableDisable uses the on/off toggle and the channel mute state to decide whether the unit
''' buttons and the box can be used.
''' </summary>
Public Class UC_Delay
    ''' <summary>
    ''' Per-millisecond factors. The S2 constants below equal these divided by 48, so each of them
    ''' converts one sample into its unit.
    ''' </summary>
    Const ms2feet As Decimal = 1.1253280839895D
    Const ms2meter As Decimal = 0.343D
    Const ms2sample As Decimal = 48
    Const meter2feet As Decimal = 3.28083989501312D

    ''' <summary>
    ''' Per-sample factors used by ConvertDistances and ConvertSamples2. For example, 48 samples
    ''' times S2ms gives about 1 ms.
    ''' </summary>
    Const S2feet As Decimal = 0.0234443350831146D
    Const S2meter As Decimal = 0.00714583333333333D
    Const S2ms As Decimal = 0.0208333333333333D

    Enum eInputOrChannel As Byte
        eInput = 1
        eChannel
    End Enum
    ''' <summary>
    ''' Set by InitMe. It picks the meter caption format (m or mm for inputs, cm or mm for
    ''' channels), the 10 ms cap in SetMaxDistance and the mute check in DelayEnableDisable.
    ''' </summary>
    Public InputOrChannel As eInputOrChannel
    ''' <summary>
    ''' Passed to Communication.Sync and used as the index into ArrayChannel.
    ''' </summary>
    Public InputOrChannelNr As Long
    Enum eUnit As Byte
        Meter
        Samples
        Feet
        ms
    End Enum
    Public Unit As eUnit

    ''' <summary>
    ''' The same delay in four units. ConvertDistances derives all of them from one rounded sample
    ''' count, so they agree after any edit in the box.
    ''' </summary>
    Public Distance_ms, Distance_Feet, Distance_Meter, Distance_Samples As Decimal

    ''' <summary>
    ''' Per-unit upper limits filled by SetMaxDistance. They stay zero until InitMe runs, so msValue
    ''' would clamp any value to zero before that.
    ''' </summary>
    Public MaxMS, MaxFeet, MaxMeter, MaxSample As Decimal

#Region " Properties "
    Public Property BypassEnabled() As Boolean
        Get
            Return DelayOnOff.Enabled
        End Get
        Set(ByVal value As Boolean)
            ' Greys the toggle's checked color while it is disabled. DelayEnableDisable later sets
            ' this color again from its own rule.
            DelayOnOff.Enabled = value

            Select Case DelayOnOff.Enabled
                Case False
                    DelayOnOff.FlatAppearance.CheckedBackColor = Color.WhiteSmoke

                Case True
                    DelayOnOff.FlatAppearance.CheckedBackColor = Color.Peru
            End Select

        End Set
    End Property

    Public Property DelayOnOffChecked() As Boolean
        Get
            Return DelayOnOff.Checked
        End Get
        Set(ByVal value As Boolean)
            DelayOnOff.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The setter clamps to the box minimum and MaxMS, derives feet and meters straight from ms,
    ''' rounds samples, then writes the current unit's figure into the box. If the box value
    ''' changes, Distance_ValueChanged re-derives all four from the rounded sample count, so 1.01 ms
    ''' in ms mode ends as 48 samples and about 1 ms.
    ''' </summary>
    Public Property msValue() As Decimal
        Get
            Return Distance_ms
        End Get

        Set(ByVal value As Decimal)

            If value < NUD_Distance.Minimum Then
                Distance_ms = NUD_Distance.Minimum
            ElseIf value > MaxMS Then
                Distance_ms = MaxMS
            Else
                Distance_ms = value
            End If

            Distance_Feet = Distance_ms * ms2feet
            Distance_Meter = Distance_ms * ms2meter

            Distance_Samples = Math.Round(Distance_ms * ms2sample, 0)

            Select Case Unit
                Case eUnit.ms
                    NUD_Distance.Value = Distance_ms
                Case eUnit.Feet
                    NUD_Distance.Value = Distance_Feet
                Case eUnit.Meter
                    NUD_Distance.Value = Distance_Meter
                Case eUnit.Samples
                    NUD_Distance.Value = Distance_Samples
            End Select
        End Set
    End Property

    Public Property Value_All_Units() As Decimal
        Get
            Select Case Unit
                Case eUnit.ms
                    Return Distance_ms
                Case eUnit.Feet
                    Return Distance_Feet
                Case eUnit.Meter
                    Return Distance_Meter
                Case eUnit.Samples
                    Return Distance_Samples
                Case Else
                    Return 0
            End Select
        End Get

        Set(ByVal value As Decimal)
            ' Clamps to the box range before converting. Setting the box raises
            ' Distance_ValueChanged only when the value differs; the explicit calls below also
            ' cover an unchanged value. With Unit Meter and 1, the count rounds from 139.94 to 140
            ' samples, giving 1.0004 m, 3.282 ft and 2.917 ms.
            If value < NUD_Distance.Minimum Then value = NUD_Distance.Minimum
            If value > NUD_Distance.Maximum Then value = NUD_Distance.Maximum
            NUD_Distance.Value = value
            ConvertDistances(value)
            Handle_CB_Text(eCB_Text_Style.elong)

        End Set
    End Property
    ''' <summary>
    ''' Maximum in the selected unit, read from the fields SetMaxDistance fills.
    ''' </summary>
    Public ReadOnly Property MaxValue_All_Units() As Decimal
        Get
            Select Case Unit
                Case eUnit.ms
                    Return MaxMS
                Case eUnit.Feet
                    Return MaxFeet
                Case eUnit.Meter
                    Return MaxMeter
                Case eUnit.Samples
                    Return MaxSample
                Case Else
                    Return 0
            End Select

        End Get
    End Property
#End Region


#Region " Convert Routines "

    ''' <summary>
    ''' There are three outcomes: 0 gives 0 places, any nonzero value below 0.1 (negatives included)
    ''' gives 3, and everything else gives 1. The result is used both for caption rounding and for
    ''' the box's DecimalPlaces.
    ''' </summary>
    Public Function GetDecimalPlaces(ByVal Value As Decimal) As Integer
        If Value = 0 Then
            Return 0
        ElseIf Value < 0.1 Then
            Return 3
        ElseIf Value < 1 Then
            Return 1
        ElseIf Value < 10 Then
            Return 1
        Else
            Return 1
        End If

    End Function

#Region " Convert CheckBox Text Routines "

    ''' <summary>
    ''' eOhneUnit drops the unit suffix. elong and eshort differ only where a getter below gives
    ''' different suffixes.
    ''' </summary>
    Enum eCB_Text_Style As Byte
        eshort
        elong
        eOhneUnit
    End Enum
    ''' <summary>
    ''' Inputs show meters, or millimeters below 0.1 m, so 0.05 m gives "50 mm". Channels show
    ''' centimeters, and millimeters below 0.01 m, so 0.005 m gives "5 mm".
    ''' </summary>
    Private Function Get_CB_Meter_Text(ByVal style As eCB_Text_Style) As String
        Get_CB_Meter_Text = ""
        Select Case InputOrChannel
            Case eInputOrChannel.eInput
                Dim str As String = IIf(style = eCB_Text_Style.eOhneUnit, "", IIf(style = eCB_Text_Style.elong, " Meter", " m"))

                If Distance_Meter = 0 Then
                    Get_CB_Meter_Text = "0" & str
                Else

                    If Distance_Meter < 0.1 Then
                        Get_CB_Meter_Text = CStr(Math.Round(Distance_Meter * 1000, 0)) & " mm"
                    Else
                        Get_CB_Meter_Text = CStr(Math.Round(Distance_Meter, GetDecimalPlaces(Distance_Meter))) & str
                    End If
                End If

            Case eInputOrChannel.eChannel
                Dim str As String = IIf(style = eCB_Text_Style.eOhneUnit, "", IIf(style = eCB_Text_Style.elong, " cm", " cm"))
                ' Cases are tested top down, so 1.234 m gives "123 cm" and 0.1234 m gives "12.3
                ' cm".
                Select Case Distance_Meter
                    Case Is >= 1
                        Get_CB_Meter_Text = CStr(Math.Round(Distance_Meter * 100, 0)) & str
                    Case Is >= 0.1D
                        Get_CB_Meter_Text = CStr(Math.Round(Distance_Meter * 100, 1)) & str
                    Case Is >= 0.01D
                        Get_CB_Meter_Text = CStr(Math.Round(Distance_Meter * 100, 1)) & str
                    Case Else
                        Get_CB_Meter_Text = CStr(Math.Round(Distance_Meter * 1000, 0)) & IIf(style = eCB_Text_Style.eOhneUnit, "", " mm")
                End Select
        End Select

    End Function
    Private Function Get_CB_Feet_Text(ByVal style As eCB_Text_Style) As String

        ' Rounding places come from GetDecimalPlaces, so 3.2822 ft shows as "3.3 Feet" in long
        ' style.
        Return CStr(Math.Round(Distance_Feet, GetDecimalPlaces(Distance_Feet)) & IIf(style = eCB_Text_Style.eOhneUnit, "", IIf(style = eCB_Text_Style.elong, " Feet", " ft")))

    End Function
    Private Function Get_CB_ms_Text(ByVal style As eCB_Text_Style) As String

        Return CStr(Math.Round(Distance_ms, GetDecimalPlaces(Distance_ms)) & IIf(style = eCB_Text_Style.eOhneUnit, "", IIf(style = eCB_Text_Style.elong, " ms", " ms")))

    End Function
    Private Function Get_CB_Samples_Text(ByVal style As eCB_Text_Style) As String

        Return CStr(Math.Round(Distance_Samples, 0) & IIf(style = eCB_Text_Style.eOhneUnit, "", IIf(style = eCB_Text_Style.elong, " S", " S")))

    End Function

    ''' <summary>
    ''' Writes long-style captions on all four unit buttons, so each button shows the current delay
    ''' in its own unit.
    ''' </summary>
    Private Sub Handle_CB_Text(ByVal style As eCB_Text_Style)

        Meter.Text = Get_CB_Meter_Text(eCB_Text_Style.elong)
        Feet.Text = Get_CB_Feet_Text(eCB_Text_Style.elong)
        ms.Text = Get_CB_ms_Text(eCB_Text_Style.elong)
        Sample.Text = Get_CB_Samples_Text(eCB_Text_Style.elong)

    End Sub

    ''' <summary>
    ''' Returns the caption for the selected unit in the requested style, or an empty string if Unit
    ''' matches no case.
    ''' </summary>
    Public Function Get_Actual_CB_Text(ByVal style As eCB_Text_Style) As String

        Select Case Unit
            Case eUnit.Samples

                Return Get_CB_Samples_Text(style)

            Case eUnit.Meter

                Return Get_CB_Meter_Text(style)


            Case eUnit.Feet

                Return Get_CB_Feet_Text(style)

            Case eUnit.ms

                Return Get_CB_ms_Text(style)

        End Select
        Return ""


    End Function
#End Region

    ''' <summary>
    ''' Expresses the stored whole sample count in the selected unit without touching the box or the
    ''' other fields.
    ''' </summary>
    Public Function ConvertSamples2() As Decimal

        Select Case Unit
            Case eUnit.Meter
                Return Distance_Samples * S2meter
            Case eUnit.ms
                Return Distance_Samples * S2ms
            Case eUnit.Feet
                Return Distance_Samples * S2feet
            Case eUnit.Samples
                Return Distance_Samples
        End Select

    End Function

    ''' <summary>
    ''' Rounds to whole samples first and derives every unit from that count, so all units sit on a
    ''' 1/48 ms grid. With Unit Feet and 1 ft, 1/0.0234443 = 42.65 rounds to 43 samples, giving
    ''' 1.008 ft, 0.307 m and 0.896 ms. It returns the value in the current unit.
    ''' </summary>
    Public Function ConvertDistances(ByVal Value As Decimal) As Decimal

        ' Snaps tiny nonzero values to 0. Changing the box raises Distance_ValueChanged at once,
        ' so a nested run with 0 finishes before this call goes on with the original Value.
        If CDbl(NUD_Distance.Value) < 0.0001 Then
            NUD_Distance.Value = 0
        End If


        Select Case Unit
            Case eUnit.Meter
                Distance_Samples = Value / S2meter

            Case eUnit.ms
                Distance_Samples = Value / S2ms

            Case eUnit.Feet
                Distance_Samples = Value / S2feet

            Case eUnit.Samples
                Distance_Samples = CDec(Value)

        End Select

        Distance_Samples = Math.Round(Distance_Samples, 0)

        Distance_Meter = Distance_Samples * S2meter
        Distance_Feet = Distance_Samples * S2feet
        Distance_ms = Distance_Samples * S2ms


        ' Samples are whole, so the box gets no decimals. Other units follow GetDecimalPlaces of
        ' the box value, except channel meters, which always get 2 places (centimeter resolution).
        If Unit <> eUnit.Samples Then
            NUD_Distance.DecimalPlaces = GetDecimalPlaces(NUD_Distance.Value)
            If InputOrChannel = eInputOrChannel.eChannel And Unit = eUnit.Meter Then
                NUD_Distance.DecimalPlaces = 2
            End If
        Else
            NUD_Distance.DecimalPlaces = 0
        End If
        Select Case Unit
            Case eUnit.Meter
                Return Distance_Meter
            Case eUnit.ms
                Return Distance_ms
            Case eUnit.Feet
                Return Distance_Feet
            Case eUnit.Samples
                Return Distance_Samples
        End Select

    End Function
#End Region


#Region " EventHandler "


    Private Sub DelayOnOff_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles DelayOnOff.CheckedChanged
        ' The device sync is skipped when either flag is set. The caption and enabling update in
        ' every case.
        If FilterRoutines.SetPoperty_DoNotRaiseEvent = False And Communication.DoNotExecuteControlsDuringLoad = False Then
            Communication.Sync(Communication.Element.Delay, InputOrChannelNr, Communication.GP.eParamDelayOnOff)
        End If
        If DelayOnOffChecked Then
            DelayOnOff.Text = "Delay on"
        Else
            DelayOnOff.Text = "Delay off"

        End If
        DelayEnableDisable()

    End Sub
    ''' <summary>
    ''' One handler serves all four unit buttons. The checked branch switches Unit and loads the
    ''' stored distance for that unit into the box, capped at its maximum. Loading the box raises
    ''' Distance_ValueChanged, which re-derives all units from that figure.
    ''' </summary>
    Private Sub Meter_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Meter.CheckedChanged, Feet.CheckedChanged, ms.CheckedChanged, Sample.CheckedChanged

        If Meter.Checked Then
            Unit = eUnit.Meter
            NUD_Distance.Value = Distance_Meter

            If Distance_Meter > MaxMeter Then Distance_Meter = MaxMeter

            NUD_Distance.Maximum = MaxMeter

        End If
        If Feet.Checked Then
            Unit = eUnit.Feet
            ' Maximum is only lowered after Value is set, so the clamped value is always inside the range.
            If MaxFeet > NUD_Distance.Maximum Then NUD_Distance.Maximum = MaxFeet

            If Distance_Feet > MaxFeet Then Distance_Feet = MaxFeet
            NUD_Distance.Value = Distance_Feet
            NUD_Distance.Maximum = MaxFeet

        End If
        If ms.Checked Then
            Unit = eUnit.ms
            If MaxMS > NUD_Distance.Maximum Then NUD_Distance.Maximum = MaxMS

            If Distance_ms > MaxMS Then Distance_ms = MaxMS
            NUD_Distance.Value = Distance_ms
            NUD_Distance.Maximum = MaxMS
        End If
        If Sample.Checked Then
            Unit = eUnit.Samples
            ' The maximum is set before the value here, so a stored count above MaxSample is
            ' capped before it reaches the box.
            NUD_Distance.Maximum = MaxSample
            If Distance_Samples > MaxSample Then Distance_Samples = MaxSample
            NUD_Distance.Value = Distance_Samples

        End If

    End Sub
    ''' <summary>
    ''' Runs for every change of the box, including changes made in code. Conversion and captions
    ''' always update, while the sync stops when either flag is set.
    ''' </summary>
    Private Sub Distance_ValueChanged(sender As System.Object, e As System.EventArgs) Handles NUD_Distance.ValueChanged

        ConvertDistances(NUD_Distance.Value)
        Handle_CB_Text(eCB_Text_Style.elong)
        ' Stores the unit as 1 to 4 in enum order: Meter 1, Samples 2, Feet 3, ms 4.
        Communication.GlobalIndex = CByte(Unit + 1)
        If FilterRoutines.SetPoperty_DoNotRaiseEvent Then
            Exit Sub
        End If

        If Communication.DoNotExecuteControlsDuringLoad = False Then
            Communication.Sync(Communication.Element.Delay, InputOrChannelNr, Communication.GP.eParamDelay)
        End If

    End Sub

#End Region

#Region " Misc "

    ''' <summary>
    ''' A channel whose ArrayChannel entry exists and is muted gets its toggle and all editing
    ''' controls disabled. Otherwise editing follows the toggle's CheckState, where Indeterminate
    ''' leaves it enabled. Every button's checked color is Peru when editable and WhiteSmoke when
    ''' not.
    ''' </summary>
    Public Sub DelayEnableDisable()

        Dim enable As Boolean = True
        If InputOrChannel = eInputOrChannel.eChannel Then
            If IsNothing(ArrayChannel(CInt(InputOrChannelNr))) = False Then


                If ArrayChannel(CInt(InputOrChannelNr)).MuteValue Then
                    DelayOnOff.Enabled = False
                    enable = False
                Else
                    DelayOnOff.Enabled = True
                End If
            End If
        End If

        If enable Then
            Select Case CInt(DelayOnOff.CheckState)
                Case CheckState.Checked
                    enable = True
                Case CheckState.Unchecked
                    enable = False

            End Select
        End If

        ms.Enabled = enable
        Feet.Enabled = enable
        Meter.Enabled = enable
        Sample.Enabled = enable
        NUD_Distance.Enabled = enable
        Dim checkedColor As Color
        If enable Then
            checkedColor = Color.Peru
        Else
            checkedColor = Color.WhiteSmoke

        End If
        ms.FlatAppearance.CheckedBackColor = checkedColor
        Feet.FlatAppearance.CheckedBackColor = checkedColor
        Meter.FlatAppearance.CheckedBackColor = checkedColor
        Sample.FlatAppearance.CheckedBackColor = checkedColor
        DelayOnOff.FlatAppearance.CheckedBackColor = checkedColor

    End Sub

    ''' <summary>
    ''' Channels are capped at 10 ms whatever is passed. Inputs use the argument, so 290 ms gives
    ''' about 99.47 m, 326.3 ft and 13920 samples. A channel gets 3.43 m, 11.25 ft and 480 samples.
    ''' </summary>
    Public Sub SetMaxDistance(ByVal MaxMsValue As Decimal)
        If InputOrChannel = eInputOrChannel.eChannel Then
            MaxMS = 10
        Else
            MaxMS = MaxMsValue
        End If

        MaxFeet = MaxMS * ms2feet
        MaxMeter = MaxMS * ms2meter

        MaxSample = MaxMS * ms2sample

        ' With no unit button checked, maxValue stays 0, and the box maximum becomes 0.
        Dim maxValue As Decimal
        If Meter.Checked Then
            maxValue = MaxMeter
        ElseIf ms.Checked Then
            maxValue = MaxMS
        ElseIf Feet.Checked Then
            maxValue = MaxFeet
        ElseIf Sample.Checked Then
            maxValue = MaxSample
        End If
        ' The value is lowered before the maximum, so the box never holds a value above its new
        ' maximum.
        If NUD_Distance.Value > maxValue Then
            NUD_Distance.Value = maxValue
        End If
        NUD_Distance.Maximum = maxValue

    End Sub

    Public Sub InitMe(ByVal Nr As Byte, ByVal InOrCh As eInputOrChannel)
        Select Case InOrCh
            Case eInputOrChannel.eInput
                GB_Delay.Text = "Input Delay"

            Case eInputOrChannel.eChannel
                GB_Delay.Text = "Driver Delay"

        End Select

        ' Role and number must be stored before SetMaxDistance, which reads InputOrChannel to
        ' choose between the 290 ms argument and the channel cap.
        InputOrChannel = InOrCh
        InputOrChannelNr = Nr
        SetMaxDistance(290)

    End Sub


#End Region

End Class
