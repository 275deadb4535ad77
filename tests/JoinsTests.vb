Imports System.Reflection
Imports LANREVIO.Filterkurven

''' <summary>
''' Issue 8: joins and plain slips: undo after a reset, the label-numbers setting in the settings
''' file, renaming an input from its right-click popup, routing a channel from its popup.
''' </summary>
Public Class JoinsTests
    Private Const Priv As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    <Fact>
    Public Sub Undo_right_after_a_reset_undoes_the_one_edit_only()
        ' Ui.Run executes the body on the single UI thread that owns the default form instances,
        ' and any exception from here or from the message loop fails the test.
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   ' The Finally block unplugs this unit even when an assertion fails, so later
                   ' tests on the shared main window start without it.
                   Dim u = DeviceManagement.Plug("4.4PRO")
                   Try
                       ' Pumping lets the message loop handle the unit's replies before the first
                       ' edit is made.
                       Ui.Pump(1000)
                       Dim mute As MyCheckBox = m.UC_Overview1.CB_Ch1_MuteOnOff
                       Raise(mute, "OnClick", EventArgs.Empty)    ' an edit before the reset
                       Ui.Pump(200)
                       ' Ui.Answer must be registered before ReadSettings, because the click does
                       ' not return while that modal dialog waits for its answer.
                       Ui.Answer(Of myDialog_Info)(Sub(d) d.OK.PerformClick())    ' "Settings on Screen have changed"
                       m.Menu_RENBELIX_ReadSettings.PerformClick()  ' loads the unit's preset, resets the undo list
                       ' These values, taken after the reset, are where the undo must bring
                       ' channel 1 back.
                       Dim before As Boolean = Preset(0).Channel(1).Mute
                       Dim gain As Decimal = Preset(0).Channel(1).Gain

                       Raise(mute, "OnClick", EventArgs.Empty)    ' the same edit once more
                       Ui.Pump(200)
                       ' This proves the second click changed Mute, so the Undo below has
                       ' something to undo.
                       Assert.NotEqual(before, Preset(0).Channel(1).Mute)
                       m.Menu2_Undo.PerformClick()

                       Assert.Equal(before, Preset(0).Channel(1).Mute)
                       Assert.Equal(gain, Preset(0).Channel(1).Gain)
                       ' If the click made before the reset were still in the undo list, Undo
                       ' would stay enabled here.
                       Assert.False(m.Menu2_Undo.Enabled)
                   Finally
                       DeviceManagement.Unplug(u)
                       Ui.Pump(500)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Label_numbers_setting_survives_a_restart()
        Ui.Run(Sub()
                   Ui.MainWindow()
                   ' False is saved and then True is set in memory, so only a real round trip
                   ' through the settings file can bring back False.
                   File.Ini_Label_Nr = False
                   File.SaveIni_XML()
                   File.Ini_Label_Nr = True
                   Assert.True(File.LoadIni_XML())
                   Assert.False(File.Ini_Label_Nr)
               End Sub)
    End Sub

    <Fact>
    Public Sub Rename_an_input_from_its_right_click_popup()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim box As MyCheckBox = m.UC_Overview1.B_In2
                   Dim old As String = box.MyText
                   Dim popup As PU_Rename = Global.LANREVIO.My.MyProject.Forms.PU_Rename
                   ' The right button is released once at (5, 5) inside the box, through OnMouseUp
                   ' as a real release would raise it.
                   Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                   Assert.True(popup.Visible)

                   Ui.Answer(Of myDialog_ChangeName)(
                       Sub(d)
                           d.NewRENBELIXName.Text = "Vocals"
                           d.OK.PerformClick()
                       End Sub)
                   Raise(popup.B_Rename, "OnClick", EventArgs.Empty)

                   Assert.Equal("Vocals", box.MyText)
                   Assert.False(popup.Visible)
                   ' The old text is restored so the shared main window does not carry "Vocals"
                   ' into other tests.
                   m.UC_Overview1.Set_InputOrChannel_Text(box, old)
               End Sub)
    End Sub

    <Fact>
    Public Sub Routing_a_channel_to_an_input_from_its_popup()
        Ui.Run(Sub()
                   Dim m As Main = Ui.MainWindow()
                   Dim popup As PU_Routing = Global.LANREVIO.My.MyProject.Forms.PU_Routing
                   ' Each tuple holds the popup's box, the expected Input_Routing and the button
                   ' text. CB_4 gives 3 and "4", CB_1 gives 0 and "1", so the stored value is
                   ' zero-based and the text is one-based.
                   For Each pick In {(popup.CB_4, 3, "4"), (popup.CB_1, 0, "1")}
                       ' The popup is opened afresh from MB_Ch1_Routing on each pass.
                       Raise(m.UC_Overview1.MB_Ch1_Routing, "OnClick", EventArgs.Empty)
                       Raise(pick.Item1, "OnClick", EventArgs.Empty)
                       Ui.Pump(200)
                       Assert.Equal(pick.Item2, CInt(Preset(0).Channel(1).Input_Routing))
                       Assert.Equal(pick.Item3, m.UC_Overview1.MB_Ch1_Routing.MyText)
                   Next
               End Sub)
    End Sub

    ''' <summary>Raises an event of the control through its own On... method, as the mouse would.</summary>
    Private Sub Raise(c As Control, method As String, e As EventArgs)
        ' GetMethod searches Control's own protected methods, and Invoke calls them virtually, so
        ' an override in the control's class still runs.
        GetType(Control).GetMethod(method, Priv).Invoke(c, {e})
    End Sub
End Class
