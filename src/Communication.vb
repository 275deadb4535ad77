Partial Module Communication
   ''' <summary>
   ''' Filter-pair link code chosen by SetFxLink. Handle_FcLink sets it to eABCDnothing when no Fc
   ''' link applies. Sync2 sends a LinkFc request instead of a plain Filter request only while this
   ''' value is above zero.
   ''' </summary>
   Public G_FxLink As Byte
   ''' <summary>
   ''' Index of preset 1's item in the Project and the RENBELIX menu, less one.
   ''' </summary>
   Public Const C_Project_Preset1To20_MenuOffset As Integer = 12
   ''' <summary>
   ''' With these offsets preset n sits at menu index offset + n, so preset 3 is item 15 in the
   ''' Project menu and item 22 in the device menu.
   ''' </summary>
   Public Const C_RENBELIX_Preset1To20_MenuOffset As Integer = 19


   ''' <summary>
   ''' Counts the slots that Load_Preset found stored (reply byte 1 = 0). There is one increment per
   ''' slot, so a full pass over slots 1-20 leaves it at 20 or less.
   ''' </summary>
   Public G_NrOfPresetsOnRENBELIX As Byte
   ''' <summary>
   ''' Kind of value the last Sync2 copy changed: Type, Fc, Q or Gain. Order, on/off, delay and
   ''' limiter edits leave it at its earlier value.
   ''' </summary>
   Public G_FilterParameterType As eFPT

   ''' <summary>
   ''' Line type written to request byte 7 of the EQ commands, telling the device whether the CoeSet
   ''' block belongs to an input or to a channel.
   ''' </summary>
   Public Enum eLineType As Byte
      eInput
      eChannel
   End Enum

   ''' <summary>
   ''' Active tab. Sync and Sync2 use it to choose between GlobalInNr and GlobalChNr, between the
   ''' input and channel link bits, and between the input and channel arrays.
   ''' </summary>
   Public Enum eTabType As Long
      Input = 0
      Channel = 1
   End Enum

   ''' <summary>
   ''' Direction argument of ReadOrWriteAllInputsAndChannels.
   ''' </summary>
   Public Enum eUSB As Byte
      eReadAllInputsAndChannels = 0
      eWriteAllInputsAndChannels = 1
   End Enum

   ''' <summary>
   ''' Sent as request byte 6 of GetDCPreset to choose the user or the factory slot table, so these
   ''' numeric values are what goes on the wire.
   ''' </summary>
   Public Enum PresetType As Byte
      UserPreset = 0
      FactoryPreset = 1
   End Enum

   Public Enum eParam As Byte
      eParamNothing = 0
      eParamFilterHPType = 1
      eParamFilterTPType = 2
      eParamFilterHPOrder = 3
      eParamFilterTPOrder = 4
      eParamFilterHPFc = 5
      eParamFilterTPFc = 6
   End Enum

   ''' <summary>
   ''' Command codes passed to HID_Send_Command and HID_Send_Command_and_Receive_with_Timeout. The
   ''' values are not in numeric order, and two names carry the same value, so mapping a code back
   ''' to a member name may give either one.
   ''' </summary>
   Public Enum Commands As Integer
      eCMD_GetStatus = -1253068841
      eCMD_EraseFlashNr = 1951559176
      eCMD_ProgramACE = -1707106324
      eCMD_ReadMemory = -482792056
      eCMD_GotToBootloader = 1183046506
      eCMD_MakeReset = -1724666366
      eCMD_GetDCFilter = 1297684233
      eCMD_GetDCPEQ = 1297684234
      eCMD_SetDCFilter = 1297684235
      eCMD_SetDCPEQ = 1297684236
      eCMD_GetDCPresetName = 1297684237
      eCMD_SetDCPresetName = 1297684238
      eCMD_SetDCFilterConfirm = 1297684239
      eCMD_SetDCPEQConfirm = 1297684240
      eCMD_GetDCPreset = 1297684241
      eCMD_SetDCPreset = 1297684242
      eCMD_SetDCPresetNr = 1297684243
      eCMD_ParameterChangeHandler = 1297684244
      eCMD_SetDCInputRoutingConfirm = 1297684245
      eCMD_SetStartupPreset = 1297684246
      eCMD_GetDCChDelay = 1297684247
      eCMD_SetDCChDelay = 1297684248
      eCMD_SetDCChDelayConfirm = 1297684249
      eCMD_GetDCLimiter = 1297684250
      eCMD_SetDCLimiter = 1297684251
      eCMD_SetDCLimiterConfirm = 1297684252
      eCMD_FactoryDefault = 1297684254
      eCMD_ConfirmKeyShortPress = 1297684255
      eCMD_SetPassword = 1297684256
      eCMD_GetLevels = 1297684257
      eCMD_RampMe = 1297684258
      eCMD_GetDCInputPEQ = 1297684259
      eCMD_SetDCInputPEQ = 1297684260
      eCMD_SetDCInputPEQConfirm = 1297684261
      eCMD_GetDCInDelay = 1297684262
      eCMD_SetDCInDelay = 1297684263
      eCMD_SetDCInDelayConfirm = 1297684264
      eCMD_SyncFc = 1297684265
      eCMD_SaveDCPresetToFlashROM = 1297684266
      eCMD_EraseFlash5 = 1297684267
      eCMD_GetDCNewEQ_OnOff = 1297684268
      eCMD_SetDCNewEQ_OnOff = 1297684269
      eCMD_GetDCNewEQ_Coe = 1297684284
      eCMD_SetDCNewEQ_Coe = 1297684285
      eCMD_SetDCNewEQ_OnOffConfirm = 1297684270
      eCMD_SetDCNewEQ_SingleCoeConfirm = 1297684287
      eCMD_GetTimeStamp = 1297684288
      eCMD_SetPresetName = 1297684289
      eCMD_JustSetStartupPreset = 1297684290
      eCMD_GetDCMono = 1297684291
      eCMD_SetDCMono = 1297684292
      eCMD_SetDCMonoConfirm = 1297684293
      eCMD_RCon = 1297684294
      ''' <summary>
      ''' Same value as eCMD_GotToBootloader, so either name sends the same code.
      ''' </summary>
      eCMD_GotoBootloader = 1183046506
      eCMD_ProgramACEbyFeature = -1707106323
      eCMD_GetSetID = 1297684295
      eCMD_GetSetName = 1297684296
      eCMD_SetMenuNrStatus = 1297684297
      eCMD_ReadJumper = 1297684304
      eCMD_DoMute = 1297684305
      e_CMD_F_SendBiQuadCOEtoPC = 2055586536
      e_CMD_F_ChangeScaling = 2100179379
      e_CMD_F_MiniFloat = 1937966445
      e_CMD_F_Change_Amplitude = 1996570850
   End Enum

   ''' <summary>
   ''' While True, the three Send*Async routines queue nothing, so controls filled during a load do
   ''' not echo their values back to the device. ReadOrWriteAllInputsAndChannels sets it False once
   ''' its transfer ends, whatever the result.
   ''' </summary>
   Public DoNotExecuteControlsDuringLoad As Boolean

   ''' <summary>
   ''' Sync copies this into GlobalInputOrChannel_Shadow on every call. Sync2 branches on that copy,
   ''' not on this live value.
   ''' </summary>
   Public GlobalInputOrChannel As eTabType = 0
   Public GlobalInputOrChannel_Shadow As eTabType = 0
   ''' <summary>
   ''' Selected input, 1-based. Sync ignores edits for any other input, and Sync2 copies from this
   ''' input to the linked ones. Another input takes part only when its own bit and this input's
   ''' bit, 1 &lt;&lt; (GlobalInNr - 1), are both set in the link bits.
   ''' </summary>
   Public GlobalInNr As Long = 1
   ''' <summary>
   ''' Selected channel, 1-based. It plays the same role as GlobalInNr for channels, and
   ''' Handle_FcLink also treats it as the edited channel.
   ''' </summary>
   Public GlobalChNr As Long = 1
   ''' <summary>
   ''' CoeSet slot being edited. Sync2 copies only this slot, and the EQ sends carry only this slot
   ''' (Anzahl 1, Start GlobalIndex). The timer pass packs it into bits 4-6 of byte 5, so it must
   ''' stay at 7 or below to fit.
   ''' </summary>
   Public GlobalIndex As Byte = 1
   Public GlobalInNr_LinkFc As Long
   ''' <summary>
   ''' Partner channel and filter for a shared crossover Fc, set by Handle_FcLink. Both are 0 when
   ''' the link button is off or the edited filter is neither 6 nor 7. The partner channel may lie
   ''' outside 1..NrOfAvailableChannels, and FillSyncFC checks that before sending.
   ''' </summary>
   Public GlobalChNr_LinkFx As Long
   Public GlobalFiNr_LinkFx As Long
   Public GlobalParameter As GP
   ''' <summary>
   ''' Link state that Sync captures at each accepted edit. The channel backups, not the live
   ''' values, decide which channels Sync2 updates and what goes into byte 62 of a channel send.
   ''' </summary>
   Public GlobalChLinkNr_Backup As eChLinkNr
   Public GlobalChLinkBits_Backup As eChLinkBit
   Public GlobalInLinkNr_Backup As eChLinkNr
   Public GlobalInLinkBits_Backup As eChLinkBit

   Public GlobalChLinkNr As eChLinkNr = eChLinkNr.eChLinkNrNothing
   Public GlobalChLinkBits As eChLinkBit = eChLinkBit.eChLinkBit____
   Public GlobalInLinkNr As eChLinkNr = eChLinkNr.eChLinkNrNothing
   Public GlobalInLinkBits As eChLinkBit = eChLinkBit.eChLinkBit____


   ''' <summary>
   ''' Remote control state. While False, the send pass drops the request without sending anything,
   ''' and Handle_Password in Verify_if_RC_on mode returns True without asking.
   ''' </summary>
   Public G_RemoteControlOn_F As Boolean
   ''' <summary>
   ''' True while a send pass runs. The Send*Async routines spin on it with Application.DoEvents
   ''' before they touch GlobalSendType or the queues, so a running pass never sees those change.
   ''' </summary>
   Public G_SendRequest_ongoing_F As Boolean
   ''' <summary>
   ''' Set by each Send*Async call. It is cleared at the start of the next pass that finds a master
   ''' (USBNr &gt;= 0).
   ''' </summary>
   Public G_SendRequest As Boolean

   ''' <summary>
   ''' Element of the last accepted edit. Sync2 takes a shadow copy at its start and works from that
   ''' copy.
   ''' </summary>
   Public GlobalSource As Element
   ''' <summary>
   ''' One send type covers the whole pass. If two Send*Async calls land before a pass, the later
   ''' type applies to every line queued by both.
   ''' </summary>
   Private GlobalSendType As eSendType
   Private GlobalSourceShadow As Element
   ''' <summary>
   ''' Per-channel queue, indexed 1-4 (slot 0 unused). A value of 0 means nothing is queued, 1 means
   ''' DoNotShowValues False, and 2 means DoNotShowValues True. The pass clears a slot just before
   ''' it sends that line.
   ''' </summary>
   Private SendChNr() As Byte = New Byte(4) {}
   ''' <summary>
   ''' Same encoding as SendChNr, for inputs.
   ''' </summary>
   Private SendInNr() As Byte = New Byte(4) {}

   ''' <summary>
   ''' Index of byte 5, the line selector byte of every per-line request.
   ''' </summary>
   Private Const OutOffSet As Integer = 5

   ''' <summary>
   ''' Sync2 resets it for every parameter it processes and sets it for Fc, Q, gain, mute and phase
   ''' edits. The pass puts the value current at that moment into bit 2 of byte 5.
   ''' </summary>
   Public SoftUpdate_F As Boolean
   Public Timer1_Send_ongoing_F As Boolean
   ''' <summary>
   ''' Stops a second bulk transfer from starting while one runs. Once set, it is cleared on every
   ''' exit.
   ''' </summary>
   Public ReadOrWriteAllInputsAndChannels_F As Boolean

   ''' <summary>
   ''' Parameter that Sync2 is processing. The pass sends it in byte 63, adding 128 when the line
   ''' sent is not the selected one.
   ''' </summary>
   Public GlobalParameterShadow As GP
   Public GlobalFc As GP
   Public GlobalGain As GP
   ''' <summary>
   ''' Pending edits, one bit per GP value (bit n = GP n). Sync ORs in 1 &lt;&lt; GlobalP, and Sync2
   ''' clears each bit as it handles it. GP.eMAX is 26, so bits 0-25 are in use. For example, a Q
   ''' edit (GP.eParamEQQ = 9) sets &amp;H200.
   ''' </summary>
   Public GlobalParameterSyncFlags As UInt32

   ''' <summary>
   ''' Modes of Handle_Password.
   ''' </summary>
   Public Enum ePassword
      Verify
      Change
      Verify_if_RC_on
   End Enum

   ''' <summary>
   ''' Each member is its own power of two, from 1 to 131072, so several can be ORed into one error
   ''' mask.
   ''' </summary>
   Public Enum eErrorNr As ULong
      eError_EE_Init_EETest = 1
      eError_Load_Preset = 2
      eError_Save_Preset = 4
      eError_Load_DC = 8
      eError_Save_DC = 16
      eError_Load_Password = 32
      eError_Save_Password = 64
      eError_EE_Erase_Factory_Default = 128
      xeError_EE_Init = 256
      eError_Verify_Presets = 512
      eError_Verify_P_empty = 1024
      eError_EE_Init_Format = 2048
      eError_EE_Init_OtherError = 4096
      eError_Save_SS = 8192
      eError_Load_SS = 16384
      eError_Load_ID = 32768
      eError_Save_ID = 65536
      eError_Preset_Menu = 131072
   End Enum

#Region "Undo / Redo Variables"
   ''' <summary>
   ''' Undo position for the next Sync2. Sync sets eNext when the edit target changed and eSame when
   ''' it repeats. Sync2 records an undo step whenever the value is above zero.
   ''' </summary>
   Public G_Make_Undo As Undo.eUndoPosition
#End Region

   ''' <summary>
   ''' Records one control edit for Sync2 and sends nothing itself. An edit is accepted only when
   ''' InOrChNr is the selected input or channel of the active tab. Edits for other lines are
   ''' ignored entirely, including their flag bit.
   ''' </summary>
   Public Sub Sync(ByVal GlobalS As Element, ByVal InOrChNr As Long, ByVal GlobalP As GP)
      ' The tab is copied even when the edit is then ignored.
      GlobalInputOrChannel_Shadow = GlobalInputOrChannel
      Select Case GlobalInputOrChannel
         Case eTabType.Input
            If InOrChNr = GlobalInNr Then
               GlobalSource = GlobalS
               ' Example: GlobalP = GP.eParamEQGaindB (7) ORs in 1 << 7 = &H80.
               GlobalParameterSyncFlags = GlobalParameterSyncFlags Or (1 << GlobalP)
               GlobalInLinkNr_Backup = GlobalInLinkNr
               GlobalInLinkBits_Backup = GlobalInLinkBits
               ' While the graph's mouse button is held, neither G_Make_Undo nor the undo markers
               ' change. Every Sync2 during a drag therefore reuses the position chosen before the
               ' drag.
               If Not Main.UC_Graph1.G_Mouse_Button_Pressed Then
                  ' A new undo step (eNext) starts only when the tab, element, parameter or line
                  ' differs from the last one recorded. Repeated edits of one parameter on one
                  ' line, such as stepping a single Fc, give eSame.
                  If GlobalInputOrChannel <> Undo.undo_GInOrCh Or GlobalS <> Undo.Undo_GlobalS Or GlobalP <> Undo.Undo_GlobalP Or InOrChNr <> Undo.Undo_InOrChNr Then
                     G_Make_Undo = Undo.eUndoPosition.eNext
                     Undo.Undo_GlobalS = GlobalS
                     Undo.Undo_GlobalP = GlobalP
                     Undo.Undo_InOrChNr = InOrChNr
                     Undo.undo_GInOrCh = GlobalInputOrChannel
                  Else
                     G_Make_Undo = Undo.eUndoPosition.eSame
                  End If
               End If
            End If
         Case eTabType.Channel
            ' Channel edits for a channel that is not selected are ignored, just as input edits
            ' are.
            If InOrChNr = GlobalChNr Then
               GlobalSource = GlobalS
               GlobalParameterSyncFlags = GlobalParameterSyncFlags Or (1 << GlobalP)
               GlobalChLinkNr_Backup = GlobalChLinkNr
               GlobalChLinkBits_Backup = GlobalChLinkBits
               If Not Main.UC_Graph1.G_Mouse_Button_Pressed Then
                  If GlobalInputOrChannel <> Undo.undo_GInOrCh Or GlobalS <> Undo.Undo_GlobalS Or GlobalP <> Undo.Undo_GlobalP Or InOrChNr <> Undo.Undo_InOrChNr Then
                     G_Make_Undo = Undo.eUndoPosition.eNext
                     Undo.Undo_GlobalS = GlobalS
                     Undo.Undo_GlobalP = GlobalP
                     Undo.Undo_InOrChNr = InOrChNr
                     Undo.undo_GInOrCh = GlobalInputOrChannel
                  Else
                     G_Make_Undo = Undo.eUndoPosition.eSame
                  End If
               End If
            End If
      End Select
   End Sub

   ''' <summary>
   ''' Flags a channel mute edit without checking InOrChNr or the undo state, and marks every
   ''' channel as linked in the backups. Sync2's channel branch therefore takes in all four line
   ''' indices. Only 2 or 4 available channels set a link number; any other count keeps the previous
   ''' backup number.
   ''' </summary>
   Public Sub ForceSyncChannelMute(ByVal GlobalS As Element, ByVal InOrChNr As Long, ByVal GlobalP As GP)
      GlobalInputOrChannel_Shadow = eTabType.Channel
      Select Case NrOfAvailableChannels
         Case 2
            GlobalChLinkNr_Backup = eChLinkNr.eChLinkNrAtoB
         Case 4
            GlobalChLinkNr_Backup = eChLinkNr.eChLinkNrAtoD
      End Select
      ' Backup link bits of &HF mark channels A-D as linked.
      GlobalChLinkBits_Backup = eChLinkBit.eChLinkBitDCBA
      GlobalSource = GlobalS
      GlobalParameterSyncFlags = GlobalParameterSyncFlags Or (1 << GlobalP)
   End Sub

   Enum eXOverParam
      eXOverType
      eXOverOrder1
      eXOverOrder2
      eXOverHi
      eXOverMid
      eXOverLo
      eXOverAHCL
      eXOverBHDL
   End Enum

   Enum eInLinkNr As Byte
      eInLinkNr1to4
      eInLinkNr1to2
      eInLinkNr3to4
      eInLinkNrNothing
   End Enum

   ''' <summary>
   ''' Bit n-1 stands for input n. The combined members are unions, for example eInLinkBit__21 =
   ''' &amp;H3 links inputs 1 and 2.
   ''' </summary>
   Enum eInLinkBit As Byte
      eInLinkBit___1 = &H1                                  'AC,BD,AD,BC,A,B,C,D
      eInLinkBit__2_ = &H2
      eInLinkBit_3__ = &H4
      eInLinkBit4___ = &H8
      eInLinkBit4321 = &HF
      eInLinkBit__21 = &H3
      eInLinkBit43__ = &HC
      eInLinkBit____ = &H0
   End Enum

   Enum eChLinkNr As Byte
      eChLinkNrAtoD
      eChLinkNrAtoB
      eChLinkNrCtoD
      eChLinkNrNothing
   End Enum

   ''' <summary>
   ''' Bit 0 is channel A (1) up to bit 3 for D (4). In byte 62 these bits form the low nibble and
   ''' eChLinkNr the high nibble, so eChLinkNrAtoB (1) with eChLinkBit__BA (3) gives &amp;H13.
   ''' </summary>
   Enum eChLinkBit As Byte
      eChLinkBit___A = &H1                                  'AC,BD,AD,BC,AB,CD,A,B,C,D
      eChLinkBit__B_ = &H2
      eChLinkBit_C__ = &H4
      eChLinkBitD___ = &H8
      eChLinkBitDCBA = &HF
      eChLinkBit__BA = &H3
      eChLinkBitDC__ = &HC
      eChLinkBit____ = &H0
   End Enum

   ''' <summary>
   ''' Link codes stored in G_FxLink. Five of them equal the BitField sums that
   ''' GetXOverNr_And_SetFxLink matches (&amp;H6, &amp;H18, &amp;H60, &amp;H12, &amp;H48), and
   ''' eABCDnothing is the no-link value.
   ''' </summary>
   Enum FxLink_te
      eABCDnothing = &H0
      eAHBHCLDL = &H5A        '5A = 2h6+Ch4+Ch2+8h0(1011010)
      eAHBL = &H6
      eAHBLCHDL = &H66
      eBHCLDL = &H58
      eCHDL = &H60
      eBHCL = &H18
      eAHCL = &H12
      eBHDL = &H48
   End Enum

   ''' <summary>
   ''' Control group an edit came from. Sync2 branches on it to choose what to copy and which send
   ''' type to queue.
   ''' </summary>
   Public Enum Element As Byte
      _Zero
      xFilter
      HPF
      LPF
      EQ
      ChannelGain
      Input_Routing
      ChannelPhase
      ChannelMute
      Delay
      Limiter
      Mono
   End Enum

   ''' <summary>
   ''' Edited parameter. Its value is both the bit position in GlobalParameterSyncFlags and the
   ''' byte-63 code of a send, and eMAX bounds Sync2's loop.
   ''' </summary>
   Enum GP As Byte                                          'GlobalParameter
      _eNothing = &H0
      eParamFilterTypeHP
      eParamFilterTypeTP
      eParamFilterOrderHP
      eParamFilterOrderTP
      eParamFilterFcHP
      eParamFilterFcTP
      eParamEQGaindB
      eParamEQGaindBNotch
      eParamEQQ
      eParamEQOnOff
      eParamEQType
      eParamEQFC
      eParamLimiterOnOff
      eParamLimiterThreshold
      eParamLimiterAttack
      eParamLimiterRelease
      eParamLimiterFc
      eParamDelayOnOff
      eParamDelay
      eParamChMuteOnOff
      eParamChInput
      eParamChGaindB
      eParamChPhase
      eParamIn12MonoOnOff
      eParamIn34MonoOnOff
      eMAX
   End Enum

   Enum GPSyncFlags As Byte                                 'D/C Parameter
      eHiLo = &H1        '000 0001   Byte1 Position 0      'Hi Lo   0 = Hi, 1 = LO
      eType = &H2        '000 0010   Byte1 Position 1      'Type    00= DISABLE, 01=Butterworth, 10=Bessel, 11 = Linkwitz
      eType2 = &H4       '000 0100   Byte1 Position 2
      eOrder = &H8       '000 1000   Byte1 Position 3      'Order   0 = 24, 1 = 48 dB/Oktave
      eOrder2 = &H10     '001 0000   Byte1 Position 4
      ePhase = &H11      '001 0001   Byte1 Position 0,4
      eFc = &H12         '001 0010   Byte1 Position 1,4
      eFc2 = &H14        '001 0100   Byte1 Position 2,4
      eGaindB = &H18     '001 1000   Byte1 Position 3,4
      eGaindBNotch = &H20      '010 0000   Byte2 Position 0
      eMuteOnOff = &H21  '010 0001   Byte2 Position 0,5
      eEQBypass = &H24   '010 0100   Byte2 Position 2,5
      eThreshold = &H28        '010 1000   Byte2 Position 3,5
      eAttack = &H30     '011 0000   Byte2 Position 4,5
      eRelease = &H31    '011 0001   Byte2 Position 0,4,5
      eLookAhead = &H32        '011 0010   Byte2 Position 1,4,5
      eLimiterFc = &H34        '011 0100   Byte2 Position 2,4,5
      eDelay = &H38      '011 1000   Byte 2 Position 3,4,5
      eLimiterOnOff = &H40     '100 0000   Byte3 Position
   End Enum

   ''' <summary>
   ''' Kinds stored in G_FilterParameterType.
   ''' </summary>
   Enum eFPT As Integer
      MeNothing
      Fc
      Gain
      Q
      Type
   End Enum

   ''' <summary>
   ''' Pair found by Handle_FcLink2; both are 0 when no link is allowed.
   ''' </summary>
   Public G_LinkFxChNrA As Byte
   Public G_LinkFxChNrB As Byte

   ''' <summary>
   ''' Sets G_FxLink from a pair request and Preset(0).WizardType. Requests 6 and 7 ignore the
   ''' wizard type. Requests 0 and 1, and any wizard type not listed under a request, leave G_FxLink
   ''' as it was.
   ''' </summary>
   Private Sub SetFxLink(ByVal WhatIsRequested As Byte)
      Select Case WhatIsRequested
         Case 0
         Case 1
         Case 2
            Select Case Preset(0).WizardType
               Case 2
                  G_FxLink = FxLink_te.eAHBLCHDL
               Case 3
                  G_FxLink = &H5E
               Case 4
                  G_FxLink = &H7E
               Case 5
                  G_FxLink = FxLink_te.eAHBHCLDL
            End Select
         Case 3
            Select Case Preset(0).WizardType
               Case 2
                  G_FxLink = FxLink_te.eAHBLCHDL
               Case 3
                  G_FxLink = FxLink_te.eAHBL
               Case 4
                  G_FxLink = FxLink_te.eAHBL
               Case 5
                  G_FxLink = FxLink_te.eAHBHCLDL
               Case 0
                  G_FxLink = FxLink_te.eAHBL
            End Select
         Case 4
            Select Case Preset(0).WizardType
               Case 3
                  G_FxLink = FxLink_te.eBHCLDL
               Case 4
                  G_FxLink = FxLink_te.eBHCL
               Case 0
                  G_FxLink = FxLink_te.eBHCL
            End Select
         Case 5
            Select Case Preset(0).WizardType
               Case 4
                  G_FxLink = FxLink_te.eCHDL
               Case 0
                  G_FxLink = FxLink_te.eCHDL
            End Select
         ' Requests 6 and 7 come from the sums &H12 and &H48, whose two fields are two channels
         ' apart (1 with 3, 2 with 4).
         Case 6
            G_FxLink = FxLink_te.eAHCL
         Case 7
            G_FxLink = FxLink_te.eBHDL
      End Select
   End Sub

   ''' <summary>
   ''' Encodes the edited channel and its Fc partner as two-bit fields in one byte, with channel n
   ''' at bits 2(n-1) and 2(n-1)+1, and maps the sum to a SetFxLink request. It expects
   ''' GlobalChNr_LinkFx to be a valid channel, which Handle_FcLink checks before calling. Example:
   ''' channel 2 with partner channel 3 on filter 6 gives 2 &lt;&lt; 2 = 8 plus 1 &lt;&lt; 4 = 16,
   ''' so &amp;H18 and request 4.
   ''' </summary>
   Sub GetXOverNr_And_SetFxLink()
      Dim BitField_FcA As Byte
      Dim BitField_FcB As Byte
      ' The side on filter 7 gets value 2 and the side on filter 6 gets value 1. So when the
      ' partner is on filter 6 the edited channel takes 2, and otherwise it takes 1.
      If GlobalFiNr_LinkFx = 6 Then
         BitField_FcA = 2
         BitField_FcB = 1
      Else
         BitField_FcA = 1
         BitField_FcB = 2
      End If

      ' And &H7 keeps the shift count in 0-7, and for channels 1-4 it is 0, 2, 4 or 6. Example:
      ' channel 1 with partner channel 2 on filter 6 gives 2 << 0 = 2 plus 1 << 2 = 4, so &H6 and
      ' SetFxLink(3). Channel 2 on filter 6 with partner 1 also gives 1 << 2 + 2 << 0 = &H6.
      Dim BitField_FcAB As Byte = BitField_FcA << (CInt((GlobalChNr - 1) * 2) And &H7)
      Dim BitField As Byte = BitField_FcAB + (BitField_FcB << (CInt((GlobalChNr_LinkFx - 1) * 2) And &H7))

      ' Only these five sums select a request; any other sum leaves G_FxLink unchanged.
      Select Case BitField
         Case &H6
            SetFxLink(3)
         Case &H18
            SetFxLink(4)
         Case &H60
            SetFxLink(5)
         Case &H12
            SetFxLink(6)
         Case &H48
            SetFxLink(7)
      End Select


   End Sub

#Region "LinkFx" 'link Fx, FiNr A to B ,C to D
   ''' <summary>
   ''' Finds the partner for filter 6 (the channel below) or filter 7 (the channel above). It keeps
   ''' the pair in G_LinkFxChNrA/B only if state is False, the partner exists and the routing rule
   ''' below holds; in every other case, including other filter numbers, both end as 0. Unlike
   ''' Handle_FcLink it copies no Fc and sets no G_FxLink, and on success it clears
   ''' GlobalFiNr_LinkFx.
   ''' </summary>
   Public Sub Handle_FcLink2(ByVal ChNr As Byte, ByVal FiNr As Byte, ByVal state As Boolean)
      Dim MayLink As Boolean

      G_LinkFxChNrA = 0
      G_LinkFxChNrB = 0

      'First Check if we can link
      If FiNr = 6 Then                 'if filter Fc A-C or b-D 
         G_LinkFxChNrA = ChNr          'Accept Filter Fc 
         G_LinkFxChNrB = ChNr - 1      'Set B to A-1  
      ElseIf FiNr = 7 Then
         G_LinkFxChNrA = ChNr          'Accept Filter Fc 
         G_LinkFxChNrB = ChNr + 1      'Set B to A + 1  
      End If

      ' With any other FiNr, B stays 0 and fails this test, so both values end as 0.
      If state = False And G_LinkFxChNrB >= 1 And G_LinkFxChNrB <= NrOfAvailableChannels Then
         ' Channels with different routings may still link when they form a mono input pair. That
         ' means one on eInRouting_0001 and the other on eInRouting_0010 with Mono12 on, or
         ' eInRouting_0100 and eInRouting_1000 with Mono34 on, in either order. Example: A on
         ' 0001, B on 0010 and Mono12 True gives MayLink True.
         MayLink = (IIf((Preset(0).Channel(G_LinkFxChNrA).Input_Routing = eInput_Routing.eInRouting_0001) And (Preset(0).Channel(G_LinkFxChNrB).Input_Routing = eInput_Routing.eInRouting_0010) And Preset(0).Mono12 = True, True, False) Or
                    IIf((Preset(0).Channel(G_LinkFxChNrB).Input_Routing = eInput_Routing.eInRouting_0001) And (Preset(0).Channel(G_LinkFxChNrA).Input_Routing = eInput_Routing.eInRouting_0010) And Preset(0).Mono12 = True, True, False) Or
                        IIf((Preset(0).Channel(G_LinkFxChNrA).Input_Routing = eInput_Routing.eInRouting_0100) And (Preset(0).Channel(G_LinkFxChNrB).Input_Routing = eInput_Routing.eInRouting_1000) And Preset(0).Mono34 = True, True, False) Or
                            IIf((Preset(0).Channel(G_LinkFxChNrB).Input_Routing = eInput_Routing.eInRouting_0100) And (Preset(0).Channel(G_LinkFxChNrA).Input_Routing = eInput_Routing.eInRouting_1000) And Preset(0).Mono34 = True, True, False))
         ' Equal routings link without the mono condition.
         If Preset(0).Channel(G_LinkFxChNrA).Input_Routing = Preset(0).Channel(G_LinkFxChNrB).Input_Routing Or MayLink = True Then
            ' On success only GlobalFiNr_LinkFx is reset, and the pair stays in G_LinkFxChNrA/B.
            GlobalFiNr_LinkFx = 0
         Else
            'if filter Fc A-C or b-D, but routing is different, do not link.
            G_LinkFxChNrA = 0
            G_LinkFxChNrB = 0
         End If
      Else
         G_LinkFxChNrA = 0
         G_LinkFxChNrB = 0
      End If

   End Sub

   ''' <summary>
   ''' Replaces any Fc outside 20-20000 with 20, including values above the range (25000 becomes
   ''' 20), and shows a message box each time. The receive paths and Handle_FcLink both pass their
   ''' values through it.
   ''' </summary>
   Public Sub Check_if_Fc_is_within_limits(ByRef fc As Decimal)
      If fc < 20 Or fc > 20000 Then
         MsgBox("Fc error, corrected")
         fc = 20
      End If
   End Sub

   ''' <summary>
   ''' Filter number last picked in the chart; Handle_FcLink acts only on 6 or 7.
   ''' </summary>
   Public ChartVar_FilterNrLast As Long
   ''' <summary>
   ''' Sync2 calls this for each included channel after an HP or LP Fc edit. It clears the partner,
   ''' then, with the link button checked, takes the neighbouring channel: filter 6 pairs with the
   ''' channel below on filter 7, and filter 7 with the channel above on filter 6. When state is
   ''' True, the partner exists and the routings allow it, it sets G_FxLink and copies the edited Fc
   ''' to the partner's CoeSet and screen array. Otherwise G_FxLink becomes eABCDnothing.
   ''' </summary>
   Public Sub Handle_FcLink(ByVal state As Boolean)
      Dim MayLink As Boolean
      ' Reset first, so a partner left over from an earlier edit is never used.
      GlobalChNr_LinkFx = 0
      GlobalFiNr_LinkFx = 0
      If Main.UC_Overview1.B_LinkFx.Checked = True Then
         'First Check if we can link
         If ChartVar_FilterNrLast = 6 Then                 'if filter Fc A-C or b-D 
            ' Example: GlobalChNr 3 on filter 6 gives partner channel 2 on filter 7. GlobalChNr 1
            ' gives 0, which fails the range test below.
            GlobalChNr_LinkFx = GlobalChNr - 1      'Set B to A-1  
            GlobalFiNr_LinkFx = 7
         ElseIf ChartVar_FilterNrLast = 7 Then
            GlobalChNr_LinkFx = GlobalChNr + 1      'Set B to A + 1  
            GlobalFiNr_LinkFx = 6
         End If

         ' The partner test runs only when state is True, and Sync2 always passes True.
         If (state = True) And (GlobalChNr_LinkFx >= 1) And (GlobalChNr_LinkFx <= NrOfAvailableChannels) Then
            MayLink = (IIf((Preset(0).Channel(GlobalChNr_LinkFx).Input_Routing = eInput_Routing.eInRouting_0001) And (Preset(0).Channel(GlobalChNr).Input_Routing = eInput_Routing.eInRouting_0010) And Preset(0).Mono12 = True, True, False) Or
                        IIf((Preset(0).Channel(GlobalChNr).Input_Routing = eInput_Routing.eInRouting_0001) And (Preset(0).Channel(GlobalChNr_LinkFx).Input_Routing = eInput_Routing.eInRouting_0010) And Preset(0).Mono12 = True, True, False) Or
                            IIf((Preset(0).Channel(GlobalChNr_LinkFx).Input_Routing = eInput_Routing.eInRouting_0100) And (Preset(0).Channel(GlobalChNr).Input_Routing = eInput_Routing.eInRouting_1000) And Preset(0).Mono34 = True, True, False) Or
                                IIf((Preset(0).Channel(GlobalChNr).Input_Routing = eInput_Routing.eInRouting_0100) And (Preset(0).Channel(GlobalChNr_LinkFx).Input_Routing = eInput_Routing.eInRouting_1000) And Preset(0).Mono34 = True, True, False))
            If (Preset(0).Channel(GlobalChNr_LinkFx).Input_Routing = Preset(0).Channel(GlobalChNr).Input_Routing) Or (MayLink = True) Then
               ' G_FxLink is computed before the Fc copy. If the wizard type matches no case in
               ' SetFxLink, it keeps its previous value.
               GetXOverNr_And_SetFxLink()
               ' The partner's screen value is written with SetPoperty_DoNotRaiseEvent set. The
               ' saved value is then restored rather than forced False, so a caller that had it
               ' set keeps it.
               Dim SetPoperty_DoNotRaiseEvent_saver As Boolean = SetPoperty_DoNotRaiseEvent
               SetPoperty_DoNotRaiseEvent = True
               ' The edited Fc is clamped first, so the partner never receives an out-of-range
               ' value.
               Check_if_Fc_is_within_limits(Preset(0).Channel(GlobalChNr).CoeSet(GlobalIndex).Fc)
               ' The source is the edited slot CoeSet(GlobalIndex), and the target is the
               ' partner's filter slot, which can have a different index.
               Preset(0).Channel(GlobalChNr_LinkFx).CoeSet(GlobalFiNr_LinkFx).Fc = Preset(0).Channel(GlobalChNr).CoeSet(GlobalIndex).Fc
               ArrayFilterEQ(GlobalChNr_LinkFx).A_FilterAndEQ(GlobalFiNr_LinkFx).FcValue = Preset(0).Channel(GlobalChNr).CoeSet(GlobalIndex).Fc
               SetPoperty_DoNotRaiseEvent = SetPoperty_DoNotRaiseEvent_saver
            Else
               'if filter Fc A-C or b-D, but routing is different, do not link.
               G_FxLink = FxLink_te.eABCDnothing
            End If
         Else
            ' Also reached when the edited filter is neither 6 nor 7, because the partner then
            ' stays 0.
            G_FxLink = FxLink_te.eABCDnothing
         End If
      Else
         G_FxLink = FxLink_te.eABCDnothing
      End If
   End Sub
#End Region

   ''' <summary>
   ''' Handles every pending bit of GlobalParameterSyncFlags. For each bit it copies the selected
   ''' line's value from the screen arrays into the included lines' arrays and Preset(0), queues a
   ''' send and redraws. After the loop it refreshes the chart and overview once, records undo,
   ''' checks mute after mute edits and raises the graph event. With no pending bits it does
   ''' nothing, not even undo.
   ''' </summary>
   Public Sub Sync2()
      If GlobalParameterSyncFlags <> 0 Then
         Set_CurrentSetupModified_F()
         ' All pending bits are treated as coming from one element, the one the last Sync
         ' recorded.
         GlobalSourceShadow = GlobalSource
         ' The per-line Draw* calls below run with DoNotSendCourvesToChart set. The chart is
         ' redrawn once after the loop, and only if DoRefreshGraph became True in the meantime.
         DoRefreshGraph = False
         DoNotSendCourvesToChart = True
         ' The loop runs t = 0 to 25, lowest bit first, so several pending parameters are handled
         ' in GP order.
         For t As Integer = 0 To GP.eMAX - 1
            If (GlobalParameterSyncFlags And (1 << t)) <> 0 Then
               GlobalParameterShadow = t
               ' The bit is cleared before its work, so it is handled once even if a later step
               ' fails.
               GlobalParameterSyncFlags = GlobalParameterSyncFlags And Not (1 << t)
               ' Mono edits go into Preset(0) from the overview checkboxes and queue one Mono
               ' send; no per-line loop runs.
               If GlobalSourceShadow = Element.Mono Then
                  Select Case GlobalParameterShadow
                     Case GP.eParamIn12MonoOnOff
                        Preset(0).Mono12 = Main.UC_Overview1.CB_Mono12.Checked
                     Case GP.eParamIn34MonoOnOff
                        Preset(0).Mono34 = Main.UC_Overview1.CB_Mono34.Checked
                  End Select
                  SendMonoAsync(eSendType.Mono, False)
               Else
                  Dim si As Integer
                  ' Reset for each parameter. The value left by the last parameter processed is
                  ' the one the pass packs into byte 5.
                  SoftUpdate_F = False
                  Select Case GlobalInputOrChannel_Shadow
                     Case eTabType.Input
                        For si = 1 To 4
                           ' An input takes part if it is the selected one, or if its bit and the
                           ' selected input's bit are both set in GlobalInLinkBits. Example: bits
                           ' &H3 with GlobalInNr 1 include inputs 1 and 2, while input 3 (bit &H4)
                           ' is skipped. The selected input copies onto itself, which changes
                           ' nothing.
                           If si = GlobalInNr Or (((GlobalInLinkBits And &HFF) And (1 << (si - 1))) <> 0 And ((GlobalInLinkBits And &HFF) And (1 << (GlobalInNr - 1))) <> 0) Then
                              Select Case GlobalSourceShadow
                                 Case Element.EQ
                                    Select Case GlobalParameterShadow
                                       Case GP.eParamFilterTypeHP, GP.eParamFilterTypeTP, GP.eParamEQType
                                          G_FilterParameterType = eFPT.Type
                                          ArrayInputEQ(si).A_InputEQ(GlobalIndex).EQOnOffChecked = ArrayInputEQ(GlobalInNr).A_InputEQ(GlobalIndex).EQOnOffChecked
                                          Preset(0).Input(si).CoeSet(GlobalIndex).OnOff = ArrayInputEQ(si).A_InputEQ(GlobalIndex).EQOnOffChecked
                                          ArrayInputEQ(si).A_InputEQ(GlobalIndex).FilterTypeIndex = ArrayInputEQ(GlobalInNr).A_InputEQ(GlobalIndex).FilterTypeIndex
                                          Preset(0).Input(si).CoeSet(GlobalIndex).FilterTypeIndex = ArrayInputEQ(si).A_InputEQ(GlobalIndex).FilterTypeIndex
                                          ' Type is not copied. It is recomputed from the copied
                                          ' combo index, using the target line's own C_Style and
                                          ' on/off.
                                          Preset(0).Input(si).CoeSet(GlobalIndex).Type = File.ConvertComboToType(ArrayInputEQ(si).A_InputEQ(GlobalIndex).FilterTypeIndex, Preset(0).Input(si).CoeSet(GlobalIndex).C_Style, Preset(0).Input(si).CoeSet(GlobalIndex).OnOff)
                                          Preset(0).Input(si).CoeSet(GlobalIndex).Slope = ArrayInputEQ(si).A_InputEQ(GlobalIndex).FilterSlopeIndex
                                          ' When the EQ type changes with the EQ on, Fc, gain and
                                          ' Q are copied too, with property events suppressed. The
                                          ' flag is then set False, not restored.
                                          If GlobalParameterShadow = GP.eParamEQType And Preset(0).Input(si).CoeSet(GlobalIndex).OnOff = True Then
                                             'If Filter Type to Bell, then get FC and Gain from GUI
                                             SetPoperty_DoNotRaiseEvent = True
                                             ' The selected line's screen value is the source for
                                             ' every included line, so the linked lines end equal
                                             ' to it.
                                             ArrayInputEQ(si).A_InputEQ(GlobalIndex).FcValue = ArrayInputEQ(GlobalInNr).A_InputEQ(GlobalIndex).FcValue
                                             Preset(0).Input(si).CoeSet(GlobalIndex).Fc = ArrayInputEQ(si).A_InputEQ(GlobalIndex).FcValue
                                             ArrayInputEQ(si).A_InputEQ(GlobalIndex).GainValue = ArrayInputEQ(GlobalInNr).A_InputEQ(GlobalIndex).GainValue
                                             Preset(0).Input(si).CoeSet(GlobalIndex).Gain = ArrayInputEQ(si).A_InputEQ(GlobalIndex).GainValue
                                             ArrayInputEQ(si).A_InputEQ(GlobalIndex).QValue = ArrayInputEQ(GlobalInNr).A_InputEQ(GlobalIndex).QValue
                                             Preset(0).Input(si).CoeSet(GlobalIndex).Q = ArrayInputEQ(si).A_InputEQ(GlobalIndex).QValue
                                             SetPoperty_DoNotRaiseEvent = False
                                          End If
                                       Case GP.eParamFilterFcHP, GP.eParamFilterFcTP, GP.eParamEQFC
                                          G_FilterParameterType = eFPT.Fc
                                          ArrayInputEQ(si).A_InputEQ(GlobalIndex).FcValue = ArrayInputEQ(GlobalInNr).A_InputEQ(GlobalIndex).FcValue
                                          Preset(0).Input(si).CoeSet(GlobalIndex).Fc = ArrayInputEQ(si).A_InputEQ(GlobalIndex).FcValue
                                          ' Fc, Q and gain edits mark the send as a soft update
                                          ' (bit 2 of byte 5).
                                          SoftUpdate_F = True
                                       Case GP.eParamFilterOrderHP, GP.eParamFilterOrderTP
                                          ArrayInputEQ(si).A_InputEQ(GlobalIndex).FilterSlopeIndex = ArrayInputEQ(GlobalInNr).A_InputEQ(GlobalIndex).FilterSlopeIndex
                                          Preset(0).Input(si).CoeSet(GlobalIndex).Slope = ArrayInputEQ(si).A_InputEQ(GlobalIndex).FilterSlopeIndex
                                       Case GP.eParamEQQ
                                          G_FilterParameterType = eFPT.Q
                                          ArrayInputEQ(si).A_InputEQ(GlobalIndex).QValue = ArrayInputEQ(GlobalInNr).A_InputEQ(GlobalIndex).QValue
                                          Preset(0).Input(si).CoeSet(GlobalIndex).Q = ArrayInputEQ(si).A_InputEQ(GlobalIndex).QValue
                                          SoftUpdate_F = True
                                       Case GP.eParamEQOnOff
                                          ' EQ on/off is the line-wide AllEQOnOff, not a per-slot
                                          ' value.
                                          ArrayInputEQ(si).EQOnOffChecked = ArrayInputEQ(GlobalInNr).EQOnOffChecked
                                          Preset(0).Input(si).AllEQOnOff = ArrayInputEQ(GlobalInNr).EQOnOffChecked
                                       Case GP.eParamEQGaindB
                                          G_FilterParameterType = eFPT.Gain
                                          ArrayInputEQ(si).A_InputEQ(GlobalIndex).GainValue = ArrayInputEQ(GlobalInNr).A_InputEQ(GlobalIndex).GainValue
                                          Preset(0).Input(si).CoeSet(GlobalIndex).Gain = ArrayInputEQ(si).A_InputEQ(GlobalIndex).GainValue
                                          SoftUpdate_F = True
                                    End Select
                                    Select Case GlobalSourceShadow
                                       Case Element.EQ
                                          Select Case GlobalParameterShadow
                                             Case GP.eParamEQOnOff
                                                ' EQ on/off queues only the on/off request and
                                                ' redraws with slot 0. For a linked input that is
                                                ' not the selected one, the queue call does nothing,
                                                ' but its curves are still redrawn here.
                                                SendOneInputAsync(si, eSendType.Input_SingleEQOnOffAndType, False)
                                                DrawInputCourves(si, 0)
                                             Case Else
                                                ' Input_AllEQ sends a single slot, because the pass
                                                ' calls FillInEQ_Coe with Anzahl 1 and Start
                                                ' GlobalIndex.
                                                SendOneInputAsync(si, eSendType.Input_AllEQ, False)
                                                DrawInputCourves(si, GlobalIndex)
                                          End Select
                                          ' Redraws each channel for which
                                          ' Is_Channel_Input_included_in_GlobalInNr(Ch, si) holds,
                                          ' passing 255 as the slot, and then the sum curve.
                                          For Ch As Integer = 1 To 4
                                             If Is_Channel_Input_included_in_GlobalInNr(Ch, si) Then
                                                DrawChannelCourves(Ch, 255)
                                             End If
                                          Next
                                          DrawSumCourves()
                                    End Select
                                 ' Delay on/off and delay time queue different send types, but the
                                 ' pass fills both with FillInDelay and sends the same command.
                                 Case Element.Delay
                                    Select Case GlobalParameterShadow
                                       Case GP.eParamDelayOnOff
                                          ArrayInputDelay(si).DelayOnOffChecked = ArrayInputDelay(GlobalInNr).DelayOnOffChecked
                                          Preset(0).Input(si).Delay.OnOff = ArrayInputDelay(GlobalInNr).DelayOnOffChecked
                                          SendOneInputAsync(si, eSendType.DelayBypass, False)
                                       Case GP.eParamDelay
                                          ArrayInputDelay(si).msValue = ArrayInputDelay(GlobalInNr).msValue
                                          Preset(0).Input(si).Delay.ms = ArrayInputDelay(GlobalInNr).msValue
                                          SendOneInputAsync(si, eSendType.Delay, False)
                                    End Select
                              End Select
                           End If
                        Next
                     Case eTabType.Channel
                        For si = 1 To 4
                           ' Channels use the backup link bits captured by Sync. Example:
                           ' ForceSyncChannelMute stores eChLinkBitDCBA (&HF), so with GlobalChNr
                           ' 2 all four indices pass.
                           If si = GlobalChNr Or (((GlobalChLinkBits_Backup And &HFF) And (1 << (si - 1))) <> 0 And ((GlobalChLinkBits_Backup And &HFF) And (1 << (GlobalChNr - 1))) <> 0) Then
                              Select Case GlobalSourceShadow
                                 ' HP, LP and EQ edits share one copy block. GP.eParamChMuteOnOff
                                 ' here copies the slot's on/off checkbox, not the channel mute.
                                 Case Element.HPF, Element.LPF, Element.EQ
                                    Select Case GlobalParameterShadow
                                       Case GP.eParamChMuteOnOff
                                          ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).EQOnOffChecked = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(GlobalIndex).EQOnOffChecked
                                          Preset(0).Channel(si).CoeSet(GlobalIndex).OnOff = ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).EQOnOffChecked
                                          SoftUpdate_F = True
                                       Case GP.eParamFilterTypeHP, GP.eParamFilterTypeTP, GP.eParamEQType
                                          G_FilterParameterType = eFPT.Type
                                          ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).EQOnOffChecked = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(GlobalIndex).EQOnOffChecked
                                          Preset(0).Channel(si).CoeSet(GlobalIndex).OnOff = ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).EQOnOffChecked
                                          ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).FilterTypeIndex = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(GlobalIndex).FilterTypeIndex
                                          Preset(0).Channel(si).CoeSet(GlobalIndex).FilterTypeIndex = ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).FilterTypeIndex
                                          Preset(0).Channel(si).CoeSet(GlobalIndex).Type = File.ConvertComboToType(ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).FilterTypeIndex, Preset(0).Channel(si).CoeSet(GlobalIndex).C_Style, Preset(0).Channel(si).CoeSet(GlobalIndex).OnOff)
                                          Preset(0).Channel(si).CoeSet(GlobalIndex).Slope = ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).FilterSlopeIndex
                                          If GlobalParameterShadow = GP.eParamEQType And Preset(0).Channel(si).CoeSet(GlobalIndex).OnOff = True Then
                                             'If Filter Type to Bell, then get FC and Gain from GUI
                                             SetPoperty_DoNotRaiseEvent = True
                                             ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).FcValue = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(GlobalIndex).FcValue
                                             Preset(0).Channel(si).CoeSet(GlobalIndex).Fc = ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).FcValue
                                             ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).GainValue = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(GlobalIndex).GainValue
                                             Preset(0).Channel(si).CoeSet(GlobalIndex).Gain = ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).GainValue
                                             ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).QValue = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(GlobalIndex).QValue
                                             Preset(0).Channel(si).CoeSet(GlobalIndex).Q = ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).QValue
                                             SetPoperty_DoNotRaiseEvent = False
                                          End If
                                       Case GP.eParamFilterFcHP, GP.eParamFilterFcTP, GP.eParamEQFC
                                          G_FilterParameterType = eFPT.Fc
                                          ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).FcValue = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(GlobalIndex).FcValue
                                          Preset(0).Channel(si).CoeSet(GlobalIndex).Fc = ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).FcValue
                                          SoftUpdate_F = True
                                       Case GP.eParamFilterOrderHP, GP.eParamFilterOrderTP
                                          ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).FilterSlopeIndex = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(GlobalIndex).FilterSlopeIndex
                                          Preset(0).Channel(si).CoeSet(GlobalIndex).Slope = ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).FilterSlopeIndex
                                       Case GP.eParamEQQ
                                          G_FilterParameterType = eFPT.Q
                                          ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).QValue = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(GlobalIndex).QValue
                                          Preset(0).Channel(si).CoeSet(GlobalIndex).Q = ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).QValue
                                          SoftUpdate_F = True
                                       Case GP.eParamEQOnOff
                                          ArrayFilterEQ(si).EQOnOffChecked = ArrayFilterEQ(GlobalChNr).EQOnOffChecked
                                          Preset(0).Channel(si).AllEQOnOff = ArrayFilterEQ(GlobalChNr).EQOnOffChecked
                                       Case GP.eParamEQGaindB
                                          G_FilterParameterType = eFPT.Gain
                                          ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).GainValue = ArrayFilterEQ(GlobalChNr).A_FilterAndEQ(GlobalIndex).GainValue
                                          Preset(0).Channel(si).CoeSet(GlobalIndex).Gain = ArrayFilterEQ(si).A_FilterAndEQ(GlobalIndex).GainValue
                                          SoftUpdate_F = True
                                    End Select
                                    Select Case GlobalSourceShadow
                                       Case Element.HPF, Element.LPF
                                          Select Case GlobalParameterShadow
                                             Case GP.eParamFilterFcHP, GP.eParamFilterFcTP
                                                ' Runs once per included channel, but Handle_FcLink
                                                ' works on GlobalChNr, so every call finds the same
                                                ' partner. With a link code (G_FxLink > 0) the
                                                ' LinkFc send also carries the partner's Fc through
                                                ' FillSyncFC; without one, a plain filter send goes
                                                ' out.
                                                Handle_FcLink(True)
                                                If G_FxLink > 0 Then
                                                   SendOneChannelAsync(si, eSendType.LinkFc, False)
                                                   DrawChannelCourves(si, GlobalIndex)
                                                Else
                                                   SendOneChannelAsync(si, eSendType.Filter, False)
                                                   DrawChannelCourves(si, GlobalIndex)
                                                End If
                                             Case Else
                                                SendOneChannelAsync(si, eSendType.Filter, False)
                                                DrawChannelCourves(si, GlobalIndex)
                                          End Select
                                       Case Element.EQ
                                          Select Case GlobalParameterShadow
                                             Case GP.eParamEQOnOff
                                                SendOneChannelAsync(si, eSendType.Channel_SingleEQOnOffAndType, False)
                                                DrawChannelCourves(si, 0)
                                             Case Else
                                                SendOneChannelAsync(si, eSendType.Channel_AllEQ, False)
                                                DrawChannelCourves(si, GlobalIndex)
                                          End Select
                                    End Select
                                 ' The preset gain is the screen value divided by 10, so GainValue
                                 ' -35 stores -3.5, which FillChFilter sends as a Single. The Y2
                                 ' scaling follows the selected channel's gain, whichever si is
                                 ' being processed.
                                 Case Element.ChannelGain
                                    G_FilterParameterType = eFPT.Gain
                                    ArrayChannel(si).GainValue = ArrayChannel(GlobalChNr).GainValue
                                    Preset(0).Channel(si).Gain = ArrayChannel(si).GainValue / 10
                                    SoftUpdate_F = True
                                    SendOneChannelAsync(si, eSendType.Filter, False)
                                    Main.UC_Graph1.Change_Y2_Scaling(Preset(0).Channel(GlobalChNr).Gain)
                                    DrawChannelCourves(si, 0)
                                 Case Element.ChannelMute
                                    '****** Mute *************************************************************************************************************
                                    ArrayChannel(si).MuteValue = ArrayChannel(GlobalChNr).MuteValue
                                    Preset(0).Channel(si).Mute = ArrayChannel(si).MuteValue
                                    SoftUpdate_F = True
                                    SendOneChannelAsync(si, eSendType.Filter, False)
                                    DrawChannelCourves(si, 0)
                                 Case Element.ChannelPhase
                                    '****** Phase ************************************************************************************************************
                                    ArrayChannel(si).PhaseValue = ArrayChannel(GlobalChNr).PhaseValue
                                    Preset(0).Channel(si).Phase = ArrayChannel(si).PhaseValue
                                    SoftUpdate_F = True
                                    SendOneChannelAsync(si, eSendType.Filter, False)
                                    DrawChannelCourves(si, 0)
                                 ' Routing edits queue the Input_Routing type, which the pass
                                 ' fills with FillChFilter. The sum-channels checkbox text is
                                 ' refreshed afterwards.
                                 Case Element.Input_Routing
                                    ArrayChannel(si).RoutingValue = ArrayChannel(GlobalChNr).RoutingValue
                                    Preset(0).Channel(si).Input_Routing = ArrayChannel(si).RoutingValue
                                    SendOneChannelAsync(si, eSendType.Input_Routing, False)
                                    DrawChannelCourves(si, 0)
                                    Main.Set_CB_Sum_Channels_text()
                                 Case Element.Delay
                                    Select Case GlobalParameterShadow
                                       Case GP.eParamDelayOnOff
                                          ArrayChannelDelay(si).DelayOnOffChecked = ArrayChannelDelay(GlobalChNr).DelayOnOffChecked
                                          Preset(0).Channel(si).Delay.OnOff = ArrayChannelDelay(GlobalChNr).DelayOnOffChecked
                                          SendOneChannelAsync(si, eSendType.DelayBypass, False)
                                       Case GP.eParamDelay
                                          ArrayChannelDelay(si).msValue = ArrayChannelDelay(GlobalChNr).msValue
                                          Preset(0).Channel(si).Delay.ms = ArrayChannelDelay(GlobalChNr).msValue
                                          SendOneChannelAsync(si, eSendType.Delay, False)
                                    End Select
                                 ' Whichever limiter parameter changed, one Limiter send carries
                                 ' all five fields.
                                 Case Element.Limiter
                                    Select Case GlobalParameterShadow
                                       Case GP.eParamLimiterOnOff
                                          ArrayLimiter(si).LimiterOnOffChecked = ArrayLimiter(GlobalChNr).LimiterOnOffChecked
                                          Preset(0).Channel(si).Limiter.OnOff = ArrayLimiter(GlobalChNr).LimiterOnOffChecked
                                       Case GP.eParamLimiterThreshold
                                          ArrayLimiter(si).Threshold_dB = ArrayLimiter(GlobalChNr).Threshold_dB
                                          Preset(0).Channel(si).Limiter.Threshold_dB = ArrayLimiter(GlobalChNr).Threshold_dB
                                       Case GP.eParamLimiterAttack
                                          ArrayLimiter(si).Attack_ms = ArrayLimiter(GlobalChNr).Attack_ms
                                          Preset(0).Channel(si).Limiter.AttackTime_ms = ArrayLimiter(GlobalChNr).Attack_ms
                                       Case GP.eParamLimiterRelease
                                          ArrayLimiter(si).Release_ms = ArrayLimiter(GlobalChNr).Release_ms
                                          Preset(0).Channel(si).Limiter.ReleaseTime_ms = ArrayLimiter(GlobalChNr).Release_ms
                                       Case GP.eParamLimiterFc
                                          ArrayLimiter(si).LimitFc_Hz = ArrayLimiter(GlobalChNr).LimitFc_Hz
                                          Preset(0).Channel(si).Limiter.Fc = ArrayLimiter(GlobalChNr).LimitFc_Hz
                                    End Select
                                    ' Sent after the copy for every limiter parameter, including
                                    ' any that is not listed.
                                    SendOneChannelAsync(si, eSendType.Limiter, False)
                              End Select
                           End If
                        Next
                  End Select
               End If
            End If
         Next

         ' Chart output is enabled again before the single refresh below.
         DoNotSendCourvesToChart = False
         If DoRefreshGraph = True Then
            ShowCourves()
            Main.UC_Graph1.Chart1.Refresh()
         End If
         If Main.UC_Overview1.RefreshOverview = True Then
            Main.UC_Overview1.My_Refresh_Overview(False)
         End If

         ' Undo is recorded after the copies, when Preset(0) already holds the edit on every
         ' included line.
         If G_Make_Undo > 0 Then   'Record Undo
            Undo.AddPresetToUndo(G_Make_Undo)
         End If

         ' Mute state is checked only after mute edits.
         Select Case GlobalSourceShadow
            Case Element.ChannelMute
               CheckMute()
         End Select

         ' Raised last, after the sends are queued and the chart and overview are updated.
         Main.UC_Graph1.DoRaiseEvent()
      End If
   End Sub


   Enum te_Models As Byte
      teRENBELIX22S
      teRENBELIX22P
      teRENBELIX24P
      teRENBELIX44P
      teRENBELIX202
      teRENBELIX404
   End Enum

   Public Enum RENBELIX_Model_e As Byte
      RENBELIX_Not_Yet_Defined
      RENBELIX_2_2_STD
      RENBELIX_2_2_PRO
      RENBELIX_2_4_PRO
      RENBELIX_4_4_PRO
      RENBELIX_202
      RENBELIX_404
   End Enum

   ''' <summary>
   ''' Maps a stored characteristic to the device's filter code; off or an unlisted type gives 0.
   ''' The read side stores the received code straight into Type and takes on/off as code &lt;&gt;
   ''' 0. A type therefore survives a round trip only where its enum value equals the code returned
   ''' here.
   ''' </summary>
   Private Function Convert_FilterType_from_InputOrChannel_to_RENBELIX(ByVal OnOff As Boolean, ByVal Type As eFilterAndEQCharacteristic) As Byte
      If OnOff Then
         Select Case Type
            Case eFilterAndEQCharacteristic.Butterworth
               Return &H1
            Case eFilterAndEQCharacteristic.Linkwitz
               Return &H3
            Case eFilterAndEQCharacteristic.Bell
               Return &H5
            Case eFilterAndEQCharacteristic.ShelvLo_6dB
               Return &H6
            Case eFilterAndEQCharacteristic.ShelvLo_12dB
               Return &H7
            Case eFilterAndEQCharacteristic.ShelvHi_6dB
               Return &H8
            Case eFilterAndEQCharacteristic.ShelvHi_12dB
               Return &H9
            Case eFilterAndEQCharacteristic.Notch
               Return &HA
            Case eFilterAndEQCharacteristic.Bessel
               Return &H2
            Case eFilterAndEQCharacteristic.Allpass_180
               Return &HB
            Case eFilterAndEQCharacteristic.Allpass_360
               Return &HC
            Case eFilterAndEQCharacteristic.VariQ_Lo
               Return &HD
            Case eFilterAndEQCharacteristic.VariQ_Hi
               Return &HE
            ' Unlisted characteristics fall to 0, the same code as off.
            Case Else
               Return &H0
         End Select

      Else
         Return &H0
      End If
   End Function

#Region "Text to ByteArray"
   ''' <summary>
   ''' Uses the system's default encoding (Text.Encoding.Default), so the byte count can differ from
   ''' the character count. The name writers cut or pad the result by bytes, not by characters.
   ''' </summary>
   Public Function TextStringToByteArray(ByRef str As String) As Byte()
      'see http://www.java2s.com/Code/VBA-Excel-Access-Word/File/ReadingbytesfromstringSJISFromAToZByVBALanguageVB.htm
      Dim encoding As Text.Encoding = Text.Encoding.Default
      Return encoding.GetBytes(str)
   End Function
#End Region

   ''' <summary>
   ''' No return type is declared, so the routing value comes back as Object.
   ''' </summary>
   Private Function GetInput(ByVal ChNr As Long)
      Return ArrayChannel(ChNr).RoutingValue
   End Function

   ''' <summary>
   ''' Writes the four BitConverter bytes of Value, in machine byte order (little-endian on the
   ''' usual x86 and x64 hosts), to bytes Off..Off+3 of MyOutputReportBuffer. Example: 1.0 at Off 7
   ''' puts 00 00 80 3F into bytes 7-10.
   ''' </summary>
   Public Sub Convert_SingleToByteArray(ByVal Value As Single, ByVal Off As Long)
      Dim SingleToByteArray() As Byte = BitConverter.GetBytes(Value)
      MyOutputReportBuffer(Off + 0) = SingleToByteArray(0)
      MyOutputReportBuffer(Off + 1) = SingleToByteArray(1)
      MyOutputReportBuffer(Off + 2) = SingleToByteArray(2)
      MyOutputReportBuffer(Off + 3) = SingleToByteArray(3)
   End Sub
   ''' <summary>
   ''' Same as Convert_SingleToByteArray, but into a caller's array. The array is a reference, so
   ''' the writes reach the caller even though it is passed ByVal.
   ''' </summary>
   Public Sub Convert_SingleToBuffer(ByVal buffer() As Byte, ByVal Value As Single, ByVal Off As Long)
      Dim SingleToByteArray() As Byte = BitConverter.GetBytes(Value)
      buffer(Off + 0) = SingleToByteArray(0)
      buffer(Off + 1) = SingleToByteArray(1)
      buffer(Off + 2) = SingleToByteArray(2)
      buffer(Off + 3) = SingleToByteArray(3)
   End Sub

#Region "HID Commands"

#Region "Write eCMD_SetDCNewEQ_Coe *******************************************************************************************"
   ''' <summary>
   ''' Fill Output Buffer with input data for write DC Coeffitients to Input
   ''' </summary>
   ''' <param name="PresetNr">Preset Nr</param>
   ''' <param name="InNr">In Nr</param>
   ''' <param name="Anzahl">Anzahl EQs: is 2 for first six EQs and 1 for last EQ</param>
   ''' <param name="Start">Start with Coe 1,3,4,6,7</param>
   ''' <remarks></remarks>
   Private Sub FillInEQ_Coe(ByVal PresetNr As Long, ByVal InNr As Long, ByVal Anzahl As Byte, ByVal Start As Byte)
      ' Request layout: byte 7 is the line type, byte 8 the count and byte 9 the zero-based first
      ' slot. One 16-byte block per slot follows from byte 10, with type at +0, Fc at +4, Q at +8
      ' and gain at +12; bytes +1 to +3 are not written here, and byte 5 is left to the caller.
      ' Example: Anzahl 3 and Start 4 send slots 4-6 in blocks at 10, 26 and 42, with byte 9 = 3.
      MyOutputReportBuffer(7) = eLineType.eInput
      MyOutputReportBuffer(8) = Anzahl
      ' Byte 9 is zero-based, so Start 1 sends 0 and Start 7 sends 6.
      MyOutputReportBuffer(9) = Start - 1
      For t As Integer = 1 To Anzahl
         MyOutputReportBuffer(10 + ((t - 1) * 16)) = Convert_FilterType_from_InputOrChannel_to_RENBELIX(Preset(PresetNr).Input(InNr).CoeSet(t + Start - 1).OnOff,
                                                                                                   Preset(PresetNr).Input(InNr).CoeSet(t + Start - 1).Type)
         ' Example: the second block (t = 2) puts Fc at bytes 30-33, Q at 34-37 and gain at 38-41.
         Convert_SingleToByteArray(Preset(PresetNr).Input(InNr).CoeSet(t + Start - 1).Fc, (14 + (t - 1) * 16))
         Convert_SingleToByteArray(Preset(PresetNr).Input(InNr).CoeSet(t + Start - 1).Q, (18 + (t - 1) * 16))
         Convert_SingleToByteArray(Preset(PresetNr).Input(InNr).CoeSet(t + Start - 1).Gain, (22 + (t - 1) * 16))
      Next
   End Sub

   Private Sub FillMono(ByVal PresetNr As Long)
      ' Bit 0 is Mono12 and bit 1 is Mono34, so both on gives 3. ReadBothMono decodes the same
      ' bits from reply byte 1.
      MyOutputReportBuffer(6) = Convert.ToByte(Preset(PresetNr).Mono12) Or Convert.ToByte(Preset(PresetNr).Mono34) << 1
   End Sub

   ''' <summary>
   ''' Same layout for channels. Channel EQs occupy slots 1-5, because slots 6 and 7 are the low
   ''' pass and the high pass.
   ''' </summary>
   Private Sub FillChEQ_Coe(ByVal PresetNr As Long, ByVal ChNr As Long, ByVal Anzahl As Byte, ByVal Start As Byte)
      MyOutputReportBuffer(7) = eLineType.eChannel
      MyOutputReportBuffer(8) = Anzahl
      MyOutputReportBuffer(9) = Start - 1
      For t As Integer = 1 To Anzahl
         MyOutputReportBuffer(10 + ((t - 1) * 16)) = Convert_FilterType_from_InputOrChannel_to_RENBELIX(Preset(PresetNr).Channel(ChNr).CoeSet(t + Start - 1).OnOff,
                                                                                                   Preset(PresetNr).Channel(ChNr).CoeSet(t + Start - 1).Type)
         Convert_SingleToByteArray(Preset(PresetNr).Channel(ChNr).CoeSet(t + Start - 1).Fc, (14 + (t - 1) * 16))
         Convert_SingleToByteArray(Preset(PresetNr).Channel(ChNr).CoeSet(t + Start - 1).Q, (18 + (t - 1) * 16))
         Convert_SingleToByteArray(Preset(PresetNr).Channel(ChNr).CoeSet(t + Start - 1).Gain, (22 + (t - 1) * 16))
      Next
   End Sub

   ' Payloads of the per-line Set/Get pairs below (FillX and ReadOneX). Byte 5 is the caller's line
   ' selector: bits 0-1 the zero-based input or channel, bit 7 (Adder &H80) the shadow set that
   ' Store_Preset and Load_Preset use, else the live set. The *Confirm commands, SyncFc and
   ' SetDCInputRoutingConfirm always address the live set (there bit 7 is DoNotShowValues), and the
   ' unit applies the change to the lines linked in byte 62 as well, as Sync2 does on screen. A FillX
   ' routine clears bytes 6-61 and fills the fields below; the Get reply carries the same fields five
   ' bytes lower, from byte 1 (request byte 6 = reply byte 1), as the preset name does. Singles are
   ' the BitConverter bytes of Convert_SingleToByteArray; a filter type is the code of
   ' Convert_FilterType_from_InputOrChannel_to_RENBELIX (0 = off), as in the EQ blocks.
   '   EQ on/off (Set/GetDCNewEQ_OnOff): 6 AllEQOnOff; 7 eLineType (also in the Get request)
   '   Delay (Set/GetDCInDelay, Set/GetDCChDelay): 6 on/off; 7-10 ms
   '   Filter (Set/GetDCFilter; routing, gain, mute and phase edits send it too): 6 HP type (CoeSet
   '      7); 7 HP slope; 8-11 HP Fc; 12 LP type (CoeSet 6); 13 LP slope; 14-17 LP Fc; 18-21 channel
   '      gain dB; 22 mute; 23 phase; 24 input routing
   '   SyncFc: the filter fields, then 25 the linked channel (0 = none); 26 its filter (6 or 7);
   '      27-30 the Fc that Handle_FcLink copied to it
   '   Limiter (Set/GetDCLimiter): 6 on/off; 7-10 threshold dB; 11-14 attack ms; 15-18 release ms;
   '      19-22 Fc
   Private Sub FillInEQ_OnOff(ByVal PresetNr As Long, ByVal InNr As Long)
      ' Clearing stops at byte 61, so bytes 62 and 63, which the send pass sets before this call,
      ' survive. The same holds for every Fill routine that starts with this clear.
      Array.Clear(MyOutputReportBuffer, 6, 56)
      MyOutputReportBuffer(6) = Convert.ToByte(Preset(PresetNr).Input(InNr).AllEQOnOff)
      MyOutputReportBuffer(7) = eLineType.eInput
   End Sub

   Private Sub FillChEQ_OnOff(ByVal PresetNr As Long, ByVal ChNr As Long)
      Array.Clear(MyOutputReportBuffer, 6, 56)
      MyOutputReportBuffer(6) = Convert.ToByte(Preset(PresetNr).Channel(ChNr).AllEQOnOff)
      MyOutputReportBuffer(7) = eLineType.eChannel
   End Sub

   ''' <summary>
   ''' The delay payload is the same for inputs and channels; only the command differs.
   ''' </summary>
   Private Sub FillInDelay(ByVal PresetNr As Long, ByVal InNr As Long)
      Array.Clear(MyOutputReportBuffer, 6, 56)
      MyOutputReportBuffer(6) = Convert.ToByte(Preset(PresetNr).Input(InNr).Delay.OnOff)
      Convert_SingleToByteArray(Preset(PresetNr).Input(InNr).Delay.ms, 7)
   End Sub

   Private Sub FillChDelay(ByVal PresetNr As Long, ByVal ChNr As Long)
      Array.Clear(MyOutputReportBuffer, 6, 56)
      MyOutputReportBuffer(6) = Convert.ToByte(Preset(PresetNr).Channel(ChNr).Delay.OnOff)
      Convert_SingleToByteArray(Preset(PresetNr).Channel(ChNr).Delay.ms, 7)
   End Sub

   ''' <summary>
   ''' CByte(Slope) needs a slope of 0-255, and ReadOneChannelFilter limits received slopes to 0-7.
   ''' </summary>
   Private Sub FillChFilter(ByVal PresetNr As Long, ByVal ChNr As Long)
      Array.Clear(MyOutputReportBuffer, 6, 56)
      With Preset(PresetNr).Channel(ChNr)
         ' t = 0 is the high pass (CoeSet 7) at byte 6, t = 1 the low pass (CoeSet 6) at byte 12.
         For t As Integer = 0 To 1
            MyOutputReportBuffer(6 + t * 6) = Convert_FilterType_from_InputOrChannel_to_RENBELIX(.CoeSet(7 - t).OnOff, .CoeSet(7 - t).Type)
            MyOutputReportBuffer(7 + t * 6) = CByte(.CoeSet(7 - t).Slope)
            Convert_SingleToByteArray(.CoeSet(7 - t).Fc, 8 + t * 6)
         Next
         ' Gain goes out in dB as stored in Preset, that is, the screen value that Sync2 divided
         ' by 10.
         Convert_SingleToByteArray(.Gain, 18)
         MyOutputReportBuffer(22) = Convert.ToByte(.Mute)
         MyOutputReportBuffer(23) = Convert.ToByte(.Phase)
         MyOutputReportBuffer(24) = .Input_Routing
      End With
   End Sub

   ''' <summary>
   ''' The filter payload plus the partner that Handle_FcLink set. A partner outside the available
   ''' channels (channel 1 on filter 6, channel 4 on filter 7) goes out as 0.
   ''' </summary>
   Private Sub FillSyncFC(ByVal PresetNr As Long, ByVal ChNr As Long)
      FillChFilter(PresetNr, ChNr)
      ' Same range test as in Handle_FcLink. When the partner is out of range, bytes 25-30 stay 0
      ' from FillChFilter's clear.
      If GlobalChNr_LinkFx >= 1 And GlobalChNr_LinkFx <= NrOfAvailableChannels Then
         MyOutputReportBuffer(25) = CByte(GlobalChNr_LinkFx)
         MyOutputReportBuffer(26) = CByte(GlobalFiNr_LinkFx)
         Convert_SingleToByteArray(Preset(PresetNr).Channel(GlobalChNr_LinkFx).CoeSet(GlobalFiNr_LinkFx).Fc, 27)
      End If
   End Sub

   Private Sub FillChLimiter(ByVal PresetNr As Long, ByVal ChNr As Long)
      Array.Clear(MyOutputReportBuffer, 6, 56)
      With Preset(PresetNr).Channel(ChNr).Limiter
         MyOutputReportBuffer(6) = Convert.ToByte(.OnOff)
         Convert_SingleToByteArray(.Threshold_dB, 7)
         Convert_SingleToByteArray(.AttackTime_ms, 11)
         Convert_SingleToByteArray(.ReleaseTime_ms, 15)
         Convert_SingleToByteArray(.Fc, 19)
      End With
   End Sub

   ''' <summary>
   ''' Runs one queued send pass to the master RENBELIX. Inputs are sent first, then channels, and the
   ''' first failed send stops the rest. Any exception is swallowed and the current ReturnValue is
   ''' returned. When remote control is off, the request flag is consumed but the queued line
   ''' numbers remain.
   ''' </summary>
   Public Function Timer1_Send_if_SendRequest() As Boolean
      Dim USBNr As Integer
      Dim ReturnValue As Boolean
      Dim Si As Integer
      Dim Ch As Integer

      USBNr = G_MasterRENBELIX

      ReturnValue = True
      Try

         ' A pass with no master leaves G_SendRequest set, so the queued request waits for a later
         ' pass.
         If G_SendRequest = True And USBNr >= 0 Then
            G_SendRequest = False
            ' Set before any send, and cleared at the end or on an exception.
            G_SendRequest_ongoing_F = True
            If G_RemoteControlOn_F = True Then
               If G_MasterRENBELIX >= 0 Then
                  Select Case GlobalSendType

                     Case eSendType.Mono
                        ' Mono carries only the parameter in byte 63. Bytes 5 and 62 keep whatever
                        ' an earlier request left in them.
                        MyOutputReportBuffer(63) = GlobalParameterShadow
                        FillMono(0)
                        ReturnValue = ReturnValue And HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCMonoConfirm, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)

                     Case Else
                        ' Inputs are sent before channels, and each queued line gets its own
                        ' request with its own byte 5.
                        For Si = 1 To NrOfAvailableInputs
                           If SendInNr(Si) > 0 And ReturnValue = True Then
                              Dim DoNotShowBit As Byte
                              ' The stored 1 or 2 becomes DoNotShowValues 0 or 1.
                              DoNotShowBit = SendInNr(Si) - 1
                              SendInNr(Si) = 0
                              MyOutputReportBuffer(5) = (Si - 1) _
                                                      + GlobalIndex * 2 ^ 4 _
                                                      + DoNotShowBit * 2 ^ 7 _
                                                      + Convert.ToByte(SoftUpdate_F) * 2 ^ 2
                              ' Input link bits go in the low nibble and the link number in the
                              ' high nibble, both from the live input link state. Example: bits
                              ' &H3 with number 1 give &H13.
                              MyOutputReportBuffer(62) = CByte(GlobalInLinkBits) Or (CByte(GlobalInLinkNr) << 4)

                              ' Byte 63 is the parameter code, plus 128 when the line is not the
                              ' selected input. A Q edit on the selected input sends 9.
                              MyOutputReportBuffer(63) = CInt(GlobalParameterShadow)
                              If GlobalInNr <> Si Then
                                 MyOutputReportBuffer(63) += 128
                              End If

                              ' Reset for each line, so the result reflects that line's send
                              ' alone.
                              ReturnValue = True
                              Select Case GlobalSendType
                                 Case eSendType.DelayBypass, eSendType.Delay
                                    FillInDelay(0, Si)
                                    ReturnValue = ReturnValue And HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCInDelayConfirm, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)

                                 Case eSendType.Input_AllEQ
                                    FillInEQ_Coe(0, Si, 1, GlobalIndex)
                                    ReturnValue = ReturnValue And HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCNewEQ_SingleCoeConfirm, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)
                                    If EVAL_WIINDOW.Compare_BiQuad_d = True Then
                                       EVAL_WIINDOW.Compare_BiQuad(eSendType.Input_AllEQ)
                                    End If

                                 Case eSendType.Input_SingleEQOnOffAndType
                                    FillInEQ_OnOff(0, Si)
                                    ReturnValue = ReturnValue And HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCNewEQ_OnOffConfirm, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)
                              End Select
                              ' A failed line is not retried, because its queue slot was cleared
                              ' before the send. Lines after it stay queued for a later pass, and
                              ' the channels are skipped.
                              If ReturnValue = True Then
                              Else
                                 Exit For
                              End If
                           End If
                        Next


                        If ReturnValue = True Then
                           For Ch = 1 To NrOfAvailableChannels
                              If SendChNr(Ch) > 0 Then
                                 Dim DoNotShowBit As Byte
                                 DoNotShowBit = SendChNr(Ch) - 1

                                 SendChNr(Ch) = 0 'Kann gleich gemacht werden, da ResetState ja nichts gemacht wurde!
                                 MyOutputReportBuffer(5) = (Ch - 1) _
                                      + GlobalIndex * 2 ^ 4 _
                                      + DoNotShowBit * 2 ^ 7 _
                                      + Convert.ToByte(SoftUpdate_F) * 2 ^ 2

                                 ' The channel link byte comes from the link state Sync captured
                                 ' with the edit.
                                 MyOutputReportBuffer(62) = CInt(GlobalChLinkBits_Backup) Or (CInt(GlobalChLinkNr_Backup) << 4)

                                 MyOutputReportBuffer(63) = CByte(GlobalParameterShadow)
                                 If GlobalChNr <> Ch Then MyOutputReportBuffer(63) += 128

                                 Select Case GlobalSendType
                                    Case eSendType.DelayBypass, eSendType.Delay
                                       FillChDelay(0, Ch)
                                       ReturnValue = ReturnValue And HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCChDelayConfirm, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)
                                    Case eSendType.Filter
                                       FillChFilter(0, Ch)
                                       ReturnValue = ReturnValue And HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCFilterConfirm, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)
                                       If EVAL_WIINDOW.Compare_BiQuad_d = True Then
                                          EVAL_WIINDOW.Compare_BiQuad(eSendType.Filter)
                                       End If
                                    Case eSendType.Limiter
                                       FillChLimiter(0, Ch)
                                       ReturnValue = ReturnValue And HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCLimiterConfirm, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)
                                    Case eSendType.Input_Routing
                                       FillChFilter(0, Ch)
                                       ReturnValue = ReturnValue And HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCInputRoutingConfirm, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)
                                    Case eSendType.Channel_AllEQ
                                       FillChEQ_Coe(0, Ch, 1, GlobalIndex)
                                       ReturnValue = ReturnValue And HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCNewEQ_SingleCoeConfirm, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)
                                       If EVAL_WIINDOW.Compare_BiQuad_d = True Then
                                          EVAL_WIINDOW.Compare_BiQuad(eSendType.Channel_AllEQ)
                                       End If
                                    Case eSendType.Channel_SingleEQOnOffAndType
                                       FillChEQ_OnOff(0, Ch)
                                       ReturnValue = ReturnValue And HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCNewEQ_OnOffConfirm, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)
                                    ' FillSyncFC reads GlobalChNr_LinkFx and GlobalFiNr_LinkFx as
                                    ' Handle_FcLink left them during Sync2.
                                    Case eSendType.LinkFc
                                       FillSyncFC(0, Ch)
                                       ReturnValue = ReturnValue And HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SyncFc, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)
                                 End Select

                                 ' The evaluation hooks run after each channel request, whether it
                                 ' succeeded or not.
                                 If Evaluation.EVAL_Compare_Fc_and_Gain Then
                                    Evaluation.Compare_Fc_and_Gain_A(Ch)
                                 End If

                                 If Evaluation.EVAL_SendCOEtoPC Then
                                    Evaluation.SendCOEtoPC_A(Ch)
                                 End If

                                 If ReturnValue = True Then

                                 Else
                                    Exit For
                                 End If
                              End If
                           Next
                        End If
                  End Select
               End If
            End If
         End If
         ' Cleared on both the normal path and the exception path, so waiting Send*Async calls can
         ' proceed.
         G_SendRequest_ongoing_F = False
      Catch ex As Exception
         G_SendRequest_ongoing_F = False
      End Try

      Return ReturnValue
   End Function

   ''' <summary>
   ''' Bulk writes use HID_Send_Command rather than the Receive_with_Timeout variant that live edits
   ''' use, and only its Boolean result is checked. Byte 5 is set by the caller.
   ''' </summary>
   Private Function WriteBothMono(ByVal PresetNr As Long, ByVal USBNr As Byte) As Boolean
      'Fill Output Report
      FillMono(PresetNr)
      'Send
      If HID_Send_Command(Commands.eCMD_SetDCMono, USBNr) = False Then Return False
      Return True
   End Function

   ''' <summary>
   ''' Sends one input as five requests: on/off, EQ slots 1-3, 4-6 and 7, then delay. The first
   ''' failure stops the rest. No Fill routine writes byte 5, so the caller's selector holds for all
   ''' five.
   ''' </summary>
   Private Function WriteOneInput(ByVal PresetNr As Long, ByVal InNr As Long, ByVal USBNr As Byte) As Boolean
      'Fill Output Report with EQ OnOff
      FillInEQ_OnOff(PresetNr, InNr)
      If HID_Send_Command(Commands.eCMD_SetDCNewEQ_OnOff, USBNr) = False Then Return False
      'Fill Output Report with Peaking EQ's 1,2,3
      FillInEQ_Coe(PresetNr, InNr, 3, 1)
      If HID_Send_Command(Commands.eCMD_SetDCNewEQ_Coe, USBNr) = False Then Return False
      'Fill Output Report with Peaking EQ's 4,5,6
      FillInEQ_Coe(PresetNr, InNr, 3, 4)
      If HID_Send_Command(Commands.eCMD_SetDCNewEQ_Coe, USBNr) = False Then Return False
      'Fill Output Report with Peaking EQ's 7
      FillInEQ_Coe(PresetNr, InNr, 1, 7)
      If HID_Send_Command(Commands.eCMD_SetDCNewEQ_Coe, USBNr) = False Then Return False
      'Fill Output Report with Input Delay
      FillInDelay(PresetNr, InNr)
      If HID_Send_Command(Commands.eCMD_SetDCInDelay, USBNr) = False Then Return False
      Return True
   End Function

   ''' <summary>
   ''' Sends one channel as seven requests: filter (slots 6 and 7 plus gain, mute, phase and
   ''' routing), on/off, EQ slots 1-3 and 4-5, delay and limiter. It stops at the first failure.
   ''' </summary>
   Private Function WriteOneChannel(ByVal PresetNr As Long, ByVal ChNr As Long, ByVal USBNr As Byte) As Boolean
      'Fill Output Report with Filter
      FillChFilter(PresetNr, ChNr)
      If HID_Send_Command(Commands.eCMD_SetDCFilter, USBNr) = False Then Return False
      'Fill Output Report with EQ OnOff
      FillChEQ_OnOff(PresetNr, ChNr)
      If HID_Send_Command(Commands.eCMD_SetDCNewEQ_OnOff, USBNr) = False Then Return False
      'Fill Output Report with Peaking EQ's 
      FillChEQ_Coe(PresetNr, ChNr, 3, 1)
      If HID_Send_Command(Commands.eCMD_SetDCNewEQ_Coe, USBNr) = False Then Return False
      FillChEQ_Coe(PresetNr, ChNr, 2, 4)
      If HID_Send_Command(Commands.eCMD_SetDCNewEQ_Coe, USBNr) = False Then Return False
      FillChDelay(PresetNr, ChNr)
      If HID_Send_Command(Commands.eCMD_SetDCChDelay, USBNr) = False Then Return False
      FillChLimiter(PresetNr, ChNr)
      If HID_Send_Command(Commands.eCMD_SetDCLimiter, USBNr) = False Then Return False
      Return True
   End Function
#End Region

#Region "Read eCMD_GetDCNewEQ_Coe *************************************************************************************************************************"
   ''' <summary>
   ''' Requests Anzahl EQ slots starting at StartEQ and writes them into CoeSet. The request uses
   ''' bytes 7-9 as FillInEQ_Coe does, and each reply block starts 9 bytes lower, at 1 + 16(n-1):
   ''' type, then Fc at +4, Q at +8 and gain at +12. Byte 5 must already hold the line selector. The
   ''' array is a reference, so the caller's CoeSet is updated, and the result is an Object holding
   ''' a Boolean.
   ''' </summary>
   Public Function ReadEQ(ByVal InOrCh As eLineType, ByVal CoeSet() As S_FilterSet, ByVal StartEQ As Byte, ByVal AnzahlEQ As Byte, ByVal PresetNr As Long, ByVal USBNr As Byte)
      Dim LoopNr As Integer

      MyOutputReportBuffer(7) = InOrCh
      MyOutputReportBuffer(8) = AnzahlEQ
      MyOutputReportBuffer(9) = StartEQ - 1

      ' Reads here skip the password check.
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCNewEQ_Coe, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then
         Return False
      Else

         For LoopNr = 1 To AnzahlEQ
            ' On/off is taken as type code <> 0, and Type is the raw code. Example: with Start 4,
            ' the second block fills CoeSet(5) from type at byte 17, Fc at 21, Q at 25 and gain at
            ' 29.
            CoeSet(StartEQ + LoopNr - 1).OnOff = CBool(MyInputReportBuffer(1 + ((LoopNr - 1) * 16)))
            CoeSet(StartEQ + LoopNr - 1).Type = MyInputReportBuffer(1 + ((LoopNr - 1) * 16))
            CoeSet(StartEQ + LoopNr - 1).FilterTypeIndex = CByte(Convert_FilterType_from_Struct_to_Steuerlement(CoeSet(StartEQ + LoopNr - 1).Type, CoeSet(StartEQ + LoopNr - 1).C_Style))
            CoeSet(StartEQ + LoopNr - 1).Fc = BitConverter.ToSingle(MyInputReportBuffer, 5 + ((LoopNr - 1) * 16))
            ' An out-of-range Fc from the device becomes 20 and shows a message.
            Check_if_Fc_is_within_limits(CoeSet(StartEQ + LoopNr - 1).Fc)
            CoeSet(StartEQ + LoopNr - 1).Q = BitConverter.ToSingle(MyInputReportBuffer, 9 + ((LoopNr - 1) * 16))
            CoeSet(StartEQ + LoopNr - 1).Gain = BitConverter.ToSingle(MyInputReportBuffer, 13 + ((LoopNr - 1) * 16))
         Next

         Return True
      End If
   End Function
#End Region

#Region "Read  eCMD_SetDCMono ******************************************************************************************************************"
   Public Function ReadBothMono(ByVal PresetNr As Long, ByVal USBNr As Byte)

      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCMono, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then
         Return False
      Else
         ' Reverse of FillMono: bit 0 goes to Mono12 and bit 1 to Mono34.
         Preset(PresetNr).Mono12 = CBool(MyInputReportBuffer(1) And &H1)
         Preset(PresetNr).Mono34 = CBool(MyInputReportBuffer(1) And &H2)
         Return True
      End If
   End Function
#End Region

#Region "Read eCMD_GetDCNewEQ_OnOff eCMD_GetDCNewEQ_Coe********************************************************************************************************************"
   ''' <summary>
   ''' Reads the EQ and then the delay of one input for the selector already in byte 5. A failure
   ''' leaves the input partly updated.
   ''' </summary>
   Public Function ReadOneInput(ByVal PresetNr As Long, ByVal InNr As Long, ByVal USBNr As Byte)

      If Not ReadOneInputEQ(PresetNr, InNr, USBNr) Then Return False
      If Not ReadOneInputDelay(PresetNr, InNr, USBNr) Then Return False
      Return True

   End Function

   Private Function ReadOneInputEQ(ByVal PresetNr As Long, ByVal InNr As Long, ByVal USBNr As Byte) As Boolean
      ' Byte 7 chooses input or channel for the on/off request, as it does for the coefficient
      ' requests.
      MyOutputReportBuffer(7) = eLineType.eInput
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCNewEQ_OnOff, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then Return False
      Preset(PresetNr).Input(InNr).AllEQOnOff = CBool(MyInputReportBuffer(1))
      ' The blocks of WriteOneInput: EQs 1-3, 4-6, then 7.
      If Not ReadEQ(eLineType.eInput, Preset(PresetNr).Input(InNr).CoeSet, 1, 3, PresetNr, USBNr) Then Return False
      If Not ReadEQ(eLineType.eInput, Preset(PresetNr).Input(InNr).CoeSet, 4, 3, PresetNr, USBNr) Then Return False
      Return ReadEQ(eLineType.eInput, Preset(PresetNr).Input(InNr).CoeSet, 7, 1, PresetNr, USBNr)
   End Function

   Private Function ReadOneInputDelay(ByVal PresetNr As Long, ByVal InNr As Long, ByVal USBNr As Byte) As Boolean
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCInDelay, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then Return False
      Preset(PresetNr).Input(InNr).Delay.OnOff = CBool(MyInputReportBuffer(1))
      Preset(PresetNr).Input(InNr).Delay.ms = BitConverter.ToSingle(MyInputReportBuffer, 2)
      Return True
   End Function

   ''' <summary>
   ''' A routing above 15 is replaced by the line's own input bit, so channel 3 with value 200 gets
   ''' 1 &lt;&lt; 2 = 4.
   ''' </summary>
   Private Function Boundaries_Routing(ByVal ChNr As Long, ByVal value As Byte) As eInput_Routing
      If value < 0 Or value > 15 Then
         Return 1 << (ChNr - 1)
      Else
         Return value
      End If
   End Function

   ''' <summary>
   ''' A slope code above 7 becomes 3.
   ''' </summary>
   Private Function Boundaries_Slope(ByVal value As Byte) As Long
      If value < 0 Or value > 7 Then
         Return 3
      Else
         Return value
      End If
   End Function

   ''' <summary>
   ''' Reads filter, EQ, delay and limiter in that order, and stops at the first failure.
   ''' </summary>
   Public Function ReadOneChannel(ByVal PresetNr As Long, ByVal ChNr As Long, ByVal USBNr As Byte)

      If Not ReadOneChannelFilter(PresetNr, ChNr, USBNr) Then Return False
      If Not ReadOneChannelEQ(PresetNr, ChNr, USBNr) Then Return False
      If Not ReadOneChannelDelay(PresetNr, ChNr, USBNr) Then Return False
      If Not ReadOneChannelLimiter(PresetNr, ChNr, USBNr) Then Return False

      Return True

   End Function

   Private Function ReadOneChannelFilter(ByVal PresetNr As Long, ByVal ChNr As Long, ByVal USBNr As Byte) As Boolean
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCFilter, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then Return False
      With Preset(PresetNr).Channel(ChNr)
         ' t = 0 is the high pass (CoeSet 7) from byte 1, t = 1 the low pass (CoeSet 6) from byte 7.
         For t As Integer = 0 To 1
            .CoeSet(7 - t).OnOff = CBool(MyInputReportBuffer(1 + t * 6))
            .CoeSet(7 - t).Type = MyInputReportBuffer(1 + t * 6)
            .CoeSet(7 - t).FilterTypeIndex = CByte(Convert_FilterType_from_Struct_to_Steuerlement(.CoeSet(7 - t).Type, .CoeSet(7 - t).C_Style))
            ' Slopes are limited to 0-7 and Fc to 20-20000 before they are stored.
            .CoeSet(7 - t).Slope = Boundaries_Slope(MyInputReportBuffer(2 + t * 6))
            .CoeSet(7 - t).Fc = BitConverter.ToSingle(MyInputReportBuffer, 3 + t * 6)
            Check_if_Fc_is_within_limits(.CoeSet(7 - t).Fc)
         Next
         .Gain = BitConverter.ToSingle(MyInputReportBuffer, 13)
         .Mute = CBool(MyInputReportBuffer(17))
         .Phase = CBool(MyInputReportBuffer(18))
         ' A routing above 15 falls back to this channel's own bit through Boundaries_Routing.
         .Input_Routing = Boundaries_Routing(ChNr, MyInputReportBuffer(19))
      End With
      Return True
   End Function

   Private Function ReadOneChannelEQ(ByVal PresetNr As Long, ByVal ChNr As Long, ByVal USBNr As Byte) As Boolean
      MyOutputReportBuffer(7) = eLineType.eChannel
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCNewEQ_OnOff, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then Return False
      Preset(PresetNr).Channel(ChNr).AllEQOnOff = CBool(MyInputReportBuffer(1))
      ' The blocks of WriteOneChannel: EQs 1-3, then 4-5.
      If Not ReadEQ(eLineType.eChannel, Preset(PresetNr).Channel(ChNr).CoeSet, 1, 3, PresetNr, USBNr) Then Return False
      Return ReadEQ(eLineType.eChannel, Preset(PresetNr).Channel(ChNr).CoeSet, 4, 2, PresetNr, USBNr)
   End Function

   Private Function ReadOneChannelDelay(ByVal PresetNr As Long, ByVal ChNr As Long, ByVal USBNr As Byte) As Boolean
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCChDelay, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then Return False
      Preset(PresetNr).Channel(ChNr).Delay.OnOff = CBool(MyInputReportBuffer(1))
      Preset(PresetNr).Channel(ChNr).Delay.ms = BitConverter.ToSingle(MyInputReportBuffer, 2)
      Return True
   End Function

   Private Function ReadOneChannelLimiter(ByVal PresetNr As Long, ByVal ChNr As Long, ByVal USBNr As Byte) As Boolean
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCLimiter, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then Return False
      With Preset(PresetNr).Channel(ChNr).Limiter
         .OnOff = CBool(MyInputReportBuffer(1))
         .Threshold_dB = BitConverter.ToSingle(MyInputReportBuffer, 2)
         .AttackTime_ms = BitConverter.ToSingle(MyInputReportBuffer, 6)
         .ReleaseTime_ms = BitConverter.ToSingle(MyInputReportBuffer, 10)
         .Fc = BitConverter.ToSingle(MyInputReportBuffer, 14)
      End With
      Return True
   End Function
#End Region

#Region "R/W *********************************************************************************************************************************************"
   ''' <summary>
   ''' Only a live read (Adder 0) pushes the result to the mono controls.
   ''' </summary>
   Public Function ReadAll_Mono(ByVal PresetNr As Long, ByVal Adder As Long, ByVal USBNr As Byte) As Boolean

      MyOutputReportBuffer(OutOffSet) = CByte(Adder)

      'Successiv Write all Mono to screen
      If Not ReadBothMono(PresetNr, USBNr) Then Return False
      If Adder = 0 Then Send_MonoToSteuerlemente(0)
      Return True
   End Function

   Public Function ReadAll_Inputs(ByVal PresetNr As Long, ByVal Adder As Long, ByVal USBNr As Byte) As Boolean
      Dim InNr As Integer

      For InNr = 1 To NrOfAvailableInputs
         'Successiv Write Input x to screen
         MyOutputReportBuffer(OutOffSet) = CByte((InNr - 1) + Adder)
         ' Example: input 3 from the shadow set gives byte 5 = 2 + 128 = 130. The first failed
         ' input ends the loop, and only live reads update the controls.
         If Not ReadOneInput(PresetNr, InNr, USBNr) Then Return False
         If Adder = 0 Then
            Send_InToSteuerlemente(0, InNr)
         End If
      Next
      Return True
   End Function

   ''' <summary>
   ''' Example: last used preset 5, factory and modified gives "RENBELIX Preset f5: &lt;name&gt;
   ''' (modified)". A last-used number of 0 shows "default settings" instead.
   ''' </summary>
   Public Sub Output_Statusbar_PresetName(PresetName As String)
      Dim ModifiedText As String = ""
      Dim Modi As String = ""
      Dim Fact As String


      If G_PresetNr_MF = True Then Modi = " (modified)"
      Fact = IIf(G_PresetNr_FP = True, "f", "")

      ' The tooltip is set for factory presets and blanked otherwise.
      Main.TSS_PresetName.ToolTipText = IIf(G_PresetNr_FP = True, "Factory Preset", "")
      If G_PresetNr_LastUsed_Preset <> 0 Then
         Main.TSS_PresetName.Text = "RENBELIX Preset " & Fact & CStr(G_PresetNr_LastUsed_Preset) & ": " & PresetName & Modi
      Else
         Main.TSS_PresetName.Text = "RENBELIX Preset" & Fact & ": " & "default settings" & Modi
      End If
   End Sub


   ''' <summary>
   ''' Reads 11 name bytes from reply bytes 1-11, which match request bytes 6-16 of
   ''' Write_Preset_Name_To_OutBuf. Each byte value becomes one char directly, without the default
   ''' encoding used on the write side, and trailing space padding is trimmed. Byte 12 = &amp;H80
   ''' sets the module-level PresetNr_Protected, which callers read right after.
   ''' </summary>
   Public Function GetPresetName_From_InBuff() As String
      ' ********** Preset Name   *************************
      ' ************************************************
      Dim PresetName As String = ""
      For t As Integer = 0 To 10
         PresetName = PresetName & Convert.ToChar(MyInputReportBuffer(1 + t))   ' Dec to Char 
      Next
      PresetNr_Protected = IIf(MyInputReportBuffer(12) = &H80, True, False)
      Return PresetName.TrimEnd(" "c)
   End Function

   ''' <summary>
   ''' Reads 16 bytes from reply bytes 1-16, the counterpart of the 16-byte name writer's bytes
   ''' 6-21, and trims the padding.
   ''' </summary>
   Public Function GetRENBELIXName_From_InBuff() As String
      Dim RENBELIXSystemName As String = ""
      For t As Integer = 0 To 15
         RENBELIXSystemName = RENBELIXSystemName & Convert.ToChar(MyInputReportBuffer(1 + t))   ' Dec to Char 
      Next
      Return RENBELIXSystemName.TrimEnd(" "c)
   End Function

   ''' <summary>
   ''' Reads the preset name first, with byte 5 = Adder, then each channel. Only a read with Adder
   ''' other than &amp;H80 also refreshes the last-used and power-on preset numbers and the factory
   ''' and modified flags from reply bytes 21 and 22. A shadow read leaves them alone.
   ''' </summary>
   Public Function ReadAll_Channels(ByVal PresetNr As Long, ByVal Adder As Long, ByVal USBNr As Byte, ByVal UPorFP As PresetType) As Boolean
      Dim ChNr As Integer

      'Start Read PresetName
      MyOutputReportBuffer(OutOffSet) = CByte(Adder)
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCPresetName, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then Return False

      ' Example: byte 22 = &H6 gives factory True and modified True, while &H2 gives factory only.
      If Adder <> &H80 Then
         ' ********** Last Used Preset Nr   *************************
         ' ************************************************
         G_PresetNr_LastUsed_Preset = MyInputReportBuffer(21)
         G_PresetNr_PowerOn_Preset = G_PresetNr_LastUsed_Preset

         ' ********** Last Factory Preset 1 .. 20: false, = true User Preset (Ascii e.g. "1".."20" or blank for Default)   *************************
         ' ****************************************************************************************************************************
         G_PresetNr_FP = Convert.ToBoolean((MyInputReportBuffer(22) And &H2) >> 1)

         ' ********** Preset Modified  false = Not actual Setting, = true =  actual Setting   *************************
         ' **************************************************************************************************************
         G_PresetNr_MF = Convert.ToBoolean((MyInputReportBuffer(22) And &H4) >> 2)
      End If

      ' Name and protection are taken from the name reply before the channel requests overwrite
      ' the input buffer.
      Preset(PresetNr).Name = GetPresetName_From_InBuff()
      Preset(PresetNr).PresetProtected = PresetNr_Protected

      ' The description is cleared on every read, because no reply field fills it.
      Preset(PresetNr).Description = ""

      For ChNr = 1 To NrOfAvailableChannels
         'Successiv Write Channel x to screen
         MyOutputReportBuffer(OutOffSet) = CByte((ChNr - 1) + Adder)
         If Not ReadOneChannel(PresetNr, ChNr, USBNr) Then Return False
         If Adder = 0 Then
            Send_ChToSteuerlemente(0, ChNr)
         End If
      Next
      Return True
   End Function
#End Region

#Region "Write "
   Private Function WriteAll_Mono(ByVal PresetNr As Long, ByVal Adder As Long, ByVal USBNr As Byte) As Boolean

      MyOutputReportBuffer(OutOffSet) = CByte(Adder)

      If WriteBothMono(PresetNr, USBNr) = False Then Return False

      Return True
   End Function

   Private Function WriteAll_Inputs(ByVal PresetNr As Long, ByVal Adder As Long, ByVal USBNr As Byte) As Boolean
      Dim InNr As Integer

      For InNr = 1 To NrOfAvailableInputs
         'Successiv Write Input to screen
         MyOutputReportBuffer(OutOffSet) = CByte((InNr - 1) + Adder)

         If WriteOneInput(PresetNr, InNr, USBNr) = False Then Return False
      Next

      Return True
   End Function

   ''' <summary>
   ''' Writes up to 11 encoded name bytes to bytes 6-16, cutting longer names at 11 bytes and
   ''' padding shorter ones with spaces (&amp;H20). Byte 17 is &amp;H80 for a protected preset,
   ''' otherwise 0. Example: "Live" gives bytes 6-9 from the encoding and bytes 10-16 as spaces.
   ''' </summary>
   Public Sub Write_Preset_Name_To_OutBuf(ByVal PresetNr As Byte, ByVal Name As String, ByVal PresetProtected As Boolean)
      Dim PresetNameByteArray(4) As Byte
      Dim t As Integer

      PresetNameByteArray = TextStringToByteArray(Name)
      For t = 0 To 10
         If t <= UBound(PresetNameByteArray) Then
            MyOutputReportBuffer(6 + t) = PresetNameByteArray(t)
         Else
            MyOutputReportBuffer(6 + t) = &H20
         End If
      Next
      If PresetProtected = True Then
         MyOutputReportBuffer(17) = &H80
      Else
         MyOutputReportBuffer(17) = &H0
      End If
   End Sub
   ''' <summary>
   ''' Same scheme for the 16-byte device name in bytes 6-21, without a protection byte.
   ''' </summary>
   Public Sub Write_RENBELIX_Name_To_OutBuf(ByVal Name As String)
      Dim NameByteArray(4) As Byte
      Dim t As Integer


      NameByteArray = TextStringToByteArray(Name)
      For t = 0 To 15
         If t <= UBound(NameByteArray) Then
            MyOutputReportBuffer(6 + t) = NameByteArray(t)
         Else
            MyOutputReportBuffer(6 + t) = &H20
         End If
      Next
   End Sub

   ''' <summary>
   ''' Writes the name into the device's shadow name. Byte 5 is always PresetNr + 128, whatever
   ''' Adder is, so Adder only decides whether the name is blanked. Example: PresetNr 3 gives byte 5
   ''' = 131.
   ''' </summary>
   Public Function Send_PresetName_to_DC_Shadow(ByVal PresetNr As Byte, ByVal PresetName As String, ByVal PresetProtected As Boolean, ByVal Adder As Long, ByVal USBNr As Byte) As Boolean

      ' *********** Stores PresetName and PresetProtected in RENBELIX_Shadow_Array ********************************************************************************************************

      If Adder = 0 Then PresetName = "" 'Clear PresetName when writing Preset x RAM

      Write_Preset_Name_To_OutBuf(PresetNr, PresetName, PresetProtected)
      MyOutputReportBuffer(5) = CInt(PresetNr + 128)  'Prä = 128, Aut = 128
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCPresetName, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) = False Then Return False

      Return True
   End Function

   ''' <summary>
   ''' Sends the name first, then each channel. The output buffer is cleared before each channel,
   ''' and byte 5 is set after the clear so that it survives.
   ''' </summary>
   Private Function WriteAll_Channels(ByVal PresetNr As Long, ByVal Adder As Long, ByVal USBNr As Byte) As Boolean
      Dim ChNr As Integer

      If Send_PresetName_to_DC_Shadow(CByte(PresetNr), Preset(PresetNr).Name, Preset(PresetNr).PresetProtected, Adder, USBNr) = False Then Return False

      'Successiv Write Channels to screen
      For ChNr = 1 To NrOfAvailableChannels
         HID_Clear_OutputReport_Buffer()
         MyOutputReportBuffer(5) = CByte((ChNr - 1) + Adder)
         If WriteOneChannel(PresetNr, ChNr, USBNr) = False Then Return False
      Next

      Return True
   End Function

#End Region

#End Region

#Region "Send- or WriteOnly"
   ''' <summary>
   ''' Queues a mono send for the timer pass. Nothing happens without a master RENBELIX or while controls
   ''' are loading.
   ''' </summary>
   Public Sub SendMonoAsync(ByVal SendType As eSendType, ByVal DoNotShowValues As Boolean)
      If G_MasterRENBELIX >= 0 Then
         If DoNotExecuteControlsDuringLoad = False Then
            ' Waits, processing UI messages, until any running pass ends, so the pass's request
            ' bytes and queues do not change under it.
            While G_SendRequest_ongoing_F = True : Application.DoEvents() : End While
            GlobalSendType = SendType
            G_SendRequest = True
         End If
      End If
   End Sub
   ''' <summary>
   ''' Only the selected input is queued, and calls for any other number have no effect.
   ''' DoNotShowValues is stored as 1 or 2, so that 0 means nothing is queued. Nothing happens
   ''' without a master RENBELIX or while controls are loading.
   ''' </summary>
   Public Sub SendOneInputAsync(ByVal InNr As Long, ByVal SendType As eSendType, ByVal DoNotShowValues As Boolean)
      If G_MasterRENBELIX >= 0 Then
         If DoNotExecuteControlsDuringLoad = False Then
            If InNr = GlobalInNr Then
               While G_SendRequest_ongoing_F = True : Application.DoEvents() : End While
               GlobalSendType = SendType
               SendInNr(InNr) = CByte(Convert.ToByte(DoNotShowValues) + 1)
               G_SendRequest = True
            End If
         End If
      End If
   End Sub
   ''' <summary>
   ''' Channel version of SendOneInputAsync. It queues only when ChNr is the selected channel and
   ''' stores DoNotShowValues as 1 or 2.
   ''' </summary>
   Public Sub SendOneChannelAsync(ByVal ChNr As Long, ByVal SendType As eSendType, ByVal DoNotShowValues As Boolean)
      If G_MasterRENBELIX >= 0 Then
         If DoNotExecuteControlsDuringLoad = False Then
            If ChNr = GlobalChNr Then
               While G_SendRequest_ongoing_F = True : Application.DoEvents() : End While
               GlobalSendType = SendType
               SendChNr(ChNr) = CByte(Convert.ToByte(DoNotShowValues) + 1)
               G_SendRequest = True
            End If
         End If
      End If
   End Sub

#End Region

   ''' <summary>
   ''' Reads or writes the complete live setting (mono, inputs, channels) of the master. It returns
   ''' True only when devices are connected, a master exists and every step succeeded. The read
   ''' direction then redraws all curves and refreshes the overview. The send timer is restarted on
   ''' every path after the guard.
   ''' </summary>
   Public Function ReadOrWriteAllInputsAndChannels(ByVal Direction As Long, ByVal Status As String) As Boolean
      Try
         Dim USBNr As Integer = G_MasterRENBELIX
         Dim RxErr As Boolean = False
         Dim ReturnValue As Boolean = True

         'Disable Load_All_Inputs  and Load_All_Channels, Load_All_Mono function while running something else
         If ReadOrWriteAllInputsAndChannels_F = True Then
            ' A second call during a transfer returns False at once, without restarting the timer.
            Return False
         End If
         ' Set only after the re-entry check, so the early return above leaves the running call's
         ' flag intact.
         ReadOrWriteAllInputsAndChannels_F = True

         ' The send timer is stopped first, so no queued pass runs between the bulk requests.
         Main.Wait_Timer1_finished_and_Stop()

         'Check if communication may happen
         While A_SendCommandAndReceiveWithTimeout_ongoing_F = True
            Application.DoEvents()
         End While

         ' Without connected devices nothing is sent, the timer restarts and False is returned.
         If G_NrOfConnectedDSCs > 0 Then

            If Status <> "" Then Main.TSS_Global_Status.Text = Status
            Application.DoEvents()

            ' Devices are connected but there is no master, so the timer restarts and the call
            ' gives up.
            If G_MasterRENBELIX = -1 Then
               Main.T_Timer1_Send.Start()
               ReadOrWriteAllInputsAndChannels_F = False
               Return False
            End If

            ' Curve drawing is off during the transfer and is turned on again before the redraw
            ' below.
            Filterkurven.DoNotDrawFilterCourves = True

            Select Case Direction
               Case eUSB.eReadAllInputsAndChannels
                  ' The read chain runs with SetPoperty_DoNotRaiseEvent set, while the write chain
                  ' runs without it. Each step runs only if all earlier steps succeeded.
                  SetPoperty_DoNotRaiseEvent = True
                  If ReturnValue = True Then ReturnValue = ReadAll_Mono(0, 0, G_MasterRENBELIX)
                  If ReturnValue = True Then ReturnValue = ReadAll_Inputs(0, 0, G_MasterRENBELIX)
                  If ReturnValue = True Then ReturnValue = ReadAll_Channels(0, 0, G_MasterRENBELIX, PresetType.UserPreset)
                  SetPoperty_DoNotRaiseEvent = False
               Case eUSB.eWriteAllInputsAndChannels
                  If ReturnValue = True Then ReturnValue = WriteAll_Mono(0, 0, USBNr)
                  If ReturnValue = True Then ReturnValue = WriteAll_Inputs(0, 0, USBNr)
                  If ReturnValue = True Then ReturnValue = WriteAll_Channels(0, 0, USBNr)
            End Select
            DoNotExecuteControlsDuringLoad = False   'After Startup or Load Presets,  commands from Graphic control for edit values can be executed.

            Filterkurven.DoNotDrawFilterCourves = False

            ' RxErr is the return value, True only on success.
            If Not ReturnValue Then
               RxErr = False
            Else

               Select Case Direction
                  Case eUSB.eReadAllInputsAndChannels
                     Filterkurven.DrawInputCourves(0, 0)
                     Filterkurven.DrawChannelCourves(0, 0)
                     Filterkurven.DrawSumCourves()
                     Filterkurven.ShowCourves()

                     Main.UC_Overview1.My_Refresh_Overview(True)
                     Main.UC_Overview1.Reopen_Small_Windows("all")

                  Case eUSB.eWriteAllInputsAndChannels
                     'Nothing
               End Select
               RxErr = True
            End If
         Else
            RxErr = False
         End If

         Main.T_Timer1_Send.Start()

         ReadOrWriteAllInputsAndChannels_F = False

         Return RxErr

      Catch ex As Exception
         ' An exception restarts the timer, releases the guard and returns False.
         Main.T_Timer1_Send.Start()
         ReadOrWriteAllInputsAndChannels_F = False
         Return False
      End Try

   End Function

   ''' <summary>
   ''' Reads a 16-bit EEPROM error word, low byte from reply byte 1 and high byte from byte 2. Zero
   ''' returns True silently; any other word is shown as four hex digits in a dialog and in the
   ''' status bar. Example: bytes 1 = &amp;H00 and 2 = &amp;H02 give 0x0200.
   ''' </summary>
   Public Function ShowErrorEE() As Boolean
      Dim Fehler As Long
      Fehler = MyInputReportBuffer(2) * 256 + MyInputReportBuffer(1)
      If Fehler = 0 Then
         Return True
      Else
         myDialog_Info.MyMsgBox("EEPROM Error: 0x" & String.Format("{0:X4}", Fehler),
                                MsgBoxStyle.OkOnly,
                                "EEPROM Error",
                                myDialog_Info.eVerhalten.DoNothing,
                                "Segoe UI",
                                12,
                                "px")
         Main.TSS_Global_Status.Text = "EEPROM Error: 0x" & String.Format("{0:X4}", Fehler)
         Application.DoEvents()
         Return False
      End If
   End Function


   Public Function GetTimeStamp(ByVal USBNr As Byte) As Boolean
      Dim USBBufIndex As Integer

      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetTimeStamp, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then
         Return False
      Else
         RENBELIX_Status(USBNr).FW_Nr_Application = ""
         ' Takes 15 characters from reply bytes 1-15, one char per byte, without trimming.
         For USBBufIndex = 0 To 14 'Fill Firmware Nr Buffer
            RENBELIX_Status(USBNr).FW_Nr_Application &= Convert.ToChar(MyInputReportBuffer(1 + USBBufIndex))   ' Dec to Char
         Next
         Return True
      End If
   End Function

   ''' <summary>
   ''' Asks the device about each of slots 1-20 of the user or factory table, where reply byte 1 = 0
   ''' means the slot loaded and its name is then read from the shadow set. User slots store names
   ''' and protection, factory slots only names. Any failed request or unexpected code ends the scan
   ''' with False. With CheckPresets, True also requires at least one user name read, and Readed is
   ''' set only for user slots.
   ''' </summary>
   Public Function Load_All_User_or_Factory_PresetNames(ByVal USBNr As Byte, ByVal CheckPresets As Boolean, ByVal MyIsNothing As Boolean, ByVal UPorFP As PresetType) As Boolean
      'OK Return True
      'NOK Return False
      Dim PresetIndex As Integer
      Dim Readed As Boolean = False
      Dim Starter As Byte = 0

      ' User scans start from no last-used preset, and both kinds of scan reset the power-on
      ' preset before the loop.
      If UPorFP = PresetType.UserPreset Then
         G_PresetNr_LastUsed_Preset = 0
         G_PresetNr_FP = False
      End If
      G_PresetNr_PowerOn_Preset = 0

      ' Slot numbers go out 1-based.
      For PresetIndex = 1 To 20

         ' Request bytes: byte 5 is the slot, byte 6 user or factory, and byte 7 the device model.
         MyOutputReportBuffer(5) = PresetIndex
         MyOutputReportBuffer(6) = UPorFP
         MyOutputReportBuffer(7) = RENBELIX_Status(USBNr).RENBELIX_Model

         If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCPreset, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then
            Return False
         End If

         If MyInputReportBuffer(1) = 0 Then       'Ok, then Read Name
            ' Byte 5 = &H80 reads the name from the shadow set, the same selector Load_Preset uses
            ' after GetDCPreset.
            MyOutputReportBuffer(5) = &H80

            If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCPresetName, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then
               Return False
            End If


            ' ********** Last Used Preset   *************************
            G_PresetNr_LastUsed_Preset = MyInputReportBuffer(21)
            ' Set for every slot found, so after the loop these hold the values from the last slot
            ' that loaded.
            G_PresetNr_PowerOn_Preset = G_PresetNr_LastUsed_Preset

            ' ********** Last Factory Preset 1 .. 20: false, = true User Preset (Ascii e.g. "1".."20" or blank for Default)   *************************
            ' ****************************************************************************************************************************
            G_PresetNr_FP = Convert.ToBoolean((MyInputReportBuffer(22) And &H2) >> 1)

            ' ********** Preset Modified  false = Not actual Setting, = true =  actual Setting   *************************
            ' **************************************************************************************************************
            G_PresetNr_MF = Convert.ToBoolean((MyInputReportBuffer(22) And &H4) >> 2)


            Select Case UPorFP
               Case PresetType.UserPreset
                  Preset_Names_from_RENBELIX(PresetIndex) = GetPresetName_From_InBuff()       ' Dec to Char 
                  Preset_Protected_from_RENBELIX(PresetIndex) = PresetNr_Protected
                  Readed = True
               Case PresetType.FactoryPreset
                  Preset_Names_from_FP(PresetIndex) = GetPresetName_From_InBuff()        ' Dec to Char 
            End Select


         Else
            Select Case UPorFP
               Case PresetType.UserPreset
                  Preset_Protected_from_RENBELIX(PresetIndex) = False
                  ' Code 1 marks a free user slot. Any other nonzero code shows the EEPROM error
                  ' word and stops the scan.
                  If MyInputReportBuffer(1) = 1 Then  'No Flash Preset Found
                     ' MyIsNothing chooses between Nothing and the "-empty-" marker. Get_UsedBits
                     ' and StoreAllPresetsToRENBELIX treat any name containing "-empty-" as an unused
                     ' slot.
                     If MyIsNothing = True Then
                        Preset_Names_from_RENBELIX(PresetIndex) = Nothing
                     Else
                        Preset_Names_from_RENBELIX(PresetIndex) = "-empty-"
                     End If
                  Else
                     ShowErrorEE()
                     Return False
                  End If

               Case PresetType.FactoryPreset
                  ' In the factory table, 1 is a free slot, 2 a model mismatch (the model found is
                  ' in reply byte 3), and anything else a generic error.
                  If MyInputReportBuffer(1) = 1 Then
                     Preset_Names_from_FP(PresetIndex) = Nothing
                  Else
                     If MyInputReportBuffer(1) = 2 Then
                        MsgBox("Error Factory Presets: Wrong Model: " & HID_Convert_RENBELIX_Model_Nr_to_Name(MyInputReportBuffer(3), True) & vbCrLf &
                               "Please delete Factory Presets or replace them by correct ones")
                        Return False

                     Else
                        MsgBox("Error Factory Presets (12)")
                        Return False
                     End If

                  End If

            End Select
         End If
      Next
      If CheckPresets = True Then
         If Readed = True Then
            Return True
         Else
            G_StatusText = "No presets found on RENBELIX!"
            myDialog_Info.MyMsgBox(G_StatusText,
                                      MsgBoxStyle.OkOnly,
                                      "Read all Presets from RENBELIX",
                                      myDialog_Info.eVerhalten.DoNothing,
                                      "Segoe UI",
                                      12,
                                      "px")

            Return False
         End If
      Else
         Return True
      End If
   End Function

   ''' <summary>
   ''' Sends the slot in byte 5 and the factory flag in byte 6 with JustSetStartupPreset. After a
   ''' reply, the EEPROM word in bytes 1-2 must be zero.
   ''' </summary>
   Public Function JustSetPowerOnPresetNr(ByVal PresetNr As Long, ByVal FP As Boolean, ByVal USBNr As Byte) As Boolean
      MyOutputReportBuffer(5) = CByte(PresetNr)
      MyOutputReportBuffer(6) = Convert.ToByte(FP)
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_JustSetStartupPreset, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) = False Then
         Return False
      ElseIf ShowErrorEE() = False Then
         Return False
      Else
         Return True
      End If
   End Function


   ''' <summary>
   ''' Same request bytes and checks as JustSetPowerOnPresetNr, but with the SetStartupPreset
   ''' command.
   ''' </summary>
   Public Function SetPowerOnPresetNr(ByVal PresetNr As Long, ByVal FP As Boolean, ByVal USBNr As Byte) As Boolean
      MyOutputReportBuffer(5) = CByte(PresetNr)
      MyOutputReportBuffer(6) = Convert.ToByte(FP)
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetStartupPreset, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) = False Then
         Return False
      ElseIf ShowErrorEE() = False Then
         Return False
      Else
         Return True
      End If
   End Function


   ''' <summary>
   ''' Loads slot PresetNrFrom of the user or factory table into the device's shadow set. On reply
   ''' code 0 it reads that shadow into Preset(PresetNrTo) and marks the slot as last used and
   ''' unmodified. Codes 16 and 1 count as success without reading, and any other code shows a
   ''' message and returns False. The send timer is stopped on entry and restarted on every exit.
   ''' </summary>
   Public Function Load_Preset(ByVal PresetNrFrom As Long, ByVal PresetNrTo As Long, ByVal Style As Boolean, ByVal USBNr As Byte, ByVal UPorFP As PresetType) As Boolean
      Main.Wait_Timer1_finished_and_Stop()

      ' Request bytes 5-7 are slot, table and model, as in the name scan.
      MyOutputReportBuffer(5) = PresetNrFrom

      ' 0 = User Preset, 1 = Factory Preset
      MyOutputReportBuffer(6) = UPorFP

      MyOutputReportBuffer(7) = RENBELIX_Status(USBNr).RENBELIX_Model

      ' ********** Load Preset and Set Startup Preset in RENBELIX ******************************
      'Read Preset Flashnr x to Reg Flashnr y if No Error
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetDCPreset, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.SkipPWCheck) = False Then
         Main.T_Timer1_Send.Start()
         Return False
      ElseIf MyInputReportBuffer(1) = 0 Then
         ' G_PresetNr_FP then follows the table the preset was loaded from.
         G_PresetNr_LastUsed_Preset = PresetNrFrom
         G_PresetNr_MF = False

         Select Case UPorFP
            Case PresetType.UserPreset
               G_PresetNr_FP = False
            Case PresetType.FactoryPreset
               G_PresetNr_FP = True
         End Select

         ' ********** Read Preset   *******************************************************
         ' ********************************************************************************
         If ReadAll_Mono(PresetNrTo, &H80, USBNr) = False Then Main.T_Timer1_Send.Start() : Return False
         If ReadAll_Inputs(PresetNrTo, &H80, USBNr) = False Then Main.T_Timer1_Send.Start() : Return False
         If ReadAll_Channels(PresetNrTo, &H80, USBNr, UPorFP) = False Then Main.T_Timer1_Send.Start() : Return False
         ' With Style, the Project menu item shows "n: name", so slot 4 named Club gives "4:
         ' Club".
         If Style = True Then
            Main.MenuItem_Project_Set_Name(PresetNrTo, CStr(PresetNrTo) & ": " & Preset(PresetNrTo).Name, Preset(PresetNrTo).Description)
         End If
         ' Counts loaded presets; ReadAllPresetsFromRENBELIX resets the count first.
         G_NrOfPresetsOnRENBELIX += 1
         Load_Preset = True
      ElseIf MyInputReportBuffer(1) = 16 Then
         If Style = True Then
            Main.MenuItem_Project_Set_Name(PresetNrTo, CStr(PresetNrTo) & ": " & "-empty-", "")
            SetPresetToDefault(PresetNrTo)
         End If
         If MyInputReportBuffer(1) <> 1 Then
            ShowErrorEE()
         End If
         Load_Preset = True
      ElseIf MyInputReportBuffer(1) = 1 Then

         ' ********** Name -empty-   *******************************************************
         ' **********************************************************************************

         Load_Preset = True
      Else
         MsgBox("Load Preset - unexpected error")
      End If
      Main.T_Timer1_Send.Start()
   End Function

   ''' <summary>
   ''' Loads slots 1-20 into Preset(1)-Preset(20) with menu updates, after resetting the preset
   ''' count. The first failed slot ends the loop with False.
   ''' </summary>
   Public Function ReadAllPresetsFromRENBELIX(ByVal UPorFP As PresetType) As Boolean
      Dim PresetNr As Integer

      If G_MasterRENBELIX = -1 Then
         Return False
      Else
         G_NrOfPresetsOnRENBELIX = 0
         For PresetNr = 1 To 20
            If Load_Preset(PresetNr, PresetNr, True, G_MasterRENBELIX, UPorFP) = False Then
               Return False
            End If
            Main.TSS_Global_Status.Text = "Read Preset " & CStr(PresetNr)
            Application.DoEvents()
         Next
         Return True
      End If
   End Function

   ''' <summary>
   ''' Writes Preset(PresetNrFrom) into the device's shadow set (Adder &amp;H80), then asks the
   ''' device to store that shadow as slot PresetNrTo. Reply byte 1 must be 0; otherwise the EEPROM
   ''' word is shown. Example: PresetNrTo 7 gives byte 5 = 135. The timer is restarted on every
   ''' exit.
   ''' </summary>
   Public Function Store_Preset(ByVal PresetNrFrom As Long, ByVal PresetNrTo As Long, ByVal Type As Byte, ByVal USBNr As Byte) As Boolean
      Main.Wait_Timer1_finished_and_Stop()

      ' ********** Update RENBELIX_Buf_1..20  Preset
      If WriteAll_Mono(PresetNrFrom, &H80, USBNr) = False Then Main.T_Timer1_Send.Start() : Return False
      If WriteAll_Inputs(PresetNrFrom, &H80, USBNr) = False Then Main.T_Timer1_Send.Start() : Return False
      If WriteAll_Channels(PresetNrFrom, &H80, USBNr) = False Then Main.T_Timer1_Send.Start() : Return False

      MyOutputReportBuffer(5) = CByte(PresetNrTo + 128)  'Prä = 128, Aut = 128
      'Copy DCPreset x Buffer as new presetnr 21(Aut), 78 (Prä)
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCPreset, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) = False Then Main.T_Timer1_Send.Start() : Return False
      If MyInputReportBuffer(1) <> 0 Then
         ShowErrorEE()
         Main.T_Timer1_Send.Start()
         Return False
      End If

      Main.T_Timer1_Send.Start()
      Return True
   End Function

   ''' <summary>
   ''' Factory preset PresetNr is taken from Preset(PresetNr + 1), so index 0 writes Preset(1).
   ''' After the shadow writes, bytes 6-8 carry the index, the total count and the model. Success is
   ''' reply byte 1 = 8, unlike the 0 of the other store commands.
   ''' </summary>
   Public Function WriteFactoryPresetToFlashPage6(ByVal PresetNr As Long, ByVal NrOfFactoryPresets As Long, ByVal USBNr As Byte) As Boolean

      ' ********** Update RENBELIX_Buf_1..20  Preset
      If WriteAll_Mono(PresetNr + 1, &H80, USBNr) = False Then Return False
      If WriteAll_Inputs(PresetNr + 1, &H80, USBNr) = False Then Return False
      If WriteAll_Channels(PresetNr + 1, &H80, USBNr) = False Then Return False


      MyOutputReportBuffer(6) = CByte(PresetNr)
      MyOutputReportBuffer(7) = CByte(NrOfFactoryPresets)
      MyOutputReportBuffer(8) = RENBELIX_Status(USBNr).RENBELIX_Model

      'Copy DCPreset x Buffer as new presetnr 21(Aut), 78H (Prä)
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SaveDCPresetToFlashROM, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) = False Then Return False
      If MyInputReportBuffer(1) <> 8 Then
         Return False
      End If
      Return True
   End Function

   ''' <summary>
   ''' Builds the used-slot mask from the device menu names, setting bit t-1 for each slot 1-20
   ''' whose name lacks "-empty-". Example: with only slots 1 and 3 named, the mask is 1 + 4 = 5.
   ''' </summary>
   Public Function Get_UsedBits() As Long
      Dim Used As Long
      For t As Integer = 1 To 20
         If Main.MenuItem_RENBELIX_Get_Name(t).Contains("-empty-") = False Then
            ' 2 ^ (t - 1) is a Double, and the sum stays exact for 20 bits.
            Used = Used + 2 ^ (t - 1)
         End If
      Next
      Return Used
   End Function

   Public Function Store_PresetNrUsed(ByVal Used As Long) As Boolean
      Dim USBNr As Integer
      USBNr = G_MasterRENBELIX

      ' Only the low three bytes go out, in BitConverter order in bytes 5-7, which covers the 20
      ' slot bits. Example: Used 5 gives 05 00 00.
      Dim UsedBytes() As Byte = BitConverter.GetBytes(Used)
      MyOutputReportBuffer(5) = UsedBytes(0)
      MyOutputReportBuffer(6) = UsedBytes(1)
      MyOutputReportBuffer(7) = UsedBytes(2)
      If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetDCPresetNr, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) = False Then
         Return False
      Else
         ' Reply byte 1 = 0 is success; otherwise the EEPROM word is shown.
         If MyInputReportBuffer(1) = 0 Then
            Return True
         Else
            ShowErrorEE()
            Return False
         End If
      End If
   End Function

   ''' <summary>
   ''' Stores every named slot with Store_Preset, writes a "-empty-" name for the rest, then stores
   ''' the used-slot mask. The whole run is framed by RampMe requests, with byte 6 = 0 before and 1
   ''' after. Any failure returns False at once, so the closing RampMe is not sent in that case.
   ''' </summary>
   Public Function StoreAllPresetsToRENBELIX() As Boolean
      Dim USBNr As Integer
      Dim PresetNr As Integer
      Dim Used As Long

      USBNr = G_MasterRENBELIX

      If USBNr = -1 Then
         Return False
      Else
         MyOutputReportBuffer(6) = 0
         If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_RampMe, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) = False Then
            Return False
         Else
            For PresetNr = 1 To 20
               ' A slot counts as empty when its name contains "-empty-" anywhere.
               If InStr(Preset(PresetNr).Name, "-empty-") = 0 Then
                  If Store_Preset(PresetNr, PresetNr, 0, USBNr) = False Then Return False
                  Main.TSS_Global_Status.Text = "Store Preset " & CStr(PresetNr) & " done"
                  Used = Used + (2 ^ (PresetNr - 1))
               Else
                  Write_Preset_Name_To_OutBuf(CByte(PresetNr), "-empty-", Preset(PresetNr).PresetProtected)
                  ' Byte 17 here carries the zero-based slot, replacing the protection byte that
                  ' the line above wrote.
                  MyOutputReportBuffer(17) = CInt(PresetNr - 1)
                  If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_SetPresetName, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) = False Then Return False
               End If
               Application.DoEvents()
            Next
            ' The mask holds exactly the slots stored in this run.
            If Store_PresetNrUsed(Used) = False Then Return False


            MyOutputReportBuffer(6) = 1
            If HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_RampMe, USBNr, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW) = False Then
               Return False
            Else
               Return True
            End If
         End If
      End If
   End Function


   ''' <summary>
   ''' Sends a parameter code in byte 5 to the master, with the password check.
   ''' </summary>
   Function Send_ParameterChangeHandler_Broadcast(ByVal Parameter As Byte) As Boolean
      MyOutputReportBuffer(5) = Parameter
      Return HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_ParameterChangeHandler, G_MasterRENBELIX, ChkInOrCh.CheckInOrCh, ePWCheck.CheckPW)
   End Function

#Region "Password"
   ''' <summary>
   ''' Compares the stored password with the first field of the set/change dialog. A mismatch shows
   ''' a message and clears Password_was_correct_entered.
   ''' </summary>
   Private Function CheckPW(ByVal USBNr As Byte) As Boolean
      If RENBELIX_Status(USBNr).Password_Name = MyDialog_PasswordSetChange.Password1.Text Then
         Return True
      Else
         myDialog_Info.MyMsgBox("Wrong Password!", MsgBoxStyle.OkOnly, "Password", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
         RENBELIX_Status(USBNr).Password_was_correct_entered = False
         G_StatusText = "Wrong Password entered"
         Return False
      End If
   End Function

   ''' <summary>
   ''' Once a correct entry is recorded, no dialog is shown. Otherwise the check dialog opens
   ''' prefilled, and a match sets the flag for later calls. Cancel and a mismatch both return
   ''' False.
   ''' </summary>
   Private Function VerifyPW(ByVal USBNr As Byte) As Boolean

      If RENBELIX_Status(USBNr).Password_was_correct_entered = True Then
         Return True
      Else
         MyDialog_PasswordCheck.Password1.Text = "0000"
         If MyDialog_PasswordCheck.ShowDialog(Main) = Windows.Forms.DialogResult.OK Then
            If RENBELIX_Status(USBNr).Password_Name = MyDialog_PasswordCheck.Password1.Text Then
               RENBELIX_Status(USBNr).Password_was_correct_entered = True
               G_StatusText = "Password correct entered"
               Main.UC_Graph1.Output_Graph_Password()
               Return True
            Else
               myDialog_Info.MyMsgBox("Wrong Password!", MsgBoxStyle.OkOnly, "Password", myDialog_Info.eVerhalten.DoNothing, "Segoe UI", 12, "px")
               G_StatusText = "Wrong Password entered"
            End If
         Else
            G_StatusText = "Enter Password cancelled"
         End If
         Return False
      End If
   End Function

   ''' <summary>
   ''' With no device (USBNr -1) every mode returns True without a dialog. In Change mode, SetPW
   ''' stores the new password without a check, ChangePW checks the old one (Password1) and stores
   ''' Password2, and ErasePW checks and then drops the request flag. Cancelling the dialog returns
   ''' False and leaves the flags alone. The menu is refreshed after every mode when a device is
   ''' present.
   ''' </summary>
   Public Function Handle_Password(ByVal PW As ePassword, ByVal USBNr As Integer) As Boolean

      If USBNr <> -1 Then
         Select Case PW
            Case ePassword.Change
               ' Set PW --> Set Password, Password is in Dialog noted
               ' ChangePW ----> CheckPW then Password Dialog Note New PW 
               ' ErasePW  ---> Check PW 
               MyDialog_PasswordSetChange.InitItems(USBNr)

               If MyDialog_PasswordSetChange.ShowDialog(Main) = Windows.Forms.DialogResult.OK Then
                  Select Case MyDialog_PasswordSetChange.Request
                     Case MyDialog_PasswordSetChange.ePW.SetPW
                        RENBELIX_Status(USBNr).Password_Name = MyDialog_PasswordSetChange.Password1.Text
                        RENBELIX_Status(USBNr).Password_is_requested = True
                        Handle_Password = True
                     Case MyDialog_PasswordSetChange.ePW.ChangePW
                        Handle_Password = CheckPW(USBNr)
                        If Handle_Password = True Then
                           RENBELIX_Status(USBNr).Password_Name = MyDialog_PasswordSetChange.Password2.Text
                           RENBELIX_Status(USBNr).Password_is_requested = True
                        End If
                     Case MyDialog_PasswordSetChange.ePW.ErasePW
                        Handle_Password = CheckPW(USBNr)
                        If Handle_Password = True Then
                           RENBELIX_Status(USBNr).Password_is_requested = False
                        End If
                  End Select
                  ' Reached only when the dialog returned OK; the result becomes the
                  ' entered-correctly flag.
                  RENBELIX_Status(USBNr).Password_was_correct_entered = Handle_Password
               End If

            Case ePassword.Verify

               Handle_Password = VerifyPW(USBNr)

            Case ePassword.Verify_if_RC_on

               If G_RemoteControlOn_F = True Then
                  Handle_Password = VerifyPW(USBNr)
               Else
                  Handle_Password = True
               End If

         End Select
         Main.Output_Menu()

      Else
         Handle_Password = True
      End If

   End Function
#End Region

End Module
