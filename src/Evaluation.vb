''' <summary>
''' Checks filter data reported back by a device against the values computed on the PC, and shows
''' the result on the Data form. Compare_Fc_and_Gain_A puts one channel's stored cutoff and gain
''' next to the newly entered ones and marks any mismatch in red. SendCOEtoPC_A decodes coefficients
''' from MyInputReportBuffer into EVAL_CoeSet_RENBELIX. It then measures how far they deviate from
''' EVAL_CoeSet_PC, stores the largest deviation in EVAL_MaxError, and writes a readable dump. Both
''' the input report and EVAL_CoeSet_PC must already be filled before it is called.
''' </summary>
Module Evaluation
    Public EVAL_PrintCoe = 0
    Public EVAL_PrintCoeToFile = 0
    Public EVAL_SendCOEtoPC = 0
    Public EVAL_Compare_Fc_and_Gain = 0
    Public EVAL_CountFCandGainChanges = 0
    ''' <summary>
    ''' Largest relative coefficient error from the most recent SendCOEtoPC_A call, as a fraction;
    ''' each call resets it to zero first.
    ''' </summary>
    Public EVAL_MaxError As Double = 0

    Public Sub Compare_Fc_and_Gain_A(ByVal ChNr As Byte)
        ' Only preset 0 is read, and the coefficient set is picked by Communication.GlobalIndex
        ' rather than by the G_CoeSetNr used in SendCOEtoPC_A.
        My.Forms.Data.FcSent.Text = Preset(0).Channel(ChNr).CoeSet(Communication.GlobalIndex).Fc
        ' The two boxes are compared as text, so equal numbers written differently, such as 1000
        ' and 1000.0, still turn red.
        If My.Forms.Data.FcSent.Text <> My.Forms.Data.FcNew.Text Then
            My.Forms.Data.FcSent.BackColor = Drawing.Color.Red
        Else
            My.Forms.Data.FcSent.BackColor = Drawing.Color.White
        End If

        ' Gain is checked the same way as Fc, with its own pair of boxes.
        My.Forms.Data.GainSent.Text = Preset(0).Channel(ChNr).CoeSet(Communication.GlobalIndex).Gain
        If My.Forms.Data.GainSent.Text <> My.Forms.Data.GainNew.Text Then
            My.Forms.Data.GainSent.BackColor = Drawing.Color.Red
        Else
            My.Forms.Data.GainSent.BackColor = Drawing.Color.White
        End If
    End Sub


    Public Sub SendCOEtoPC_A(ByVal ChNr As Byte)
        ' Each coefficient is a 4-byte Single at a fixed offset, so the first set takes bytes 6 to
        ' 25 and the second set bytes 26 to 45; b(0) is never read.
        EVAL_CoeSet_RENBELIX(0).a(0) = BitConverter.ToSingle(MyInputReportBuffer, 6)
        EVAL_CoeSet_RENBELIX(0).a(1) = BitConverter.ToSingle(MyInputReportBuffer, 10)
        EVAL_CoeSet_RENBELIX(0).a(2) = BitConverter.ToSingle(MyInputReportBuffer, 14)
        EVAL_CoeSet_RENBELIX(0).b(1) = BitConverter.ToSingle(MyInputReportBuffer, 18)
        EVAL_CoeSet_RENBELIX(0).b(2) = BitConverter.ToSingle(MyInputReportBuffer, 22)

        EVAL_CoeSet_RENBELIX(1).a(0) = BitConverter.ToSingle(MyInputReportBuffer, 26)
        EVAL_CoeSet_RENBELIX(1).a(1) = BitConverter.ToSingle(MyInputReportBuffer, 30)
        EVAL_CoeSet_RENBELIX(1).a(2) = BitConverter.ToSingle(MyInputReportBuffer, 34)
        EVAL_CoeSet_RENBELIX(1).b(1) = BitConverter.ToSingle(MyInputReportBuffer, 38)
        EVAL_CoeSet_RENBELIX(1).b(2) = BitConverter.ToSingle(MyInputReportBuffer, 42)

        Dim Err(4) As Double
        ' The error is relative to the PC's first set only, and the second set is decoded but not
        ' compared. For example, PC a1 = 0.5 and device 0.49 give 1 - 0.98 = 0.02.
        Err(0) = 1 - EVAL_CoeSet_RENBELIX(0).a(0) / EVAL_CoeSet_PC(0).a(0)
        Err(1) = 1 - EVAL_CoeSet_RENBELIX(0).a(1) / EVAL_CoeSet_PC(0).a(1)
        Err(2) = 1 - EVAL_CoeSet_RENBELIX(0).a(2) / EVAL_CoeSet_PC(0).a(2)
        ' The b terms are compared against the negated PC values, so the device is expected to
        ' hold b1 and b2 with the opposite sign. For example, PC b1 = -1.5 and device 1.5 give an
        ' error of 0.
        Err(3) = 1 - EVAL_CoeSet_RENBELIX(0).b(1) / -EVAL_CoeSet_PC(0).b(1)
        Err(4) = 1 - EVAL_CoeSet_RENBELIX(0).b(2) / -EVAL_CoeSet_PC(0).b(2)

        EVAL_MaxError = 0
        For Idx As Integer = 0 To 4
            ' Errors of size 1 or more are left out. This drops a device value of zero (error
            ' exactly 1) and one of flipped sign (error 2). A PC value of zero gives NaN or
            ' infinity, and both of those also fail this test.
            If Math.Abs(Err(Idx)) < 1 Then
                ' The size of the error is compared, so errors of either sign can raise the
                ' maximum. For example, PC a0 = 2.0 and device 1.98 give 0.01,
                ' shown as 1%.
                If EVAL_MaxError < Math.Abs(Err(Idx)) Then
                    EVAL_MaxError = Math.Abs(Err(Idx))
                End If
            End If
        Next Idx

        ' The type of the set chosen by G_CoeSetNr decides how much of the report is shown. The
        ' first line of each branch assigns Text, which clears the previous dump.
        Select Case Preset(0).Channel(ChNr).CoeSet(G_CoeSetNr).Type

            Case eFilterAndEQCharacteristic.Butterworth, eFilterAndEQCharacteristic.Linkwitz
                ' Butterworth and Linkwitz show both coefficient sets plus three extra values at
                ' bytes 46 to 57.
                My.Forms.Data.RichTextBox2.Text = "Butter/Link" & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "MaxError: " & EVAL_MaxError * 100 & "%" & vbNewLine & vbNewLine

                My.Forms.Data.RichTextBox2.Text += "a0:" & BitConverter.ToSingle(MyInputReportBuffer, 6) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "a1:" & BitConverter.ToSingle(MyInputReportBuffer, 10) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "a2:" & BitConverter.ToSingle(MyInputReportBuffer, 14) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "b1:" & BitConverter.ToSingle(MyInputReportBuffer, 18) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "b2:" & BitConverter.ToSingle(MyInputReportBuffer, 22) & vbNewLine & vbNewLine

                My.Forms.Data.RichTextBox2.Text += "a0:" & BitConverter.ToSingle(MyInputReportBuffer, 26) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "a1:" & BitConverter.ToSingle(MyInputReportBuffer, 30) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "a2:" & BitConverter.ToSingle(MyInputReportBuffer, 34) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "b1:" & BitConverter.ToSingle(MyInputReportBuffer, 38) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "b2:" & BitConverter.ToSingle(MyInputReportBuffer, 42) & vbNewLine & vbNewLine

                My.Forms.Data.RichTextBox2.Text += "wNorm    :" & BitConverter.ToSingle(MyInputReportBuffer, 46) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "c        :" & BitConverter.ToSingle(MyInputReportBuffer, 50) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "AA       :" & BitConverter.ToSingle(MyInputReportBuffer, 54) & vbNewLine

            Case Else
                ' Every other type shows only the first set, then four extra values at bytes 46 to
                ' 61; the last of these is not shown in the other branch.
                My.Forms.Data.RichTextBox2.Text = "Bell" & vbNewLine & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "MaxError: " & EVAL_MaxError * 100 & "%" & vbNewLine & vbNewLine

                My.Forms.Data.RichTextBox2.Text += "a0:" & BitConverter.ToSingle(MyInputReportBuffer, 6) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "a1:" & BitConverter.ToSingle(MyInputReportBuffer, 10) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "a2:" & BitConverter.ToSingle(MyInputReportBuffer, 14) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "b1:" & BitConverter.ToSingle(MyInputReportBuffer, 18) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "b2:" & BitConverter.ToSingle(MyInputReportBuffer, 22) & vbNewLine & vbNewLine

                My.Forms.Data.RichTextBox2.Text += "w       :" & BitConverter.ToSingle(MyInputReportBuffer, 46) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "GainSQRT:" & BitConverter.ToSingle(MyInputReportBuffer, 50) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "AA      :" & BitConverter.ToSingle(MyInputReportBuffer, 54) & vbNewLine
                My.Forms.Data.RichTextBox2.Text += "BB      :" & BitConverter.ToSingle(MyInputReportBuffer, 58) & vbNewLine
        End Select
    End Sub

End Module
