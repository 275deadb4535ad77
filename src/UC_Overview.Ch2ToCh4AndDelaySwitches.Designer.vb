Partial Class UC_Overview
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents CB_Ch1_DelayOnOff As MyCheckBox
    Friend WithEvents CB_In1_DelayOnOff As MyCheckBox
    Friend WithEvents CB_In2_DelayOnOff As MyCheckBox
    Friend WithEvents CB_In3_DelayOnOff As MyCheckBox
    Friend WithEvents CB_In4_DelayOnOff As MyCheckBox
    Friend WithEvents CB_Ch2_EQOnOff As MyCheckBox
    Friend WithEvents CB_Ch2_LimiterOnOff As MyCheckBox
    Friend WithEvents B_Ch2_Limiter As MyButton
    Friend WithEvents B_Ch2_LPF As MyButton
    Friend WithEvents B_Ch2_HPF As MyButton
    Friend WithEvents B_Ch2_Delay As MyButton
    Friend WithEvents CB_Ch2_DelayOnOff As MyCheckBox
    Friend WithEvents B_Ch3_Delay As MyButton
    Friend WithEvents B_Ch3_HPF As MyButton
    Friend WithEvents CB_Ch3_DelayOnOff As MyCheckBox
    Friend WithEvents B_Ch3_Limiter As MyButton
    Friend WithEvents CB_Ch3_LimiterOnOff As MyCheckBox
    Friend WithEvents CB_Ch3_EQOnOff As MyCheckBox
    Friend WithEvents B_Ch3_LPF As MyButton
    Friend WithEvents B_Ch4_HPF As MyButton
    Friend WithEvents CB_Ch4_DelayOnOff As MyCheckBox
    Friend WithEvents B_Ch4_Limiter As MyButton
    Friend WithEvents B_Ch4_Delay As MyButton
    Friend WithEvents CB_Ch4_LimiterOnOff As MyCheckBox
    Friend WithEvents CB_Ch4_EQOnOff As MyCheckBox
End Class
