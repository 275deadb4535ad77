''' <summary>
''' Debug readouts behind the EVAL_* and TEST_* flags: filter coefficients of the PC
''' (RichTextBox1) and of the RENBELIX or the curve table (RichTextBox2), the values last set
''' (FcNew, GainNew) against those sent (FcSent, GainSent), and a test delay for the phase adder
''' (TrackBar1, in µs).
''' </summary>
Public Class Data

End Class
