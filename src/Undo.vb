''' <summary>
''' Keeps a ring of snapshots of the working preset Filterkurven.Preset(0), each paired with the
''' input or channel selected when it was taken. Reset_Undo seeds slot 0 and must run first.
''' AddPresetToUndo records a state. Exe_Undo and Exe_Redo step through the ring, copy the snapshot
''' back, restore the selection and refresh the overview, the controls and the Undo/Redo menu items.
''' </summary>
Module Undo
    Public Enum eUndoPosition As Byte
        eNothing
        eSame
        eNext
    End Enum

    ''' <summary>
    ''' The arrays are declared up to index 19, so the ring holds 20 snapshots.
    ''' </summary>
    Public Const C_NrOf_UndoPresets As Integer = 19
    Public Undo_Presets(C_NrOf_UndoPresets) As FilterRoutines.S_Preset
    Public Undo_G_InOrCh(C_NrOf_UndoPresets) As eTabType
    Public Undo_G_Index(C_NrOf_UndoPresets) As Long
    ''' <summary>
    ''' UndoIndex is the slot shown now, UndoBegin the oldest slot kept, and UndoEnd the newest slot
    ''' reachable by redo.
    ''' </summary>
    Private UndoIndex As Integer
    Private UndoBegin As Integer
    Private UndoEnd As Integer

    Public Undo_GlobalS As Element
    Public Undo_InOrChNr As Long
    Public Undo_GlobalP As GP
    Public undo_GInOrCh As Communication.eTabType


    ''' <summary>
    ''' These are the distances from UndoBegin to the pointer just moved and from that pointer to
    ''' UndoEnd, recomputed whenever a pointer moves.
    ''' </summary>
    Public Undo_BackCnt As Integer
    Public Undo_ForeCnt As Integer

    ''' <summary>
    ''' Advances a ring index, wrapping from 19 to 0, and recomputes both counts against it. For
    ''' example, UndoBegin 18 and a new pointer of 2 give BackCnt = 2 - 18 + 20 = 4.
    ''' </summary>
    Private Sub IncPointer(ByRef Pointer As Integer)
        Pointer += 1
        If Pointer > C_NrOf_UndoPresets Then Pointer = 0
        If Pointer < UndoBegin Then
            Undo_BackCnt = Pointer - UndoBegin + C_NrOf_UndoPresets + 1
        Else
            Undo_BackCnt = Pointer - UndoBegin
            ' A zero distance is reported as 19, so landing on UndoBegin never yields a count of
            ' zero.
            If Undo_BackCnt = 0 Then Undo_BackCnt = C_NrOf_UndoPresets
        End If
        If UndoEnd < Pointer Then
            Undo_ForeCnt = UndoEnd - Pointer + C_NrOf_UndoPresets + 1
        Else
            Undo_ForeCnt = UndoEnd - Pointer
        End If
    End Sub
    ''' <summary>
    ''' Mirrors IncPointer, stepping back and wrapping from 0 to 19.
    ''' </summary>
    Private Sub DecPointer(ByRef Pointer As Integer)
        Pointer -= 1
        If Pointer < 0 Then Pointer = C_NrOf_UndoPresets
        If Pointer < UndoBegin Then
            Undo_BackCnt = Pointer - UndoBegin + C_NrOf_UndoPresets + 1
        Else
            Undo_BackCnt = Pointer - UndoBegin
            If Undo_BackCnt = 0 Then Undo_BackCnt = C_NrOf_UndoPresets
        End If
        If UndoEnd < Pointer Then
            Undo_ForeCnt = UndoEnd - Pointer + C_NrOf_UndoPresets + 1
        Else
            Undo_ForeCnt = UndoEnd - Pointer
        End If
    End Sub

    Public Sub Reset_Undo()
        UndoIndex = 0
        UndoBegin = 0
        UndoEnd = 0

        G_Make_Undo = eUndoPosition.eNothing
        Undo_GlobalS = Element._Zero
        Undo_GlobalP = GP._eNothing
        Undo_InOrChNr = 0
        undo_GInOrCh = eTabType.Input
        ' Slot 0 starts as a copy of the current preset, so the first undo has a state to return
        ' to.
        SeuerElemente.ClonePreset(Filterkurven.Preset(0), Undo_Presets(0))
        Undo_G_InOrCh(0) = GlobalInputOrChannel
        Undo_G_Index(0) = IIf(GlobalInputOrChannel = Communication.eTabType.Input, GlobalInNr, GlobalChNr)

        Main.Menu2_Undo.Enabled = False
        Main.Menu2_Redo.Enabled = False
    End Sub

    Public Sub AddPresetToUndo(Postition As eUndoPosition)
        ' eNext takes the slot after the current one, while eSame overwrites the current slot.
        If Postition = eUndoPosition.eNext Then IncPointer(UndoIndex)
        SeuerElemente.ClonePreset(Filterkurven.Preset(0), Undo_Presets(UndoIndex))
        Undo_G_InOrCh(UndoIndex) = GlobalInputOrChannel
        Undo_G_Index(UndoIndex) = IIf(GlobalInputOrChannel = Communication.eTabType.Input, GlobalInNr, GlobalChNr)

        ' When the ring is full, the new slot lands on the oldest one, so UndoBegin moves on and
        ' that snapshot is dropped.
        If Postition = eUndoPosition.eNext AndAlso UndoIndex = UndoBegin Then IncPointer(UndoBegin)
        ' Any redo steps beyond the new entry are discarded.
        UndoEnd = UndoIndex

        Main.Menu2_Undo.Enabled = (UndoIndex <> UndoBegin)
        Main.Menu2_Redo.Enabled = False
        Main.MenuStrip2.Invalidate()
    End Sub
    Public Sub Exe_Undo()
        Dim InOrChName As String = "Ch"
        ' Expects UndoIndex to differ from UndoBegin, which the disabled Undo menu item guards;
        ' this method does not check it.
        DecPointer(UndoIndex)
        SeuerElemente.ClonePreset(Undo_Presets(UndoIndex), Filterkurven.Preset(0))
        GlobalInputOrChannel = Undo_G_InOrCh(UndoIndex)
        ' InOrChName stays "Ch" if the stored type is neither Input nor Channel.
        Select Case GlobalInputOrChannel
            Case eTabType.Input
                GlobalInNr = Undo_G_Index(UndoIndex)
                InOrChName = "In" & GlobalInNr
            Case eTabType.Channel
                GlobalChNr = Undo_G_Index(UndoIndex)
                InOrChName = "Ch" & GlobalChNr
        End Select
        Main.UC_Overview1.GetGlobals(InOrChName)
        If UndoIndex = UndoBegin Then Main.Menu2_Undo.Enabled = False
        Main.Menu2_Redo.Enabled = True

        SeuerElemente.Send_PresetToSteuerelemente(0)
        Undo_GlobalS = Element._Zero
        Undo_GlobalP = GP._eNothing
        Undo_InOrChNr = 0
        undo_GInOrCh = eTabType.Input
    End Sub
    Public Sub Exe_Redo()
        Dim InOrChName As String = "Ch"
        IncPointer(UndoIndex)
        SeuerElemente.ClonePreset(Undo_Presets(UndoIndex), Filterkurven.Preset(0))
        GlobalInputOrChannel = Undo_G_InOrCh(UndoIndex)
        Select Case GlobalInputOrChannel
            Case eTabType.Input
                GlobalInNr = Undo_G_Index(UndoIndex)
                InOrChName = "In" & GlobalInNr
            Case eTabType.Channel
                GlobalChNr = Undo_G_Index(UndoIndex)
                InOrChName = "Ch" & GlobalChNr
        End Select
        Main.UC_Overview1.GetGlobals(InOrChName)
        Main.Menu2_Undo.Enabled = True
        ' Redo is disabled once the newest snapshot is reached.
        If UndoIndex = UndoEnd Then Main.Menu2_Redo.Enabled = False
        SeuerElemente.Send_PresetToSteuerelemente(0)
        Undo_GlobalS = Element._Zero
        Undo_GlobalP = GP._eNothing
        Undo_InOrChNr = 0
        undo_GInOrCh = eTabType.Input
    End Sub

End Module
