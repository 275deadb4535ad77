' Wires the designer's per-channel controls into arrays indexed 1 to 4, precomputes the vertical
' spans of the link markers, and reacts to hovering over channel elements and to clicks on the
' link checkboxes. InitMe has to run before any hover, because Element_Mouse_Enter reads the
' Link*_Y values and Link_Y1 that InitMe fills. On a hover, MouseEnter_e passes the control's name
' to Element_Mouse_Enter. That method calls Handle_Global_Link_Nr_and_Bits to get the element
' number and the active link group from the name. It then tests the element's bit in the group
' mask and sizes a marker rectangle through Get_Width_and_X before DrawNewLinkWindow draws it. The
' click handler keeps the link checkboxes of each side mutually exclusive, stores the Fx state in
' XOVER_active_F and redraws all curve views.
Partial Public Class UC_Overview
    Inherits System.Windows.Forms.UserControl

    ' input buttons and flag

    ' Input channel buttons

    ' Output channel buttons

    ' Input control elements

    ' Channel control elements


    ' Link Window 



    Public Sub InitMe()
        ' Every control array here is filled from index 1 to 4, so a channel or input number taken
        ' from a control name can index it directly.
        Ch_Routing(1) = MB_Ch1_Routing
        Ch_Routing(2) = MB_Ch2_Routing
        Ch_Routing(3) = MB_Ch3_Routing
        Ch_Routing(4) = MB_Ch4_Routing

        ' array of input EQs
        In_EQ(1) = B_In1_EQ
        ' Each input EQ button gets the ArrayInputEQ entry with its own index and an EQ count of
        ' 7, while the channel EQ buttons below get 5.
        B_In1_EQ.InputEQ = ArrayInputEQ(1)
        B_In1_EQ.NrOfEQ = 7
        B_In1_EQ.Style = MyButton.eMyButtonStyle.EQ

        In_EQ(2) = B_In2_EQ
        B_In2_EQ.InputEQ = ArrayInputEQ(2)
        B_In2_EQ.NrOfEQ = 7
        B_In2_EQ.Style = MyButton.eMyButtonStyle.EQ

        In_EQ(3) = B_In3_EQ
        B_In3_EQ.InputEQ = ArrayInputEQ(3)
        B_In3_EQ.NrOfEQ = 7
        B_In3_EQ.Style = MyButton.eMyButtonStyle.EQ

        In_EQ(4) = B_In4_EQ
        B_In4_EQ.InputEQ = ArrayInputEQ(4)
        B_In4_EQ.NrOfEQ = 7
        B_In4_EQ.Style = MyButton.eMyButtonStyle.EQ

        ' Array of channel EQs
        Ch_EQ(1) = B_Ch1_EQ
        ' Channel EQ buttons get the ArrayFilterEQ entry of the same channel in FilterAndEQ
        ' instead of an input EQ.
        B_Ch1_EQ.FilterAndEQ = ArrayFilterEQ(1)
        B_Ch1_EQ.NrOfEQ = 5
        B_Ch1_EQ.Style = MyButton.eMyButtonStyle.EQ

        Ch_EQ(2) = B_Ch2_EQ
        B_Ch2_EQ.FilterAndEQ = ArrayFilterEQ(2)
        B_Ch2_EQ.NrOfEQ = 5
        B_Ch2_EQ.Style = MyButton.eMyButtonStyle.EQ

        Ch_EQ(3) = B_Ch3_EQ
        B_Ch3_EQ.FilterAndEQ = ArrayFilterEQ(3)
        B_Ch3_EQ.NrOfEQ = 5
        B_Ch3_EQ.Style = MyButton.eMyButtonStyle.EQ

        Ch_EQ(4) = B_Ch4_EQ
        B_Ch4_EQ.FilterAndEQ = ArrayFilterEQ(4)
        B_Ch4_EQ.NrOfEQ = 5
        B_Ch4_EQ.Style = MyButton.eMyButtonStyle.EQ

        ' Button onoff arrays
        In_DelayOnOff(1) = CB_In1_DelayOnOff
        In_DelayOnOff(2) = CB_In2_DelayOnOff
        In_DelayOnOff(3) = CB_In3_DelayOnOff
        In_DelayOnOff(4) = CB_In4_DelayOnOff

        In_EQOnOff(1) = CB_In1_EQOnOff
        In_EQOnOff(2) = CB_In2_EQOnOff
        In_EQOnOff(3) = CB_In3_EQOnOff
        In_EQOnOff(4) = CB_In4_EQOnOff


        Ch_MuteOnOff(1) = CB_Ch1_MuteOnOff
        Ch_MuteOnOff(2) = CB_Ch2_MuteOnOff
        Ch_MuteOnOff(3) = CB_Ch3_MuteOnOff
        Ch_MuteOnOff(4) = CB_Ch4_MuteOnOff

        Ch_EQOnOff(1) = CB_Ch1_EQOnOff
        Ch_EQOnOff(2) = CB_Ch2_EQOnOff
        Ch_EQOnOff(3) = CB_Ch3_EQOnOff
        Ch_EQOnOff(4) = CB_Ch4_EQOnOff

        Ch_LPFOnOff(1) = CB_Ch1_LPFOnOff
        Ch_LPFOnOff(2) = CB_Ch2_LPFOnOff
        Ch_LPFOnOff(3) = CB_Ch3_LPFOnOff
        Ch_LPFOnOff(4) = CB_Ch4_LPFOnOff

        Ch_HPFOnOff(1) = CB_Ch1_HPFOnOff
        Ch_HPFOnOff(2) = CB_Ch2_HPFOnOff
        Ch_HPFOnOff(3) = CB_Ch3_HPFOnOff
        Ch_HPFOnOff(4) = CB_Ch4_HPFOnOff


        Ch_LimitOnOff(1) = CB_Ch1_LimiterOnOff
        Ch_LimitOnOff(2) = CB_Ch2_LimiterOnOff
        Ch_LimitOnOff(3) = CB_Ch3_LimiterOnOff
        Ch_LimitOnOff(4) = CB_Ch4_LimiterOnOff

        Ch_DelayOnOff(1) = CB_Ch1_DelayOnOff
        Ch_DelayOnOff(2) = CB_Ch2_DelayOnOff
        Ch_DelayOnOff(3) = CB_Ch3_DelayOnOff
        Ch_DelayOnOff(4) = CB_Ch4_DelayOnOff


        ' Mute is on MuteOnOff
        ' EQ is on EQOnOff
        ' Limit is LimiterOnOff
        ' LowPass is LPFOnOn
        ' HighPass is HPFOnOff
        ' Delay is DelayOnOff

        ' Button arrays
        In_DelayMs(1) = B_In1_Delay
        In_DelayMs(2) = B_In2_Delay
        In_DelayMs(3) = B_In3_Delay
        In_DelayMs(4) = B_In4_Delay

        ' Channel controls
        Ch_GainDB(1) = B_Ch1_GainDB
        ' Each gain button is given the ArrayChannel entry of its own channel, matching the index
        ' under which it is stored in Ch_GainDB.
        B_Ch1_GainDB.Channel = ArrayChannel(1)
        Ch_GainDB(2) = B_Ch2_GainDB
        B_Ch2_GainDB.Channel = ArrayChannel(2)
        Ch_GainDB(3) = B_Ch3_GainDB
        B_Ch3_GainDB.Channel = ArrayChannel(3)
        Ch_GainDB(4) = B_Ch4_GainDB
        B_Ch4_GainDB.Channel = ArrayChannel(4)


        Ch_LPF(1) = B_Ch1_LPF
        Ch_LPF(2) = B_Ch2_LPF
        Ch_LPF(3) = B_Ch3_LPF
        Ch_LPF(4) = B_Ch4_LPF

        Ch_HPF(1) = B_Ch1_HPF
        Ch_HPF(2) = B_Ch2_HPF
        Ch_HPF(3) = B_Ch3_HPF
        Ch_HPF(4) = B_Ch4_HPF

        Ch_Limit(1) = B_Ch1_Limiter
        Ch_Limit(2) = B_Ch2_Limiter
        Ch_Limit(3) = B_Ch3_Limiter
        Ch_Limit(4) = B_Ch4_Limiter

        Ch_DelayMs(1) = B_Ch1_Delay
        Ch_DelayMs(2) = B_Ch2_Delay
        Ch_DelayMs(3) = B_Ch3_Delay
        Ch_DelayMs(4) = B_Ch4_Delay


        ' Input and output channels
        In_Input(1) = B_In1
        In_Input(2) = B_In2
        In_Input(3) = B_In3
        In_Input(4) = B_In4

        Ch_Channel(1) = B_Ch1
        Ch_Channel(2) = B_Ch2
        Ch_Channel(3) = B_Ch3
        Ch_Channel(4) = B_Ch4

        ' A pair marker runs from 5 px above the first delay button of the pair to 5 px below the
        ' second one. For example, Ch1 delay at Y 100 and Ch2 delay at Y 140 with height 22 give
        ' Y1 95 and Y2 167, so a marker height of 72.
        LinkAB_Y1 = B_Ch1_Delay.Location.Y - 5
        LinkAB_Y2 = B_Ch2_Delay.Location.Y + B_Ch2_Delay.Size.Height + 5

        LinkCD_Y1 = B_Ch3_Delay.Location.Y - 5
        LinkCD_Y2 = B_Ch4_Delay.Location.Y + B_Ch4_Delay.Size.Height + 5

        ' The all-four marker uses the top of channel 1 and the bottom of channel 4, so it covers
        ' the spans of both pair markers.
        LinkAD_Y1 = B_Ch1_Delay.Location.Y - 5
        LinkAD_Y2 = B_Ch4_Delay.Location.Y + B_Ch4_Delay.Size.Height + 5

        ' Link_Y1 is the top of a single-channel marker for the filter link mode. Link_Y2 below is
        ' a height, not a coordinate: one button height plus 5 px above and 5 px below, so a 22 px
        ' button gives 32.
        Link_Y1(1) = B_Ch1_Delay.Location.Y - 5
        Link_Y1(2) = B_Ch2_Delay.Location.Y - 5
        Link_Y1(3) = B_Ch3_Delay.Location.Y - 5
        Link_Y1(4) = B_Ch4_Delay.Location.Y - 5

        ' 5 = Hohe Knopf 22 oder 34
        ' 5 vom Top des Knopfes
        ' 5 vom Buttom des Knopfes
        Link_Y2 = B_Ch1_Delay.Size.Height + 5 + 5

    End Sub

    ''' <summary>
    ''' The rectangle starts 5 px left of and above the checkbox. Its width adds the whole control
    ''' width to the checkbox width plus 9, and its height is the button height plus 8.
    ''' </summary>
    Private Sub GetLocationAndSize(ByVal B As MyButton, ByVal CB As MyCheckBox)
        ' right radkante des CBs                + CB rand zu B
        MyRectA = New Rectangle((CB.Location.X - 5), CB.Location.Y - 5, Me.Size.Width + CB.Size.Width + 9, B.Size.Height + 8)
    End Sub


    ''' <summary>
    ''' The marker geometry is chosen by substring of the element name. The channel-1 or input-1
    ''' controls serve as a template for every channel, because the columns share X and width. Width
    ''' always covers checkbox plus button plus 9, and X starts 5 px left of the checkbox. Y and
    ''' Height are in/out parameters: the caller passes the group span and this method only shifts
    ''' or grows it. A name that matches no case leaves all four values unchanged.
    ''' </summary>
    Private Sub Get_Width_and_X(ByVal Name As String, ByRef Width As Integer, ByRef Height As Integer, ByRef X As Integer, ByRef Y As Integer)
        If InStr(Name, "In") Then
            ' For inputs, "Delay" is tested before "EQ", so a name that contains both is treated
            ' as a delay element.
            If InStr(Name, "Delay") Then
                Width = B_In1_Delay.Size.Width + CB_In1_DelayOnOff.Size.Width + 9
                X = CB_In1_DelayOnOff.Location.X - 5
                ' Delay Menu
            ElseIf InStr(Name, "EQ") Then
                Width = B_In1_EQ.Size.Width + CB_In1_EQOnOff.Size.Width + 9
                X = CB_In1_EQOnOff.Location.X - 5
                ' EQ Menu
            End If

            ' Every input element, whatever its type, has InOffset2To4 added to the Y it was
            ' given.
            Y = Y + InOffset2To4
        Else
            ' Mute and gain share one marker, because the mute checkbox sits next to the gain
            ' button.
            If InStr(Name, "Mute") Or InStr(Name, "Gain") Then
                Width = B_Ch1_GainDB.Size.Width + CB_Ch1_MuteOnOff.Size.Width + 9
                X = CB_Ch1_MuteOnOff.Location.X - 5
            ElseIf InStr(Name, "LPF") Then
                Width = B_Ch1_LPF.Size.Width + CB_Ch1_LPFOnOff.Size.Width + 9
                X = CB_Ch1_LPFOnOff.Location.X - 5
                ' Filter rows grow 4 px upward and 8 px in total, so the marker sticks out 4 px
                ' beyond the group span at both edges.
                Y = Y - 4
                Height = Height + 8
            ElseIf InStr(Name, "HPF") Then
                Width = B_Ch1_HPF.Size.Width + CB_Ch1_HPFOnOff.Size.Width + 9
                X = CB_Ch1_HPFOnOff.Location.X - 5
                Y = Y - 4
                Height = Height + 8
            ElseIf InStr(Name, "EQ") Then
                Width = B_Ch1_EQ.Size.Width + CB_Ch1_EQOnOff.Size.Width + 9
                X = CB_Ch1_EQOnOff.Location.X - 5
            ElseIf InStr(Name, "Limit") Then
                Width = B_Ch1_Limiter.Size.Width + CB_Ch1_LimiterOnOff.Size.Width + 9
                X = CB_Ch1_LimiterOnOff.Location.X - 5
            ElseIf InStr(Name, "Delay") Then
                Width = B_Ch1_Delay.Size.Width + CB_Ch1_DelayOnOff.Size.Width + 9
                X = CB_Ch1_DelayOnOff.Location.X - 5
            ElseIf InStr(Name, "Routing") Then
                ' The routing element has no checkbox, so only the button width plus 9 is used.
                Width = MB_Ch1_Routing.Size.Width + 9
                X = MB_Ch1_Routing.Location.X - 5
            End If
        End If
    End Sub

    ''' <summary>
    ''' The element number is the first digit from 1 to 4 found in the name, tested in that order.
    ''' "B_Ch3_LPF" gives 3 and "CB_Mono34" gives 3, but a name with no such digit keeps the
    ''' previous Over_InOrChNr. An "In" name selects the input link boxes; any other name selects
    ''' the channel link boxes. A pair link applies only when the element belongs to that pair,
    ''' otherwise the all-four box decides. Without any match, the group is set to the nothing
    ''' values.
    ''' </summary>
    Public Sub Handle_Global_Link_Nr_and_Bits(ByVal Name As String)
        ' Depends on UC_Overview which Link is checked and handled here gloablly

        If InStr(Name, "1") Then
            Over_InOrChNr = 1
        ElseIf InStr(Name, "2") Then
            Over_InOrChNr = 2
        ElseIf InStr(Name, "3") Then
            Over_InOrChNr = 3
        ElseIf InStr(Name, "4") Then
            Over_InOrChNr = 4
        End If

        ' Output pair 1 und 2
        If InStr(Name, "In") Then
            ' 12 br of the checkbox link 12 13 u s w
            If ((Over_InOrChNr = 1) Or (Over_InOrChNr = 2)) And B_Link12.Checked Then
                GlobalInLinkNr = eChLinkNr.eChLinkNrAtoB
                GlobalInLinkBits = eChLinkBit.eChLinkBit__BA
            ElseIf ((Over_InOrChNr = 3) Or (Over_InOrChNr = 4)) And B_Link34.Checked Then
                GlobalInLinkNr = eChLinkNr.eChLinkNrCtoD
                GlobalInLinkBits = eChLinkBit.eChLinkBitDC__
            ElseIf B_Link14.Checked Then
                GlobalInLinkNr = eChLinkNr.eChLinkNrAtoD
                GlobalInLinkBits = eChLinkBit.eChLinkBitDCBA
            Else
                GlobalInLinkNr = eChLinkNr.eChLinkNrNothing
                GlobalInLinkBits = eChLinkBit.eChLinkBit____
            End If

            Over_LinkNr = GlobalInLinkNr
            Over_LinkBits = GlobalInLinkBits
            LinkWindow_TabType = eTabType.Input
            ' Only input elements reset G_LinkFxChNrA to 0. Element_Mouse_Enter checks that value
            ' after Handle_FcLink2 to tell whether filter-link search mode is active.
            G_LinkFxChNrA = 0
        Else
            ' 12 br of the checkbox link 12 13 u s w
            If ((Over_InOrChNr = 1) Or (Over_InOrChNr = 2)) And B_LinkAB.Checked Then
                GlobalChLinkNr = eChLinkNr.eChLinkNrAtoB
                GlobalChLinkBits = eChLinkBit.eChLinkBit__BA
            ElseIf ((Over_InOrChNr = 3) Or (Over_InOrChNr = 4)) And B_LinkCD.Checked Then
                GlobalChLinkNr = eChLinkNr.eChLinkNrCtoD
                GlobalChLinkBits = eChLinkBit.eChLinkBitDC__
            ElseIf B_LinkAD.Checked Then
                GlobalChLinkNr = eChLinkNr.eChLinkNrAtoD
                GlobalChLinkBits = eChLinkBit.eChLinkBitDCBA
            Else
                GlobalChLinkNr = eChLinkNr.eChLinkNrNothing
                GlobalChLinkBits = eChLinkBit.eChLinkBit____
            End If

            Over_LinkNr = GlobalChLinkNr
            Over_LinkBits = GlobalChLinkBits
            LinkWindow_TabType = eTabType.Channel
        End If
    End Sub

    ''' <summary>
    ''' A state of True marks that the mouse is not in graph mode, sets KeepLinkWindow_MouseInGraph
    ''' and clears LinkWindowRT2. MouseEnter_e always passes False, so from a hover only the link
    ''' logic below runs. A linked element gets one marker over its whole link group. An unlinked
    ''' LPF or HPF element, with the Fx link box checked, goes into the filter-link marker logic.
    ''' Every other case hides the link window.
    ''' </summary>
    Public Sub Element_Mouse_Enter(ByVal Name As String, ByVal state As Boolean)
        Dim MyY As Integer
        Dim MyX As Integer
        Dim MyW As Integer
        Dim MyH As Integer

        ' Determine if a button has a link and if so draw the link windows
        If state = True Then
            ' Bedeutet das man ist nicht im Grafik-Modus
            KeepLinkWindow_MouseInGraph = state
            LinkWindowRT2 = Nothing
        Else
            ' Man koennte hier schauen das man von MousenEnter auf MuseEnter wechselt
        End If

        Handle_Global_Link_Nr_and_Bits(Name)

        If InStr(Name, "In") Then
            Over_LinkNr = GlobalInLinkNr
            Over_LinkBits = GlobalInLinkBits
        Else
            Over_LinkNr = GlobalChLinkNr
            Over_LinkBits = GlobalChLinkBits
        End If

        ' Link for this Element?
        If (Over_LinkBits And 2 ^ (Over_InOrChNr - 1)) Then
            ' Set Y Location and height of Marker
            Select Case Over_LinkNr
                Case eChLinkNr.eChLinkNrNothing
                Case eChLinkNr.eChLinkNrAtoB : MyY = LinkAB_Y1 : MyH = LinkAB_Y2 - LinkAB_Y1
                Case eChLinkNr.eChLinkNrCtoD : MyY = LinkCD_Y1 : MyH = LinkCD_Y2 - LinkCD_Y1
                Case eChLinkNr.eChLinkNrAtoD : MyY = LinkAD_Y1 : MyH = LinkAD_Y2 - LinkAD_Y1
            End Select

            ' The group span set by the Select Case goes in as Y and height. Get_Width_and_X then
            ' adds X and width and may shift or grow the span for filter rows and inputs.
            Get_Width_and_X(Name, MyW, MyH, MyX, MyY)

            ' Draw Rectangle
            MyRectA = New Rectangle((MyX), MyY, MyW, MyH)

            ' Draw Link Window
            DrawNewLinkWindow()

            ' Change LinkWindow State
            ChangeLinkWindowState(True)
        Else
            ' The bit is not set, so there is not link on this element
            ' If the link button is pressed it might mean that we have to set the FxLink
            If B_LinkFx.Checked Then
                ' Ok it is filter curve, so set filterlink and read fc of both Fxs

                If (Name.Contains("LPF") Or Name.Contains("HPF")) Then
                    ' Get ChannelNumnber and FilterNumber
                    Dim TheChNr As Byte
                    Dim TheFiNr As Byte

                    ' The channel digit sits three characters after the first underscore: in
                    ' "B_Ch3_LPF" the underscore is at 2 and character 5 is "3", and in
                    ' "CB_Ch3_LPFOnOff" it is at 3 and character 6 is "3". The one-character
                    ' string converts implicitly to Byte. The filter number is 6 for LPF and 7 for
                    ' HPF, and both numbers are passed to Handle_FcLink2.
                    TheChNr = Mid(Name, InStr(Name, "_") + 3, 1)
                    TheFiNr = IIf(Name.Contains("LPF"), 6, 7)

                    ' Set the link-filter-1 in the new serach mode without Changing G_LinkFxChNrB
                    Handle_FcLink2(TheChNr, TheFiNr, False)

                    ' If the link of 2 is now in search mode ..
                    If G_LinkFxChNrA > 0 Then
                        ' .. remeber channaelNumber and filter number 
                        OldChNr = TheChNr
                        OldFiNr = TheFiNr

                        ' .. paint the first marker 
                        MyY = Link_Y1(TheChNr)
                        ' Marker A covers the hovered channel's row only, with the fixed height
                        ' Link_Y2, before Get_Width_and_X widens it to the filter column.
                        MyH = Link_Y2
                        Get_Width_and_X(Name, MyW, MyH, MyX, MyY)

                        MyRectA = New Rectangle((MyX), MyY, MyW, MyH)


                        ' .. and somewhere to the right the second marker with in a start no one know. 
                        MyY = Link_Y1(G_LinkFxChNrB)
                        MyH = Link_Y2
                        ' Marker B takes the opposite filter column, because the name is built as
                        ' "Ch" plus the other filter: hovering an LPF produces "ChHPF". Its row
                        ' comes from G_LinkFxChNrB, which must be 1 to 4 for Link_Y1 as filled in
                        ' InitMe.
                        Get_Width_and_X(("Ch" & IIf(Name.Contains("LPF"), "HPF", "LPF")), MyW, MyH, MyX, MyY)

                        MyRectB = New Rectangle((MyX), MyY, MyW, MyH)

                        'maybe we have to switch if markerB is left of markerA
                        If MyRectA.X > MyRectB.X Then
                            ' The markers are swapped so that A is always the left one; otherwise
                            ' the invalidate width below would come out negative.
                            Dim tempRectangle As Rectangle
                            tempRectangle = MyRectB
                            MyRectB = MyRectA
                            MyRectA = tempRectangle
                        End If

                        ' The rectangle to repaint spans from 5 px left of marker A to 4 px right
                        ' of marker B, from Y 22 to the bottom of the control. With A.X 100, B.X
                        ' 300 and B.Width 60, it starts at 95 and is 269 px wide, so it ends at
                        ' 364.
                        LinkWindowFx_For_Invalidate = New Rectangle(MyRectA.X - 5, 22, MyRectB.X - MyRectA.X + MyRectB.Width + 9, Me.Height)

                        'draw the line between the markers
                        DrawNewLinkWindow()

                        ' Change LinkWindow State
                        ChangeLinkWindowState(True)
                    Else
                        ' With the same channel and filter as last time, nothing is redrawn, so
                        ' moving between the controls of one marker does not repaint.
                        If OldChNr = TheChNr And OldFiNr = TheFiNr Then
                            ' So this is move mouse on pointA or on pointB
                        Else
                            ' We enterd pointA on another FilterEQ -> change it
                            OldChNr = TheChNr
                            OldFiNr = TheFiNr
                            ' An X above 0 shows that a connecting line was drawn before. Only
                            ' then is the old area invalidated and marker A redrawn at the newly
                            ' hovered filter.
                            If LinkWindowFx_For_Invalidate.X > 0 Then
                                ' Remove the Old Line
                                Me.Invalidate(LinkWindowFx_For_Invalidate)

                                ' .. paint the first marker 
                                MyY = Link_Y1(TheChNr)
                                MyH = Link_Y2

                                Get_Width_and_X(Name, MyW, MyH, MyX, MyY)

                                MyRectA = New Rectangle((MyX), MyY, MyW, MyH)

                                DrawNewLinkWindow()
                                ChangeLinkWindowState(True)
                            End If
                        End If
                    End If

                    ' Show selected channal page
                    Dim HoveredChNr As Integer = GlobalChNr

                    ' The hovered channel comes from the "Ch1" to "Ch4" substring and defaults to
                    ' GlobalChNr. The page is switched through the main form's overview only when
                    ' that number differs from the current channel.
                    If Name.Contains("Ch1") Then
                        HoveredChNr = 1
                    ElseIf Name.Contains("Ch2") Then
                        HoveredChNr = 2
                    ElseIf Name.Contains("Ch3") Then
                        HoveredChNr = 3
                    ElseIf Name.Contains("Ch4") Then
                        HoveredChNr = 4
                    End If

                    If HoveredChNr <> GlobalChNr Then
                        Select Case HoveredChNr
                            Case 1 : Main.UC_Overview1.SetInCh("Ch1")
                            Case 2 : Main.UC_Overview1.SetInCh("Ch2")
                            Case 3 : Main.UC_Overview1.SetInCh("Ch3")
                            Case 4 : Main.UC_Overview1.SetInCh("Ch4")
                        End Select
                    End If


                Else
                    ' A hover on a non-filter element while the Fx link is active hides the link
                    ' window.
                    ChangeLinkWindowState(False)
                End If
            Else
                ' No link group and no Fx link, so any visible marker is removed.
                ChangeLinkWindowState(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every listed control sends its own name, read late-bound from sender, to
    ''' Element_Mouse_Enter. The mono checkboxes land in the channel branch: "CB_Mono12" gives
    ''' element 1, and "CB_Mono34" gives 3 because "3" is tested before "4".
    ''' </summary>
    Private Sub MouseEnter_e(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                    Handles B_In1_EQ.MouseEnter,
                                            B_In2_EQ.MouseEnter,
                                            B_In3_EQ.MouseEnter,
                                            B_In4_EQ.MouseEnter,
                                            B_In1_Delay.MouseEnter,
                                            B_In2_Delay.MouseEnter,
                                            B_In3_Delay.MouseEnter,
                                            B_In4_Delay.MouseEnter,
                                            CB_In1_DelayOnOff.MouseEnter,
                                            CB_In2_DelayOnOff.MouseEnter,
                                            CB_In3_DelayOnOff.MouseEnter,
                                            CB_In4_DelayOnOff.MouseEnter,
                                            CB_In1_EQOnOff.MouseEnter,
                                            CB_In2_EQOnOff.MouseEnter,
                                            CB_In3_EQOnOff.MouseEnter,
                                            CB_In4_EQOnOff.MouseEnter,
                                            CB_Ch1_MuteOnOff.MouseEnter,
                                            CB_Ch2_MuteOnOff.MouseEnter,
                                            CB_Ch3_MuteOnOff.MouseEnter,
                                            CB_Ch4_MuteOnOff.MouseEnter,
                                            CB_Ch1_EQOnOff.MouseEnter,
                                            CB_Ch2_EQOnOff.MouseEnter,
                                            CB_Ch3_EQOnOff.MouseEnter,
                                            CB_Ch4_EQOnOff.MouseEnter,
                                            CB_Ch1_LimiterOnOff.MouseEnter,
                                            CB_Ch2_LimiterOnOff.MouseEnter,
                                            CB_Ch3_LimiterOnOff.MouseEnter,
                                            CB_Ch4_LimiterOnOff.MouseEnter,
                                            CB_Ch1_DelayOnOff.MouseEnter,
                                            CB_Ch2_DelayOnOff.MouseEnter,
                                            CB_Ch3_DelayOnOff.MouseEnter,
                                            CB_Ch4_DelayOnOff.MouseEnter,
                                            B_Ch1_GainDB.MouseEnter,
                                            B_Ch2_GainDB.MouseEnter,
                                            B_Ch3_GainDB.MouseEnter,
                                            B_Ch4_GainDB.MouseEnter,
                                            B_Ch1_EQ.MouseEnter,
                                            B_Ch2_EQ.MouseEnter,
                                            B_Ch3_EQ.MouseEnter,
                                            B_Ch4_EQ.MouseEnter,
                                            B_Ch1_Limiter.MouseEnter,
                                            B_Ch2_Limiter.MouseEnter,
                                            B_Ch3_Limiter.MouseEnter,
                                            B_Ch4_Limiter.MouseEnter,
                                            B_Ch1_Delay.MouseEnter,
                                            B_Ch2_Delay.MouseEnter,
                                            B_Ch3_Delay.MouseEnter,
                                            B_Ch4_Delay.MouseEnter,
                                            B_Ch1_LPF.MouseEnter,
                                            B_Ch2_LPF.MouseEnter,
                                            B_Ch3_LPF.MouseEnter,
                                            B_Ch4_LPF.MouseEnter,
                                            B_Ch1_HPF.MouseEnter,
                                            B_Ch2_HPF.MouseEnter,
                                            B_Ch3_HPF.MouseEnter,
                                            B_Ch4_HPF.MouseEnter,
                                            CB_Ch1_LPFOnOff.MouseEnter,
                                            CB_Ch2_LPFOnOff.MouseEnter,
                                            CB_Ch3_LPFOnOff.MouseEnter,
                                            CB_Ch4_LPFOnOff.MouseEnter,
                                            CB_Ch1_HPFOnOff.MouseEnter,
                                            CB_Ch2_HPFOnOff.MouseEnter,
                                            CB_Ch3_HPFOnOff.MouseEnter,
                                            CB_Ch4_HPFOnOff.MouseEnter,
                                            MB_Ch1_Routing.MouseEnter,
                                            MB_Ch3_Routing.MouseEnter,
                                            MB_Ch4_Routing.MouseEnter,
                                            MB_Ch2_Routing.MouseEnter,
                                            CB_Mono34.MouseEnter,
                                            CB_Mono12.MouseEnter
        Element_Mouse_Enter(sender.name.ToString, False)
    End Sub

    ''' <summary>
    ''' The checkbox is dark with white text when state is True and light otherwise, and MyEnabled
    ''' and Checked are set to the same state so that appearance and value stay in step.
    ''' </summary>
    Private Sub ChangeMyCBColors(ByVal MB As MyCheckBox, ByVal state As Boolean)
        If state = True Then
            MB.BackColor = Color.DimGray
            MB.ForeColor = Color.White
        Else
            MB.BackColor = Color.White
            MB.ForeColor = Color.DimGray
        End If
        MB.MyEnabled = state
        MB.Checked = state
    End Sub
    ''' <summary>
    ''' Unlike the checkbox version, this sets only the colours and MyEnabled and leaves any checked
    ''' state alone.
    ''' </summary>
    Private Sub ChangeMyButtonColors(ByVal MB As MyButton, ByVal state As Boolean)
        If state = True Then
            MB.BackColor = Color.DimGray
            MB.ForeColor = Color.White
        Else
            MB.BackColor = Color.White
            MB.ForeColor = Color.DimGray
        End If
        MB.MyEnabled = state

    End Sub

    ''' <summary>
    ''' Clears all seven link boxes (colour, MyEnabled and Checked) without recomputing the global
    ''' link values or redrawing curves.
    ''' </summary>
    Public Sub Link_Reset_All()
        ChangeMyCBColors(B_Link34, False)
        ChangeMyCBColors(B_Link14, False)
        ChangeMyCBColors(B_Link12, False)
        ChangeMyCBColors(B_LinkAB, False)
        ChangeMyCBColors(B_LinkCD, False)
        ChangeMyCBColors(B_LinkAD, False)
        ChangeMyCBColors(B_LinkFx, False)
    End Sub

    ''' <summary>
    ''' The clicked box decides the side: the three numbered boxes are input links, and the lettered
    ''' ones and Fx are channel links. The link globals are recomputed for the current input or
    ''' channel before the other boxes of the group are cleared below. Their values therefore
    ''' reflect the box states at that point.
    ''' </summary>
    Private Sub L_LinkAB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                    Handles B_LinkAB.Click,
                                            B_LinkAD.Click,
                                            B_LinkCD.Click,
                                            B_Link12.Click,
                                            B_Link14.Click,
                                            B_Link34.Click,
                                            B_LinkFx.Click

        If sender Is B_Link34 Or sender Is B_Link14 Or sender Is B_Link12 Then
            G_InputOrChannel = eTabType.Input
            ' For example, GlobalInNr 3 gives the name "In3", which selects element 3 and the
            ' input link boxes.
            Handle_Global_Link_Nr_and_Bits("In" & GlobalInNr)
        Else
            G_InputOrChannel = eTabType.Channel
            Handle_Global_Link_Nr_and_Bits("Ch" & GlobalChNr)
        End If

        ' The clicked box is painted according to its own Checked value, read late-bound from
        ' sender.
        ChangeMyCBColors(sender, sender.checked)

        If G_InputOrChannel = eTabType.Input Then
            ' Link14 covers all four inputs and clears both pair boxes. Link12 and Link34 each
            ' clear only Link14, so both pairs can be linked at the same time.
            If sender Is B_Link14 Then
                B_Link34.Checked = False
                B_Link12.Checked = False
                ChangeMyCBColors(B_Link34, False)
                ChangeMyCBColors(B_Link12, False)

            ElseIf sender Is B_Link12 Then
                ChangeMyCBColors(B_Link14, False)
                B_Link14.Checked = False
            ElseIf sender Is B_Link34 Then
                ChangeMyCBColors(B_Link14, False)
                B_Link14.Checked = False
            End If
        Else
            ' On the channel side, AD clears AB, CD and Fx; AB and CD clear AD and Fx; Fx clears
            ' all three letter links. AB and CD can therefore be on together, but neither can be
            ' on with AD or Fx.
            If sender Is B_LinkAD Then
                B_LinkCD.Checked = False
                B_LinkAB.Checked = False
                B_LinkFx.Checked = False
                ChangeMyCBColors(B_LinkCD, False)
                ChangeMyCBColors(B_LinkAB, False)
                ChangeMyCBColors(B_LinkFx, False)
            ElseIf sender Is B_LinkAB Then
                B_LinkAD.Checked = False
                B_LinkFx.Checked = False
                ChangeMyCBColors(B_LinkAD, False)
                ChangeMyCBColors(B_LinkFx, False)
            ElseIf sender Is B_LinkCD Then
                B_LinkAD.Checked = False
                B_LinkFx.Checked = False
                ChangeMyCBColors(B_LinkAD, False)
                ChangeMyCBColors(B_LinkFx, False)
            ElseIf sender Is B_LinkFx Then
                B_LinkCD.Checked = False
                B_LinkAB.Checked = False
                B_LinkAD.Checked = False
                ChangeMyCBColors(B_LinkCD, False)
                ChangeMyCBColors(B_LinkAB, False)
                ChangeMyCBColors(B_LinkAD, False)
            End If
        End If
        ' XOVER_active_F follows the Fx box after the exclusivity step, and then the input,
        ' channel and sum curve views are all redrawn.
        XOVER_active_F = B_LinkFx.Checked
        DrawInputCourves(0, 0)
        DrawChannelCourves(0, 0)
        DrawSumCourves()
    End Sub

End Class
