''' <summary>
''' Holds one delay setting for an input or a channel and keeps it in four units at once: meters,
''' feet, milliseconds and samples. A value entered through NUD_Distance_Value is rounded to a whole
''' number of samples, and the other units are derived from that count. A value entered through
''' msValue is clamped and converted from milliseconds. Switching UnitValue only changes which
''' stored figure is shown and which maximum applies. InitMe must run first, because it sets the
''' kind, the number and the per-unit maxima that the setters clamp against. Changes to the delay or
''' its on/off state go to Communication.Sync unless either suppression flag is set.
''' </summary>
Public Class Class_Delay

    Public InputOrChannel As eInputOrChannel
    Public InputOrChannelNr As Long
    Public NUD_Distance_DecimalPlaces As Integer
    Public NUD_Distance_Maximum As Decimal
    Public NUD_Distance_Minimum As Decimal
    Public Meter_Text As String = ""
    Public Feet_Text As String = ""
    Public MS_Text As String = ""
    Public Sample_Text As String = ""
    ''' <summary>
    ''' Writing this field directly skips the re-limiting that the UnitValue setter performs.
    ''' </summary>
    Public Unit_Value As eUnit

    Private Distance_ms As Decimal
    Private Distance_Feet As Decimal
    Private Distance_Meter As Decimal
    ''' <summary>
    ''' After ConvertDistances this is a whole sample count, and the meter, feet and ms fields are
    ''' derived from it.
    ''' </summary>
    Public Distance_Samples As Decimal  'sollte interessant sein -> auf die kann zugegriffen werden

    Public MaxMS As Decimal
    Public MaxFeet As Decimal
    Public MaxMeter As Decimal
    Public MaxSample As Decimal
    Private DelayOnOff_Checked As Boolean
    Public Property DelayOnOffChecked As Boolean
        Get
            Return DelayOnOff_Checked
        End Get
        Set(value As Boolean)
            ' Syncs only on a real change, so setting the same state twice sends nothing.
            If Not DelayOnOff_Checked = value Then
                DelayOnOff_Checked = value
                If Not FilterRoutines.SetPoperty_DoNotRaiseEvent And Not Communication.DoNotExecuteControlsDuringLoad Then
                    Communication.Sync(Communication.Element.Delay, InputOrChannelNr, Communication.GP.eParamDelayOnOff)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set by ConvertDistances when the rounded sample count differs from the previous one; read
    ''' right after by the NUD_Distance_Value setter.
    ''' </summary>
    Private DistanceChanged As Boolean
    Public Property UnitValue As eUnit
        Get
            Return Unit_Value
        End Get
        Set(value As eUnit)
            If Not Unit_Value = value Then
                Unit_Value = value
                ' A unit switch can lower the active maximum, so the stored distance is clamped
                ' again here.
                Set_Maximum_and_limit_Distance()
            End If
        End Set
    End Property

    Public Property msValue As Decimal
        Get
            Return Distance_ms
        End Get
        Set(value As Decimal)
            ' Clamps to NUD_Distance_Minimum and MaxMS, then derives the other units from
            ' milliseconds; samples are rounded to whole numbers, but meters and feet are not
            ' re-derived from that rounded count.
            If value < NUD_Distance_Minimum Then
                Distance_ms = NUD_Distance_Minimum
            ElseIf value > MaxMS Then
                Distance_ms = MaxMS
            Else
                Distance_ms = value
            End If
            Distance_Feet = Distance_ms * ms2feet
            Distance_Meter = Distance_ms * ms2meter
            Distance_Samples = Math.Round(Distance_ms * ms2sample, 0)
        End Set
    End Property
    Public Property NUD_Distance_Value As Decimal
        Get
            ' Returns the stored figure for the current unit; no conversion happens on read.
            Select Case Unit_Value
                Case eUnit.ms
                    Return Distance_ms
                Case eUnit.Feet
                    Return Distance_Feet
                Case eUnit.Meter
                    Return Distance_Meter
                Case eUnit.Samples
                    Return Distance_Samples
            End Select
        End Get
        Set(value As Decimal)
            ' Rounds through samples, so an entered value snaps to the nearest sample step; only a
            ' changed sample count refreshes the texts and triggers a sync.
            ConvertDistances(value)

            If DistanceChanged Then
                Handle_CB_Text(eCB_Text_Style.elong)
                Communication.GlobalIndex = Unit_Value + 1 ' Delay 1=m, 2=S, 3=ft, 4=ms
                If Not FilterRoutines.SetPoperty_DoNotRaiseEvent And Not Communication.DoNotExecuteControlsDuringLoad Then Communication.Sync(Communication.Element.Delay, InputOrChannelNr, Communication.GP.eParamDelay)
            End If
        End Set
    End Property
    Public ReadOnly Property MaxValue_All_Units As Decimal
        Get
            Select Case Unit_Value
                Case eUnit.ms
                    Return MaxMS
                Case eUnit.Feet
                    Return MaxFeet
                Case eUnit.Meter
                    Return MaxMeter
                Case eUnit.Samples
                    Return MaxSample
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Zero gives 0 places, anything below 0.1 (negatives included) gives 3, and every other value
    ''' gives 1.
    ''' </summary>
    Public Function GetDecimalPlaces(Value As Decimal) As Integer
        If Value = 0 Then
            Return 0
        ElseIf Value < 0.1 Then
            Return 3
        ElseIf Value < 1 Then
            Return 1
        ElseIf Value < 10 Then
            Return 1
        Else
            ' für Meter und Feet gibt es bei Channel Delay 2 Dezimalstellen
            Return 1
        End If
    End Function

    Public Enum eInputOrChannel As Byte
        eInput = 1
        eChannel = 2
    End Enum

    Public Enum eUnit As Byte
        Meter = 0
        Samples = 1
        Feet = 2
        ms = 3
    End Enum
    Public Enum eCB_Text_Style As Byte
        eshort = 0
        elong = 1
        eOhneUnit = 2
    End Enum

    Private Function Get_CB_Meter_Text(style As eCB_Text_Style) As String
        Dim ergebnis As String = ""
        Select Case InputOrChannel
            Case eInputOrChannel.eInput
                ' Suffix depends on style: nothing, " Meter" or " m"; distances under 0.1 m are
                ' shown in millimeters instead, e.g. 0.05 m becomes "50 mm".
                Dim s As String = IIf(style = eCB_Text_Style.eOhneUnit, "", IIf(style = eCB_Text_Style.elong, " Meter", " m"))
                If Distance_Meter = 0 Then
                    ergebnis = "0" & s
                ElseIf Distance_Meter < 0.1 Then
                    ergebnis = Math.Round(Distance_Meter * 1000, 0) & " mm"
                Else
                    ergebnis = Math.Round(Distance_Meter, GetDecimalPlaces(Distance_Meter)) & s
                End If

            Case eInputOrChannel.eChannel
                ' For channels, 1 m and above is shown as whole centimeters, 0.01 m to just under
                ' 1 m as centimeters with one decimal, and smaller values as whole millimeters.
                Select Case Distance_Meter
                    Case Is >= 1
                        ergebnis = Math.Round(Distance_Meter * 100, 0) & " cm"
                    Case Is >= 0.1D
                        ergebnis = Math.Round(Distance_Meter * 100, 1) & " cm"
                    Case Is >= 0.01D
                        ergebnis = Math.Round(Distance_Meter * 100, 1) & " cm"
                    Case Else
                        ergebnis = Math.Round(Distance_Meter * 1000, 0) & " mm"
                End Select
                Dim s As String = IIf(style = eCB_Text_Style.eOhneUnit, "", IIf(style = eCB_Text_Style.elong, " cm", " cm"))
        End Select
        Return ergebnis
    End Function

    Private Function Get_CB_Feet_Text(style As eCB_Text_Style) As String
        Return (Math.Round(Distance_Feet, GetDecimalPlaces(Distance_Feet)) & IIf(style = eCB_Text_Style.eOhneUnit, "", IIf(style = eCB_Text_Style.elong, " Feet", " ft")))
    End Function

    Private Function Get_CB_ms_Text(style As eCB_Text_Style) As String
        Return (Math.Round(Distance_ms, GetDecimalPlaces(Distance_ms)) & IIf(style = eCB_Text_Style.eOhneUnit, "", IIf(style = eCB_Text_Style.elong, " ms", " ms")))
    End Function

    Private Function Get_CB_Samples_Text(style As eCB_Text_Style) As String
        Return (Math.Round(Distance_Samples, 0) & IIf(style = eCB_Text_Style.eOhneUnit, "", IIf(style = eCB_Text_Style.elong, " S", " S")))
    End Function

    ''' <summary>
    ''' Fills each of the four text fields using the long style.
    ''' </summary>
    Public Sub Handle_CB_Text(style As eCB_Text_Style)
        Meter_Text = Get_CB_Meter_Text(eCB_Text_Style.elong)
        Feet_Text = Get_CB_Feet_Text(eCB_Text_Style.elong)
        MS_Text = Get_CB_ms_Text(eCB_Text_Style.elong)
        Sample_Text = Get_CB_Samples_Text(eCB_Text_Style.elong)
    End Sub
    ''' <summary>
    ''' Formats only the current unit in the requested style; an unrecognised unit gives an empty
    ''' string.
    ''' </summary>
    Public Function Get_Actual_CB_Text(style As eCB_Text_Style) As String
        Select Case Unit_Value
            Case eUnit.Samples
                Return (Get_CB_Samples_Text(style))
            Case eUnit.Meter
                Return (Get_CB_Meter_Text(style))
            Case eUnit.Feet
                Return (Get_CB_Feet_Text(style))
            Case eUnit.ms
                Return (Get_CB_ms_Text(style))
            Case Else
                Return ("")
        End Select

    End Function

    ''' <summary>
    ''' The S2 factors give the size of one sample in each unit; the ms2 factors give the amount per
    ''' millisecond, with 48 samples per millisecond.
    ''' </summary>
    Private Const S2feet As Decimal = 0.0234443350831146D
    Private Const S2meter As Decimal = 0.00714583333333333D
    Private Const S2ms As Decimal = 0.0208333333333333D
    Private Const ms2feet As Decimal = 1.1253280839895D
    Private Const ms2meter As Decimal = 0.343D
    Private Const ms2sample As Decimal = 48D
    Private Const meter2feet As Decimal = 3.28083989501312D

    ''' <summary>
    ''' Converts a whole sample count into the current unit, e.g. 480 samples times S2ms gives about
    ''' 10 ms.
    ''' </summary>
    Public Function ConvertSamples2(Samples As Integer) As Decimal
        Select Case Unit_Value
            Case eUnit.Meter
                ConvertSamples2 = Samples * S2meter
            Case eUnit.ms
                ConvertSamples2 = Samples * S2ms
            Case eUnit.Feet
                ConvertSamples2 = Samples * S2feet
            Case eUnit.Samples
                ConvertSamples2 = Samples
        End Select
    End Function
    ''' <summary>
    ''' Example in meters: 1.0 / S2meter is about 139.94 samples, which rounds to 140. That gives
    ''' about 1.000417 m, 3.28221 ft and 2.91667 ms, and the meter value is returned.
    ''' </summary>
    Public Function ConvertDistances(Value As Decimal) As Decimal
        Dim alt As Decimal = Distance_Samples
        Select Case Unit_Value
            Case eUnit.Meter
                Distance_Samples = Value / S2meter
            Case eUnit.ms
                Distance_Samples = Value / S2ms
            Case eUnit.Feet
                Distance_Samples = Value / S2feet
            Case eUnit.Samples
                Distance_Samples = Value
        End Select
        ' Nun sind die Samples immer Integer, es kann immer nur int Samples geben
        Distance_Samples = Math.Round(Distance_Samples, 0)
        Distance_Meter = Distance_Samples * S2meter
        Distance_Feet = Distance_Samples * S2feet
        Distance_ms = Distance_Samples * S2ms
        If Not Unit_Value = eUnit.Samples Then
            ' Decimal places follow the new value's size; channel meters always get 2, and samples
            ' always get 0.
            NUD_Distance_DecimalPlaces = GetDecimalPlaces(NUD_Distance_Value)
            If InputOrChannel = eInputOrChannel.eChannel And Unit_Value = eUnit.Meter Then NUD_Distance_DecimalPlaces = 2
        Else
            NUD_Distance_DecimalPlaces = 0
        End If
        ' Compared with the count before conversion, so re-entering a value that rounds to the
        ' same sample count reports no change.
        DistanceChanged = IIf(alt <> Distance_Samples, True, False)

        Select Case Unit_Value
            Case eUnit.Meter
                Return (Distance_Meter)
            Case eUnit.ms
                Return (Distance_ms)
            Case eUnit.Feet
                Return (Distance_Feet)
            Case eUnit.Samples
                Return (Distance_Samples)
        End Select
    End Function

    Private Sub Set_Maximum_and_limit_Distance()
        Select Case Unit_Value
            Case eUnit.Meter
                NUD_Distance_Maximum = MaxMeter
                ' Assigning NUD_Distance_Value re-runs the conversion, so the clamped value is
                ' snapped to whole samples and synced if it changed.
                If Distance_Meter > MaxMeter Then Distance_Meter = MaxMeter : NUD_Distance_Value = Distance_Meter
            Case eUnit.Feet
                NUD_Distance_Maximum = MaxFeet
                If Distance_Feet > MaxFeet Then Distance_Feet = MaxFeet : NUD_Distance_Value = Distance_Feet
            Case eUnit.ms
                NUD_Distance_Maximum = MaxMS
                If Distance_ms > MaxMS Then Distance_ms = MaxMS : NUD_Distance_Value = Distance_ms
            Case eUnit.Samples
                NUD_Distance_Maximum = MaxSample
                ' Samples have no separate clamp step; the limit goes straight through the
                ' NUD_Distance_Value setter.
                If Distance_Samples > MaxSample Then NUD_Distance_Value = MaxSample
        End Select
    End Sub

    Public Sub SetMaxDistance(MaxMsValue As Decimal)
        ' Channels are capped at 10 ms regardless of the argument, which gives maxima of 480
        ' samples, about 3.43 m and about 11.25 ft.
        If InputOrChannel = eInputOrChannel.eChannel Then
            MaxMS = 10
        Else
            MaxMS = MaxMsValue
        End If
        MaxFeet = MaxMS * ms2feet
        MaxMeter = MaxMS * ms2meter
        ' The maxima are derived from milliseconds, so each unit's maximum stays consistent with
        ' the others.
        MaxSample = MaxMS * ms2sample
        Set_Maximum_and_limit_Distance()
    End Sub

    Public Sub InitMe(Nr As Byte, InOrCh As eInputOrChannel)
        InputOrChannel = InOrCh
        InputOrChannelNr = Nr
        ' Inputs get a 290 ms ceiling, about 99.47 m or 13920 samples; channels are overridden to
        ' 10 ms inside SetMaxDistance.
        SetMaxDistance(290)
    End Sub

End Class
