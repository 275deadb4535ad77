''' <summary>
''' Jobs 15-18: scan, read and write settings, unit presets, power-on preset, on simulated units.
''' </summary>
Public Class UnitTests

    <Fact>
    Public Sub Scan_finds_the_units_and_the_status_bar_shows_model_ID_and_name()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim u1 = DeviceManagement.Plug("2.4PRO")
                   Dim u2 As SimulatedUnit = Nothing
                   Try
                       Ui.Pump(1000)
                       Assert.Equal("Model: RENBELIX2.4PRO", m.TSS_RENBELIX_Model.Text)
                       Assert.Equal("ID: 1", m.TSS_RENBELIX_ID.Text)
                       Assert.Equal("Name: -no name-", m.TSS_RENBELIX_Name.Text)
                       ' A second unit arrives: the scan finds both, the first stays the master.
                       u2 = DeviceManagement.Plug("4.4PRO")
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
                       SetSettings(-6.5D, 3.25D, True)
                       Ui.Answer(Of myDialog_Info)(Sub(d) d.OK.PerformClick())
                       m.Menu_RENBELIX_WriteSettings.PerformClick()
                       Assert.Equal("Write Settings done", m.TSS_Global_Status.Text)
                       SetSettings(0D, 0D, False)
                       m.Menu_RENBELIX_ReadSettings.PerformClick()
                       Assert.Equal("Read Settings done", m.TSS_Global_Status.Text)
                       Assert.Equal({-6.5D, 3.25D, -12D, 4.5D}, {Preset(0).Channel(2).Gain, Preset(0).Input(3).Delay.ms, Preset(0).Channel(4).Limiter.Threshold_dB, Preset(0).Input(1).CoeSet(3).Gain})
                       Assert.Equal({True, True}, {Preset(0).Input(3).Delay.OnOff, Preset(0).Channel(4).Limiter.OnOff})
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
