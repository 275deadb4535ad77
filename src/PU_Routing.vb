' Shows and edits which inputs feed one channel. Open stores the channel, paints the four input
' buttons from its routing value through Show_Routing and sizes the form for two or four inputs. A
' click on a button checks the password, works out a new routing, applies it through
' Execute_Input_Routing, asks the overview to redraw and repaints the buttons. A flag on Main
' decides whether the routing value is read as a bitmask or as an input index. The mouse handlers
' let the user drag the form by its body.
Option Compare Binary
Option Explicit On
Option Infer Off


Public Class PU_Routing

    ''' <summary>
    ''' Channel being edited, set by Open, which must run before Show_Routing or a click uses it.
    ''' </summary>
    Private L_Channel As Class_Channel
    ''' <summary>
    ''' The smaller size fits inputs 1 and 2 only, and the larger size fits all four.
    ''' </summary>
    Private FormSize1_MonoInput As New Drawing.Size(58, 62)
    Private FormSize2_MonoInput As New Drawing.Size(58, 111)
    ''' <summary>
    ''' Cursor offset inside the form at mouse-down, plus the button held; None means no drag is in
    ''' progress.
    ''' </summary>
    Private CurrentPosition As New Point, MouseButton As MouseButtons = MouseButtons.None

    '***********************************************************************************************
    '////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub Show_Routing()
        Dim RoutingBits As Byte

        ' In the new format the routing value is already a bitmask; otherwise it is an input index
        ' that Input2Bit turns into bits.
        If Main.NewFunctionForTeldaRio_InputRouting Then

            RoutingBits = CByte(L_Channel.RoutingValue)

        Else

            RoutingBits = FilterRoutines.Input2Bit(L_Channel.RoutingValue)

        End If

        '//////////////////////////////////////////////
        CB_1.BackColor = Color.White
        CB_1.ForeColor = Color.Black
        CB_1.Checked = False

        CB_2.BackColor = Color.White
        CB_2.ForeColor = Color.Black
        CB_2.Checked = False

        CB_3.BackColor = Color.White
        CB_3.ForeColor = Color.Black
        CB_3.Checked = False

        CB_4.BackColor = Color.White
        CB_4.ForeColor = Color.Black
        CB_4.Checked = False

        ' Several bits may be set, e.g. 5 (0101) highlights inputs 1 and 3.
        If (RoutingBits And 1) Then
            CB_1.BackColor = Color.OliveDrab
            CB_1.ForeColor = Color.White
        End If
        If (RoutingBits And 2) Then
            CB_2.BackColor = Color.OliveDrab
            CB_2.ForeColor = Color.White
        End If
        If (RoutingBits And 4) Then
            CB_3.BackColor = Color.OliveDrab
            CB_3.ForeColor = Color.White
        End If
        If (RoutingBits And 8) Then
            CB_4.BackColor = Color.OliveDrab
            CB_4.ForeColor = Color.White
        End If
    End Sub


    Public Sub Open(ByVal P_Object As Class_Channel, ByVal EQNr As Byte)
        'Hidden from View as the OnSizeChange would make it Visible (This is annoying with dual Monitors)
        DoNotFire = True

        L_Channel = P_Object
        Show_Routing()

        Show(False)
        ' Any other input count leaves the size and button visibility as they were.
        Select Case Filterkurven.NrOfAvailableInputs
            Case 2
                Size = FormSize1_MonoInput
                CB_3.Visible = False
                CB_4.Visible = False
            Case 4
                Size = FormSize2_MonoInput
                CB_3.Visible = True
                CB_4.Visible = True
        End Select

        DoNotFire = False
    End Sub

    '***********************************************************************************************
    '////////////////////////////////////////////////////////////////////////////////////////////
    Private Sub CB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        CB_1.Click, _
        CB_2.Click, _
        CB_3.Click, _
        CB_4.Click

        If DoNotFire Then Return
        ' If the password check fails, the form closes and the routing is left unchanged.
        If Not Handle_Password(ePassword.Verify_if_RC_on, G_MasterRENBELIX) Then
            CloseForm()
            Return
        End If

        Dim L_TempByte As Byte = CByte(L_Channel.RoutingValue), L_TempByteOld As Byte = L_TempByte
        If Main.NewFunctionForTeldaRio_InputRouting Then
            If Main.Menu_Multiple_Input_Routing.Checked Then
                ' XOR toggles only the clicked input, e.g. 0101 with input 2 gives 0111.
                If sender Is CB_1 Then L_TempByte = L_TempByte Xor &B0001
                If sender Is CB_2 Then L_TempByte = L_TempByte Xor &B0010
                If sender Is CB_3 Then L_TempByte = L_TempByte Xor &B0100
                If sender Is CB_4 Then L_TempByte = L_TempByte Xor &B1000
            Else
                ' In single-input mode the clicked input replaces the whole selection.
                If sender Is CB_1 Then L_TempByte = &B0001
                If sender Is CB_2 Then L_TempByte = &B0010
                If sender Is CB_3 Then L_TempByte = &B0100
                If sender Is CB_4 Then L_TempByte = &B1000
            End If
            L_Channel.Execute_Input_Routing(CType(L_TempByte, FilterRoutines.eInput_Routing))
        Else
            ' The older format stores the input's index (0 for input 1), the index into Input2Bit,
            ' as SetChannelRoutingToDefault does.
            If sender Is CB_1 Then
                L_Channel.Execute_Input_Routing(0)
            ElseIf sender Is CB_2 Then
                L_Channel.Execute_Input_Routing(FilterRoutines.eInput_Routing.eInRouting_0001)
            ElseIf sender Is CB_3 Then
                L_Channel.Execute_Input_Routing(FilterRoutines.eInput_Routing.eInRouting_0010)
            ElseIf sender Is CB_4 Then
                L_Channel.Execute_Input_Routing(FilterRoutines.eInput_Routing.eInRouting_0011)
            End If
        End If
        ' Flags the overview to redraw its routing display.
        Main.UC_Overview1.RefreshOverview = True
        Main.UC_Overview1.OnDrawRouting = True
        ' Repaints from the value the channel now holds.
        Show_Routing()

        If Main.NewFunctionForTeldaRio_InputRouting Then
            ' The form stays open only for multi-input toggling, so that several inputs can be
            ' changed in turn.
            If Not Main.Menu_Multiple_Input_Routing.Checked Then CloseForm()
        Else
            CloseForm()
        End If
    End Sub

#Region "Drag_Form"
    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseDown
        MouseButton = e.Button
        CurrentPosition.X = e.X
        CurrentPosition.Y = e.Y
    End Sub
    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseMove
        Select Case MouseButton
            Case MouseButtons.Left
                ' Keeps the grabbed point under the cursor, e.g. a cursor X of 500 with an offset
                ' of 20 puts Left at 480.
                Top = Cursor.Position.Y - CurrentPosition.Y
                Left = Cursor.Position.X - CurrentPosition.X
            Case MouseButtons.None : Return
        End Select
    End Sub
    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseUp
        ' Releasing any button ends the drag.
        MouseButton = MouseButtons.None
    End Sub
#End Region


End Class
