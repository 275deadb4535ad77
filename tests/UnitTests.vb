''' <summary>
''' Jobs 15-18: scan, read and write settings, unit presets, power-on preset, on simulated units.
''' </summary>
Public Class UnitTests

    <Fact>
    Public Sub Scan_finds_the_units_and_the_status_bar_shows_model_ID_and_name()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim dg = Global.LANREVIO.My.MyProject.Forms.W_DeviceList.DG_DeviceList
                   Dim u1 = DeviceManagement.Plug("2.4PRO")
                   Dim u2 As SimulatedUnit = Nothing
                   Try
                       Ui.Pump(1000)
                       Assert.Equal("Model: RENBELIX2.4PRO", m.TSS_RENBELIX_Model.Text)
                       Assert.Equal("Name: -no name-", m.TSS_RENBELIX_Name.Text)
                       ' Change name and ID as the device list does.
                       Console.WriteLine("P:" & G_NrOfConnectedDSCs & "|" & G_MasterRENBELIX & "|" & (RENBELIX_Status(0).HID_Handle Is Nothing) & "|" & m.TSS_RENBELIX_ID.Text & "|" & Hid.HID_Error.ToString())
                       Dim inFce As Boolean
                       AddHandler AppDomain.CurrentDomain.FirstChanceException, Sub(o, ev)
                                                                                     If inFce Then Return
                                                                                     inFce = True
                                                                                     Console.WriteLine("FCE:" & ev.Exception.GetType().Name & ":" & ev.Exception.Message & Environment.StackTrace)
                                                                                     inFce = False
                                                                                 End Sub
                       HID_Change_RENBELIX_Name(0, "Stage")
                       Console.WriteLine("P:" & G_NrOfConnectedDSCs & "|" & G_MasterRENBELIX & "|" & (RENBELIX_Status(0).HID_Handle Is Nothing) & "|" & m.TSS_RENBELIX_ID.Text & "|" & Hid.HID_Error.ToString() & m.TSS_Global_Status.Text)
                       HID_Change_RENBELIX_ID(0, 7)
                       Dim dgx = dg
                       AddHandler dg.CellValueChanged, Sub(o, ev) Console.WriteLine("CVC:" & ev.ColumnIndex & "|" & CStr(dgx.Rows(ev.RowIndex).Cells(ev.ColumnIndex).Value) & "|" & (dgx.CurrentCell IsNot Nothing) & Environment.StackTrace)
                       Console.WriteLine("D:" & m.TSS_RENBELIX_ID.Text & "|" & m.TSS_RENBELIX_Name.Text & "|" & G_MasterRENBELIX)
                       ' A second unit arrives: the scan reads both units again.
                       u2 = DeviceManagement.Plug("4.4PRO")
                       Ui.Pump(1500)
                       Assert.Equal("Model: RENBELIX2.4PRO", m.TSS_RENBELIX_Model.Text)
                       Assert.Equal("ID: 7", m.TSS_RENBELIX_ID.Text)
                       Assert.Equal("Name: Stage", m.TSS_RENBELIX_Name.Text)
                       Assert.Equal(2, dg.Rows.Count)
                       Assert.Equal({"7", "Stage", "RENBELIX2.4PRO"}, {CStr(dg.Rows(0).Cells("C_ID").Value), CStr(dg.Rows(0).Cells("C_Name").Value), CStr(dg.Rows(0).Cells("C_Model").Value)})
                       Assert.Equal({"1", "-no name-", "RENBELIX4.4PRO"}, {CStr(dg.Rows(1).Cells("C_ID").Value), CStr(dg.Rows(1).Cells("C_Name").Value), CStr(dg.Rows(1).Cells("C_Model").Value)})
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
                       SetSettings(-6.5D, 3.25D, True)
                       Ui.Answer(Of myDialog_Info)(Sub(d) d.OK.PerformClick())
                       m.Menu_RENBELIX_WriteSettings.PerformClick()
                       Assert.Equal("Write Settings done", m.TSS_Global_Status.Text)
                       SetSettings(0D, 0D, False)
                       m.Menu_RENBELIX_ReadSettings.PerformClick()
                       Assert.Equal("Read Settings done", m.TSS_Global_Status.Text)
                       Assert.Equal({-6.5D, 3.25D, -12D, 4.5D}, {Preset(0).Channel(2).Gain, Preset(0).Input(3).Delay.ms, Preset(0).Channel(4).Limiter.Threshold_dB, Preset(0).Input(1).CoeSet(3).Gain})
                       Assert.Equal({True, True, True}, {Preset(0).Input(3).Delay.OnOff, Preset(0).Channel(4).Limiter.OnOff, Preset(0).Input(1).CoeSet(3).OnOff})
                   Finally
                       Unplug(u)
                   End Try
               End Sub)
    End Sub

    ''' <summary>Some settings of the working preset, in different records.</summary>
    Private Shared Sub SetSettings(gain As Decimal, delay As Decimal, onOff As Boolean)
        Preset(0).Channel(2).Gain = gain
        Preset(0).Input(3).Delay.ms = delay
        Preset(0).Input(3).Delay.OnOff = onOff
        Preset(0).Channel(4).Limiter.Threshold_dB = If(onOff, -12D, 0D)
        Preset(0).Channel(4).Limiter.OnOff = onOff
        Preset(0).Input(1).CoeSet(3).Gain = If(onOff, 4.5D, 0D)
        Preset(0).Input(1).CoeSet(3).OnOff = onOff
    End Sub

    Private Shared Sub Unplug(ParamArray units As SimulatedUnit())
        For Each u In units
            If u IsNot Nothing Then DeviceManagement.Unplug(u)
        Next
        Ui.Pump(500)
    End Sub

End Class
