' Drives the first connected device over HID feature reports: it reads back biquad coefficients
' and compares them in a 20-row grid with the values held in CoeSet, echoes a sequence of floats,
' and sends scaling and amplitude changes from two scroll bars. Each action resizes the shared
' FeatureReport buffer to the device's feature report length, clears it, writes a command, and
' puts its payload from byte 5 on. Read actions then fetch the reply into the same buffer.
Imports System.Threading
Public Class EVAL_WIINDOW
    Public Compare_BiQuad_d As Boolean = False
    Public FeatureReport() As Byte
    Private Sub EVAL_WIINDOW_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Integer
        ' Twenty rows hold four stages of five coefficients each, matching the iCh * 5 + k layout
        ' that Print_Coe_to_Grid indexes.
        For i = 1 To 20 Step 1
            DataGridView1.Rows.Add()
        Next


    End Sub


    Private Sub Print_Coe_to_Grid()
        Dim iCh As Integer
        Dim i As Integer
        Dim a As Single

        For iCh = 0 To 19
            ' The reply holds 20 singles packed from byte 1, so row 0 reads bytes 1 to 4 and row
            ' 19 reads bytes 77 to 80.
            DataGridView1.Rows.Item(iCh).Cells.Item(0).Value = BitConverter.ToSingle(FeatureReport, iCh * 4 + 1)
        Next

        For iCh = 0 To 3
            ' Each stage fills five rows: a0, a1 and a2, then b1 and b2 negated. For example, row
            ' 7 is stage 1, a2.
            DataGridView1.Rows.Item(iCh * 5 + 0).Cells.Item(1).Value = Convert.ToSingle(CoeSet.a(iCh, 0))
            DataGridView1.Rows.Item(iCh * 5 + 1).Cells.Item(1).Value = Convert.ToSingle(CoeSet.a(iCh, 1))
            DataGridView1.Rows.Item(iCh * 5 + 2).Cells.Item(1).Value = Convert.ToSingle(CoeSet.a(iCh, 2))
            DataGridView1.Rows.Item(iCh * 5 + 3).Cells.Item(1).Value = Convert.ToSingle(-CoeSet.b(iCh, 1))
            DataGridView1.Rows.Item(iCh * 5 + 4).Cells.Item(1).Value = Convert.ToSingle(-CoeSet.b(iCh, 2))
        Next

        For i = 0 To 19
            ' An exact match gives OK. A difference below 1e-6 gets the "<10e-7" label. Anything
            ' larger is written to the row and, if the checkbox is set, also shown in a message
            ' box for each such row.
            If DataGridView1.Rows.Item(i).Cells.Item(0).Value = DataGridView1.Rows.Item(i).Cells.Item(1).Value Then
                DataGridView1.Rows.Item(i).Cells.Item(2).Value = "OK"
            Else
                a = Math.Abs(DataGridView1.Rows.Item(i).Cells.Item(0).Value - DataGridView1.Rows.Item(i).Cells.Item(1).Value)
                If a < 10 ^ -6 Then
                    DataGridView1.Rows.Item(i).Cells.Item(2).Value = "<10e-7"
                Else
                    If CB_Stop_Wenn_Delta.Checked Then
                        MsgBox("größere Abweichung. Delta: " & a.ToString)
                    End If
                    DataGridView1.Rows.Item(i).Cells.Item(2).Value = "Größere Abweichung: " & a.ToString
                End If
            End If
        Next
    End Sub

    Public Function Compare_BiQuad(GlobalSendType As eSendType)
        Thread.Sleep(20)

        ReDim FeatureReport(0 To RENBELIX_Status(0).HID.Capabilities.FeatureReportByteLength - 1)
        ClearReportBuffer(FeatureReport)
        WriteCommandtofeatureBuffer(Commands.e_CMD_F_SendBiQuadCOEtoPC, 0, FeatureReport)

        ' Byte 5 is 1 for filter and scaling and 0 for input, and byte 6 separates filter (0) from
        ' scaling (1). Byte 7 is the zero-based channel or input number, so channel 1 sends 0.
        Select Case GlobalSendType
            Case = eSendType.Filter
                FeatureReport(5) = 1
                FeatureReport(6) = 0
                FeatureReport(7) = GlobalChNr - 1
            Case = eSendType.Scaling
                ' Sources other than HPF and LPF leave byte 8 at 0 from the cleared buffer.
                Select Case GlobalSource
                    Case Element.HPF
                        FeatureReport(8) = 4
                    Case Element.LPF
                        FeatureReport(8) = 0
                End Select

                FeatureReport(5) = 1
                FeatureReport(6) = 1
                FeatureReport(7) = GlobalChNr - 1
            Case = eSendType.Input
                FeatureReport(5) = 0
                FeatureReport(6) = 0
                FeatureReport(7) = GlobalInNr - 1
        End Select

        MyHid.SendFeatureReport(RENBELIX_Status(0).HID_Handle, FeatureReport)
        ' The reply overwrites FeatureReport, which Print_Coe_to_Grid then reads.
        MyHid.GetFeatureReport(RENBELIX_Status(0).HID_Handle, FeatureReport)

        Print_Coe_to_Grid()
        ' Returns 0 whatever the device answered.
        Return 0
    End Function


    Private Sub Buttons_Click(sender As Object, e As EventArgs) Handles B_Reset_Amp.Click, Read_Biquad.Click, Button2.Click
        If sender Is Button2 Then
            MiniFloat()
            Exit Sub
        End If
        If sender Is Read_Biquad Then
            Compare_BiQuad(eSendType.Filter)
            Exit Sub
        End If
        If sender Is B_Reset_Amp Then
            ' Setting Value in code does not raise Scroll, so the handler is called directly to
            ' send the report and update the text box.
            SB_Amplitude.Value = 0
            ScrollBars_Scroll(SB_Amplitude, New ScrollEventArgs(ScrollEventType.EndScroll, 0))
        End If

    End Sub

    Private Sub MiniFloat()
        Dim f, delta, MUlti As Decimal
        Dim fEcho As Single
        Dim i As Integer
        Dim ausgabe As String = ""
        ReDim FeatureReport(0 To RENBELIX_Status(0).HID.Capabilities.FeatureReportByteLength - 1)
        ClearReportBuffer(FeatureReport)
        WriteCommandtofeatureBuffer(Commands.e_CMD_F_MiniFloat, 0, FeatureReport)
        ' The text boxes convert implicitly to Decimal, so non-numeric input throws here.
        f = TB_Start.Text
        delta = TB_Step.Text
        MUlti = TB_Multiplikator.Text
        ' A count of zero or less runs no iterations and leaves the output empty. Each pass logs
        ' the value sent and the single read back from byte 5.
        For i = 1 To Convert.ToInt32(TB_Count.Text)
            Convert_SingleToBuffer(FeatureReport, Convert.ToSingle(f), 5)
            MyHid.SendFeatureReport(RENBELIX_Status(0).HID_Handle, FeatureReport)
            MyHid.GetFeatureReport(RENBELIX_Status(0).HID_Handle, FeatureReport)
            fEcho = BitConverter.ToSingle(FeatureReport, 5)
            ausgabe = ausgabe & Convert.ToSingle(f) & vbTab & fEcho & vbCrLf
            ' The next value is (f + delta) * MUlti. Start 1, step 1 and multiplier 2 give 1, 4,
            ' 10.
            f += delta
            f *= MUlti

        Next
        TB_MiniFloat.Text = ausgabe
    End Sub

    Private Sub ScrollBars_Scroll(sender As Object, e As ScrollEventArgs) Handles SB_Scaling.Scroll, SB_Amplitude.Scroll
        Dim fValue As Single
        ReDim FeatureReport(0 To RENBELIX_Status(0).HID.Capabilities.FeatureReportByteLength - 1)
        ClearReportBuffer(FeatureReport)
        If sender Is SB_Scaling Then

            WriteCommandtofeatureBuffer(Commands.e_CMD_F_ChangeScaling, 0, FeatureReport)
            ' CByte throws if the scroll bar value falls outside 0 to 255.
            FeatureReport(5) = CByte(SB_Scaling.Value)
            TB_Scaling.Text = SB_Scaling.Value
            MyHid.SendFeatureReport(RENBELIX_Status(0).HID_Handle, FeatureReport)

            Exit Sub
        End If

        If sender Is SB_Amplitude Then
            WriteCommandtofeatureBuffer(Commands.e_CMD_F_Change_Amplitude, 0, FeatureReport)

            ' The scroll value is in tenths of a dB. A value of -60 gives -6 dB, 10^-0.3 ≈ 0.501,
            ' times 2^31 ≈ 1.076e9. A value of 0 sends exactly 2^31.
            fValue = 10 ^ (SB_Amplitude.Value / 10 / 20)
            fValue *= 2 ^ 31
            Convert_SingleToBuffer(FeatureReport, Convert.ToSingle(fValue), 5)
            MyHid.SendFeatureReport(RENBELIX_Status(0).HID_Handle, FeatureReport)
            ' Shows the level in dB, for example -6 for a value of -60.
            TB_Amplitude.Text = SB_Amplitude.Value / 10
            Exit Sub
        End If
    End Sub

End Class
