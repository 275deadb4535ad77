' Holds the value tables and the per-input and per-channel control objects for up to four inputs
' and four channels, and the routines that size, reset, display and copy presets. Setup has a
' fixed order. FillArrays creates the control objects and ReDimArrays sizes the curve buffers and
' the Preset, Undo_Presets and Preset_Backup arrays. Only after that can the default routines
' write into CoeSet and the Send routines push a preset into the controls. Band numbering is fixed
' throughout: channel CoeSet 1 to 5 are EQs, 6 the low pass and 7 the high pass, while inputs use
' 1 to 7 as EQs.
Imports LANREVIO.FilterRoutines

Partial Module SeuerElemente

    ''' <summary>
    ''' Pending step that TrackbarHandler adds to the trackbar value; it is reset to zero at the end
    ''' of every call, so a step set elsewhere applies to one call only.
    ''' </summary>
    Public DeltaShadow As Decimal
    ''' <summary>
    ''' True only while Handle_CheckedChanged_and_Password reverts a check box, so a call raised by
    ''' that revert returns at once.
    ''' </summary>
    Private Do_Not_Execute As Boolean

    ''' <summary>
    ''' Ascending Q values for variable-Q bands. Every table here rises strictly from first to last
    ''' entry, which ConvertValueToIndex relies on to pick the first entry at or above a value.
    ''' </summary>
    Public Array_VariQ As Single() = { _
    0.7, 0.72, 0.74, 0.76, 0.78, 0.8, 0.82, 0.84, 0.86, 0.88, 0.9, 0.92, 0.94, 0.96, 0.98, 1, 1.1, _
    1.2, 1.3, 1.4, 1.5, 1.6, 1.7, 1.8, 1.9, 2, 2.1, 2.2, 2.3, 2.4, 2.5, 3, 3.5, 4, 4.5, 5, 5.5, _
    6, 6.5, 7}

    ''' <summary>
    ''' Q steps of 0.1 up to 2.5, half steps up to 10 and whole steps up to 20; a Q of 1.05 maps
    ''' through ConvertValueToIndex to index 6, whose entry is 1.1.
    ''' </summary>
    Public Array_Q As Single() = { _
    0.5, 0.6, 0.7, 0.8, 0.9, 1, 1.1, 1.2, 1.3, 1.4, 1.5, 1.6, 1.7, 1.8, 1.9, _
    2, 2.1, 2.2, 2.3, 2.4, 2.5, 3, 3.5, 4, 4.5, 5, 5.5, 6, 6.5, 7, 7.5, 8, _
    8.5, 9, 9.5, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20}

    ''' <summary>
    ''' Notch Q in whole steps from 1 to 20, then 25 and 30.
    ''' </summary>
    Public Array_Q_Notch As Single() = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, _
    11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 25, 30}

    ''' <summary>
    ''' Gain in dB, with whole steps from -15 to -10 and from 10 to 15 and half steps in between.
    ''' </summary>
    Public Array_GaindB As Single() = { _
    -15, -14, -13, -12, -11, -10, -9.5, -9, -8.5, -8, -7.5, -7, -6.5, -6, -5.5, -5, -4.5, -4, -3.5, -3, -2.5, -2, -1.5, -1, -0.5, _
    0, 0.5, 1, 1.5, 2, 2.5, 3, 3.5, 4, 4.5, 5, 5.5, 6, 6.5, 7, 7.5, 8, 8.5, 9, 9.5, 10, 11, 12, 13, 14, 15}

    ''' <summary>
    ''' Notch gain in dB from -100 up to 0, with no boost values.
    ''' </summary>
    Public Array_GaindB_Notch As Single() = {-100, -60, -40, -20, -18, -15, -12, -9, -6, -3, 0}

    ''' <summary>
    ''' Default corners in Hz when two channels exist; entry k belongs to channel k+1. The pair
    ''' splits the range at 800, so channel 1 passes 800 to 20000 and channel 2 passes 20 to 800.
    ''' </summary>
    Private Fc2ChHi As Single() = {800, 20}
    Private Fc2ChLo As Single() = {20000, 800}

    ''' <summary>
    ''' Four-channel corners: each channel's low-pass corner equals the high-pass corner of the
    ''' channel before it, giving bands 3000 to 20000, 800 to 3000, 100 to 800 and 20 to 100. These
    ''' tables also serve channels above the available count.
    ''' </summary>
    Private Fc4ChHi As Single() = {3000, 800, 100, 20}
    Private Fc4ChLo As Single() = {20000, 3000, 800, 100}
    ''' <summary>
    ''' Default centre frequencies for the seven input EQ bands and the five channel EQ bands, read
    ''' with index band - 1.
    ''' </summary>
    Private Default_Fc_InEQ As Single() = {60, 250, 750, 1500, 4500, 9000, 14000}
    Private Default_Fc_ChEQ As Single() = {75, 500, 3000, 6000, 12000}

    ''' <summary>
    ''' One object per input or channel. FillArrays fills slots 1 to 4 only; slot 0, and for
    ''' ArrayFilterEQ and ArrayInputEQ the slots above 4, stay Nothing, so every access must use 1
    ''' to 4.
    ''' </summary>
    Public ArrayChannelDelay(4) As Class_Delay
    Public ArrayInputDelay(4) As Class_Delay
    Public ArrayLimiter(4) As Class_Limiter
    Public ArrayChannel(4) As Class_Channel
    Public ArrayFilterEQ(5) As Class_ChannelFilterAndEQ
    Public ArrayInputEQ(7) As Class_InputEQ


    ''' <summary>
    ''' Returns the index of the first entry, from 0 to MaxIndex, that is at or above Value, so a
    ''' value between two steps rounds up. With Array_GaindB_Notch, -10 gives index 7, whose entry
    ''' is -9. If Value lies above every checked entry, the result is 0, the first entry, not the
    ''' last. MaxIndex must not exceed the array's upper bound.
    ''' </summary>
    Public Function ConvertValueToIndex(ByVal Value As Single, ByRef Array() As Single, ByVal MaxIndex As Long) As Long

        For Index As Long = 0 To MaxIndex

            If Array(Index) >= Value Then Return Index

        Next

        Return 0

    End Function

    ''' <summary>
    ''' Must run before Steuerelemente_InitMe and any Send routine, since those dereference slots 1
    ''' to 4 of these arrays.
    ''' </summary>
    Public Sub FillArrays()

        ArrayInputEQ(1) = New Class_InputEQ()
        ArrayInputEQ(2) = New Class_InputEQ()
        ArrayInputEQ(3) = New Class_InputEQ()
        ArrayInputEQ(4) = New Class_InputEQ()
        ArrayChannel(1) = New Class_Channel()
        ArrayChannel(2) = New Class_Channel()
        ArrayChannel(4) = New Class_Channel()
        ArrayChannel(3) = New Class_Channel()
        ArrayFilterEQ(1) = New Class_ChannelFilterAndEQ()
        ArrayFilterEQ(2) = New Class_ChannelFilterAndEQ()
        ArrayFilterEQ(3) = New Class_ChannelFilterAndEQ()
        ArrayFilterEQ(4) = New Class_ChannelFilterAndEQ()
        ArrayChannelDelay(1) = New Class_Delay()
        ArrayChannelDelay(2) = New Class_Delay()
        ArrayChannelDelay(3) = New Class_Delay()
        ArrayChannelDelay(4) = New Class_Delay()
        ArrayInputDelay(1) = New Class_Delay()
        ArrayInputDelay(2) = New Class_Delay()
        ArrayInputDelay(3) = New Class_Delay()
        ArrayInputDelay(4) = New Class_Delay()
        ArrayLimiter(1) = New Class_Limiter()
        ArrayLimiter(2) = New Class_Limiter()
        ArrayLimiter(3) = New Class_Limiter()
        ArrayLimiter(4) = New Class_Limiter()

    End Sub

    ''' <summary>
    ''' Folds a pending DeltaShadow step into a trackbar move and returns the result through Value.
    ''' With no step pending, Value just takes the trackbar position. With a step, the sum is
    ''' clamped to the trackbar range. For Minimum 0, Maximum 100 and Value 50, a step of 3 gives
    ''' 53, while a step of 60 gives 110, which is clamped to 100.
    ''' </summary>
    Public Sub TrackbarHandler(ByRef TrackBar As TrackBar, ByRef Value As Integer)

        If DeltaShadow <> 0 Then

            ' A Decimal plus an Integer is assigned back to an Integer, so a fractional step is
            ' rounded here.
            Value = DeltaShadow + Value

            If Value >= TrackBar.Maximum Then
                TrackBar.Value = TrackBar.Maximum
                Value = TrackBar.Maximum
            ElseIf Value <= TrackBar.Minimum Then
                TrackBar.Value = TrackBar.Minimum
                Value = TrackBar.Minimum
            Else
                ' DeltaShadow is cleared before the trackbar is set, so if setting the new value
                ' raises this handler again, that call takes the plain branch.
                DeltaShadow = 0
                TrackBar.Value = Value
            End If
        Else
            Value = TrackBar.Value
        End If

        DeltaShadow = 0

    End Sub

    ''' <summary>
    ''' Allocates the 301-point curve buffers (indices 0 to 300) and sizes every preset's Input and
    ''' Channel arrays to 0 to 4, each with CoeSet 0 to 7, so bands 1 to 7 are valid. ReDim without
    ''' Preserve replaces the elements, so any data already held in Preset, Undo_Presets or
    ''' Preset_Backup is lost. Call it before presets are loaded or set to default.
    ''' </summary>
    Public Sub ReDimArrays()

        ChSumA_SameIn.Data = New Single(0 To 300) {}
        ChSumP_SameIn.Data = New Single(0 To 300) {}

        ChSumA34.Data = New Single(0 To 300) {}
        ChSumP34.Data = New Single(0 To 300) {}

        ChSumA_AllCh.Data = New Single(0 To 300) {}
        ChSumP_AllCh.Data = New Single(0 To 300) {}

        ' The input sum curves are allocated only when the new input routing is enabled.
        If Main.NewFunctionForTeldaRio_InputRouting Then
            InSumA.Data = New Single(0 To 300) {}
            InSumP.Data = New Single(0 To 300) {}
        End If

        For iLoop As Integer = 1 To 4

            InCourves(iLoop).SumA.Data = New Single(0 To 300) {}
            InCourves(iLoop).SumP.Data = New Single(0 To 300) {}

            ' ReDim to 7 creates elements 0 to 7; the inner loop gives only bands 1 to 7 their
            ' buffers.
            ReDim InCourves(iLoop).InputEQAmp(7)
            ReDim InCourves(iLoop).InputEQPha(7)

            For iLoop2 As Integer = 1 To 7

                InCourves(iLoop).InputEQAmp(iLoop2).Data = New Single(0 To 300) {}
                InCourves(iLoop).InputEQPha(iLoop2).Data = New Single(0 To 300) {}

            Next

        Next

        For iLoop As Integer = 1 To 4

            ChCourves(iLoop).SumA.Data = New Single(0 To 300) {}
            ChCourves(iLoop).SumP.Data = New Single(0 To 300) {}

            ReDim ChCourves(iLoop).FilterAndEQAmp(7)
            ReDim ChCourves(iLoop).FilterAndEQPha(7)

            For iLoop2 As Integer = 1 To 7

                ChCourves(iLoop).FilterAndEQAmp(iLoop2).Data = New Single(0 To 300) {}
                ChCourves(iLoop).FilterAndEQPha(iLoop2).Data = New Single(0 To 300) {}

            Next

        Next

        ' Preset has slots 0 to 20, Undo_Presets 0 to 19 and Preset_Backup 0 to 20; only Preset
        ' and Undo_Presets get PointLabelA and PointLabelB arrays.
        For idx As Integer = 0 To 20

            ReDim Preset(idx).Input(4)
            For iloop As Integer = 1 To 4
                ReDim Preset(idx).Input(iloop).CoeSet(7)
            Next

            ReDim Preset(idx).Channel(4)
            For iloop As Integer = 1 To 4
                ReDim Preset(idx).Channel(iloop).CoeSet(7)
            Next

            ReDim Preset(idx).PointLabelA(2)
            ReDim Preset(idx).PointLabelB(2)

        Next

        For idx As Integer = 0 To 19

            ReDim Undo_Presets(idx).Input(4)
            For iLoop As Integer = 1 To 4
                ReDim Undo_Presets(idx).Input(iLoop).CoeSet(7)
            Next

            ReDim Undo_Presets(idx).Channel(4)
            For iLoop As Integer = 1 To 4
                ReDim Undo_Presets(idx).Channel(iLoop).CoeSet(7)
            Next

            ReDim Undo_Presets(idx).PointLabelA(2)
            ReDim Undo_Presets(idx).PointLabelB(2)


        Next


        For idx As Integer = 0 To 20

            ReDim Preset_Backup(idx).Input(4)
            For iLoop As Integer = 1 To 4
                ReDim Preset_Backup(idx).Input(iLoop).CoeSet(7)
            Next


            ReDim Preset_Backup(idx).Channel(4)
            For iLoop As Integer = 1 To 4
                ReDim Preset_Backup(idx).Channel(iLoop).CoeSet(7)
            Next

        Next

    End Sub

    '----------------------------------------------------------------------------------------------------

    Public Sub SetPreset1To20ToDefault()

        ' Slot 0 is not reset here; only slots 1 to 20 receive default values.
        For iloop As Integer = 1 To 20
            SetPresetToDefault(iloop)
        Next

    End Sub

    ''' <summary>
    ''' Resets a preset's header, its four inputs and its four channels with mute off, then the
    ''' routing. Routing is a separate step because SetChannelToDefault leaves Input_Routing alone.
    ''' </summary>
    Public Sub SetPresetToDefault(ByVal PresetNr As Long)

        Preset(PresetNr).Name = "-empty-"
        Preset(PresetNr).Description = ""
        Preset(PresetNr).PresetProtected = False
        Preset(PresetNr).Mono12 = False
        Preset(PresetNr).Mono34 = False

        For iLoop As Integer = 1 To 4
            SetInputToDefault(PresetNr, iLoop)
        Next

        For iLoop As Integer = 1 To 4
            SetChannelToDefault(PresetNr, iLoop, False)
        Next

        ' SetChannelRoutingToDefault writes all four channels whatever channel number it is given,
        ' so each pass of this loop sets the same values.
        For iLoop As Integer = 1 To 4
            SetChannelRoutingToDefault(PresetNr, iLoop)
        Next


    End Sub

    ''' <summary>
    ''' Sets all seven input bands to bell EQs with Q 1, gain 0 and off, and clears AllEQOnOff. Band
    ''' J takes Default_Fc_InEQ(J - 1), so band 3 starts at 750 Hz. Needs CoeSet sized by
    ''' ReDimArrays.
    ''' </summary>
    Public Sub SetInputEQToDefault(ByVal PresetNr As Long, ByVal InNr As Byte)

        Preset(PresetNr).Input(InNr).AllEQOnOff = False

        For J As Integer = 1 To 7

            Preset(PresetNr).Input(InNr).CoeSet(J).Q = 1
            Preset(PresetNr).Input(InNr).CoeSet(J).Gain = 0
            Preset(PresetNr).Input(InNr).CoeSet(J).OnOff = False
            Preset(PresetNr).Input(InNr).CoeSet(J).Fc = Default_Fc_InEQ(J - 1)
            Preset(PresetNr).Input(InNr).CoeSet(J).Type = eFilterAndEQCharacteristic.Bell
            Preset(PresetNr).Input(InNr).CoeSet(J).Slope = 1
            Preset(PresetNr).Input(InNr).CoeSet(J).C_Style = eFilterStyle.EQ
            ' Index 0 is Bell under the EQ mapping in
            ' Convert_FilterType_from_Struct_to_Steuerlement.
            Preset(PresetNr).Input(InNr).CoeSet(J).FilterTypeIndex = 0

        Next

    End Sub

    Public Sub SetInputDelayToDefault(ByVal PresetNr As Long, ByVal InNr As Byte)

        Preset(PresetNr).Input(InNr).Delay.OnOff = False
        Preset(PresetNr).Input(InNr).Delay.ms = 0

    End Sub

    Public Sub SetInputToDefault(ByVal PresetNr As Long, ByVal InNr As Byte)

        SetInputEQToDefault(PresetNr, InNr)
        SetInputDelayToDefault(PresetNr, InNr)

    End Sub

    ''' <summary>
    ''' Sets Input_Routing on channels 1 to 4 from the available input and channel counts and the
    ''' routing flag; ChNr is not read. With two inputs, both channel counts give the same result:
    ''' channels 1 and 3 get one value and channels 2 and 4 another. With four inputs, each channel
    ''' gets a different value. An input count other than 2 or 4, or two inputs with a channel count
    ''' other than 2 or 4, leaves the routing unchanged.
    ''' </summary>
    Public Sub SetChannelRoutingToDefault(ByVal PresetNr As Long, ByVal ChNr As Byte)

        Select Case NrOfAvailableInputs

            Case 2

                Select Case NrOfAvailableChannels

                    Case 2

                        If Main.NewFunctionForTeldaRio_InputRouting Then

                            Preset(PresetNr).Channel(1).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0001
                            Preset(PresetNr).Channel(2).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0010
                            Preset(PresetNr).Channel(3).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0001
                            Preset(PresetNr).Channel(4).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0010

                        Else

                            ' In legacy routing, 0 takes the place that eInRouting_0001 has in the
                            ' new mode, and eInRouting_0001 takes the place of eInRouting_0010.
                            Preset(PresetNr).Channel(1).Input_Routing = 0
                            Preset(PresetNr).Channel(2).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0001
                            Preset(PresetNr).Channel(3).Input_Routing = 0
                            Preset(PresetNr).Channel(4).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0001

                        End If

                    Case 4

                        If Main.NewFunctionForTeldaRio_InputRouting Then

                            Preset(PresetNr).Channel(1).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0001
                            Preset(PresetNr).Channel(2).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0010
                            Preset(PresetNr).Channel(3).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0001
                            Preset(PresetNr).Channel(4).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0010

                        Else

                            Preset(PresetNr).Channel(1).Input_Routing = 0
                            Preset(PresetNr).Channel(2).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0001
                            Preset(PresetNr).Channel(3).Input_Routing = 0
                            Preset(PresetNr).Channel(4).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0001

                        End If

                End Select


            Case 4

                If Main.NewFunctionForTeldaRio_InputRouting Then

                    Preset(PresetNr).Channel(1).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0001
                    Preset(PresetNr).Channel(2).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0010
                    Preset(PresetNr).Channel(3).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0100
                    Preset(PresetNr).Channel(4).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_1000

                Else

                    Preset(PresetNr).Channel(1).Input_Routing = 0
                    Preset(PresetNr).Channel(2).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0001
                    Preset(PresetNr).Channel(3).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0010
                    Preset(PresetNr).Channel(4).Input_Routing = FilterRoutines.eInput_Routing.eInRouting_0011

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Resets only bands 1 to 5; bands 6 and 7 hold the low and high pass and are reset by their
    ''' own routines. Band J takes Default_Fc_ChEQ(J - 1), so band 2 starts at 500 Hz.
    ''' </summary>
    Public Sub SetChannelEQToDefault(ByVal PresetNr As Long, ByVal ChNr As Byte)

        Preset(PresetNr).Channel(ChNr).AllEQOnOff = False

        For J As Integer = 1 To 5

            Preset(PresetNr).Channel(ChNr).CoeSet(J).Q = 1
            Preset(PresetNr).Channel(ChNr).CoeSet(J).Gain = 0
            Preset(PresetNr).Channel(ChNr).CoeSet(J).OnOff = False
            Preset(PresetNr).Channel(ChNr).CoeSet(J).Fc = Default_Fc_ChEQ(J - 1)
            Preset(PresetNr).Channel(ChNr).CoeSet(J).Type = eFilterAndEQCharacteristic.Bell
            Preset(PresetNr).Channel(ChNr).CoeSet(J).Slope = 1
            Preset(PresetNr).Channel(ChNr).CoeSet(J).C_Style = eFilterStyle.EQ
            Preset(PresetNr).Channel(ChNr).CoeSet(J).FilterTypeIndex = 0

        Next

    End Sub

    ''' <summary>
    ''' CoeSet(7) holds the high pass. Within the available channels, the corner comes from the Hi
    ''' table for that channel count. With 2 channels, channel 1 gets 800 and channel 2 gets 20.
    ''' With 4 channels, the corners are 3000, 800, 100 and 20. Channels above the available count
    ''' take their corner from Fc4ChHi. With 2 or 4 channels available, ChNr - 1 stays inside the
    ''' tables.
    ''' </summary>
    Public Sub SetChannelHPFToDefault(ByVal PresetNr As Long, ByVal ChNr As Byte)

        ' If the channel count covers ChNr but is neither 2 nor 4, no case matches and the corner
        ' keeps its old value, while the fields below are still reset.
        If ChNr <= NrOfAvailableChannels Then

            Select Case NrOfAvailableChannels
                Case 2
                    Preset(PresetNr).Channel(ChNr).CoeSet(7).Fc = Fc2ChHi(ChNr - 1)
                Case 4
                    Preset(PresetNr).Channel(ChNr).CoeSet(7).Fc = Fc4ChHi(ChNr - 1)
            End Select

        Else

            Preset(PresetNr).Channel(ChNr).CoeSet(7).Fc = Fc4ChHi(ChNr - 1)

        End If

        Preset(PresetNr).Channel(ChNr).CoeSet(7).Q = 1
        Preset(PresetNr).Channel(ChNr).CoeSet(7).Gain = 0
        Preset(PresetNr).Channel(ChNr).CoeSet(7).OnOff = False

        Preset(PresetNr).Channel(ChNr).CoeSet(7).Type = eFilterAndEQCharacteristic.Butterworth
        Preset(PresetNr).Channel(ChNr).CoeSet(7).Slope = 2
        Preset(PresetNr).Channel(ChNr).CoeSet(7).C_HiLo = eDurchlassbereich.HiPass
        Preset(PresetNr).Channel(ChNr).CoeSet(7).C_Style = eFilterStyle.Filter
        ' Index 1 is Butterworth in the filter mapping of
        ' Convert_FilterType_from_Struct_to_Steuerlement, matching the Type set above.
        Preset(PresetNr).Channel(ChNr).CoeSet(7).FilterTypeIndex = 1

    End Sub

    ''' <summary>
    ''' Works like the high-pass reset, but on CoeSet(6). With two channels, channel 1 gets 20000
    ''' and channel 2 gets 800. Channels 3 and 4 lie above that count, so they take Fc4ChLo and get
    ''' 800 and 100. ChNr must be 1 to 4 for the table lookup.
    ''' </summary>
    Public Sub SetChannelLPFToDefault(ByVal PresetNr As Long, ByVal ChNr As Byte)

        ' As with the high pass, a channel count other than 2 or 4 leaves the corner unchanged for
        ' channels within that count.
        If ChNr <= NrOfAvailableChannels Then

            Select Case NrOfAvailableChannels

                Case 2
                    Preset(PresetNr).Channel(ChNr).CoeSet(6).Fc = Fc2ChLo(ChNr - 1)
                Case 4
                    Preset(PresetNr).Channel(ChNr).CoeSet(6).Fc = Fc4ChLo(ChNr - 1)
            End Select

        Else

            Preset(PresetNr).Channel(ChNr).CoeSet(6).Fc = Fc4ChLo(ChNr - 1)

        End If

        Preset(PresetNr).Channel(ChNr).CoeSet(6).Q = 1
        Preset(PresetNr).Channel(ChNr).CoeSet(6).Gain = 0
        Preset(PresetNr).Channel(ChNr).CoeSet(6).OnOff = False

        Preset(PresetNr).Channel(ChNr).CoeSet(6).Type = eFilterAndEQCharacteristic.Butterworth
        Preset(PresetNr).Channel(ChNr).CoeSet(6).Slope = 2
        Preset(PresetNr).Channel(ChNr).CoeSet(6).C_HiLo = eDurchlassbereich.LoPass
        Preset(PresetNr).Channel(ChNr).CoeSet(6).C_Style = eFilterStyle.Filter
        Preset(PresetNr).Channel(ChNr).CoeSet(6).FilterTypeIndex = 1

    End Sub

    Public Sub SetChannelGainPhaseToDefault(ByVal PresetNr As Long, ByVal ChNr As Byte)

        Preset(PresetNr).Channel(ChNr).Gain = 0
        Preset(PresetNr).Channel(ChNr).Phase = False

    End Sub

    Public Sub SetChannelDelayToDefault(ByVal PresetNr As Long, ByVal ChNr As Byte)

        Preset(PresetNr).Channel(ChNr).Delay.OnOff = False
        Preset(PresetNr).Channel(ChNr).Delay.ms = 0

    End Sub

    Public Sub SetChannelLimiterToDefault(ByVal PresetNr As Long, ByVal ChNr As Byte)

        Preset(PresetNr).Channel(ChNr).Limiter.AttackTime_ms = 5
        Preset(PresetNr).Channel(ChNr).Limiter.ReleaseTime_ms = 20
        Preset(PresetNr).Channel(ChNr).Limiter.Threshold_dB = 0
        Preset(PresetNr).Channel(ChNr).Limiter.OnOff = False
        Preset(PresetNr).Channel(ChNr).Limiter.Fc = 0

    End Sub

    ''' <summary>
    ''' Resets every part of one channel except Input_Routing; MuteOn gives the mute state, and
    ''' SetPresetToDefault passes False. The sub-resets write separate fields, among them CoeSet 7,
    ''' 6 and 1 to 5, so their order does not change the result.
    ''' </summary>
    Public Sub SetChannelToDefault(ByVal PresetNr As Long, ByVal ChNr As Byte, ByVal MuteOn As Boolean)

        Preset(PresetNr).Channel(ChNr).Mute = MuteOn

        SetChannelGainPhaseToDefault(PresetNr, ChNr)
        SetChannelHPFToDefault(PresetNr, ChNr)
        SetChannelLPFToDefault(PresetNr, ChNr)
        SetChannelEQToDefault(PresetNr, ChNr)
        SetChannelDelayToDefault(PresetNr, ChNr)
        SetChannelLimiterToDefault(PresetNr, ChNr)

    End Sub


    ''' <summary>
    ''' Maps the stored characteristic to a list index in the controls, the inverse of
    ''' File.ConvertComboToType. Filters: Linkwitz 0, Butterworth 1, Bessel 2 (ComboNameFilter).
    ''' EQs: the code minus 5, so Bell gives 0 and VariQ_Hi 9 (ComboNameEQ). Any other type, such
    ''' as eBypass, falls back to its style's default, with Filter giving 1 and EQ giving 0. A
    ''' style matching neither returns 0.
    ''' </summary>
    Public Function Convert_FilterType_from_Struct_to_Steuerlement(ByVal Type As Byte, ByVal Style As eFilterStyle) As Long

        Select Case Style

            Case eFilterStyle.Filter

                Select Case Type
                    Case eFilterAndEQCharacteristic.Linkwitz : Return eFilter2Char.Linkwitz
                    Case eFilterAndEQCharacteristic.Butterworth : Return eFilter2Char.Butterworth
                    Case eFilterAndEQCharacteristic.Bessel : Return eFilter2Char.Bessel
                    Case Else : Return 1
                End Select

            Case eFilterStyle.EQ

                If Type >= eFilterAndEQCharacteristic.Bell And Type <= eFilterAndEQCharacteristic.VariQ_Hi Then
                    Return Type - eFilterAndEQCharacteristic.Bell
                End If
                Return 0

        End Select

        Return 0

    End Function

    Public Sub Send_ChannelToSteuerlemente(ByVal PresetNr As Long, ByVal ChNr As Long)

        ArrayChannel(ChNr).PhaseValue = Preset(PresetNr).Channel(ChNr).Phase
        ' The control receives the gain times 10, so a stored 1.5 becomes 15.
        ArrayChannel(ChNr).GainValue = Preset(PresetNr).Channel(ChNr).Gain * 10
        ArrayChannel(ChNr).MuteValue = Preset(PresetNr).Channel(ChNr).Mute
        ArrayChannel(ChNr).RoutingValue = Preset(PresetNr).Channel(ChNr).Input_Routing

    End Sub

    Public Sub Send_ChDelayToSteuerlemente(ByVal PresetNr As Long, ByVal ChNr As Long)

        ArrayChannelDelay(ChNr).DelayOnOffChecked = Preset(PresetNr).Channel(ChNr).Delay.OnOff
        ArrayChannelDelay(ChNr).msValue = Preset(PresetNr).Channel(ChNr).Delay.ms

    End Sub

    Public Sub Send_LimiterToSteuerlemente(ByVal PresetNr As Long, ByVal ChNr As Long)

        ArrayLimiter(ChNr).LimiterOnOffChecked = Preset(PresetNr).Channel(ChNr).Limiter.OnOff
        ArrayLimiter(ChNr).Threshold_dB = Preset(PresetNr).Channel(ChNr).Limiter.Threshold_dB
        ArrayLimiter(ChNr).Attack_ms = Preset(PresetNr).Channel(ChNr).Limiter.AttackTime_ms
        ArrayLimiter(ChNr).Release_ms = Preset(PresetNr).Channel(ChNr).Limiter.ReleaseTime_ms
        ArrayLimiter(ChNr).LimitFc_Hz = Preset(PresetNr).Channel(ChNr).Limiter.Fc

    End Sub

    ''' <summary>
    ''' Pushes the input EQ master switch and, for each of the seven bands, the switch, type index,
    ''' Fc, Q and gain; no slope is sent for inputs.
    ''' </summary>
    Public Sub Send_InputEQToSteuerlemente(ByVal PresetNr As Long, ByVal InNr As Long)

        ArrayInputEQ(InNr).EQOnOffChecked = Preset(PresetNr).Input(InNr).AllEQOnOff

        For J As Integer = 1 To 7

            ArrayInputEQ(InNr).A_InputEQ(J).EQOnOffChecked = Preset(PresetNr).Input(InNr).CoeSet(J).OnOff
            ArrayInputEQ(InNr).A_InputEQ(J).FilterTypeIndex = Preset(PresetNr).Input(InNr).CoeSet(J).FilterTypeIndex
            ArrayInputEQ(InNr).A_InputEQ(J).FcValue = Preset(PresetNr).Input(InNr).CoeSet(J).Fc
            ArrayInputEQ(InNr).A_InputEQ(J).QValue = Preset(PresetNr).Input(InNr).CoeSet(J).Q
            ArrayInputEQ(InNr).A_InputEQ(J).GainValue = Preset(PresetNr).Input(InNr).CoeSet(J).Gain

        Next

    End Sub

    ''' <summary>
    ''' Bands 1 to 5 are the EQs, 6 the low pass and 7 the high pass. The slope is set after the
    ''' type, because the type decides which slope table applies.
    ''' </summary>
    Public Sub Send_FilterAndEQToSteuerlemente(ByVal PresetNr As Long, ByVal ChNr As Long)

        ' ChNr must be 1 to 4, the slots FillArrays created.
        ArrayFilterEQ(ChNr).EQOnOffChecked = Preset(PresetNr).Channel(ChNr).AllEQOnOff

        For J As Integer = 1 To 7

            ArrayFilterEQ(ChNr).A_FilterAndEQ(J).EQOnOffChecked = Preset(PresetNr).Channel(ChNr).CoeSet(J).OnOff
            ArrayFilterEQ(ChNr).A_FilterAndEQ(J).FilterTypeIndex = Preset(PresetNr).Channel(ChNr).CoeSet(J).FilterTypeIndex
            ' Bands 1 to 5 keep whatever slope index their control already holds.
            If J >= 6 Then ArrayFilterEQ(ChNr).A_FilterAndEQ(J).FilterSlopeIndex = Preset(PresetNr).Channel(ChNr).CoeSet(J).Slope
            ArrayFilterEQ(ChNr).A_FilterAndEQ(J).FcValue = Preset(PresetNr).Channel(ChNr).CoeSet(J).Fc
            ArrayFilterEQ(ChNr).A_FilterAndEQ(J).QValue = Preset(PresetNr).Channel(ChNr).CoeSet(J).Q
            ArrayFilterEQ(ChNr).A_FilterAndEQ(J).GainValue = Preset(PresetNr).Channel(ChNr).CoeSet(J).Gain

        Next

    End Sub

    Public Sub Send_InDelayToSteuerlemente(ByVal PresetNr As Long, ByVal InNr As Long)

        ArrayInputDelay(InNr).DelayOnOffChecked = Preset(PresetNr).Input(InNr).Delay.OnOff
        ArrayInputDelay(InNr).msValue = Preset(PresetNr).Input(InNr).Delay.ms

    End Sub

    Public Sub Send_InToSteuerlemente(ByVal PresetNr As Long, ByVal InNr As Long)

        Send_InputEQToSteuerlemente(PresetNr, InNr)
        Send_InDelayToSteuerlemente(PresetNr, InNr)

    End Sub

    Public Sub Send_MonoToSteuerlemente(ByVal PresetNr As Long)

        Main.UC_Overview1.Set_OnOff_Text_And_Check(Main.UC_Overview1.CB_Mono12, Preset(PresetNr).Mono12)
        Main.UC_Overview1.Set_OnOff_Text_And_Check(Main.UC_Overview1.CB_Mono34, Preset(PresetNr).Mono34)

    End Sub

    Public Sub Send_ChToSteuerlemente(ByVal PresetNr As Long, ByVal ChNr As Long)

        Send_ChannelToSteuerlemente(PresetNr, ChNr)
        Send_FilterAndEQToSteuerlemente(PresetNr, ChNr)
        Send_ChDelayToSteuerlemente(PresetNr, ChNr)
        Send_LimiterToSteuerlemente(PresetNr, ChNr)

    End Sub

    ''' <summary>
    ''' Writes one preset into the controls, then redraws. DoNotExecuteControlsDuringLoad stays True
    ''' while the values are written and is cleared before the curves, the routing overview and the
    ''' mute state are refreshed, so those refreshes see the whole preset. Only inputs up to
    ''' NrOfAvailableInputs and channels up to NrOfAvailableChannels are written; the remaining
    ''' controls keep their previous values.
    ''' </summary>
    Public Sub Send_PresetToSteuerelemente(ByVal PresetNr As Long)

        Communication.DoNotExecuteControlsDuringLoad = True

        Send_MonoToSteuerlemente(PresetNr)

        For iIn As Integer = 1 To NrOfAvailableInputs
            Send_InToSteuerlemente(PresetNr, iIn)
        Next

        For iCh As Integer = 1 To NrOfAvailableChannels
            Send_ChToSteuerlemente(PresetNr, iCh)
        Next

        Communication.DoNotExecuteControlsDuringLoad = False

        Filterkurven.Draw_Input_Channel_and_Sum_Courves_and_Show()
        Main.UC_Overview1.OnDrawRouting = True
        Main.UC_Overview1.My_Refresh_Overview(True)
        CheckMute()

    End Sub

    ''' <summary>
    ''' Applies the limit to input delays 1 to 4 only; the channel delays are not changed here.
    ''' </summary>
    Public Sub Steuerelemente_set_Max_Delay(ByVal MaxMS As Double)

        For idx As Integer = 1 To 4
            ArrayInputDelay(idx).SetMaxDistance(MaxMS)
        Next

    End Sub

    ''' <summary>
    ''' Passes the same maximum threshold to each of the four limiters.
    ''' </summary>
    Public Sub Steuerelemente_Set_Max_Limiter(ByVal MaxThreshold As Byte)

        For idx As Integer = 1 To 4
            ArrayLimiter(idx).SetMaxThreshold(MaxThreshold)
        Next

    End Sub

    ''' <summary>
    ''' Initializes the graph first, then passes each object its 1-based number; the delay objects
    ''' are also told whether they serve an input or a channel. FillArrays must have run.
    ''' </summary>
    Public Sub Steuerelemente_InitMe()

        Main.UC_Graph1.InitMe()

        For idx As Integer = 1 To 4
            ArrayInputEQ(idx).InitMe(idx)
            ArrayInputDelay(idx).InitMe(idx, Class_Delay.eInputOrChannel.eInput)
        Next

        For idx As Integer = 1 To 4
            ArrayChannel(idx).InitMe(idx)
            ArrayFilterEQ(idx).InitMe(idx)
            ArrayChannelDelay(idx).InitMe(idx, Class_Delay.eInputOrChannel.eChannel)
            ArrayLimiter(idx).InitMe(idx)
        Next

    End Sub

#Region "-- Copy and Paste Input and Channel --"

    ''' <summary>
    ''' The destination index comes before the source index in the arguments, the reverse of the
    ''' preset order. Copies the master switch and all seven input bands; C_Style is not copied, so
    ''' the destination keeps its own.
    ''' </summary>
    Public Sub CopyInputEQ(ByRef Pfrom As S_Preset, ByRef Pto As S_Preset, ByVal InNrto As Long, ByVal InNrfrom As Long)

        Pto.Input(InNrto).AllEQOnOff = Pfrom.Input(InNrfrom).AllEQOnOff

        For J As Integer = 1 To 7

            Pto.Input(InNrto).CoeSet(J).OnOff = Pfrom.Input(InNrfrom).CoeSet(J).OnOff
            Pto.Input(InNrto).CoeSet(J).Type = Pfrom.Input(InNrfrom).CoeSet(J).Type
            Pto.Input(InNrto).CoeSet(J).FilterTypeIndex = Pfrom.Input(InNrfrom).CoeSet(J).FilterTypeIndex
            Pto.Input(InNrto).CoeSet(J).Fc = Pfrom.Input(InNrfrom).CoeSet(J).Fc
            Pto.Input(InNrto).CoeSet(J).Q = Pfrom.Input(InNrfrom).CoeSet(J).Q
            Pto.Input(InNrto).CoeSet(J).Gain = Pfrom.Input(InNrfrom).CoeSet(J).Gain
            Pto.Input(InNrto).CoeSet(J).Slope = Pfrom.Input(InNrfrom).CoeSet(J).Slope

        Next

    End Sub

    ''' <summary>
    ''' Copies the input delay switch and time from one input to another.
    ''' </summary>
    Public Sub CopyInputDelay(ByRef Pfrom As S_Preset, ByRef Pto As S_Preset, ByVal InNrto As Long, ByVal InNrfrom As Long)

        Pto.Input(InNrto).Delay.OnOff = Pfrom.Input(InNrfrom).Delay.OnOff
        Pto.Input(InNrto).Delay.ms = Pfrom.Input(InNrfrom).Delay.ms

    End Sub

    Public Sub CopyInput(ByRef Pfrom As S_Preset, ByRef Pto As S_Preset, ByVal InNrto As Long, ByVal InNrfrom As Long)

        CopyInputEQ(Pfrom, Pto, InNrto, InNrfrom)
        CopyInputDelay(Pfrom, Pto, InNrto, InNrfrom)

    End Sub

    Public Sub CopyChannelLimiter(ByRef Pfrom As S_Preset, ByRef Pto As S_Preset, ByVal ChNrto As Long, ByVal ChNrfrom As Long)

        Pto.Channel(ChNrto).Limiter.OnOff = Pfrom.Channel(ChNrfrom).Limiter.OnOff
        Pto.Channel(ChNrto).Limiter.Threshold_dB = Pfrom.Channel(ChNrfrom).Limiter.Threshold_dB
        Pto.Channel(ChNrto).Limiter.AttackTime_ms = Pfrom.Channel(ChNrfrom).Limiter.AttackTime_ms
        Pto.Channel(ChNrto).Limiter.ReleaseTime_ms = Pfrom.Channel(ChNrfrom).Limiter.ReleaseTime_ms
        Pto.Channel(ChNrto).Limiter.Fc = Pfrom.Channel(ChNrfrom).Limiter.Fc

    End Sub

    Public Sub CopyChannelDelay(ByRef Pfrom As S_Preset, ByRef Pto As S_Preset, ByVal ChNrto As Long, ByVal ChNrfrom As Long)

        Pto.Channel(ChNrto).Delay.OnOff = Pfrom.Channel(ChNrfrom).Delay.OnOff
        Pto.Channel(ChNrto).Delay.ms = Pfrom.Channel(ChNrfrom).Delay.ms

    End Sub

    ''' <summary>
    ''' Copies only the routing; CopyChannel copies the routing by itself, so this routine is for
    ''' moving routing alone.
    ''' </summary>
    Public Sub CopyChannelRouting(ByRef Pfrom As S_Preset, ByRef Pto As S_Preset, ByVal ChNrto As Long, ByVal ChNrfrom As Long)

        Pto.Channel(ChNrto).Input_Routing = Pfrom.Channel(ChNrfrom).Input_Routing

    End Sub

    ''' <summary>
    ''' Copies the high-pass band field by field; C_Style and C_HiLo are not copied and stay as the
    ''' destination had them.
    ''' </summary>
    Public Sub CopyChannelHPF(ByRef Pfrom As S_Preset, ByRef Pto As S_Preset, ByVal ChNrto As Long, ByVal ChNrfrom As Long)

        Pto.Channel(ChNrto).CoeSet(7).OnOff = Pfrom.Channel(ChNrfrom).CoeSet(7).OnOff
        Pto.Channel(ChNrto).CoeSet(7).Type = Pfrom.Channel(ChNrfrom).CoeSet(7).Type
        Pto.Channel(ChNrto).CoeSet(7).FilterTypeIndex = Pfrom.Channel(ChNrfrom).CoeSet(7).FilterTypeIndex
        Pto.Channel(ChNrto).CoeSet(7).Fc = Pfrom.Channel(ChNrfrom).CoeSet(7).Fc
        Pto.Channel(ChNrto).CoeSet(7).Q = Pfrom.Channel(ChNrfrom).CoeSet(7).Q
        Pto.Channel(ChNrto).CoeSet(7).Gain = Pfrom.Channel(ChNrfrom).CoeSet(7).Gain
        Pto.Channel(ChNrto).CoeSet(7).Slope = Pfrom.Channel(ChNrfrom).CoeSet(7).Slope

    End Sub

    ''' <summary>
    ''' Same copy as the high pass, applied to band 6, the low pass.
    ''' </summary>
    Public Sub CopyChannelLPF(ByRef Pfrom As S_Preset, ByRef Pto As S_Preset, ByVal ChNrto As Long, ByVal ChNrfrom As Long)

        Pto.Channel(ChNrto).CoeSet(6).OnOff = Pfrom.Channel(ChNrfrom).CoeSet(6).OnOff
        Pto.Channel(ChNrto).CoeSet(6).Type = Pfrom.Channel(ChNrfrom).CoeSet(6).Type
        Pto.Channel(ChNrto).CoeSet(6).FilterTypeIndex = Pfrom.Channel(ChNrfrom).CoeSet(6).FilterTypeIndex
        Pto.Channel(ChNrto).CoeSet(6).Fc = Pfrom.Channel(ChNrfrom).CoeSet(6).Fc
        Pto.Channel(ChNrto).CoeSet(6).Q = Pfrom.Channel(ChNrfrom).CoeSet(6).Q
        Pto.Channel(ChNrto).CoeSet(6).Gain = Pfrom.Channel(ChNrfrom).CoeSet(6).Gain
        Pto.Channel(ChNrto).CoeSet(6).Slope = Pfrom.Channel(ChNrfrom).CoeSet(6).Slope

    End Sub

    ''' <summary>
    ''' Copies the master switch and bands 1 to 5 only; the filter bands are left to the LPF and HPF
    ''' copies.
    ''' </summary>
    Public Sub CopyChannelEQ(ByRef Pfrom As S_Preset, ByRef Pto As S_Preset, ByVal ChNrto As Long, ByVal ChNrfrom As Long)

        Pto.Channel(ChNrto).AllEQOnOff = Pfrom.Channel(ChNrfrom).AllEQOnOff

        For J As Integer = 1 To 5

            Pto.Channel(ChNrto).CoeSet(J).OnOff = Pfrom.Channel(ChNrfrom).CoeSet(J).OnOff
            Pto.Channel(ChNrto).CoeSet(J).Type = Pfrom.Channel(ChNrfrom).CoeSet(J).Type
            Pto.Channel(ChNrto).CoeSet(J).FilterTypeIndex = Pfrom.Channel(ChNrfrom).CoeSet(J).FilterTypeIndex
            Pto.Channel(ChNrto).CoeSet(J).Fc = Pfrom.Channel(ChNrfrom).CoeSet(J).Fc
            Pto.Channel(ChNrto).CoeSet(J).Q = Pfrom.Channel(ChNrfrom).CoeSet(J).Q
            Pto.Channel(ChNrto).CoeSet(J).Gain = Pfrom.Channel(ChNrfrom).CoeSet(J).Gain
            Pto.Channel(ChNrto).CoeSet(J).Slope = Pfrom.Channel(ChNrfrom).CoeSet(J).Slope

        Next

    End Sub

    Public Sub CopyChannelGainPhase(ByRef Pfrom As S_Preset, ByRef Pto As S_Preset, ByVal ChNrto As Long, ByVal ChNrfrom As Long)

        Pto.Channel(ChNrto).Phase = Pfrom.Channel(ChNrfrom).Phase
        Pto.Channel(ChNrto).Gain = Pfrom.Channel(ChNrfrom).Gain

    End Sub

    ''' <summary>
    ''' Copies a whole channel: mute and routing directly, then gain and phase, EQ, low pass, high
    ''' pass, delay and limiter. Each part writes separate fields, so their order does not matter.
    ''' </summary>
    Public Sub CopyChannel(ByRef Pfrom As S_Preset, ByRef Pto As S_Preset, ByVal ChNrto As Long, ByVal ChNrfrom As Long)

        Pto.Channel(ChNrto).Mute = Pfrom.Channel(ChNrfrom).Mute
        Pto.Channel(ChNrto).Input_Routing = Pfrom.Channel(ChNrfrom).Input_Routing

        CopyChannelGainPhase(Pfrom, Pto, ChNrto, ChNrfrom)
        CopyChannelEQ(Pfrom, Pto, ChNrto, ChNrfrom)
        CopyChannelLPF(Pfrom, Pto, ChNrto, ChNrfrom)
        CopyChannelHPF(Pfrom, Pto, ChNrto, ChNrfrom)
        CopyChannelDelay(Pfrom, Pto, ChNrto, ChNrfrom)
        CopyChannelLimiter(Pfrom, Pto, ChNrto, ChNrfrom)

    End Sub

#End Region

    ''' <summary>
    ''' Copies the header, then inputs and channels 1 to 4 index for index. Values are written into
    ''' existing elements, so Destination's Input, Channel and CoeSet arrays must already be sized
    ''' by ReDimArrays. PointLabelA and PointLabelB are not copied.
    ''' </summary>
    Public Sub ClonePreset(ByRef Source As S_Preset, ByRef Destination As S_Preset)

        Destination.Name = Source.Name
        Destination.Description = Source.Description
        Destination.WizardType = Source.WizardType
        Destination.PresetProtected = Source.PresetProtected
        Destination.Mono12 = Source.Mono12
        Destination.Mono34 = Source.Mono34

        For iloop As Integer = 1 To 4
            CopyInput(Source, Destination, iloop, iloop)
        Next

        For iloop As Integer = 1 To 4
            CopyChannel(Source, Destination, iloop, iloop)
        Next

    End Sub

    ''' <summary>
    ''' Returns True when Handle_Password accepts the change. Otherwise it flips the sender's
    ''' checked state back and returns False. If the revert raises the sender's CheckedChanged event
    ''' and its handler calls back here, Do_Not_Execute makes that nested call exit at once with
    ''' False instead of checking the password again.
    ''' </summary>
    Public Function Handle_CheckedChanged_and_Password(ByVal sender As Object) As Boolean

        If Do_Not_Execute Then Exit Function

        If Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then

            Return True

        End If

        Do_Not_Execute = True
        ' sender is late bound, so it must be an object with a checked property.
        sender.checked = Not sender.checked
        Do_Not_Execute = False

    End Function

End Module
