''' <summary>
''' Pop-up window that edits one channel's gain and phase flag and can be dragged by its background
''' or labels. Open binds a Class_Channel, loads its values into the track bar and checkbox, and
''' shows the window, while Refresh_Elements reloads them later. Track-bar and checkbox events write
''' back to that same channel, and Inc_Dec_Value steps a channel's gain from outside. The DoNotFire
''' flag must stay set while Open loads values, so that the phase handler does not write them
''' straight back. The three mouse handlers share CurrentPosition and MouseButton.
''' </summary>
Public Class PU_Gain
    ''' <summary>
    ''' Holds the track-bar value captured when Open ran.
    ''' </summary>
    Public GainShadow As Single

    ''' <summary>
    ''' Channel being edited; it is Nothing until Open runs, so the event handlers that use it need
    ''' Open first.
    ''' </summary>
    Dim L_Channel As Class_Channel

    'Variablen zum Setzen der Form-Position und -Größe
    Dim FormSize As Size = New Size(63, 224)
    Dim CurrentPosition As New Point
    Dim MouseButton As MouseButtons = Windows.Forms.MouseButtons.None

    ''' <summary>
    ''' A gain that is not a whole number snaps to the next whole number in the direction of sign:
    ''' 12.3 goes to 13 up or 12 down. Otherwise the gain moves 5 and is truncated toward zero to a
    ''' multiple of 5: 12+5=17 gives 15, 12-5=7 gives 5, and -12-5=-17 gives -15.
    ''' </summary>
    Public Sub Inc_Dec_Value(ByVal sign As Integer, ByVal LL_Channel As Class_Channel)
        Dim X As Decimal = LL_Channel.GainValue

        ' Der CSC-Gain-Befehl übermittet den Gain als Dezimalzahl in 0,2-dB-Schritten. Stellt die Oberfläche einen abweichenden Wert zum letzten Befehl verwaltet, wird
        ' beim Runterdrehen mit diesem Wert begonnen und entsprechend auf den nächst kleineren bzw. größeren 0,2dB-Wert gesetzt
        If Math.Abs(LL_Channel.GainValue - Math.Round(LL_Channel.GainValue, 0)) > 0.001 Then
            If sign > 0 Then
                X = Math.Ceiling(LL_Channel.GainValue)
            Else
                X = Math.Floor(LL_Channel.GainValue)
            End If
        Else
            X += (sign * 5)
            X = Math.Truncate(X / 5) * 5
        End If
        ' Above the maximum the gain stays unchanged, but below the minimum it is clamped to the
        ' minimum.
        If sign > 0 Then
            If X <= LL_Channel.TrackBar_Gain_Maximum Then LL_Channel.GainValue = X Else LL_Channel.GainValue = LL_Channel.GainValue
        Else
            If X >= LL_Channel.TrackBar_Gain_Minimum Then LL_Channel.GainValue = X Else LL_Channel.GainValue = LL_Channel.TrackBar_Gain_Minimum
        End If
        Main.UC_Overview1.RefreshOverview = True
    End Sub

    Public Sub Refresh_Elements()
        ' Reloads the controls from the bound channel, for example after its values changed
        ' elsewhere.
        TB_Gain.SetValue(L_Channel.GainValue)
        Set_GainText()
        CB_Phase.Checked = L_Channel.PhaseValue
    End Sub

    Public Sub Open(ByVal P_Channel As Class_Channel)
        DoNotFire = True
        ' Channel number 1 maps to the letter A, 2 to B, and so on.
        L_Header.Text = "Ch.  " & Chr(GlobalChNr + 65 - 1) & " - Gain"

        L_Channel = P_Channel
        TB_Gain.SetValue(L_Channel.GainValue)
        CB_Phase.Checked = L_Channel.PhaseValue
        GainShadow = TB_Gain.Value
        Set_GainText()

        Show(False)
        ' The size is set again after Show so the window keeps its fixed size.
        Size = FormSize

        DoNotFire = False
    End Sub

    Public Function FormatGain(ByVal Value As Double) As String
        ' The sign is always shown, and zero appears without a sign, so 6 gives "+6.0 dB".
        Return Value.ToString("+0.0;-0.0;0.0") & " dB"
    End Function

    Private Sub Set_GainText()
        ' The track-bar value counts tenths, so 125 shows as "+12.5 dB".
        L_Gain.Text = FormatGain(TB_Gain.Value / 10)
    End Sub

    Private Sub TB_Gain_MouseEnter(sender As Object, e As System.EventArgs) Handles TB_Gain.MouseEnter
        TB_Gain.Focus()
    End Sub

    Private Sub TB_Gain_MeValueChanged(sender As Object, e As System.EventArgs) Handles TB_Gain.MeValueChanged
        Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)
        L_Channel.GainValue = TB_Gain.Value
        Set_GainText()
    End Sub

    Private Sub CB_Phase_CheckedChanged(sender As Object, e As System.EventArgs) Handles CB_Phase.CheckedChanged
        If Not DoNotFire Then
            Main.UC_Overview1.SetInCh_for_small_Window("Ch", True)

            L_Channel.PhaseValue = CB_Phase.Checked
        End If

        ' The caption is updated even while DoNotFire is set, so it matches the loaded state.
        CB_Phase.MyText = IIf(CB_Phase.Checked, "On", "Off")
    End Sub

    ' Routinen zum Verschieben der Form
    Private Sub OnMouseDown(ByVal Sender As [Object], ByVal e As MouseEventArgs) Handles Me.MouseDown, L_Header.MouseDown, L_Phase180.MouseDown, L_Gain.MouseDown
        ' The offset of the cursor from the form's top-left corner is stored, and label
        ' coordinates are converted by adding the label's location.
        MouseButton = e.Button
        With CurrentPosition
            .X = e.X
            .Y = e.Y
            If TypeOf Sender Is Label Then
                .X += Sender.Location.X
                .Y += Sender.Location.Y
            End If
        End With
    End Sub


    Private Sub OnMouseMove(ByVal Sender As [Object], ByVal e As MouseEventArgs) Handles Me.MouseMove, L_Header.MouseMove, L_Phase180.MouseMove, L_Gain.MouseMove
        Select Case MouseButton
            Case MouseButtons.Left
                ' Keeps the grabbed point under the cursor while the left button is held.
                Top = Windows.Forms.Cursor.Position.Y - CurrentPosition.Y
                Left = Windows.Forms.Cursor.Position.X - CurrentPosition.X
            Case MouseButtons.None
                Return
        End Select
    End Sub

    Private Sub OnMouseUp(ByVal Sender As [Object], ByVal e As MouseEventArgs) Handles Me.MouseUp, L_Header.MouseUp, L_Phase180.MouseUp, L_Gain.MouseUp
        MouseButton = Windows.Forms.MouseButtons.None
    End Sub

    Private Sub Set_Pin()
        If B_Pin_state Then
            B_Pin.Image = My.Resources.Pinned2
        Else
            B_Pin.Image = My.Resources.PinnedUn2
        End If
    End Sub


    Private Sub B_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If sender Is B_Pin Then
            B_Pin_state = Not (B_Pin_state)
            Set_Pin()
        End If
    End Sub

    ''' <summary>
    ''' While pinned, each call resets the timer.
    ''' </summary>
    Public Overrides Sub What_Shall_I_Do()
        If B_Pin_state Then ResetTimer()
    End Sub

    Private Sub B_Pin_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles B_Pin.MouseUp
        B_Pin_state = Not (B_Pin_state)
        Set_Pin()
    End Sub

End Class
