Imports System.Reflection

''' <summary>
''' Jobs 19-22: password, factory default, firmware update, unit info and level meter, on simulated units.
''' </summary>
Public Class UnitServiceTests

    <Fact>
    Public Sub Password_set_then_an_edit_of_the_protected_unit_asks_for_it_and_a_wrong_one_is_refused()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim u = PlugUnit()
                   Dim wrong As New List(Of String)
                   Try
                       AnswerPassword(Of MyDialog_PasswordSetChange)("1234")
                       m.Menu_RENBELIX_Password.PerformClick()
                       Assert.Equal("Password set", m.TSS_Global_Status.Text)
                       ' A change with a wrong old password is refused and locks the unit again.
                       AnswerPassword(Of MyDialog_PasswordSetChange)("9999")
                       AnswerInfos(wrong, 1)
                       m.Menu_RENBELIX_Password.PerformClick()
                       ' An ID typed into the device list asks for the password; a wrong one is refused.
                       UserClick(m.CB_Network)
                       AnswerPassword(Of MyDialog_PasswordCheck)("9999")
                       AnswerInfos(wrong, 1)
                       EditCell("C_ID", "7")
                       Assert.Equal({"Wrong Password!", "Wrong Password!"}, wrong)
                       Assert.Equal("1", CStr(DeviceList.DG_DeviceList.Rows(0).Cells("C_ID").Value))
                       AnswerPassword(Of MyDialog_PasswordCheck)("1234")
                       EditCell("C_ID", "7")
                       EditCell("C_Name", "Stage")
                       ' The device-change path reads the unit again.
                       HID_Handle_the_HID(False)
                       Assert.Equal({"ID: 7", "Name: Stage", "connected (protected)", "1234"},
                                    {m.TSS_RENBELIX_ID.Text, m.TSS_RENBELIX_Name.Text, RENBELIX_Status(0).Status, RENBELIX_Status(0).Password_Name})
                   Finally
                       Unplug(u)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Factory_default_erases_the_unit_presets()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim u = PlugUnit()
                   Dim texts As New List(Of String)
                   Try
                       Ui.Answer(Of myDialog_Select1Preset)(Sub(d)
                                                                d.PresetNr.SelectedIndex = 0
                                                                d.NewPresetName.Text = "Stage"
                                                                d.OK.PerformClick()
                                                            End Sub)
                       m.Menu_RENBELIX_StoreSettingsToPresetList.PerformClick()
                       Assert.Equal("Store Settings to RENBELIX Preset List done", m.TSS_Global_Status.Text)
                       ' "Continue?", then the result.
                       AnswerInfos(texts, 2)
                       m.Menu_RENBELIX_FactoryDefault.PerformClick()
                       Assert.Equal("Factory default successfully done." & vbCrLf & "Device will be reconnected.", texts(1))
                       Assert.Equal(texts(1), m.TSS_Global_Status.Text)
                       ' The preset names were read from the unit again.
                       Assert.Null(Global.LANREVIO.File.Preset_Names_from_RENBELIX(1))
                   Finally
                       Unplug(u)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Firmware_update_from_a_firmware_file()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim u = PlugUnit()
                   Try
                       ' The dialog stays open after the update until the user clicks OK.
                       Assert.StartsWith("Firmware Update successfully done.", UpdateFirmware(m, 0))
                       Assert.Equal("Firmware Update done", m.TSS_Global_Status.Text)
                       ' The unit runs its firmware again.
                       Assert.Equal("connected", RENBELIX_Status(0).Status)
                   Finally
                       Unplug(u)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Firmware_update_refuses_a_file_with_a_wrong_block_CRC()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim u = PlugUnit()
                   Try
                       Assert.Equal("Program error!" & vbCrLf & "|Cancel", UpdateFirmware(m, 1))
                       Assert.Equal("Firmware Update cancelled", m.TSS_Global_Status.Text)
                   Finally
                       Unplug(u)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Unit_info_and_a_silent_level_meter_while_remote_control_is_on()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim u = PlugUnit()
                   Dim texts As New List(Of String)
                   Try
                       AnswerInfos(texts, 1)
                       m.Menu_RENBELIX_Info.PerformClick()
                       Assert.Contains("RENBELIX4.4PRO", texts(0))
                       Assert.Contains("not protected", texts(0))
                       Assert.Contains("1E.03.10", texts(0))
                       m.Menu_Info_AutoLevels.Checked = True
                       UserClick(m.CB_RC_OnOff)
                       Ui.Pump(500)
                       Assert.True(G_RemoteControlOn_F)
                       ' Silence: no peak, limiter gain 1.
                       Assert.Equal({0.0F, 0, 0, 0, 1, 1, 1, 1}, m.UC_Volume1.PeakFilterValue.Skip(1).Concat(m.UC_Volume1.LimiterGain.Skip(1)))
                       UserClick(m.CB_RC_OnOff)
                   Finally
                       Unplug(u)
                   End Try
               End Sub)
    End Sub

#Region "Helpers"

    Private Shared ReadOnly Property DeviceList As W_DeviceList
        Get
            Return Global.LANREVIO.My.MyProject.Forms.W_DeviceList
        End Get
    End Property

    ''' <summary>A 4.4PRO arrives and becomes the master.</summary>
    Private Shared Function PlugUnit() As SimulatedUnit
        Dim u = DeviceManagement.Plug("4.4PRO")
        Ui.Pump(1000)
        Return u
    End Function

    Private Shared Sub Unplug(u As SimulatedUnit)
        DeviceManagement.Unplug(u)
        Ui.Pump(500)
    End Sub

    ''' <summary>A click of the user: a check box toggles, then Click runs.</summary>
    Private Shared Sub UserClick(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Answers the next n message boxes with OK, adding their texts.</summary>
    Private Shared Sub AnswerInfos(texts As List(Of String), n As Integer)
        Ui.Answer(Of myDialog_Info)(Sub(d)
                                        texts.Add(d.TB_Info.Text.Trim())
                                        If n > 1 Then AnswerInfos(texts, n - 1)
                                        d.OK.PerformClick()
                                    End Sub)
    End Sub

    ''' <summary>Types the password into the first field of the next password dialog and clicks OK.</summary>
    Private Shared Sub AnswerPassword(Of T As Form)(password As String)
        Ui.Answer(Of T)(Sub(d)
                            d.Controls("Password1").Text = password
                            CType(d.Controls("OK"), Button).PerformClick()
                        End Sub)
    End Sub

    ''' <summary>A value typed into a cell of the unit's row in the device list; the grid commits it.</summary>
    Private Shared Sub EditCell(column As String, value As String)
        Dim dg = DeviceList.DG_DeviceList
        dg.CurrentCell = dg.Rows(0).Cells(column)
        dg.BeginEdit(True)
        dg.EditingControl.Text = value
        dg.EndEdit()
    End Sub

    ''' <summary>
    ''' Firmware update from the menu with a file for the unit (format in stubs/SimulatedUnit.vb:
    ''' header, one block for sector 1 whose CRC is off by crcError). The user clicks Start, then,
    ''' once the dialog's message loop had its turn and if the dialog is still open, reads its text
    ''' and clicks its OK/Cancel button; returns text and button label.
    ''' </summary>
    Private Shared Function UpdateFirmware(m As Main, crcError As UInteger) As String
        Dim data = Enumerable.Range(0, 256).Select(Function(i) CByte(i)).ToArray()
        Dim crc As UInteger = &HFFFFFFFFUI
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "RENBELIX44PRO_test" & crcError & ".fw4")
        Dim result As String = Nothing

        ' STM32 CRC-32 over little-endian words.
        For i = 0 To data.Length - 1 Step 4
            crc = crc Xor BitConverter.ToUInt32(data, i)
            For b = 1 To 32
                crc = If((crc And &H80000000UI) <> 0, (crc << 1) Xor &H4C11DB7UI, crc << 1)
            Next
        Next
        Using w As New IO.BinaryWriter(IO.File.Create(path))
            w.Write(Text.Encoding.ASCII.GetBytes("D1E.03.20   "))
            w.Write(&H8004000UI)
            w.Write(CUInt(data.Length))
            w.Write(crc + crcError)
            w.Write(data)
        End Using
        AnswerFileDialog(path)
        Ui.Answer(Of myDialog_FWUpdate)(Sub(d)
                                            Dim tm As New Timer With {.Interval = 300}
                                            AddHandler tm.Tick, Sub()
                                                                    tm.Dispose()
                                                                    If Not d.Visible Then Return
                                                                    result = d.TB_FW_Info.Text & "|" & d.B_OK.Text
                                                                    d.B_OK.PerformClick()
                                                                End Sub
                                            d.B_Program.PerformClick()
                                            tm.Start()
                                        End Sub)
        m.Menu_RENBELIX_FirmwareUpdate.PerformClick()
        Return result
    End Function

    ''' <summary>
    ''' Answers the next file dialog as the user does: Mono shows it as a form of its own, where the
    ''' path is typed into "File name" and Open is clicked.
    ''' </summary>
    Private Shared Sub AnswerFileDialog(path As String)
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Assembly Is GetType(Form).Assembly)
                                If f Is Nothing Then Return
                                tm.Dispose()
                                f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                            End Sub
        tm.Start()
    End Sub

#End Region

End Class
