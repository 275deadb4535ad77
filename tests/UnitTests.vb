''' <summary>
''' Jobs 15-18: scan, read and write settings, unit presets, power-on preset, on simulated units.
''' </summary>
Public Class UnitTests

    <Fact>
    Public Sub Scan_finds_the_units_and_the_status_bar_shows_model_ID_and_name()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim u1 = DeviceManagement.Plug("2.4PRO")
                   ' u2 starts as Nothing so that the Finally can hand both units to Unplug even
                   ' when the second Plug never ran; Unplug skips Nothing entries.
                   Dim u2 As SimulatedUnit = Nothing
                   Try
                       ' The status-bar asserts below rely on this pump giving the application a
                       ' second to notice the plugged unit and read its model, ID and name.
                       Ui.Pump(1000)
                       Assert.Equal("Model: RENBELIX2.4PRO", m.TSS_RENBELIX_Model.Text)
                       Assert.Equal("ID: 1", m.TSS_RENBELIX_ID.Text)
                       Assert.Equal("Name: -no name-", m.TSS_RENBELIX_Name.Text)
                       ' A second unit arrives: the scan finds both, the first stays the master.
                       u2 = DeviceManagement.Plug("4.4PRO")
                       ' A longer pump than for the first unit, since the scan now has two units
                       ' to find before G_NrOfConnectedDSCs can read 2.
                       Ui.Pump(1500)
                       Assert.Equal(2, CInt(G_NrOfConnectedDSCs))
                       Assert.Equal("Model: RENBELIX2.4PRO", m.TSS_RENBELIX_Model.Text)
                   Finally
                       Unplug(u1, u2)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Write_settings_then_Read_settings_brings_back_what_was_written()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim u = DeviceManagement.Plug("4.4PRO")
                   Try
                       Ui.Pump(1000)
                       ' Puts known values into the working preset Preset(0) across several
                       ' records (channel gain, input delay, limiter, EQ band), so one write/read
                       ' round trip covers different parts of a preset.
                       SetSettings(-6.5D, 3.25D, True)
                       ' The answer is registered before the menu click that opens the info box,
                       ' so the write can finish without a user.
                       Ui.Answer(Of myDialog_Info)(Sub(d) d.OK.PerformClick())
                       m.Menu_RENBELIX_WriteSettings.PerformClick()
                       Assert.Equal("Write Settings done", m.TSS_Global_Status.Text)
                       ' Resetting with onOff False zeroes the gain, delay, threshold and band
                       ' gain and turns the switches off, so the asserts after Read Settings can
                       ' pass only if the values came back from the unit.
                       SetSettings(0D, 0D, False)
                       m.Menu_RENBELIX_ReadSettings.PerformClick()
                       Assert.Equal("Read Settings done", m.TSS_Global_Status.Text)
                       ' The -12 and 4.5 are not parameters of SetSettings: they come from its
                       ' onOff = True branch.
                       Assert.Equal({-6.5D, 3.25D, -12D, 4.5D}, {Preset(0).Channel(2).Gain, Preset(0).Input(3).Delay.ms, Preset(0).Channel(4).Limiter.Threshold_dB, Preset(0).Input(1).CoeSet(3).Gain})
                       Assert.Equal({True, True, True}, {Preset(0).Input(3).Delay.OnOff, Preset(0).Channel(4).Limiter.OnOff, Preset(0).Input(1).CoeSet(3).OnOff})
                   Finally
                       Unplug(u)
                   End Try
               End Sub)
    End Sub

    ''' <summary>Some settings of the working preset, in different records.</summary>
    Private Shared Sub SetSettings(gain As Decimal, delay As Decimal, onOff As Boolean)
        ' Preset 0 is the working preset that Write Settings, Store Settings and the Preset(n)
        ' clones all start from.
        Preset(0).Channel(2).Gain = gain
        Preset(0).Input(3).Delay.ms = delay
        Preset(0).Input(3).Delay.OnOff = onOff
        ' Threshold and band gain follow onOff rather than the arguments: True gives -12 dB and
        ' 4.5, False gives 0. So every call with True expects those two values back.
        Preset(0).Channel(4).Limiter.Threshold_dB = If(onOff, -12D, 0D)
        Preset(0).Channel(4).Limiter.OnOff = onOff
        Preset(0).Input(1).CoeSet(3).Gain = If(onOff, 4.5D, 0D)
        Preset(0).Input(1).CoeSet(3).OnOff = onOff
        ' A band's type goes with its on/off, as the popup sets them (an off band reads back as type 0).
        Preset(0).Input(1).CoeSet(3).Type = If(onOff, FilterRoutines.eFilterAndEQCharacteristic.Bell, FilterRoutines.eFilterAndEQCharacteristic.eBypass)
    End Sub

    <Fact>
    Public Sub Store_settings_to_a_unit_preset_then_load_it_from_the_RENBELIX_menu()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim u = DeviceManagement.Plug("4.4PRO")
                   Try
                       Ui.Pump(1000)
                       SetSettings(-6.5D, 3.25D, True)
                       Ui.Answer(Of myDialog_Select1Preset)(Sub(d)
                                                                ' SelectedIndex 2 is the third slot: the unit's menu
                                                                ' then holds it under the key "3:RENBELIX" with the
                                                                ' text "3: Live", and ClickUnitPreset(m, 3) below
                                                                ' picks that item.
                                                                d.PresetNr.SelectedIndex = 2
                                                                d.NewPresetName.Text = "Live"
                                                                d.OK.PerformClick()
                                                            End Sub)
                       m.Menu_RENBELIX_StoreSettingsToPresetList.PerformClick()
                       Assert.Equal("3: Live", m.Menu_RENBELIX.DropDownItems("3:RENBELIX").Text)
                       ' Clearing first means the later asserts show values that came from the
                       ' unit's preset "Live", not leftovers in Preset(0).
                       SetSettings(0D, 0D, False)
                       ClickUnitPreset(m, 3)
                       Assert.Equal("Load RENBELIX Preset 'Live' done", m.TSS_Global_Status.Text)
                       Assert.Equal({-6.5D, 3.25D, -12D, 4.5D}, {Preset(0).Channel(2).Gain, Preset(0).Input(3).Delay.ms, Preset(0).Channel(4).Limiter.Threshold_dB, Preset(0).Input(1).CoeSet(3).Gain})
                   Finally
                       Unplug(u)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Store_all_presets_to_the_unit_then_Load_all_brings_them_back()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   ' The project flag and model are global; they are saved here and put back in
                   ' the Finally so that later tests see the state from before this one.
                   Dim loaded As Boolean = Project_loaded_F
                   Dim model = Project_RENBELIX_Model
                   ' An open 4.4PRO project: the Project menu offers these items only then.
                   Project_loaded_F = True
                   Project_RENBELIX_Model = Communication.RENBELIX_Model_e.RENBELIX_4_4_PRO
                   Dim u = DeviceManagement.Plug("4.4PRO")
                   Try
                       Ui.Pump(1000)
                       ' Starting from defaults, SetSettings fills Preset(0), and each ClonePreset
                       ' copies it into a slot. Preset 2 gets -6.5/3.25 and Preset 5 gets -3/1.5,
                       ' while Preset 3 stays at its default.
                       SetPreset1To20ToDefault()
                       SetSettings(-6.5D, 3.25D, True)
                       ClonePreset(Preset(0), Preset(2))
                       Preset(2).Name = "Two"
                       SetSettings(-3D, 1.5D, True)
                       ClonePreset(Preset(0), Preset(5))
                       Preset(5).Name = "Five"
                       Ui.Answer(Of myDialog_SelectPreset)(Sub(d) d.OK.PerformClick())
                       m.Menu_Project_StoreAllPresetToRENBELIX.PerformClick()
                       Assert.Equal("Store all Presets to RENBELIX done", m.TSS_Global_Status.Text)
                       ' Presets are reset again and the modified flag cleared, so the asserts
                       ' after the load can show that the presets and the flag were set by Load
                       ' all.
                       SetPreset1To20ToDefault()
                       Project_modified_F = False
                       Ui.Answer(Of myDialog_Info)(Sub(d) d.OK.PerformClick())
                       m.Menu_Project_LoadAllPresetFromRENBELIX.PerformClick()
                       Assert.Equal("Load all Presets from RENBELIX done", m.TSS_Global_Status.Text)
                       Assert.True(Project_modified_F)
                       ' Names are compared trimmed. Preset 3 was never filled, so it must come
                       ' back as "-empty-"; this checks that the load keeps empty slots apart from
                       ' filled ones.
                       Assert.Equal({"Two", "-empty-", "Five"}, {Preset(2).Name.Trim(), Preset(3).Name.Trim(), Preset(5).Name.Trim()})
                       Assert.Equal({-6.5D, 3.25D, -3D, 1.5D}, {Preset(2).Channel(2).Gain, Preset(2).Input(3).Delay.ms, Preset(5).Channel(2).Gain, Preset(5).Input(3).Delay.ms})
                   Finally
                       Unplug(u)
                       Project_loaded_F = loaded
                       Project_RENBELIX_Model = model
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Power_on_preset_choose_read_back_and_clear()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim u = DeviceManagement.Plug("4.4PRO")
                   Try
                       Ui.Pump(1000)
                       ' A preset named Hall is first stored in slot 2 (index 1), so that the
                       ' power-on dialog has an item starting with "2:" to choose.
                       Ui.Answer(Of myDialog_Select1Preset)(Sub(d)
                                                                d.PresetNr.SelectedIndex = 1
                                                                d.NewPresetName.Text = "Hall"
                                                                d.OK.PerformClick()
                                                            End Sub)
                       m.Menu_RENBELIX_StoreSettingsToPresetList.PerformClick()
                       ' Choose preset 2, confirm that it becomes audible.
                       Ui.Answer(Of myDialog_PowerOnPreset)(Sub(d)
                                                                d.PresetNr.SelectedItem = d.PresetNr.Items.Cast(Of String)().First(Function(s) s.StartsWith("2:"))
                                                                ' Registered inside this dialog's handler, before
                                                                ' OK, so that it answers the info box that opens
                                                                ' after this dialog closes.
                                                                Ui.Answer(Of myDialog_Info)(Sub(i) i.OK.PerformClick())
                                                                d.OK.PerformClick()
                                                            End Sub)
                       m.Menu_RENBELIX_LoadPowerOnPreset.PerformClick()
                       Assert.Equal("Set PowerOn Preset '2: Hall' done", m.TSS_Global_Status.Text)
                       ' The unit's power-on preset is marked in the dialog with the suffix "
                       ' (PowerOn)". After Clear, the same entry is listed without it.
                       Assert.Equal({"2: Hall (PowerOn)"}, PowerOnItems(m))
                       Ui.Answer(Of myDialog_Info)(Sub(i) i.OK.PerformClick())
                       m.Menu_RENBELIX_ClearPowerOnPreset.PerformClick()
                       Assert.Equal("PowerOn Preset cleared", m.TSS_Global_Status.Text)
                       Assert.Equal({"2: Hall"}, PowerOnItems(m))
                   Finally
                       Unplug(u)
                   End Try
               End Sub)
    End Sub

    ''' <summary>The presets the power-on dialog offers (the unit's power-on preset marked); cancelled.</summary>
    Private Shared Function PowerOnItems(m As Main) As String()
        ' The handler fills items while the dialog opened by the click below is showing. Cancle
        ' closes it without changing the power-on preset, so Return sees the list.
        Dim items As String() = Nothing
        Ui.Answer(Of myDialog_PowerOnPreset)(Sub(d)
                                                 items = d.PresetNr.Items.Cast(Of String)().ToArray()
                                                 d.Cancle.PerformClick()
                                             End Sub)
        m.Menu_RENBELIX_LoadPowerOnPreset.PerformClick()
        Return items
    End Function

    ''' <summary>
    ''' A left click on a preset item of the RENBELIX menu, away from the buttons MyRenderer draws
    ''' in it: MouseDown keeps the button in MB, MouseUp acts on it.
    ''' </summary>
    Private Shared Sub ClickUnitPreset(m As Main, nr As Integer)
        Dim f = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' The four drawn buttons are deselected so that MouseUp treats the click as one on the
        ' preset item itself, not as Clear, Copy, Rename or Protected.
        m.MMB_Clear.Selected = False
        m.MMB_Copy.Selected = False
        m.MMB_Rename.Selected = False
        m.MMB_Protected.Selected = False
        ' The test calls no MouseDown, so the private field MB is set here to the left button, as
        ' MouseDown would have left it.
        GetType(Main).GetField("MB", f).SetValue(m, MouseButtons.Left)
        ' The item is looked up by the key nr & ":RENBELIX"; for example nr 3 gives "3:RENBELIX".
        ' The private handler is invoked with a left-button event at 0,0.
        GetType(Main).GetMethod("Menu_RENBELIX_MouseUp", f).Invoke(m, {m.Menu_RENBELIX.DropDownItems(nr & ":RENBELIX"), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
    End Sub

    ''' <summary>
    ''' Takes any number of units and skips Nothing ones, then pumps once after all are gone so the
    ''' application handles the removals before the next test.
    ''' </summary>
    Private Shared Sub Unplug(ParamArray units As SimulatedUnit())
        For Each u In units
            If u IsNot Nothing Then DeviceManagement.Unplug(u)
        Next
        Ui.Pump(500)
    End Sub

End Class
