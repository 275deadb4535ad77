' Shows a draggable panel of five EQ band controls for one channel. Open fills EQ(1..5) with
' UC_EQ1..UC_EQ5, and Init_Elements binds each band to the matching A_FilterAndEQ entry before the
' form is shown. Refresh_Elements relies on that binding, so Open must run first. A pin button
' toggles B_Pin_state, which What_Shall_I_Do checks.
Imports System.Windows.Forms


Public Class PU_ChEQ : Inherits MyForm
    Dim L_ChannelEQ As Class_ChannelFilterAndEQ
    ''' <summary>
    ''' Slots 1 to 5 hold the band controls; slot 0 is never filled here.
    ''' </summary>
    Public EQ(5) As UC_SingleEQ
    Dim InputOrChannel As Communication.eTabType = Communication.eTabType.Channel


    Private Sub Init_Elements()
        Dim i As Integer
        Dim OnOff As Boolean
        OnOff = L_ChannelEQ.EQOnOffChecked
        For i = 1 To 5
            EQ(i).L_SingleEQ = L_ChannelEQ.A_FilterAndEQ(i)
            EQ(i).Init_SingleEQ(L_ChannelEQ.A_FilterAndEQ(i), i)
            EQ(i).MyParentForm = Me
            EQ(i).CB_OnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
           
        Next
        PU_EQ_SelectType.HandleColor(System.Drawing.Color.OliveDrab)
    End Sub

    Sub Refresh_Elements()
        For i = 1 To 5
            EQ(i).Set_All()
        Next
    End Sub

    Sub Open(P_ChannelEQ As Class_ChannelFilterAndEQ, P_LPorHP As Boolean)
        ' Channel letters count from A, so GlobalChNr 2 gives Chr(66) and the header reads
        ' "Channel B - EQ".
        L_Header.Text = "Channel " + Chr(GlobalChNr + 65 - 1) + " - EQ"
        DoNotFire = True
        L_ChannelEQ = P_ChannelEQ
        ' EQ must be filled before Init_Elements, which dereferences every slot from 1 to 5.
        EQ(1) = UC_EQ1
        EQ(2) = UC_EQ2
        EQ(3) = UC_EQ3
        EQ(4) = UC_EQ4
        EQ(5) = UC_EQ5
        Init_Elements()
        MyBase.Show(0)
        DoNotFire = False
    End Sub



    Public Overrides Sub HideMe()
        Main.UC_Graph1.SingleEQDemandsGraph(0, True, 1)
        MyBase.HideMe()
    End Sub

#Region "Moving"
    Private CurrentPosition As New Point
    Private MouseButton As MouseButtons = MouseButtons.None
    ''' <summary>
    ''' Stores the grab point in form coordinates; a press on the header label arrives in label
    ''' coordinates, so the label's location is added.
    ''' </summary>
    Private Sub OnMouseDown(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseDown, L_Header.MouseDown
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

    Private Sub OnMouseMove(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseMove, L_Header.MouseMove
        Select Case MouseButton
            Case MouseButtons.Left
                ' Keeps the grab point under the cursor: with offset (30,5) and the cursor at
                ' screen (500,300), Left becomes 470 and Top 295.
                Me.Top = Cursor.Position.Y - CurrentPosition.Y
                Me.Left = Cursor.Position.X - CurrentPosition.X
            Case MouseButtons.None
                Exit Sub
        End Select
    End Sub

    Private Sub OnMouseUp(ByVal Sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseUp, L_Header.MouseUp
        MouseButton = MouseButtons.None
    End Sub
#End Region

#Region " Pin Model Window "
    Private Sub Set_Pin()
        If B_Pin_state Then
            B_Pin.Image = My.Resources.Pinned2
        Else
            B_Pin.Image = My.Resources.PinnedUn2
        End If
    End Sub

    Private Sub B_Close_Click(sender As Object, e As EventArgs)
        If sender Is B_Pin Then
            B_Pin_state = Not B_Pin_state
            Set_Pin()
        End If
    End Sub

    Public Overrides Sub What_Shall_I_Do()
        If B_Pin_state Then
            ResetTimer()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the pin state on mouse-up and swaps the button image to match.
    ''' </summary>
    Private Sub B_Pin_MouseUp(sender As Object, e As MouseEventArgs) Handles B_Pin.MouseUp
        B_Pin_state = Not B_Pin_state
        Set_Pin()
    End Sub
#End Region




End Class
