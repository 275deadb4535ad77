Partial Class UC_Overview
    Inherits System.Windows.Forms.UserControl


    Friend WithEvents B_Ch1_GainDB As MyButton
    Friend WithEvents B_Ch2_GainDB As MyButton
    Friend WithEvents B_Ch3_GainDB As MyButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents B_Ch4_GainDB As MyButton
    Friend WithEvents L_ChEQ As System.Windows.Forms.Label
    Friend WithEvents L_ChLimiter As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CB_Ch1_EQOnOff As MyCheckBox
    Friend WithEvents CB_Ch1_LimiterOnOff As MyCheckBox
    Friend WithEvents CB_Ch1_MuteOnOff As MyCheckBox
    Friend WithEvents B_Ch1_Limiter As MyButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents B_Ch1_LPF As MyButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents B_Ch1_HPF As MyButton
    Friend WithEvents L_ChDelay As System.Windows.Forms.Label
    Friend WithEvents B_Ch1_Delay As MyButton
    Friend WithEvents L_InDelay As System.Windows.Forms.Label
    Friend WithEvents B_In1_Delay As MyButton
    Friend WithEvents L_InEQ As System.Windows.Forms.Label
    Friend WithEvents CB_In1_EQOnOff As MyCheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents B_In4_Delay As MyButton
    Friend WithEvents CB_In4_EQOnOff As MyCheckBox
    Friend WithEvents CB_In3_EQOnOff As MyCheckBox
    Friend WithEvents B_In3_Delay As MyButton
    Friend WithEvents CB_In2_EQOnOff As MyCheckBox
    Friend WithEvents B_In2_Delay As MyButton
    Friend WithEvents CB_Ch2_MuteOnOff As MyCheckBox
    Friend WithEvents CB_Ch3_MuteOnOff As MyCheckBox
    Friend WithEvents CB_Ch4_MuteOnOff As MyCheckBox
End Class
