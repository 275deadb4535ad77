''' <summary>
''' Shows per-channel input level and limiter activity, digital input volume bars, and clip, limiter
''' and mute icons for a device polled over HID. GetLevel sends a level request, decodes the report
''' buffer into the public arrays and icon states, then calls DrawMe. DrawMe turns those values into
''' bar rectangles using threshold tables and paints them through a buffered graphics surface.
''' InitMe must run first, because it fills the 1-based control arrays that the other methods index.
''' Change_Inputs and With_Volume rearrange the layout, and ToggleLevelIndikator switches
''' ReleaseBargraph, which both GetLevel and DrawMe check.
''' </summary>
Public Class UC_Volume
    ''' <summary>
    ''' When False, GetLevel sends no request and DrawMe paints only the frame and grid lines.
    ''' </summary>
    Public ReleaseBargraph As Boolean
    Public ReleaseBargraph_Backup_F As Boolean
    ''' <summary>
    ''' The arrays sized (4) are used 1-based, slots 1..4, and slot 0 stays unused. DVol_Level holds
    ''' the raw per-input byte from the device report; a value of 38 draws a full-height bar.
    ''' </summary>
    Public DVol_Level(4) As Integer
    Public L_In_Vol_oben(4) As MyLabel              'oben/unten wie der Abstand vom Vol-Balken zur Zahl '-40'
    Public L_In_Vol_unten(4) As MyLabel             'oben/unten wie der Abstand vom Vol-Balken zur Zahl '-40'
    Public L_Ch_Nr(4) As MyLabel
    Public L_Ch_Mute1(4) As MyLabel
    Public PB_Ch_Clip(4) As PictureBox
    Public PB_In_Clip(4) As PictureBox
    Public PB_Ch_Limit(4) As PictureBox
    ''' <summary>
    ''' GetLevel decodes these per-channel values as Singles from the device report. Of them, DrawMe
    ''' uses only PeakFilterValue and LimiterGain.
    ''' </summary>
    Public PeakFilterValue(4) As Single
    Public DropDownValue(4) As Single
    Public LimiterGain(4) As Single
    ''' <summary>
    ''' Descending thresholds with 29 entries (indices 0..28). DrawMe counts how many lie above the
    ''' scaled peak value and maps that count to a bar level. The final 0.0 ends the search for any
    ''' non-negative value.
    ''' </summary>
    Private BargraphLongScale15dB() As Single = {5.5590425, 3.9810717, 2.818383, 1.9952623, 1.4125376, 1.2589254, 1.1220185, 1.0, 0.89125097, _
                                                 0.7943282, 0.70794576, 0.5011872, 0.3548134, 0.25118864, 0.17782794, 0.12589253, _
                                                 0.08912509, 0.06309573, 0.04466836, 0.03162278, 0.02238721, 0.01584893, 0.01122018, _
                                                 0.00562341, 0.00281838, 0.00141254, 0.00070795, 0.00031623, 0.0}
    ''' <summary>
    ''' Descending thresholds for LimiterGain with 21 entries (indices 0..20). DrawMe uses the count
    ''' in the same way but divides by 28, so the deepest index, 20, still gives a level of about
    ''' 0.29.
    ''' </summary>
    Private LimiterScale() As Single = {0.988553, 0.707946, 0.501187, 0.354813, 0.251189, 0.223872, 0.199526, 0.177828, 0.158489, 0.141254, 0.125893, 0.089125, 0.063096, 0.044668, 0.031623, 0.022387, 0.015849, 0.01122, 0.007943, 0.005623, 0.0}
    ''' <summary>
    ''' Counts successful polls between heartbeat toggles. MeEnable resets it to 0, so the next poll
    ''' toggles at once.
    ''' </summary>
    Private HeartBeat_Cnt As Int32

    ''' <summary>
    ''' Splits a 59 px column anchored at baseline Y into two parts: a bar of height Level*59 (first
    ''' argument) and the rest above it up to Y-59 (second argument). Both are 11 px wide and start
    ''' 5 px left of X. Example: Level 0.75 gives a bar of CInt(44.25)=44 px and a remainder of
    ''' CInt(14.75)=15 px, each rounded on its own.
    ''' </summary>
    Private Sub Get_UO_Rectangle(ByRef MyRect_U As Rectangle, ByRef MyRect_O As Rectangle, ByVal Level As Decimal, ByVal X As Integer, ByVal Y As Integer)
        Const GesamtHoehe As Integer = 59                                               'GesamtHoehe = 59 und nicht 60 weil es sonst auch mal auf 0 gehen kann
        Const LinienBreite As Integer = 11
        Dim Rest_Hoehe As Integer = CInt(GesamtHoehe * (1 - Level))
        Dim Balken_Hoehe As Integer = CInt(GesamtHoehe * Level)
        MyRect_U = New Rectangle(X - 5, Y - Balken_Hoehe, LinienBreite, Balken_Hoehe)
        MyRect_O = New Rectangle(X - 5, Y - GesamtHoehe, LinienBreite, Rest_Hoehe)
    End Sub

    ''' <summary>
    ''' Draws a silver line from x=10 to the right edge of L_In4_DVol, 7 px below the given top Y.
    ''' </summary>
    Private Sub DrawLine(ByVal MyGraphics As Graphics, ByVal Y As Integer)
        MyGraphics.DrawLine(Pens.Silver, New Point(10, Y + 7), New Point(L_In4_DVol.Location.X + L_In4_DVol.Size.Width - 1, Y + 7))
    End Sub

    ''' <summary>
    ''' Draws horizontal guides at the tops of the four L_Cl labels listed here.
    ''' </summary>
    Private Sub DrawChLines(ByVal MyGraphics As Graphics)
        DrawLine(MyGraphics, L_Cl1.Location.Y)
        DrawLine(MyGraphics, L_Cl2.Location.Y)
        DrawLine(MyGraphics, L_Cl3.Location.Y)
        DrawLine(MyGraphics, L_Cl5.Location.Y)
    End Sub

    ''' <summary>
    ''' Draws the same guides for the L_Lev labels, which sit behind the digital volume bars.
    ''' </summary>
    Private Sub DrawVolLines(ByVal MyGraphics As Graphics)
        DrawLine(MyGraphics, L_Lev1.Location.Y)
        DrawLine(MyGraphics, L_Lev2.Location.Y)
        DrawLine(MyGraphics, L_Lev3.Location.Y)
        DrawLine(MyGraphics, L_Lev5.Location.Y)
    End Sub

    ''' <summary>
    ''' Paints the whole control into an off-screen buffer taken from
    ''' BufferedGraphicsManager.Current, then copies it to the screen in one step. Called from
    ''' OnPaint, ClearMe and after each successful GetLevel.
    ''' </summary>
    Public Sub DrawMe()
        Dim R As New Rectangle(0, 0, Me.ClientSize.Width - 1, Me.ClientSize.Height - 1)

        Dim gfx As Graphics
        Dim gfxContext As BufferedGraphicsContext = BufferedGraphicsManager.Current
        Dim targetGfx As Graphics = Me.CreateGraphics()
        Dim bufferedGfx As BufferedGraphics = gfxContext.Allocate(targetGfx, MyBase.DisplayRectangle)
        gfx = bufferedGfx.Graphics

        gfx.Clear(Color.White)
        gfx.DrawRectangle(Pens.DarkGray, R)
        If ReleaseBargraph Then                                             'Nur wenn Bargraph freigegeben
            Dim Rectangle_O(4) As Rectangle                                 'Rechteck 'o' für Übersteuerung malen
            Dim Rectangle_U(4) As Rectangle                                 'Rechteck 'u' für Ausgang malen
            Dim richtung As Integer
            ' Per-channel counters of how many table thresholds exceed the value; 0 means the top
            ' of the scale. They start at 0 on every draw because the arrays are new.
            Dim EingangUeberSteuert(4) As Byte
            Dim AusgangUeberSteuert(4) As Byte

            For n As Int32 = 1 To NrOfAvailableChannels
                ' Magnitudes that reach Int32.MaxValue, and NaN, skip the search. Both counters
                ' stay at 0, so that channel draws a full olive bar with no orange.
                If Math.Abs(PeakFilterValue(n)) < Int32.MaxValue Then                        'Overflow Schutz
                    ' The raw peak is multiplied by a fixed factor before it is compared with
                    ' BargraphLongScale15dB.
                    Dim PeakFilterValueNorm As Decimal = CDec(PeakFilterValue(n) * 2.6186058E-09F)
                    ' Stops at the first threshold not greater than the value. Example: a scaled
                    ' value of 1.0 passes indices 0..6 and stops at 7 (1.0).
                    While (PeakFilterValueNorm < BargraphLongScale15dB(EingangUeberSteuert(n))) = True
                        EingangUeberSteuert(n) += 1
                    End While
                    Dim LimiterGainNorm As Decimal = CDec(LimiterGain(n))
                    ' Example: a gain of 0.5 passes 0.988553, 0.707946 and 0.501187 and stops at
                    ' index 3.
                    While (LimiterGainNorm < LimiterScale(AusgangUeberSteuert(n))) = True
                        AusgangUeberSteuert(n) += 1
                    End While
                End If
            Next

            For n As Integer = 1 To NrOfAvailableChannels
                '  i := 1 MaxVol[dB] I   5.55   I   3.98   I   2.82   I   1.99   I   1.41   I   1.26   I   1.12   I   1.0   I   ...
                '  i := 2 MaxLmt[dB] I   0.988  I   0.708  I   0.501  I   0.355  I   0.251  I   0.2239 I   0.1995 I   0.1778 I   ...


                richtung = CInt(100 - (EingangUeberSteuert(n) / 28 * 100))
                ' Turns the index 0..28 into a percentage; for example, index 7 gives
                ' CInt(100-25)=75, a level of 0.75. Rectangle_O(n) receives the first output, the
                ' bottom-anchored bar, and Rectangle_U(n) the remainder. The baseline is 7 px
                ' above the channel's clip icon, centred on it.
                Get_UO_Rectangle(Rectangle_O(n), Rectangle_U(n), New Decimal(richtung / 100), PB_Ch_Clip(n).Location.X + PB_Ch_Clip(n).Size.Width / 2, PB_Ch_Clip(n).Location.Y - 7)
            Next

            ' Channel guides are drawn before the bars, so the filled bars cover them where they
            ' overlap.
            DrawChLines(gfx)

            For n As Integer = 1 To NrOfAvailableChannels

                ' Must be filled before the next call overwrites both rectangles with limiter
                ' values.
                gfx.FillRectangle(Brushes.OliveDrab, Rectangle_O(n))            'erst mal Gesamt-Fläche in Hintergrundfarbe

                richtung = CInt(100 - (AusgangUeberSteuert(n) / 28 * 100))
                ' Recomputed from the limiter count. Rectangle_U(n) is now the part above a bar of
                ' that level, so the orange strip grows down from the top as the gain falls.
                ' Example: index 3 gives CInt(89.29)=89, a level of 0.89, and a strip of
                ' CInt(6.49)=6 px.
                Get_UO_Rectangle(Rectangle_O(n), Rectangle_U(n), New Decimal(richtung / 100), PB_Ch_Clip(n).Location.X + PB_Ch_Clip(n).Size.Width / 2, PB_Ch_Clip(n).Location.Y - 7)

                Using orangeBrush As New SolidBrush(Color.FromArgb(&HFF, &HC0, &H0))
                    gfx.FillRectangle(orangeBrush, Rectangle_U(n))  'jetzt Orange einfärben
                End Using
            Next


            ' RENBELIX_Status is read only when G_MasterRENBELIX is a valid index; otherwise the
            ' digital volume bars are skipped.
            If G_MasterRENBELIX >= 0 AndAlso RENBELIX_Status(G_MasterRENBELIX).DVolume_is_available Then

                'Digital Surround Channel Vol-Balken malen
                For n As Integer = 1 To NrOfAvailableInputs
                    ' Level is DVol_Level as a share of 38: 38 gives 1.0 and a full 59 px bar, 19
                    ' gives 0.5. The baseline is 3 px above the input's volume label.
                    richtung = CInt(DVol_Level(n) / 38 * 100)
                    Get_UO_Rectangle(Rectangle_O(n), Rectangle_U(n), New Decimal(richtung / 100), L_In_Vol_unten(n).Location.X + L_In_Vol_unten(n).Size.Width / 2 - 1, L_In_Vol_unten(n).Location.Y - 3)
                    gfx.FillRectangle(Brushes.White, Rectangle_U(n))                'erst mal Gesamt-Fläche in Hintergrundfarbe
                Next

                ' Guides are drawn between the white clearing and the goldenrod bars, so they stay
                ' visible above each bar and are covered inside it.
                DrawVolLines(gfx)                                                   'Gitterlinien

                For n As Integer = 1 To NrOfAvailableInputs
                    ' Rectangle_O(n) holds the bottom-anchored bar, since it was passed as
                    ' Get_UO_Rectangle's first argument.
                    gfx.FillRectangle(Brushes.Goldenrod, Rectangle_O(n))
                Next
            End If
        Else
            ' Draws only the frame and both sets of guides; none of the control arrays are touched
            ' in this branch.
            DrawChLines(gfx)
            DrawVolLines(gfx)
        End If
        ' Render() draws to the Graphics the buffer was allocated for, and the second Render draws
        ' to a fresh Graphics from CreateGraphics.
        bufferedGfx.Render()
        Using screenGfx As Graphics = Me.CreateGraphics()
            bufferedGfx.Render(screenGfx)
        End Using
        ' The buffer and its target Graphics are released on every call, so each DrawMe allocates
        ' anew.
        bufferedGfx.Dispose()
        targetGfx.Dispose()
    End Sub

    ''' <summary>
    ''' Redraws with the current state. With ReleaseBargraph False only the frame and guides remain,
    ''' which is how ToggleLevelIndikator blanks the bars.
    ''' </summary>
    Public Sub ClearMe()
        DrawMe()
    End Sub

    ''' <summary>
    ''' Each paint repaints through the buffered DrawMe rather than through the Graphics in the
    ''' PaintEventArgs.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        DrawMe()
    End Sub

    ''' <summary>
    ''' Returns True without sending anything when the bargraph is off, remote control is off or no
    ''' master index is set. Otherwise it returns whether the HID exchange succeeded; on failure all
    ''' values and icons stay as they were.
    ''' </summary>
    Public Function GetLevel() As Boolean
        Dim Result_F As Boolean = True
        Dim Communication_OK_F As Boolean = True
        Dim index As Int32

        index = G_MasterRENBELIX
        If ReleaseBargraph = True And G_RemoteControlOn_F = True And index >= 0 Then
            Communication_OK_F = HID_Send_Command_and_Receive_with_Timeout(Commands.eCMD_GetLevels, CByte(index), ChkInOrCh.DoNotCheckInOrCh, ePWCheck.SkipPWCheck)
            If Communication_OK_F = True Then
                For n As Int32 = 1 To NrOfAvailableInputs
                    ' Byte 53 flags that bytes 49..52 (48+n) carry per-input digital volume.
                    ' Without the flag, DVol_Level and its label keep their previous values.
                    If MyInputReportBuffer(53) = 1 Then                             'Werte vom Surround-Channel-Volume-Level, z.B. -120.. +36 dB
                        DVol_Level(n) = MyInputReportBuffer(48 + n)                 'zur Übersicht als Text anzeigen
                        ' A raw 0 shows "off"; any other value shows the negated DigVolume_dB
                        ' result.
                        L_In_Vol_unten(n).Text = CStr(IIf(MyInputReportBuffer(48 + n) = 0, "off", -DigVolume_dB(MyInputReportBuffer(48 + n))))
                    End If

                    PB_In_Clip(n).Visible = True
                    ' Bit 0x80 of bytes 58..61 (57+n) marks input clipping. IIf evaluates both
                    ' branches, so both images are fetched from resources each time.
                    PB_In_Clip(n).Image = IIf((MyInputReportBuffer(57 + n) And &H80) <> 0, My.Resources.ResourceManager.GetObject("PNG_Clip"), My.Resources.ResourceManager.GetObject("PNG_Clip_Limiter_off"))
                Next

                '#### Heart-Beat-Symbol: PC am Panel angeschlossen und Update ca. jede Sekunde ###
                If HeartBeat_Cnt = 0 Then
                    HeartBeat_Cnt = 10
                    PictureBox1.Visible = PictureBox1.Visible Xor Result_F
                End If
                HeartBeat_Cnt -= 1

                For n As Int32 = 1 To NrOfAvailableChannels
                    ' Each block holds four Singles after byte 0: peak at offsets 1, 5, 9 and 13,
                    ' drop-down at 17..29, and limiter gain at 33..45.
                    PeakFilterValue(n) = BitConverter.ToSingle(MyInputReportBuffer, 0 + 4 * (n - 1) + 1)
                    DropDownValue(n) = BitConverter.ToSingle(MyInputReportBuffer, 16 + 4 * (n - 1) + 1)           'In diesem Drop-down-Value steckt z.B. -99 bis +36 dB drin
                    LimiterGain(n) = BitConverter.ToSingle(MyInputReportBuffer, 32 + 4 * (n - 1) + 1)
                    ' The mute label follows Preset(0)'s channel mute state, not the report.
                    L_Ch_Mute1(n).Visible = Preset(0).Channel(n).Mute     'Schriftzug muted? wurde von Sweep gestoppt
                    ' Bit 0x80 of bytes 54..57 (53+n) marks channel clipping.
                    PB_Ch_Clip(n).Image = IIf((MyInputReportBuffer(53 + n) And &H80) <> 0, My.Resources.ResourceManager.GetObject("PNG_Clip"), My.Resources.ResourceManager.GetObject("PNG_Clip_Limiter_off"))
                    ' Visibility ends up as Not Preset(0).Channel(n).Mute, so a muted channel
                    ' hides its clip icon while its mute label shows.
                    PB_Ch_Clip(n).Visible = CBool(IIf((MyInputReportBuffer(53 + n) And &H0) <> 0, False, Not (Preset(0).Channel(n).Mute)))
                    PB_Ch_Clip(n).Text = CStr(IIf((MyInputReportBuffer(53 + n) And &H0) <> 0, "Mute", PB_Ch_Clip(n).Text)) 'Schriftzug muted? wurde vom Pult gestoppt
                    PB_Ch_Limit(n).Visible = True
                    ' A gain below 0.98 shows the limiter image.
                    PB_Ch_Limit(n).Image = IIf(LimiterGain(n) < 0.98, My.Resources.ResourceManager.GetObject("PNG_Limiter"), My.Resources.ResourceManager.GetObject("PNG_Clip_Limiter_off")) 'Limiter grau oder anim. GIF
                Next
                ' Redraws only after every array is updated, so the bars use this poll's values.
                DrawMe()
            End If
        End If
        Return (Communication_OK_F)
    End Function

    ''' <summary>
    ''' Puts every indicator in its idle state: off images, icons visible, mute labels hidden,
    ''' volume text cleared and heartbeat hidden. It needs InitMe to have run, and resetting the
    ''' counter makes the next successful GetLevel toggle the heartbeat at once.
    ''' </summary>
    Public Sub MeEnable(ByVal state As Boolean)
        For ch As Int32 = 1 To NrOfAvailableChannels
            PB_Ch_Clip(ch).Image = My.Resources.ResourceManager.GetObject("PNG_Clip_Limiter_off")
            PB_Ch_Limit(ch).Image = My.Resources.ResourceManager.GetObject("PNG_Clip_Limiter_off")
            PB_Ch_Clip(ch).Visible = True
            PB_Ch_Limit(ch).Visible = True
            L_Ch_Mute1(ch).Visible = False
        Next
        For ch As Int32 = 1 To NrOfAvailableInputs
            PB_In_Clip(ch).Image = My.Resources.ResourceManager.GetObject("PNG_Clip_Limiter_off")
            PB_In_Clip(ch).Visible = True
            L_In_Vol_unten(ch).Text = ""
        Next
        PictureBox1.Visible = False
        HeartBeat_Cnt = 0
    End Sub

    ''' <summary>
    ''' Does nothing while G_MasterRENBELIX &lt; 0, and acts on Main.UC_Volume1 rather than Me.
    ''' </summary>
    Public Sub With_Volume()
        If G_MasterRENBELIX >= 0 Then                                                    '####Ist RENBELIX online? ###
            ' With digital volume, the control grows to 236 px, the input clip row moves to y 223
            ' below the volume bars, and L_Volume_dB shows. Otherwise the control shrinks to 134
            ' px and the row sits at y 121. The x positions 17, 42, 67 and 92 match Change_Inputs'
            ' four-entry grid (10 + 25*i + 7).
            If RENBELIX_Status(G_MasterRENBELIX).DVolume_is_available Then                    'Anzeige mit digitalen Volume_dB unten
                Main.UC_Volume1.Size = New Size(Main.UC_Volume1.Size.Width, 236)
                Main.UC_Volume1.L_InClip.Location = New Point(106, 220)             'L_InClip
                Main.UC_Volume1.PB_In1_Clip.Location = New Point(17, 223)
                Main.UC_Volume1.PB_In2_Clip.Location = New Point(42, 223)
                Main.UC_Volume1.PB_In3_Clip.Location = New Point(67, 223)
                Main.UC_Volume1.PB_In4_Clip.Location = New Point(92, 223)
                Main.UC_Volume1.L_Volume_dB.Visible = True
            Else
                Main.UC_Volume1.Size = New Size(Main.UC_Volume1.Size.Width, 134)
                Main.UC_Volume1.L_InClip.Location = New Point(106, 120)             'L_InClip
                Main.UC_Volume1.PB_In1_Clip.Location = New Point(17, 121)
                Main.UC_Volume1.PB_In2_Clip.Location = New Point(42, 121)
                Main.UC_Volume1.PB_In3_Clip.Location = New Point(67, 121)
                Main.UC_Volume1.PB_In4_Clip.Location = New Point(92, 121)
                Main.UC_Volume1.L_Volume_dB.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lays out slots 1..4 on a 25 px grid from x=10. Nr = 2 moves labels 1 and 2 to x 35 and 60
    ''' and hides 3 and 4. Any other value puts 1 and 2 at x 10 and 35 and shows 3 and 4 without
    ''' moving them.
    ''' </summary>
    Private Sub PositionObject(ByVal Nr As Int32, ByVal MyLable() As Label)
        'MyLable must have 4 elements
        Const L_Ch1_Nr_DISTANCE As Int32 = 10                           'Gleicher Abstand zwischen 'A' und 'M'
        If Nr = 2 Then
            MyLable(1).Location = New Point(L_Ch1_Nr_DISTANCE + 25, MyLable(1).Location.Y)
            MyLable(2).Location = New Point(L_Ch1_Nr_DISTANCE + 50, MyLable(2).Location.Y)
            MyLable(1).Visible = True
            MyLable(2).Visible = True
            MyLable(3).Visible = False
            MyLable(4).Visible = False
        Else
            MyLable(1).Location = New Point(L_Ch1_Nr_DISTANCE + 0, MyLable(1).Location.Y)
            MyLable(2).Location = New Point(L_Ch1_Nr_DISTANCE + 25, MyLable(2).Location.Y)
            MyLable(3).Visible = True
            MyLable(4).Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Any count other than 2 uses the four-column layout. Icons sit offsetX = 7 px right of the
    ''' label grid, landing at x 17, 42, 67 and 92 for four entries, or 42 and 67 for two.
    ''' </summary>
    Public Sub Change_Inputs()
        Const offsetX As Int32 = 7                      '128-120=7 Pixel weiter rechts als Gain-Schriftzug
        Const L_Ch1_Nr_DISTANCE As Int32 = 10           'Gleicher Abstand zwischen 'A' und 'M'
        PositionObject(NrOfAvailableInputs, L_In_Vol_unten)
        PositionObject(NrOfAvailableInputs, L_In_Vol_oben)
        If NrOfAvailableInputs = 2 Then
            PB_In_Clip(1).Location = New Point(L_Ch1_Nr_DISTANCE + 25 + offsetX, PB_In_Clip(1).Location.Y)
            PB_In_Clip(2).Location = New Point(L_Ch1_Nr_DISTANCE + 50 + offsetX, PB_In_Clip(2).Location.Y)
            PB_In_Clip(3).Visible = False
            PB_In_Clip(4).Visible = False
        Else
            PB_In_Clip(1).Location = New Point(L_Ch1_Nr_DISTANCE + 0 + offsetX, PB_In_Clip(1).Location.Y)
            PB_In_Clip(2).Location = New Point(L_Ch1_Nr_DISTANCE + 25 + offsetX, PB_In_Clip(2).Location.Y)
            PB_In_Clip(3).Location = New Point(L_Ch1_Nr_DISTANCE + 50 + offsetX, PB_In_Clip(3).Location.Y)
            PB_In_Clip(4).Location = New Point(L_Ch1_Nr_DISTANCE + 75 + offsetX, PB_In_Clip(4).Location.Y)
        End If
        ' Channel labels, clip icons and limiter icons follow the same grid as the inputs.
        PositionObject(NrOfAvailableChannels, L_Ch_Nr)
        PositionObject(NrOfAvailableChannels, L_Ch_Mute1)
        If NrOfAvailableChannels = 2 Then
            PB_Ch_Clip(1).Location = New Point(L_Ch1_Nr_DISTANCE + 25 + offsetX, PB_Ch_Clip(1).Location.Y)
            PB_Ch_Clip(2).Location = New Point(L_Ch1_Nr_DISTANCE + 50 + offsetX, PB_Ch_Clip(2).Location.Y)
            PB_Ch_Clip(3).Visible = False
            PB_Ch_Clip(4).Visible = False
            PB_Ch_Limit(1).Location = New Point(L_Ch1_Nr_DISTANCE + 25 + offsetX, PB_Ch_Limit(1).Location.Y)
            PB_Ch_Limit(2).Location = New Point(L_Ch1_Nr_DISTANCE + 50 + offsetX, PB_Ch_Limit(2).Location.Y)
            PB_Ch_Limit(3).Visible = False
            PB_Ch_Limit(4).Visible = False
        Else
            PB_Ch_Clip(1).Location = New Point(L_Ch1_Nr_DISTANCE + 0 + offsetX, PB_Ch_Clip(1).Location.Y)
            PB_Ch_Clip(2).Location = New Point(L_Ch1_Nr_DISTANCE + 25 + offsetX, PB_Ch_Clip(2).Location.Y)
            PB_Ch_Clip(3).Location = New Point(L_Ch1_Nr_DISTANCE + 50 + offsetX, PB_Ch_Clip(3).Location.Y)
            PB_Ch_Clip(4).Location = New Point(L_Ch1_Nr_DISTANCE + 75 + offsetX, PB_Ch_Clip(4).Location.Y)
            PB_Ch_Limit(1).Location = New Point(L_Ch1_Nr_DISTANCE + 0 + offsetX, PB_Ch_Limit(1).Location.Y)
            PB_Ch_Limit(2).Location = New Point(L_Ch1_Nr_DISTANCE + 25 + offsetX, PB_Ch_Limit(2).Location.Y)
            PB_Ch_Limit(3).Location = New Point(L_Ch1_Nr_DISTANCE + 50 + offsetX, PB_Ch_Limit(3).Location.Y)
            PB_Ch_Limit(4).Location = New Point(L_Ch1_Nr_DISTANCE + 75 + offsetX, PB_Ch_Limit(4).Location.Y)
        End If
        For i As Int32 = 1 To 4                         'Hide all lables with M for mute = may change while scanning
            L_Ch_Mute1(i).Visible = False
        Next
    End Sub

    ''' <summary>
    ''' Keeps the Main checkbox, ReleaseBargraph and its backup flag in step, then resets the
    ''' indicators. ReleaseBargraph is assigned before ClearMe, so the redraw shows only the frame
    ''' and guides.
    ''' </summary>
    Public Sub ToggleLevelIndikator(ByVal state As Boolean)
        Main.CB_Level_OnOff.Checked = state
        ReleaseBargraph = state                                 'Wenn Bargraph nicht freigegeben, dann nicht updaten
        ReleaseBargraph_Backup_F = state                        'aus Responsegründen neuer Backup LED-Status
        MeEnable(state)
        If ReleaseBargraph = False Then ClearMe()
        ' Text and colour are read back from the checkbox after it was set, so they follow state.
        Main.CB_Level_OnOff.Text = CStr(IIf(Main.CB_Level_OnOff.Checked, "Levels On", "Levels Off"))
        Main.CB_Level_OnOff.ForeColor = CType(IIf(Main.CB_Level_OnOff.Checked, Color.White, Color.Black), Color)
    End Sub

    ''' <summary>
    ''' Binds the designer controls into the 1-based arrays. It must run before MeEnable,
    ''' Change_Inputs, GetLevel, or a DrawMe with ReleaseBargraph True, since these index the
    ''' arrays. L_In_Vol_oben gets the input number labels and L_In_Vol_unten the digital volume
    ''' labels.
    ''' </summary>
    Public Sub InitMe()
        L_In_Vol_oben(1) = L_In1_Nr
        L_In_Vol_oben(2) = L_In2_Nr
        L_In_Vol_oben(3) = L_In3_Nr
        L_In_Vol_oben(4) = L_In4_Nr

        L_In_Vol_unten(1) = L_In1_DVol
        L_In_Vol_unten(2) = L_In2_DVol
        L_In_Vol_unten(3) = L_In3_DVol
        L_In_Vol_unten(4) = L_In4_DVol

        PB_In_Clip(1) = PB_In1_Clip
        PB_In_Clip(2) = PB_In2_Clip
        PB_In_Clip(3) = PB_In3_Clip
        PB_In_Clip(4) = PB_In4_Clip

        PB_Ch_Clip(1) = PB_Ch1_Clip
        PB_Ch_Clip(2) = PB_Ch2_Clip
        PB_Ch_Clip(3) = PB_Ch3_Clip
        PB_Ch_Clip(4) = PB_Ch4_Clip

        PB_Ch_Limit(1) = PB_Limit1
        PB_Ch_Limit(2) = PB_Limit2
        PB_Ch_Limit(3) = PB_Limit3
        PB_Ch_Limit(4) = PB_Limit4

        L_Ch_Mute1(1) = L_Ch1_Mute1
        L_Ch_Mute1(2) = L_Ch2_Mute1
        L_Ch_Mute1(3) = L_Ch3_Mute1
        L_Ch_Mute1(4) = L_Ch4_Mute1

        L_Ch_Nr(1) = L_Ch1_Nr
        L_Ch_Nr(2) = L_Ch2_Nr
        L_Ch_Nr(3) = L_Ch3_Nr
        L_Ch_Nr(4) = L_Ch4_Nr

        ' Sets the same idle state as MeEnable for all four slots, whatever the number of
        ' available channels.
        For i As Int32 = 1 To 4                 'Schriftzug ausblenden
            L_Ch_Mute1(i).Visible = False
            PB_Ch_Clip(i).Visible = True
            PB_Ch_Limit(i).Visible = True
            PB_In_Clip(i).Visible = True
            L_In_Vol_unten(i).Text = ""
        Next
    End Sub

End Class
