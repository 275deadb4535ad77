' Stand-in for a RENBELIX unit: a simulated RENBELIX USB sound processor that replaces the real USB
' device. The host stand-in in stubs/ (DeviceManagement.vb, Hid.vb, FileIO.vb) makes one for each
' entry of the environment variable LANREVIO_UNITS and feeds it: Receive gets each 65-byte output
' report the program sends, ReceiveFeature and GetFeature the feature reports; the unit answers with
' its Report event and leaves and arrives again with its Reenumerate event.
'
' Spec, one entry of LANREVIO_UNITS: MODEL[:fw[:bl[:serial]]]; an empty or missing field keeps its
' default. Examples: "4.4PRO", "RENBELIX_2_2_STD", "2.4PRO:1E.12", ".404::b1.03.02:SN000000000042".
'   MODEL   2.2STD, 2.2PRO, 2.4PRO, 4.4PRO, .202 or .404 (case, a "RENBELIX" prefix, ".", "-", "_"
'           and blanks are ignored); empty gives 4.4PRO
'   fw      firmware version "AA.BB", default "1E.10". The unit reports "AA.MM.BB" with MM its model
'           code 00..05, as the program derives the model (".03." = 4.4PRO); the program takes only
'           "1E" firmware. A full "AA.MM.BB" may be given: its MM is replaced by the model's.
'   bl      bootloader version, default "b1.04.04" (the firmware file extension is .fw + its last
'           digit)
'   serial  serial number (15 characters), default "RBX" & model code & a running number
'
' What the unit keeps: a live set and a shadow set (mono, inputs, channels, name and protect flag),
' 20 user preset slots, 20 factory preset slots with their count and model, the power-on preset,
' ID, name, password and its flag, the remote-control state; the mute bits are the channels' mute
' in the live set. A set is kept as the payload bytes of each record in the layouts that
' Communication.vb writes down above FillInEQ_OnOff (EQ blocks as FillInEQ_Coe sends them). It
' starts from the factory-default store; eCMD_FactoryDefault restores it (user presets, live and
' shadow set, power-on preset; factory presets, ID, name and password stay). The levels report
' silence.
'
' Firmware update: eCMD_GotToBootloader switches to the bootloader and re-enumerates (same vendor
' and product ID, Product "RENBELIX Bootloader"). The bootloader answers GetStatus (byte 1 = 1, the
' blank flags of the flash sectors in bytes 28-31), erases sectors (eCMD_EraseFlashNr) and programs
' blocks (eCMD_ProgramACEbyFeature, then the block's feature reports). Flash is an STM32F4 flash
' (F401, 256 KB, for the 2.2STD; F405, 1 MB, for the others) at &H08000000; sector 0 holds the
' bootloader, sectors 1-2 the firmware. A packet's CRC and a block's CRC are the STM32 CRC-32
' (polynomial &H04C11DB7, start &HFFFFFFFF, no reflection, no final XOR) over little-endian words:
' for a packet the data bytes 1..n-4 of the feature report, checked against bytes n-3..n; for a
' block the flash bytes from its address, its length rounded up to whole words (erased flash reads
' &HFF), checked against the record's CRC unless its Ignore-CRC flag is set. Programming only clears
' bits, as flash does, so a block on unerased flash fails its CRC. After a block's last packet the
' unit pushes a report on its own: byte 1 = 3, byte 2 = 1 when a packet CRC failed, byte 3 = 1 when
' the block CRC failed. eCMD_MakeReset starts the firmware when sector 1 is programmed (else the
' bootloader again) and re-enumerates; firmware that comes up after an erase starts from a wiped
' store (ID 1, no name, no password) as the update dialog warns. A firmware file for the unit: an
' optional 12-byte header (the model letter, "A" for 2.2STD to "F" for .404, and 11 version
' characters), then records of address, length and block CRC (little-endian UInt32 each) and data.

Imports System.Text
Imports Cmd = LANREVIO.Communication.Commands

Public Class SimulatedUnit

    Public VendorID As UShort = &H483US
    Public ProductID As UShort = &HEE00US
    Public Manufacturer As String = "RENBELIX"
    Public Product As String
    Public SerialNumber As String

    ''' <summary>
    ''' A 65-byte input report for the program: a reply, or the status pushed after a flash block.
    ''' </summary>
    Public Event Report(report As Byte())
    ''' <summary>
    ''' The unit leaves the bus and, unless removeOnly, arrives again (bootloader, reset).
    ''' </summary>
    Public Event Reenumerate(removeOnly As Boolean)

    Private Shared ReadOnly ModelKeys As String() = {"22STD", "22PRO", "24PRO", "44PRO", "202", "404"}
    Private Shared ReadOnly ModelNames As String() = {"2.2STD", "2.2PRO", "2.4PRO", "4.4PRO", ".202", ".404"}
    Private Shared ReadOnly NrOfInputs As Integer() = {2, 2, 2, 4, 2, 4}
    Private Shared ReadOnly NrOfChannels As Integer() = {2, 2, 4, 4, 2, 4}
    Private Shared SerialCount As Integer

    ''' <summary>
    ''' The program's defaults (SeuerElemente.SetPresetToDefault): EQ corners, crossover corners.
    ''' </summary>
    Private Shared ReadOnly InEQ_Fc As Single() = {60, 250, 750, 1500, 4500, 9000, 14000}
    Private Shared ReadOnly ChEQ_Fc As Single() = {75, 500, 3000, 6000, 12000}
    Private Shared ReadOnly HP_Fc2 As Single() = {800, 20}
    Private Shared ReadOnly LP_Fc2 As Single() = {20000, 800}
    Private Shared ReadOnly HP_Fc4 As Single() = {3000, 800, 100, 20}
    Private Shared ReadOnly LP_Fc4 As Single() = {20000, 3000, 800, 100}

    ''' <summary>
    ''' Field sizes of each record kind; the unit copies a changed field to the linked lines.
    ''' </summary>
    Private Shared ReadOnly FieldSizes As New Dictionary(Of String, Integer()) From {
        {"Mono", {1}}, {"InEQ", {1}}, {"ChEQ", {1}}, {"InDelay", {1, 4}}, {"ChDelay", {1, 4}},
        {"ChFilter", {1, 1, 4, 1, 1, 4, 4, 1, 1, 1}}, {"ChLimiter", {1, 4, 4, 4, 4}},
        {"InCoe", {1, 3, 4, 4, 4}}, {"ChCoe", {1, 3, 4, 4, 4}}}
    ''' <summary>
    ''' Byte of the mute in a ChFilter record (request byte 22).
    ''' </summary>
    Private Const MuteByte As Integer = 16

    Private ReadOnly ModelCode As Integer
    Private ReadOnly NrIn As Integer
    Private ReadOnly NrCh As Integer
    Private ReadOnly FwVersion As String
    Private ReadOnly BlVersion As String

    Private InBootloader As Boolean
    Private Live As DspSet
    Private Shadow As DspSet
    Private ReadOnly UserSlot(20) As DspSet
    Private ReadOnly FactorySlot(20) As DspSet
    ''' <summary>
    ''' 255: no factory presets.
    ''' </summary>
    Private FactoryCount As Byte = 255
    Private FactoryModel As Byte
    Private PowerOnPreset As Byte
    Private PowerOnFP As Boolean
    ''' <summary>
    ''' The live set was changed since the last preset was loaded into it.
    ''' </summary>
    Private Modified As Boolean
    Private UnitID As Byte
    Private ReadOnly UnitName(15) As Byte
    Private Password As String
    Private PasswordOn As Boolean
    Private RemoteControl As Boolean
    Private RampedDown As Boolean
    Private MenuNrStatus As Byte
    Private Led As Byte
    Private MiniFloat As Single

    Private Const FlashBase As Long = &H8000000
    Private ReadOnly Flash() As Byte
    ''' <summary>
    ''' Start offset of each sector, plus the end of the flash.
    ''' </summary>
    Private ReadOnly SectorStart As New List(Of Integer)
    ''' <summary>
    ''' Bit of each sector in the blank flags (bytes 28-31 of GetStatus): set while the sector is not
    ''' blank. Sector 0 gives "10000000" as the update dialog shows the flags, sectors 1-4 lie in
    ''' characters 2-5, sectors 6-7 in characters 7-8.
    ''' </summary>
    Private Shared ReadOnly BlankBit As Integer() = {28, 12, 16, 20, 24, 8, 0, 4}
    Private FlashErased As Boolean
    Private ProgOffset As Integer
    Private ProgLength As Integer
    Private ProgDone As Integer
    Private ProgCrc As UInteger
    Private ProgIgnoreCrc As Boolean
    Private PacketError As Boolean

    ''' <summary>
    ''' A set: the payload bytes of each record, by key ("InCoe2.5" is EQ 5 of input 2).
    ''' </summary>
    Private Class DspSet
        Public ReadOnly Rec As New Dictionary(Of String, Byte())
        Public Function Clone() As DspSet
            Dim copy As New DspSet
            For Each kv In Rec
                copy.Rec(kv.Key) = CType(kv.Value.Clone(), Byte())
            Next
            Return copy
        End Function
    End Class

    Private Enum Op
        SetOnly
        Confirm
        [Get]
    End Enum

    Public Sub New(spec As String)
        Dim f() As String = (spec & ":::").Split(":"c)
        Dim model As String = f(0).ToUpperInvariant().Replace("RENBELIX", "")
        Dim fw() As String

        For Each c In {".", "-", "_", " "}
            model = model.Replace(c, "")
        Next
        ModelCode = If(model = "", 3, Array.IndexOf(ModelKeys, model))
        If ModelCode < 0 Then Throw New ArgumentException("Unknown RENBELIX model in LANREVIO_UNITS: " & f(0))
        NrIn = NrOfInputs(ModelCode)
        NrCh = NrOfChannels(ModelCode)
        fw = If(f(1) = "", "1E.10", f(1)).Split("."c)
        FwVersion = Fixed(fw(0) & "." & ModelCode.ToString("00") & "." & fw(fw.Length - 1), 8)
        BlVersion = Fixed(If(f(2) = "", "b1.04.04", f(2)), 8)
        SerialNumber = If(f(3) = "", "RBX" & ModelCode.ToString("00") & Threading.Interlocked.Increment(SerialCount).ToString("D10"), f(3))

        ' Flash: sectors of 16, 16, 16, 16, 64 KB, then 128 KB ones.
        Flash = New Byte(If(ModelCode = 0, 256, 1024) * 1024 - 1) {}
        SectorStart.Add(0)
        While SectorStart.Last() < Flash.Length
            SectorStart.Add(SectorStart.Last() + If(SectorStart.Count <= 4, 16, If(SectorStart.Count = 5, 64, 128)) * 1024)
        End While
        For i = SectorStart(3) To Flash.Length - 1
            Flash(i) = &HFF
        Next

        WipeStore(True)
        PowerUp()
    End Sub

#Region "Reports from the program"

    Public Sub Receive(report As Byte())
        Dim reply(64) As Byte
        Dim command As Cmd = CType(BitConverter.ToInt32(report, 1), Cmd)
        Dim answer As Boolean

        If InBootloader Then
            answer = Bootloader(command, report, reply)
        Else
            answer = Application(command, report, reply)
        End If
        If answer Then RaiseEvent Report(reply)
    End Sub

    Public Sub ReceiveFeature(report As Byte())
        If ProgLength > 0 Then
            ProgramPacket(report)
        ElseIf BitConverter.ToInt32(report, 1) = Cmd.e_CMD_F_MiniFloat Then
            MiniFloat = BitConverter.ToSingle(report, 5)
        End If
    End Sub

    ''' <summary>
    ''' MiniFloat echoes the value last sent; other feature requests come back as they were (the
    ''' unit computes no biquad coefficients for e_CMD_F_SendBiQuadCOEtoPC).
    ''' </summary>
    Public Function GetFeature(report As Byte()) As Byte()
        If BitConverter.ToInt32(report, 1) = Cmd.e_CMD_F_MiniFloat Then
            Array.Copy(BitConverter.GetBytes(MiniFloat), 0, report, 5, 4)
        End If
        Return report
    End Function

#End Region

#Region "Firmware"

    ''' <summary>
    ''' Fills the reply a for the request r. False: the command has no reply.
    ''' </summary>
    Private Function Application(command As Cmd, r As Byte(), a As Byte()) As Boolean
        Dim target As DspSet = If((r(5) And &H80) <> 0, Shadow, Live)
        Dim slots() As DspSet = If(r(6) <> 0, FactorySlot, UserSlot)
        Dim n As Integer

        Select Case command
            Case Cmd.eCMD_GetStatus
                Led = r(7)
                Status(a)
            Case Cmd.eCMD_GetTimeStamp
                Ascii(a, 1, FwVersion, 15)
            Case Cmd.eCMD_GetSetID
                ' Byte 5: 0 read, 1 write, 2 identify (the unit shows its ID on its display).
                Select Case r(5)
                    Case 0 : a(6) = UnitID : a(7) = &H55
                    Case 1 : UnitID = r(6)
                End Select
            Case Cmd.eCMD_GetSetName
                Select Case r(5)
                    Case 0 : Array.Copy(UnitName, 0, a, 1, 16) : a(17) = &H55
                    Case 1 : Array.Copy(r, 6, UnitName, 0, 16)
                End Select
            Case Cmd.eCMD_GetLevels
                Levels(a)
            Case Cmd.eCMD_DoMute
                ' Byte 5 = 3 toggles the mute of channel byte 6 (zero-based) in the live set.
                If r(5) = 3 AndAlso r(6) < NrCh Then
                    Live.Rec("ChFilter" & r(6) + 1)(MuteByte) = Live.Rec("ChFilter" & r(6) + 1)(MuteByte) Xor CByte(1)
                    Modified = True
                End If
                Levels(a)
            Case Cmd.eCMD_ReadJumper
                ' No jumper set: ports and jumpers read 0.
            Case Cmd.eCMD_RCon
                RemoteControl = (r(6) = 1)
                a(1) = &H55
            Case Cmd.eCMD_SetMenuNrStatus
                MenuNrStatus = r(6)
            Case Cmd.eCMD_SetPassword
                Password = Encoding.ASCII.GetString(r, 6, 4)
                PasswordOn = (r(10) <> 0)
            Case Cmd.eCMD_FactoryDefault
                WipeStore(False)
                Live = DefaultSet()
                Shadow = DefaultSet()
                Modified = False
                a(1) = 8
            Case Cmd.eCMD_ParameterChangeHandler
                ' The settings take effect as they arrive: nothing more to do.
            Case Cmd.eCMD_RampMe
                RampedDown = (r(6) = 0)
            Case Cmd.eCMD_ConfirmKeyShortPress
                Return False
            Case Cmd.eCMD_GotToBootloader
                InBootloader = True
                Product = "RENBELIX Bootloader"
                RaiseEvent Reenumerate(False)
                Return False
            Case Cmd.eCMD_MakeReset
                PowerUp()
                RaiseEvent Reenumerate(False)
                Return False

            ' Presets. Byte 5 a slot 1..20 (+128 for SetDCPreset), byte 6 1 for a factory slot.
            Case Cmd.eCMD_GetDCPreset
                n = r(5)
                If r(6) <> 0 AndAlso FactoryCount <> 255 AndAlso r(7) <> FactoryModel Then
                    a(1) = 2
                    a(3) = FactoryModel
                ElseIf n < 1 OrElse n > 20 OrElse slots(n) Is Nothing Then
                    a(1) = 1
                Else
                    Shadow = slots(n).Clone()
                End If
            Case Cmd.eCMD_GetDCPresetName
                Array.Copy(target.Rec("Name"), 0, a, 1, 11)
                a(12) = target.Rec("Protect")(0)
                a(21) = PowerOnPreset
                a(22) = CByte(If(PowerOnFP, 2, 0) Or If(Modified, 4, 0))
            Case Cmd.eCMD_SetDCPresetName
                Array.Copy(r, 6, target.Rec("Name"), 0, 11)
                target.Rec("Protect")(0) = r(17)
            Case Cmd.eCMD_SetDCPreset
                n = r(5) And &H7F
                If n >= 1 AndAlso n <= 20 Then UserSlot(n) = Shadow.Clone() Else a(1) = 4
            Case Cmd.eCMD_SetPresetName
                n = r(17) + 1
                If n <= 20 AndAlso UserSlot(n) IsNot Nothing Then
                    Array.Copy(r, 6, UserSlot(n).Rec("Name"), 0, 11)
                    UserSlot(n).Rec("Protect")(0) = 0
                End If
            Case Cmd.eCMD_SetDCPresetNr
                ' Bytes 5-7: bit n - 1 set for each slot n in use; the others are cleared.
                For n = 1 To 20
                    If (r(5 + (n - 1) \ 8) And (1 << ((n - 1) Mod 8))) = 0 Then UserSlot(n) = Nothing
                Next
            Case Cmd.eCMD_SetStartupPreset, Cmd.eCMD_JustSetStartupPreset
                n = r(5)
                If n > 20 OrElse (n > 0 AndAlso slots(n) Is Nothing AndAlso command = Cmd.eCMD_SetStartupPreset) Then
                    a(1) = 2
                Else
                    PowerOnPreset = CByte(n)
                    PowerOnFP = (r(6) <> 0)
                    If command = Cmd.eCMD_SetStartupPreset Then
                        Live = If(n = 0, DefaultSet(), slots(n).Clone())
                        Modified = False
                    End If
                End If
            Case Cmd.eCMD_EraseFlash5
                Array.Clear(FactorySlot, 0, FactorySlot.Length)
                FactoryCount = 255
                a(1) = 8
            Case Cmd.eCMD_SaveDCPresetToFlashROM
                ' Byte 6 the zero-based slot, 7 the number of factory presets, 8 their model.
                n = r(6) + 1
                If n > 20 OrElse FactorySlot(n) IsNot Nothing Then
                    a(1) = 4
                Else
                    FactorySlot(n) = Shadow.Clone()
                    FactoryCount = r(7)
                    FactoryModel = r(8)
                    a(1) = 8
                End If
            Case Else
                Return Dsp(command, r, a)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' The per-line Set, Confirm and Get commands (layouts in Communication.vb). False for the plain
    ''' Set commands, which have no reply; unknown commands get an empty reply.
    ''' </summary>
    Private Function Dsp(command As Cmd, r As Byte(), a As Byte()) As Boolean
        Dim kind As String
        Dim todo As Op
        Dim target As DspSet
        Dim line As Integer = (r(5) And 3) + 1
        Dim key As String

        Select Case command
            Case Cmd.eCMD_SetDCMono, Cmd.eCMD_SetDCInDelay, Cmd.eCMD_SetDCChDelay, Cmd.eCMD_SetDCFilter,
                 Cmd.eCMD_SetDCLimiter, Cmd.eCMD_SetDCNewEQ_OnOff, Cmd.eCMD_SetDCNewEQ_Coe
                todo = Op.SetOnly
            Case Cmd.eCMD_SetDCMonoConfirm, Cmd.eCMD_SetDCInDelayConfirm, Cmd.eCMD_SetDCChDelayConfirm,
                 Cmd.eCMD_SetDCFilterConfirm, Cmd.eCMD_SetDCInputRoutingConfirm, Cmd.eCMD_SyncFc,
                 Cmd.eCMD_SetDCLimiterConfirm, Cmd.eCMD_SetDCNewEQ_OnOffConfirm, Cmd.eCMD_SetDCNewEQ_SingleCoeConfirm
                todo = Op.Confirm
            Case Cmd.eCMD_GetDCMono, Cmd.eCMD_GetDCInDelay, Cmd.eCMD_GetDCChDelay, Cmd.eCMD_GetDCFilter,
                 Cmd.eCMD_GetDCLimiter, Cmd.eCMD_GetDCNewEQ_OnOff, Cmd.eCMD_GetDCNewEQ_Coe
                todo = Op.Get
            Case Else
                Return True
        End Select
        Select Case command
            Case Cmd.eCMD_SetDCMono, Cmd.eCMD_SetDCMonoConfirm, Cmd.eCMD_GetDCMono
                kind = "Mono"
            Case Cmd.eCMD_SetDCInDelay, Cmd.eCMD_SetDCInDelayConfirm, Cmd.eCMD_GetDCInDelay
                kind = "InDelay"
            Case Cmd.eCMD_SetDCChDelay, Cmd.eCMD_SetDCChDelayConfirm, Cmd.eCMD_GetDCChDelay
                kind = "ChDelay"
            Case Cmd.eCMD_SetDCLimiter, Cmd.eCMD_SetDCLimiterConfirm, Cmd.eCMD_GetDCLimiter
                kind = "ChLimiter"
            Case Cmd.eCMD_SetDCNewEQ_OnOff, Cmd.eCMD_SetDCNewEQ_OnOffConfirm, Cmd.eCMD_GetDCNewEQ_OnOff
                kind = If(r(7) = Communication.eLineType.eInput, "InEQ", "ChEQ")
            Case Cmd.eCMD_SetDCNewEQ_Coe, Cmd.eCMD_SetDCNewEQ_SingleCoeConfirm, Cmd.eCMD_GetDCNewEQ_Coe
                kind = If(r(7) = Communication.eLineType.eInput, "InCoe", "ChCoe")
            Case Else
                kind = "ChFilter"
        End Select
        ' The Confirm commands address the live set; there bit 7 of byte 5 is DoNotShowValues.
        target = If(todo = Op.Confirm OrElse (r(5) And &H80) = 0, Live, Shadow)

        If kind.EndsWith("Coe") Then
            ' Byte 8 the number of EQs, byte 9 the first (zero-based); 16-byte blocks from byte 10,
            ' reply blocks from byte 1.
            For t As Integer = 0 To Math.Min(CInt(r(8)), 3) - 1
                key = kind & line & "." & (r(9) + 1 + t)
                If Not target.Rec.ContainsKey(key) Then Exit For
                Store(todo, target, kind, line, key, r, 10 + 16 * t)
                Array.Copy(target.Rec(key), 0, a, 1 + 16 * t, 16)
            Next
        Else
            key = If(kind = "Mono", kind, kind & line)
            Store(todo, target, kind, line, key, r, 6)
            Array.Copy(target.Rec(key), 0, a, 1, target.Rec(key).Length)
            ' SyncFc: byte 25 the linked channel, 26 its filter (6 low pass, 7 high pass), 27-30 its Fc.
            If command = Cmd.eCMD_SyncFc AndAlso r(25) >= 1 AndAlso r(25) <= 4 AndAlso (r(26) = 6 OrElse r(26) = 7) Then
                Array.Copy(r, 27, Live.Rec("ChFilter" & r(25)), If(r(26) = 7, 2, 8), 4)
            End If
        End If
        Return todo <> Op.SetOnly
    End Function

    ''' <summary>
    ''' Takes a record from request byte from on. A Confirm also gives every line linked with the
    ''' edited one (byte 62, bit n - 1 for line n) the fields that changed, as Sync2 does on screen; an
    ''' EQ band switched on or to another type takes the whole block.
    ''' </summary>
    Private Sub Store(todo As Op, target As DspSet, kind As String, line As Integer, key As String, r As Byte(), from As Integer)
        Dim rec As Byte() = target.Rec(key)
        Dim old As Byte() = CType(rec.Clone(), Byte())
        Dim links As Integer = r(62) And &HF
        Dim other As Byte()
        Dim pos As Integer

        If todo = Op.Get Then Return
        Array.Copy(r, from, rec, 0, rec.Length)
        If kind.EndsWith("Coe") Then Array.Clear(rec, 1, 3)
        If target Is Live Then Modified = True
        If todo <> Op.Confirm OrElse kind = "Mono" OrElse (links And (1 << (line - 1))) = 0 Then Return

        For m As Integer = 1 To 4
            If m <> line AndAlso (links And (1 << (m - 1))) <> 0 Then
                other = Live.Rec(key.Replace(kind & line, kind & m))
                If kind.EndsWith("Coe") AndAlso rec(0) <> old(0) AndAlso rec(0) <> 0 Then
                    Array.Copy(rec, other, rec.Length)
                Else
                    pos = 0
                    For Each size In FieldSizes(kind)
                        For k As Integer = pos To pos + size - 1
                            If rec(k) <> old(k) Then
                                Array.Copy(rec, pos, other, pos, size)
                                Exit For
                            End If
                        Next
                        pos += size
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' GetStatus: byte 1 who answers (1 bootloader, 2 firmware), 6-13 bootloader version, 15-22
    ''' firmware version, 24-27 device and revision ID of the chip, 28-31 blank flags; the bootloader
    ''' adds the serial number (38-52), the firmware the EEPROM error (51-54, none), the password
    ''' (55-58), its flag (59) and the numbers of channels and inputs (64).
    ''' </summary>
    Private Sub Status(a As Byte())
        Dim blank As UInteger

        a(1) = CByte(If(InBootloader, 1, 2))
        Ascii(a, 6, BlVersion, 8)
        ' STM32F401 (&H423, revision A) in the 2.2STD, STM32F405 (&H413, revision Z) in the others.
        Array.Copy(BitConverter.GetBytes(CUShort(If(ModelCode = 0, &H423, &H413))), 0, a, 24, 2)
        Array.Copy(BitConverter.GetBytes(CUShort(If(ModelCode = 0, &H1000, &H1001))), 0, a, 26, 2)
        For s As Integer = 0 To Math.Min(SectorStart.Count - 2, BlankBit.Length - 1)
            If Not IsBlank(SectorStart(s), SectorStart(s + 1)) Then blank = blank Or (1UI << BlankBit(s))
        Next
        Array.Copy(BitConverter.GetBytes(blank), 0, a, 28, 4)
        If InBootloader Then
            Ascii(a, 38, SerialNumber, 15)
        Else
            Ascii(a, 15, FwVersion, 8)
            Ascii(a, 55, Password, 4)
            a(59) = Convert.ToByte(PasswordOn)
            a(64) = CByte((NrCh - 1) + (NrIn - 1) * 4)
        End If
    End Sub

    ''' <summary>
    ''' GetLevels, silence: peaks (1-16) and drop-down values (17-32) 0, limiter gains (33-48) 1, no
    ''' clip (54-61). The .202 and .404 have digital volume (53 = 1), at 0 dB (49-52 = 37). Byte 62
    ''' the number of factory presets (255 none), byte 63 the mute bits of the channels.
    ''' </summary>
    Private Sub Levels(a As Byte())
        For c As Integer = 0 To 3
            Array.Copy(BitConverter.GetBytes(1.0F), 0, a, 33 + 4 * c, 4)
        Next
        If ModelCode >= 4 Then
            a(53) = 1
            For c As Integer = 0 To 3
                a(49 + c) = 37
            Next
        End If
        a(62) = FactoryCount
        For c As Integer = 1 To NrCh
            If Live.Rec("ChFilter" & c)(MuteByte) <> 0 Then a(63) = a(63) Or CByte(1 << (c - 1))
        Next
    End Sub

    ''' <summary>
    ''' Power-up: the power-on preset (or the default set) becomes the live set.
    ''' </summary>
    Private Sub PowerUp()
        Dim slots() As DspSet = If(PowerOnFP, FactorySlot, UserSlot)
        Live = If(PowerOnPreset >= 1 AndAlso slots(PowerOnPreset) IsNot Nothing, slots(PowerOnPreset).Clone(), DefaultSet())
        Shadow = DefaultSet()
        Modified = False
        RemoteControl = False
        RampedDown = False
        Product = "RENBELIX" & ModelNames(ModelCode)
    End Sub

    ''' <summary>
    ''' Clears the user presets and the power-on preset; withAccess also ID, name and password.
    ''' </summary>
    Private Sub WipeStore(withAccess As Boolean)
        Array.Clear(UserSlot, 0, UserSlot.Length)
        PowerOnPreset = 0
        PowerOnFP = False
        If withAccess Then
            UnitID = 1
            Ascii(UnitName, 0, "", 16)
            Password = "0000"
            PasswordOn = False
        End If
    End Sub

    ''' <summary>
    ''' The factory-default set in the layouts of Communication.vb: EQs and crossovers off at the
    ''' program's default corners, Q 1, 0 dB, no mute, delays off, limiter off (0 dB, 5 ms, 20 ms),
    ''' channel n fed from input n (routing as a zero-based input, as the program's default routing).
    ''' </summary>
    Private Function DefaultSet() As DspSet
        Dim s As New DspSet
        Dim hp As Single()
        Dim lp As Single()

        s.Rec("Mono") = {0}
        s.Rec("Name") = Encoding.ASCII.GetBytes(Space(11))
        s.Rec("Protect") = {0}
        For n As Integer = 1 To 4
            hp = If(NrCh = 2 AndAlso n <= 2, HP_Fc2, HP_Fc4)
            lp = If(NrCh = 2 AndAlso n <= 2, LP_Fc2, LP_Fc4)
            s.Rec("InEQ" & n) = {0}
            For b As Integer = 1 To 7
                s.Rec("InCoe" & n & "." & b) = Fields(0, 0, 0, 0, InEQ_Fc(b - 1), 1.0F, 0.0F)
            Next
            s.Rec("InDelay" & n) = Fields(0, 0.0F)
            s.Rec("ChFilter" & n) = Fields(0, 2, hp(n - 1), 0, 2, lp(n - 1), 0.0F, 0, 0, (n - 1) Mod NrIn)
            s.Rec("ChEQ" & n) = {0}
            For b As Integer = 1 To 5
                s.Rec("ChCoe" & n & "." & b) = Fields(0, 0, 0, 0, ChEQ_Fc(b - 1), 1.0F, 0.0F)
            Next
            s.Rec("ChDelay" & n) = Fields(0, 0.0F)
            s.Rec("ChLimiter" & n) = Fields(0, 0.0F, 5.0F, 20.0F, 0.0F)
        Next
        Return s
    End Function

#End Region

#Region "Bootloader"

    Private Function Bootloader(command As Cmd, r As Byte(), a As Byte()) As Boolean
        Dim address As Long
        Dim length As Long

        Select Case command
            Case Cmd.eCMD_GetStatus
                Status(a)
            Case Cmd.eCMD_EraseFlashNr
                ' Bytes 6 and 7: first and last sector. Reply byte 5 = 1 (the bootloader answers), 6 = 1 done.
                a(1) = 2
                a(5) = 1
                If r(6) >= 1 AndAlso r(6) <= r(7) AndAlso r(7) < SectorStart.Count - 1 Then
                    For i = SectorStart(r(6)) To SectorStart(r(7) + 1) - 1
                        Flash(i) = &HFF
                    Next
                    FlashErased = True
                    a(6) = 1
                End If
            Case Cmd.eCMD_ProgramACEbyFeature
                ' Bytes 6-9 address, 10-13 length, 14-17 block CRC, 20 Ignore CRC (18 AutoCorrection
                ' and 19 Known Erased Blocks are taken and not needed). Reply byte 1 = 1: accepted.
                address = BitConverter.ToUInt32(r, 6) - FlashBase
                length = BitConverter.ToUInt32(r, 10) And &H1FFFFFFF
                If length > 0 AndAlso address >= SectorStart(1) AndAlso address + length <= Flash.Length Then
                    ProgOffset = CInt(address)
                    ProgLength = CInt(length)
                    ProgDone = 0
                    ProgCrc = BitConverter.ToUInt32(r, 14)
                    ProgIgnoreCrc = (r(20) <> 0)
                    PacketError = False
                    a(1) = 1
                End If
            Case Cmd.eCMD_MakeReset
                If Not IsBlank(SectorStart(1), SectorStart(1) + 4) Then
                    InBootloader = False
                    If FlashErased Then WipeStore(True)
                    FlashErased = False
                    PowerUp()
                End If
                RaiseEvent Reenumerate(False)
                Return False
            Case Cmd.eCMD_GotToBootloader
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' One feature report of the block being programmed: data in bytes 1..n-4, packet CRC in n-3..n.
    ''' </summary>
    Private Sub ProgramPacket(report As Byte())
        Dim dataLength As Integer = report.Length - 5
        Dim take As Integer = Math.Min(dataLength, ProgLength - ProgDone)
        Dim status(64) As Byte

        If PacketCrc(report, 1, dataLength) = BitConverter.ToUInt32(report, dataLength + 1) Then
            For k As Integer = 0 To take - 1
                Flash(ProgOffset + ProgDone + k) = Flash(ProgOffset + ProgDone + k) And report(1 + k)
            Next
        Else
            PacketError = True
        End If
        ProgDone += take
        If ProgDone < ProgLength Then Return

        status(1) = 3
        status(2) = Convert.ToByte(PacketError)
        status(3) = Convert.ToByte(Not ProgIgnoreCrc AndAlso PacketCrc(Flash, ProgOffset, ProgLength) <> ProgCrc)
        ProgLength = 0
        RaiseEvent Report(status)
    End Sub

    ''' <summary>
    ''' STM32 CRC-32 over count bytes from start as little-endian words; the last word is filled up
    ''' with &HFF (erased flash).
    ''' </summary>
    Private Shared Function PacketCrc(data As Byte(), start As Integer, count As Integer) As UInteger
        Dim crc As UInteger = &HFFFFFFFFUI
        Dim word As UInteger

        For i As Integer = start To start + count - 1 Step 4
            word = 0
            For k As Integer = 3 To 0 Step -1
                word = (word << 8) Or If(i + k < start + count, data(i + k), CByte(&HFF))
            Next
            crc = crc Xor word
            For bit As Integer = 1 To 32
                crc = If((crc And &H80000000UI) <> 0, (crc << 1) Xor &H4C11DB7UI, crc << 1)
            Next
        Next
        Return crc
    End Function

    Private Function IsBlank(fromOffset As Integer, toOffset As Integer) As Boolean
        For i As Integer = fromOffset To toOffset - 1
            If Flash(i) <> &HFF Then Return False
        Next
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Writes text as count ASCII bytes from pos on, cut or filled up with blanks.
    ''' </summary>
    Private Shared Sub Ascii(buffer As Byte(), pos As Integer, text As String, count As Integer)
        Encoding.ASCII.GetBytes(Fixed(text, count), 0, count, buffer, pos)
    End Sub

    Private Shared Function Fixed(text As String, count As Integer) As String
        Return text.PadRight(count).Substring(0, count)
    End Function

    ''' <summary>
    ''' A record from its fields: a Single gives its four BitConverter bytes, anything else one byte.
    ''' </summary>
    Private Shared Function Fields(ParamArray values() As Object) As Byte()
        Dim bytes As New List(Of Byte)
        For Each v In values
            If TypeOf v Is Single Then bytes.AddRange(BitConverter.GetBytes(CSng(v))) Else bytes.Add(CByte(v))
        Next
        Return bytes.ToArray()
    End Function

End Class
