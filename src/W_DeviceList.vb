''' <summary>
''' Shows one grid row per connected device, with per-channel mute icons, volume text, ID, name,
''' model and status, and turns clicks and edits in that grid into HID commands through MyHIDModule.
''' Output_Table rebuilds every row from RENBELIX_Status and resets Mute_old/Volume_old, which
''' Columns_Mute and Columns_Volume compare against so they only rewrite changed channels.
''' ID_Changed and Name_Changed later refresh single cells. Handle_CellValueChanged_Event gates the
''' CellValueChanged handler so that cells filled from code are not sent back to the device.
''' Resize_DeviceList sizes the form and grid from the row count and from B_Mute_and_Volume_state,
''' and the borderless window is dragged by its header through the mouse handlers.
''' </summary>
Public Class W_DeviceList

    ''' <summary>
    ''' Characters accepted while typing in the name column. TextBox_KeyPressNum drops every other
    ''' key except Backspace.
    ''' </summary>
    Const Vorgabe As String = " AaBbCcDdEeFfGgHhIiJjKkLlMmNnOoPpQqRrSsTtUuVvWwXxYyZz0123456789.,;*+-#!$%&/()=?"

    ''' <summary>
    ''' Column indexes as the grid lays them out: mute 1..4, volume 5..8, then ID, name, model and
    ''' status. CellClick and the key filter compare e.ColumnIndex against these. MouseMove uses the
    ''' 4-column mute and volume spans to find where the ID column starts.
    ''' </summary>
    Const Mute1Column As Integer = 1
    Const Mute4Column As Integer = 4
    Const Volume1Column As Integer = 5
    Const Volume4Column As Integer = 8
    Const UserIDColumn As Integer = 9
    Const UserNameColumn As Integer = 10
    Const UserModelColumn As Integer = 11
    Const UserStatusColumn As Integer = 12

    Dim Font_11_row_bold As New DataGridViewCellStyle With {.Font = New Font("Segoe UI", 12, FontStyle.Bold, GraphicsUnit.Pixel)}
    Dim Font_11_row_norm As New DataGridViewCellStyle With {.Font = New Font("Segoe UI", 12, FontStyle.Regular, GraphicsUnit.Pixel)}

    ''' <summary>
    ''' When False, CellValueChanged sends nothing, so cells can be filled from code without writing
    ''' back to the device. Output_Table and Change_RENBELIX_ID_and_Name_wo_Event clear it around their
    ''' writes and set it again afterwards.
    ''' </summary>
    Public Handle_CellValueChanged_Event As Boolean

    ''' <summary>
    ''' Last mute and volume value shown per channel 0..3, with one set for the whole form rather
    ''' than one per row. Output_Table resets them to False and -1, so every volume other than -1
    ''' counts as changed on the next draw.
    ''' </summary>
    Public Mute_old(3) As Boolean
    Public Volume_old(3) As Integer

    Private MeRect As Rectangle
    ''' <summary>
    ''' Pointer offset inside the form at MouseDown. OnMouseMove subtracts it from the screen
    ''' position so the form keeps the same spot under the pointer.
    ''' </summary>
    Private CurrentPosition As New Point
    ''' <summary>
    ''' Button held since MouseDown. OnMouseUp resets it to None, so moving without a held button
    ''' does not drag.
    ''' </summary>
    Private MouseButton As MouseButtons = MouseButtons.None
    ''' <summary>
    ''' Refreshed by CheckAeroEnabled each time CreateParams is read. WndProc uses it to decide
    ''' whether to extend the DWM frame.
    ''' </summary>
    Private aeroEnabled As Boolean
    ''' <summary>
    ''' True shows the eight mute/volume columns. Resize_DeviceList and MouseMove read it, and
    ''' B_Mute_and_Volume toggles it.
    ''' </summary>
    Public B_Mute_and_Volume_state As Boolean

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Sends the new name and ID to device USBNr, then fills both cells from RENBELIX_Status rather
    ''' than from the arguments, so the grid shows what the HID module stored. The ID cell is
    ''' written with event handling on, but its value then equals RENBELIX_ID, which is the case the
    ''' CellValueChanged ID branch skips.
    ''' </summary>
    Public Sub Change_RENBELIX_ID_and_Name_wo_Event(ByVal USBNr As Integer, ByVal ID As Integer, ByVal Name As String)

        MyHIDModule.HID_Change_RENBELIX_Name(USBNr, Name)
        Handle_CellValueChanged_Event = False
        ' An empty name is shown as "-no name-". Because handling is off here, that placeholder is
        ' never sent to the device as a name.
        If RENBELIX_Status(USBNr).RENBELIX_Name = "" Then
            DG_DeviceList.Rows(USBNr).Cells("C_Name").Value = "-no name-"
        Else
            DG_DeviceList.Rows(USBNr).Cells("C_Name").Value = RENBELIX_Status(USBNr).RENBELIX_Name
        End If
        Handle_CellValueChanged_Event = True

        MyHIDModule.HID_Change_RENBELIX_ID(USBNr, ID)
        DG_DeviceList.Rows(USBNr).Cells("C_ID").Value = RENBELIX_Status(USBNr).RENBELIX_ID

    End Sub

    ''' <summary>
    ''' The grid reuses one editing TextBox across edits, so removing the handler before adding it
    ''' keeps a single KeyPress subscription. Adding without removing would run the filter once more
    ''' for every edit started.
    ''' </summary>
    Private Sub DG_DeviceList_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DG_DeviceList.EditingControlShowing
        Dim tb As TextBox = e.Control
        RemoveHandler tb.KeyPress, AddressOf TextBox_KeyPressNum
        AddHandler tb.KeyPress, AddressOf TextBox_KeyPressNum
    End Sub

    ''' <summary>
    ''' Filters keys by the current column. The name column takes only Vorgabe characters and
    ''' Backspace, and the ID column takes digits, Enter (13) and Backspace (8). Setting Handled
    ''' drops the key, and other columns are not filtered. Example: "a" in the ID column has code
    ''' 97, so it is dropped.
    ''' </summary>
    Private Sub TextBox_KeyPressNum(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If DG_DeviceList.CurrentCell.ColumnIndex = UserNameColumn Then
            If (Not Vorgabe.Contains(e.KeyChar)) And (e.KeyChar <> CChar(ChrW(Keys.Back))) Then
                e.Handled = True
            End If
        ElseIf DG_DeviceList.CurrentCell.ColumnIndex = UserIDColumn Then
            ' This warning appears on every key pressed in the ID column while Caps Lock is on,
            ' digits included.
            If My.Computer.Keyboard.CapsLock = True Then
                MsgBox("Caps Lock is activated!")
            End If
            If ((e.KeyChar >= "0" And e.KeyChar <= "9") Or (Asc(e.KeyChar) = 13 Or Asc(e.KeyChar) = 8)) Then

            Else
                e.Handled = True
            End If
        End If
    End Sub
    Public Sub DeviceList_Init()
        DG_DeviceList.Columns("C_ID").HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomCenter
        DG_DeviceList.Columns("C_Model").HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomCenter
        DG_DeviceList.Columns("C_select").HeaderCell.Style.Alignment = DataGridViewContentAlignment.BottomCenter
        DG_DeviceList.Columns("C_Name").DefaultCellStyle.BackColor = Color.Gainsboro
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Acts only while the flag is set and a cell is current, so fills done after Output_Table
    ''' cleared CurrentCell are ignored. For the name column, the cell text is sent as the new name,
    ''' and Convert.ToString turns a Nothing value into an empty string.
    ''' </summary>
    Private Sub DG_DeviceList_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG_DeviceList.CellValueChanged
        If Handle_CellValueChanged_Event And Not IsNothing(DG_DeviceList.CurrentCell) Then

            Dim CurrentRow As Integer = e.RowIndex

            If e.ColumnIndex = UserNameColumn Then
                MyHIDModule.HID_Change_RENBELIX_Name(CurrentRow, Convert.ToString(DG_DeviceList.Rows.Item(CurrentRow).Cells(UserNameColumn).Value))
            ElseIf e.ColumnIndex = UserIDColumn Then
                ' Whatever was typed, the cell is rewritten below from RENBELIX_Status, so non-numeric
                ' or out-of-range input reverts. That write fires CellValueChanged again, but the
                ' value then equals RENBELIX_ID, so this branch stops there.
                If Not IsNumeric(DG_DeviceList.Rows.Item(CurrentRow).Cells(UserIDColumn).Value) OrElse CInt(DG_DeviceList.Rows.Item(CurrentRow).Cells(UserIDColumn).Value) <> RENBELIX_Status(CurrentRow).RENBELIX_ID Then
                    ' Only 0..255 is sent. Typing 300 sends nothing, and the rewrite below puts
                    ' back the stored ID. Typing 12 over a stored 5 sends 12, and the cell then
                    ' shows whatever RENBELIX_Status holds after that call.
                    If IsNumeric(DG_DeviceList.Rows.Item(CurrentRow).Cells(UserIDColumn).Value) Then
                        Dim anzahl As Integer = Convert.ToInt32(DG_DeviceList.Rows.Item(CurrentRow).Cells(UserIDColumn).Value)
                        If anzahl >= 0 And anzahl <= 255 Then
                            MyHIDModule.HID_Change_RENBELIX_ID(CurrentRow, anzahl)
                        End If
                    End If

                    DG_DeviceList.Rows.Item(CurrentRow).Cells(UserNameColumn).Selected = False
                    DG_DeviceList.Rows.Item(CurrentRow).Cells(UserIDColumn).Value = RENBELIX_Status(CurrentRow).RENBELIX_ID
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Header clicks (row -1) are ignored. A row whose device has no HID handle is passed to
    ''' HID_Handle_the_HID(False). Otherwise, model or status makes the device master, ID or name
    ''' reads the value and asks for the password, and a mute column toggles that channel's mute.
    ''' </summary>
    Private Sub DG_DeviceList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG_DeviceList.CellClick
        Dim Start_the_Action As Boolean = True

        If e.RowIndex < 0 Then Exit Sub
        If Not IsNothing(RENBELIX_Status(e.RowIndex).HID_Handle) Then

            If e.ColumnIndex = UserModelColumn Or e.ColumnIndex = UserStatusColumn Then
                ' False when the clicked row is already master, so clicking the master row only
                ' runs the modified-setup prompt below.
                Dim MakeMaster As Boolean = IIf(e.RowIndex = G_MasterRENBELIX, False, True)
                ' Outside the expert menu and remote control, CurrentSetupModified_FlagHandle must
                ' answer Ok. Any other answer cancels the master change and the preset reset.
                If Not Main.Menu_Info_ExpertMenu.Checked And Not G_RemoteControlOn_F Then
                    If CurrentSetupModified_FlagHandle() <> MsgBoxResult.Ok Then
                        Start_the_Action = False
                    End If
                End If

                If Start_the_Action Then
                    If MakeMaster Then
                        MyHIDModule.HID_Change_Master(e.RowIndex, 0)
                        Me.DG_DeviceList.CurrentCell = Nothing
                    End If
                End If
                ' Same conditions as the prompt. A newly chosen master resets preset 0 to
                ' defaults, pushes it to the controls and only then clears the modified flag, so
                ' the reset itself is not counted as a change.
                If Start_the_Action And Not Main.Menu_Info_ExpertMenu.Checked And Not G_RemoteControlOn_F And MakeMaster Then
                    'Wenn ein neues RENBELIX zum Master wird, dann Preset auf Default setzen
                    SeuerElemente.SetPresetToDefault(0)
                    SeuerElemente.Send_PresetToSteuerelemente(0)
                    Clear_SettingsModified_F()
                End If

            ElseIf e.ColumnIndex = UserIDColumn Or e.ColumnIndex = UserNameColumn Then

                MyOutputReportBuffer(5) = 2

                ' The clicked column selects the get/set ID or get/set name command. A failed send
                ' or receive ends the click with nothing else done.
                Dim GetSetCmd As Commands = IIf(e.ColumnIndex = UserIDColumn, Commands.eCMD_GetSetID, Commands.eCMD_GetSetName)
                If Not MyHIDModule.HID_Send_Command_and_Receive_with_Timeout(GetSetCmd, CByte(e.RowIndex), MyHIDModule.ChkInOrCh.DoNotCheckInOrCh, MyHIDModule.ePWCheck.CheckPW) Then Exit Sub
                ' Until the password is verified, the ID and name cells are read-only (see
                ' Output_Table). A successful verify rebuilds the table so those cells become
                ' editable.
                If Not MyHIDModule.RENBELIX_Status(e.RowIndex).Password_was_correct_entered Then
                    If Communication.Handle_Password(ePassword.Verify, e.RowIndex) Then
                        Output_Table(False)
                    End If
                End If

            ElseIf e.ColumnIndex >= 1 And e.ColumnIndex <= 4 Then
                Dim Col As Integer = e.ColumnIndex
                Dim RowIdx As Integer = e.RowIndex
                If e.RowIndex = G_MasterRENBELIX And G_RemoteControlOn_F Then
                    Main.UC_Overview1.CheckBox_CheckedChanged(Main.UC_Overview1.Ch_MuteOnOff(Col), Nothing)
                Else
                    MyOutputReportBuffer(5) = 3
                    MyOutputReportBuffer(6) = CByte(Col - 1)
                    MyHIDModule.HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_DoMute, CByte(RowIdx), MyHIDModule.ChkInOrCh.DoNotCheckInOrCh, MyHIDModule.ePWCheck.SkipPWCheck)
                End If
            End If

        Else

            MyHIDModule.HID_Handle_the_HID(False)

        End If
    End Sub
    ''' <summary>
    ''' Rewrites the ID cell only while at least one device is connected, because otherwise no rows
    ''' exist; the status bar is refreshed either way. Handling stays on here, and that is harmless
    ''' because the value equals RENBELIX_ID.
    ''' </summary>
    Public Sub ID_Changed(ByVal USBNr As Byte)
        If Not G_NrOfConnectedDSCs < 1 Then
            DG_DeviceList.Rows.Item(USBNr).Cells("C_ID").Value = RENBELIX_Status(USBNr).RENBELIX_ID
        End If
        Main.Output_StatusBar_ID_Model_Status_Name()
    End Sub

    ''' <summary>
    ''' Like ID_Changed, but the name write is wrapped in the flag so the refreshed name, or the
    ''' "-no name-" placeholder, is not sent back to the device.
    ''' </summary>
    Public Sub Name_Changed(ByVal USBNr As Byte)
        If Not G_NrOfConnectedDSCs < 1 Then
            Handle_CellValueChanged_Event = False
            If RENBELIX_Status(USBNr).RENBELIX_Name = "" Then
                DG_DeviceList.Rows.Item(USBNr).Cells("C_Name").Value = "-no name-"
            Else
                DG_DeviceList.Rows.Item(USBNr).Cells("C_Name").Value = RENBELIX_Status(USBNr).RENBELIX_Name
            End If
            Handle_CellValueChanged_Event = True
        End If

        Main.Output_StatusBar_ID_Model_Status_Name()
    End Sub


    ''' <summary>
    ''' Shows an I-beam over the ID and name columns below the header. The ID column's start is
    ''' taken as four mute widths plus four volume widths, using column 1's widths for all four.
    ''' Example: 25 and 40 give 260, and with ID 40 and name 215 the range ends at 515. With the
    ''' groups hidden the start is 0.
    ''' </summary>
    Private Sub DG_DeviceList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DG_DeviceList.MouseMove
        If Not e.Location.IsEmpty Then
            Dim UserID_Start As Integer = DG_DeviceList.Columns("C_Mute1").Width * (Mute4Column + 1 - Mute1Column) _
                                       + DG_DeviceList.Columns("C_Volume1").Width * (Volume4Column + 1 - Volume1Column)
            If Not B_Mute_and_Volume_state Then UserID_Start = 0
            Dim UserName_Ende As Integer = UserID_Start + DG_DeviceList.Columns("C_ID").Width + DG_DeviceList.Columns("C_Name").Width
            If (e.X >= UserID_Start AndAlso e.X < UserName_Ende) And e.Y >= DG_DeviceList.ColumnHeadersHeight Then
                Cursor.Current = Cursors.IBeam
            Else
                Cursor.Current = Cursors.Default
            End If
        End If

    End Sub
    Private Sub Resize_DeviceList()
        Dim Width As Integer
        Dim Width_Table As Integer

        Dim AnzahlRows As Integer = G_NrOfConnectedDSCs
        ' Sizing covers at most 10 rows; further rows need the grid to scroll.
        If AnzahlRows > 10 Then AnzahlRows = 10

        '                                          4 Mute + 4 Vol
        Dim MuteVolumeTableWidth As Integer = 4 * 25 + 4 * 40
        '                                      ID + Name + Model + Status
        Dim StatusTableWidth As Integer = 40 + 215 + 80 + 150

        If B_Mute_and_Volume_state Then
            ' 12 is the extra pixel width of the form. Example with both groups
            ' shown and 2 devices: the table is 260+485 = 745 wide and the form 757. The form is
            ' 25+44+1+24 = 94 high and the grid 19+44+24 = 87.
            Width = MuteVolumeTableWidth + StatusTableWidth + 12
            Width_Table = MuteVolumeTableWidth + StatusTableWidth
            Me.Size = New Size(Width, 25 + 22 * AnzahlRows + 1 + 24)
            DG_DeviceList.Size = New Size(Width_Table, 19 + 22 * AnzahlRows + 24)
        Else
            ' Without the mute/volume group, the table is 485 wide and the form 497.
            Width = StatusTableWidth + 12
            Width_Table = StatusTableWidth
            Me.Size = New Size(Width, 25 + 22 * AnzahlRows + 1 + 24)
            DG_DeviceList.Size = New Size(Width_Table, 19 + 22 * AnzahlRows + 24)
        End If

        ' The header leaves 5+5 pixels of margin and 34 for the buttons, and the pin sits 23
        ' pixels from the right edge. At a width of 757 the header is 713 and the pin X is 734. At
        ' 497 they are 453 and 474.
        L_Header.Size = New Size(Width - 5 - 5 - 34, L_Header.Height)
        B_Pin.Location = New Point(Width - 6 - 17, B_Pin.Location.Y)

        ' Column visibility follows the same flag the widths above were computed from, so the form
        ' and grid stay matched.
        DG_DeviceList.Columns("C_Mute1").Visible = B_Mute_and_Volume_state
        DG_DeviceList.Columns("C_Mute2").Visible = B_Mute_and_Volume_state
        DG_DeviceList.Columns("C_Mute3").Visible = B_Mute_and_Volume_state
        DG_DeviceList.Columns("C_Mute4").Visible = B_Mute_and_Volume_state
        DG_DeviceList.Columns("C_Volume1").Visible = B_Mute_and_Volume_state
        DG_DeviceList.Columns("C_Volume2").Visible = B_Mute_and_Volume_state
        DG_DeviceList.Columns("C_Volume3").Visible = B_Mute_and_Volume_state
        DG_DeviceList.Columns("C_Volume4").Visible = B_Mute_and_Volume_state

    End Sub
    ''' <summary>
    ''' Writes all four mute cells unconditionally, which a fresh row needs because Columns_Mute
    ''' would skip channels whose mute equals the reset Mute_old (False). Channels at or beyond
    ''' NrOfChannels get a blank image. Mute_old is not updated here.
    ''' </summary>
    Public Sub Columns_Mute_init(ByVal USBNr As Integer)
        Dim Chl As Integer
        For Chl = 0 To 3
            If Chl < RENBELIX_Status(USBNr).NrOfChannels Then
                DG_DeviceList.Rows.Item(USBNr).Cells("C_Mute" & (Chl + 1)).Value = IIf(RENBELIX_Status(USBNr).RENBELIX_Mute(Chl), My.Resources.Mute_in_List_on, My.Resources.Mute_in_List_off)
            Else
                DG_DeviceList.Rows.Item(USBNr).Cells("C_Mute" & (Chl + 1)).Value = My.Resources.Blank_Image
            End If
            DG_DeviceList.Rows.Item(USBNr).Cells("C_Mute" & (Chl + 1)).Style.BackColor = Color.White
        Next
    End Sub
    ''' <summary>
    ''' Rewrites only channels whose mute differs from Mute_old and records the new value. Because
    ''' Mute_old is shared, the comparison is against whichever row was drawn last.
    ''' </summary>
    Public Sub Columns_Mute(ByVal USBNr As Integer)
        Dim Chl As Integer

        For Chl = 0 To 3
            If Mute_old(Chl) <> RENBELIX_Status(USBNr).RENBELIX_Mute(Chl) Then
                If Chl < RENBELIX_Status(USBNr).NrOfChannels Then
                    DG_DeviceList.Rows.Item(USBNr).Cells("C_Mute" & (Chl + 1)).Value = IIf(RENBELIX_Status(USBNr).RENBELIX_Mute(Chl), My.Resources.Mute_in_List_on, My.Resources.Mute_in_List_off)
                Else
                    DG_DeviceList.Rows.Item(USBNr).Cells("C_Mute" & (Chl + 1)).Value = My.Resources.Blank_Image
                End If
                DG_DeviceList.Rows.Item(USBNr).Cells("C_Mute" & (Chl + 1)).Style.BackColor = Color.White
                Mute_old(Chl) = RENBELIX_Status(USBNr).RENBELIX_Mute(Chl)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Rewrites only channels whose volume differs from Volume_old, which is only read here. Text
    ''' comes from Get_DVolume when digital volume is available and the channel is below NrOfInputs;
    ''' otherwise the cell becomes empty. Zero gets a unit: "0" shows as "0dB", while "-6" shows as
    ''' "-6".
    ''' </summary>
    Public Sub Columns_Volume(ByVal USBNr As Integer)
        Dim Chl As Integer
        Dim Current_Volume As String
        For Chl = 0 To 3

            Current_Volume = ""
            If Volume_old(Chl) <> RENBELIX_Status(USBNr).RENBELIX_Volume(Chl) Then
                If RENBELIX_Status(USBNr).Digital_Volume_available Then
                    If Chl < RENBELIX_Status(USBNr).NrOfInputs Then Current_Volume = CStr(Get_DVolume(CInt(RENBELIX_Status(USBNr).RENBELIX_Volume(Chl))))
                End If
                If Current_Volume = "0" Then
                    DG_DeviceList.Rows.Item(USBNr).Cells("C_Volume" & (Chl + 1)).Value = Current_Volume & "dB"
                Else
                    DG_DeviceList.Rows.Item(USBNr).Cells("C_Volume" & (Chl + 1)).Value = Current_Volume
                End If
            End If
        Next

    End Sub


    ''' <summary>
    ''' Rebuilds all rows from RENBELIX_Status. With no device connected, it disables CB_Network and
    ''' hides the form instead. KeepRow restores the scroll position after the rebuild.
    ''' </summary>
    Public Sub Output_Table(Optional KeepRow As Boolean = False)
        ' Saved before Clear, because clearing the rows resets the scroll position.
        Dim OldFirstDisplayedScrollingRowIndex As Integer = DG_DeviceList.FirstDisplayedScrollingRowIndex
        Dim USBNr As Integer

        ' Under Mono the edit that EditOnEnter opened cannot end once the list was hidden, and Clear
        ' then fails: the edit is cancelled first.
        DG_DeviceList.CancelEdit()
        DG_DeviceList.Rows.Clear()

        For USBNr = 0 To 3
            Volume_old(USBNr) = -1
            Mute_old(USBNr) = False
        Next

        If G_NrOfConnectedDSCs >= 1 Then
            For USBNr = 0 To G_NrOfConnectedDSCs - 1
                DG_DeviceList.Rows.Add()
                ' Handling is off for each row's fills and back on before the read-only rules, so
                ' none of these values are sent to the device.
                Handle_CellValueChanged_Event = False

                Columns_Mute_init(USBNr)
                Columns_Volume(USBNr)

                DG_DeviceList.Rows.Item(USBNr).Cells("C_Volume1").Style.ForeColor = Color.Black
                DG_DeviceList.Rows.Item(USBNr).Cells("C_Volume1").Style.BackColor = Color.White

                DG_DeviceList.Rows.Item(USBNr).Cells("C_Volume2").Style.ForeColor = Color.Black
                DG_DeviceList.Rows.Item(USBNr).Cells("C_Volume2").Style.BackColor = Color.White

                DG_DeviceList.Rows.Item(USBNr).Cells("C_Volume3").Style.ForeColor = Color.Black
                DG_DeviceList.Rows.Item(USBNr).Cells("C_Volume3").Style.BackColor = Color.White

                DG_DeviceList.Rows.Item(USBNr).Cells("C_Volume4").Style.ForeColor = Color.Black
                DG_DeviceList.Rows.Item(USBNr).Cells("C_Volume4").Style.BackColor = Color.White


                ' Devices answering from the bootloader show "-" instead of an ID.
                DG_DeviceList.Rows.Item(USBNr).Cells("C_ID").Value = IIf(RENBELIX_Status(USBNr).Reply_from_Bootloader = False, RENBELIX_Status(USBNr).RENBELIX_ID, "-")
                DG_DeviceList.Rows.Item(USBNr).Cells("C_ID").Style.BackColor = Color.Gainsboro
                ' ID and name are editable only after the password was entered correctly.
                ' CellClick's password branch rebuilds the table to unlock them.
                DG_DeviceList.Rows.Item(USBNr).Cells("C_ID").ReadOnly = Not (RENBELIX_Status(USBNr).Password_was_correct_entered)

                DG_DeviceList.Rows.Item(USBNr).Cells("C_Model").Value = HID_Get_RENBELIX_Model_String(USBNr, False)
                ' The tooltip is set only when a project is loaded and its model differs. Fresh
                ' rows otherwise have no tooltip.
                If (Project_RENBELIX_Model <> RENBELIX_Status(USBNr).RENBELIX_Model) And Project_loaded_F Then
                    DG_DeviceList.Rows.Item(USBNr).Cells("C_Model").ToolTipText = "RENBELIX Model do not match Project" & vbCrLf & "Action: Close or change Project"
                End If

                If RENBELIX_Status(USBNr).RENBELIX_FW_is_older_than_RC1_Version Then DG_DeviceList.Rows.Item(USBNr).Cells("C_Status").ToolTipText = "FW Update necessary to use with current RC1" Else DG_DeviceList.Rows.Item(USBNr).Cells("C_Status").ToolTipText = ""

                DG_DeviceList.Rows.Item(USBNr).Cells("C_Status").Value = RENBELIX_Status(USBNr).Status


                If RENBELIX_Status(USBNr).RENBELIX_Name = "" Then
                    DG_DeviceList.Rows.Item(USBNr).Cells("C_Name").Value = "-no name-"
                Else
                    DG_DeviceList.Rows.Item(USBNr).Cells("C_Name").Value = RENBELIX_Status(USBNr).RENBELIX_Name
                End If
                DG_DeviceList.Rows.Item(USBNr).Cells("C_Name").Style.BackColor = Color.Gainsboro
                DG_DeviceList.Rows.Item(USBNr).Cells("C_Name").ReadOnly = Not (RENBELIX_Status(USBNr).Password_was_correct_entered)
                Handle_CellValueChanged_Event = True

                ' A bootloader reply or a missing HID handle locks the whole row, overriding the
                ' password-based ID and name settings above.
                If RENBELIX_Status(USBNr).Reply_from_Bootloader Or IsNothing(RENBELIX_Status(USBNr).HID_Handle) Then
                    DG_DeviceList.Rows.Item(USBNr).ReadOnly = True
                    DG_DeviceList.Rows.Item(USBNr).Cells("C_ID").ReadOnly = True
                    DG_DeviceList.Rows.Item(USBNr).Cells("C_Name").ReadOnly = True
                End If

                If IsNothing(RENBELIX_Status(USBNr).HID_Handle) Then
                    DG_DeviceList.Rows.Item(USBNr).ReadOnly = True
                    DG_DeviceList.Rows.Item(USBNr).Cells("C_Model").ReadOnly = True
                    DG_DeviceList.Rows.Item(USBNr).Cells("C_Status").ReadOnly = True
                End If


            Next
            DG_DeviceList.Rows.Item(0).Cells("C_Status").Selected = True

            ' Applies master styling last, so it overrides the per-cell colours set above. A
            ' negative G_MasterRENBELIX is ignored inside.
            FormatTable_HandleMasterRow(G_MasterRENBELIX, True)

            Resize_DeviceList()
            Me.Invalidate()
            Main.CB_Network.Enabled = True

            If KeepRow Then DG_DeviceList.FirstDisplayedScrollingRowIndex = OldFirstDisplayedScrollingRowIndex
            ' With CurrentCell cleared, CellValueChanged ignores changes until the user picks a
            ' cell.
            DG_DeviceList.ClearSelection()
            DG_DeviceList.CurrentCell = Nothing
        Else
            Main.CB_Network.Enabled = False
            Me.Hide()
        End If

    End Sub
    ''' <summary>
    ''' Clears any highlighted cell before showing, so the list opens with nothing selected.
    ''' </summary>
    Public Sub ShowMe()
        If Not Me.Visible Then
            DG_DeviceList.ClearSelection()
            DG_DeviceList.CurrentCell = Nothing
            Me.Show(True)
        End If
    End Sub
    ''' <summary>
    ''' Clears the selection only when the form is about to become visible, then leaves showing to
    ''' the base class.
    ''' </summary>
    Public Overrides Sub Handle_Show()
        If Not Me.Visible Then
            DG_DeviceList.ClearSelection()
            DG_DeviceList.CurrentCell = Nothing
        End If
        MyBase.Handle_Show()
    End Sub
    ''' <summary>
    ''' Styles one row as master or normal. Under remote control, the master row is bold 12 px,
    ''' green and white text, and other rows are 13 px regular black on white; ID and name stay
    ''' black. Otherwise, the master gets a light steel blue background, and ID and name keep their
    ''' grey editable-looking background. The Status cell is refreshed in both cases.
    ''' </summary>
    Public Sub FormatTable_HandleMasterRow(ByVal row As Integer, ByVal IsMaster As Boolean)

        If row < 0 Then Exit Sub

        If G_RemoteControlOn_F Then
            If IsMaster Then
                DG_DeviceList.Rows(row).DefaultCellStyle.Font = New Font("Segoe UI", 12, FontStyle.Bold, GraphicsUnit.Pixel)
                DG_DeviceList.Rows(row).DefaultCellStyle.BackColor = Color.LimeGreen
                DG_DeviceList.Rows(row).DefaultCellStyle.ForeColor = Color.White
                DG_DeviceList.Rows(row).Cells("C_ID").Style.ForeColor = Color.Black
                DG_DeviceList.Rows(row).Cells("C_Name").Style.ForeColor = Color.Black
            Else
                DG_DeviceList.Rows(row).DefaultCellStyle.Font = New Font("Segoe UI", 13, FontStyle.Regular, GraphicsUnit.Pixel)
                DG_DeviceList.Rows(row).DefaultCellStyle.BackColor = Color.White
                DG_DeviceList.Rows(row).DefaultCellStyle.ForeColor = Color.Black
                DG_DeviceList.Rows(row).Cells("C_ID").Style.ForeColor = Color.Black
                DG_DeviceList.Rows(row).Cells("C_Name").Style.ForeColor = Color.Black
            End If
        Else
            If IsMaster Then
                DG_DeviceList.Rows(row).DefaultCellStyle.Font = New Font("Segoe UI", 12, FontStyle.Bold, GraphicsUnit.Pixel)
                DG_DeviceList.Rows(row).DefaultCellStyle.BackColor = Color.LightSteelBlue
            Else
                DG_DeviceList.Rows(row).DefaultCellStyle.Font = New Font("Segoe UI", 13, FontStyle.Regular, GraphicsUnit.Pixel)
                DG_DeviceList.Rows(row).DefaultCellStyle.BackColor = Color.White
            End If
            DG_DeviceList.Rows(row).DefaultCellStyle.ForeColor = Color.Black
            DG_DeviceList.Rows(row).Cells("C_ID").Style.BackColor = Color.Gainsboro
            DG_DeviceList.Rows(row).Cells("C_Name").Style.BackColor = Color.Gainsboro
        End If
        DG_DeviceList.Rows(row).Cells("C_Status").Value = RENBELIX_Status(row).Status

    End Sub

    ''' <summary>
    ''' Only the ID and name cells stay highlighted; clicking any other cell clears the selection.
    ''' </summary>
    Private Sub DG_DeviceList_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DG_DeviceList.SelectionChanged
        If IsNothing(DG_DeviceList.CurrentCell) Then Exit Sub
        If DG_DeviceList.CurrentCell.ColumnIndex <> UserNameColumn And DG_DeviceList.CurrentCell.ColumnIndex <> UserIDColumn _
            Then DG_DeviceList.ClearSelection()
    End Sub

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        MyBase.OnPaintBackground(e)
    End Sub

    ''' <summary>
    ''' For the header label, the label's position is added so the stored offset is in form
    ''' coordinates either way. Example: label at (5,3), click at (10,4) gives (15,7).
    ''' </summary>
    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, L_Header.MouseDown
        MouseButton = e.Button
        With CurrentPosition
            .X = e.X : .Y = e.Y
            If TypeOf (Sender) Is Label Then
                .X += L_Header.Location.X
                .Y += L_Header.Location.Y
            End If
        End With
    End Sub

    ''' <summary>
    ''' While the left button is held, the form moves so the stored offset stays under the pointer.
    ''' With no button held it does nothing.
    ''' </summary>
    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, L_Header.MouseMove
        Select Case True
            Case MouseButton = Windows.Forms.MouseButtons.Left
                Me.Top = Control.MousePosition.Y - CurrentPosition.Y
                Me.Left = Control.MousePosition.X - CurrentPosition.X
            Case MouseButton = Windows.Forms.MouseButtons.None
                Exit Sub
        End Select
    End Sub

    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, L_Header.MouseUp
        MouseButton = Windows.Forms.MouseButtons.None
    End Sub

    ''' <summary>
    ''' Composition is checked again each time the window parameters are built, so the choice of
    ''' shadow follows the current setting.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            CheckAeroEnabled()

            Dim CP As CreateParams = MyBase.CreateParams

            If Not aeroEnabled Then
                ' The class-style shadow is used only when desktop composition is off; otherwise
                ' DWM draws the shadow.
                CP.ClassStyle = CP.ClassStyle Or NativeConstants.CS_DROPSHADOW
                Return CP
            Else
                Return CP
            End If
        End Get
    End Property

    ''' <summary>
    ''' On non-client paint with composition on, a DWM window attribute is set and the frame is
    ''' extended one pixel into the client area at the bottom. The base WndProc still runs for every
    ''' message.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            Case NativeConstants.WM_NCPAINT
                Dim val As Integer = 2
                If (aeroEnabled) Then
                    NativeMethods.DwmSetWindowAttribute(Me.Handle, 2, val, 4)

                    Dim marg As New NativeStructs.MARGINS
                    marg.bottomHeight = 1
                    marg.leftWidth = 0
                    marg.rightWidth = 0
                    marg.topHeight = 0

                    NativeMethods.DwmExtendFrameIntoClientArea(Me.Handle, marg)

                End If
        End Select
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' DWM exists only on NT 6 and later. Earlier systems are treated as having composition off,
    ''' and otherwise the composition query's output of 1 means on.
    ''' </summary>
    Private Sub CheckAeroEnabled()
        If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6 Then
            Dim enabled As Integer = 0
            Dim response As Integer = NativeMethods.DwmIsCompositionEnabled(enabled)
            aeroEnabled = (enabled = 1)
        Else
            aeroEnabled = False
        End If
    End Sub
    ''' <summary>
    ''' The pin image follows B_Pin_state.
    ''' </summary>
    Private Sub Set_Pin()
        If B_Pin_state Then
            B_Pin.Image = My.Resources.Pinned2
        Else
            B_Pin.Image = My.Resources.PinnedUn2
        End If

    End Sub
    ''' <summary>
    ''' The arrow image follows B_Mute_and_Volume_state.
    ''' </summary>
    Private Sub Set_B_Mouse_and_Volume()
        If B_Mute_and_Volume_state Then
            B_Mute_and_Volume.Image = My.Resources.Arrow_Right
        Else
            B_Mute_and_Volume.Image = My.Resources.Arrow_Left
        End If

    End Sub

    Private Sub B_Close_Click(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is B_Pin Then
            B_Pin_state = Not B_Pin_state
            Set_Pin()
        End If
    End Sub

    ''' <summary>
    ''' ResetTimer is called only while the list is pinned.
    ''' </summary>
    Public Overrides Sub What_Shall_I_Do()
        If B_Pin_state Then ResetTimer()
    End Sub

    ''' <summary>
    ''' The pin button toggles pinning. The mute/volume button toggles the column group, updates its
    ''' arrow and resizes, and Resize_DeviceList also shows or hides the eight columns.
    ''' </summary>
    Private Sub B_Pin_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles B_Pin.MouseUp, B_Mute_and_Volume.MouseUp
        If sender Is B_Pin Then
            B_Pin_state = Not B_Pin_state
            Set_Pin()
        ElseIf sender Is B_Mute_and_Volume Then
            B_Mute_and_Volume_state = Not B_Mute_and_Volume_state
            Set_B_Mouse_and_Volume()
            Resize_DeviceList()
        End If
    End Sub


End Class
