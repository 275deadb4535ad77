Partial Class UC_Overview
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents B_Ch4_LPF As LANREVIO.MyButton
    Friend WithEvents B_LinkAB As LANREVIO.MyCheckBox

    Friend WithEvents CB_Ch1_LPFOnOff As LANREVIO.MyCheckBox
    Friend WithEvents CB_Ch2_LPFOnOff As LANREVIO.MyCheckBox
    Friend WithEvents CB_Ch3_LPFOnOff As LANREVIO.MyCheckBox
    Friend WithEvents CB_Ch4_LPFOnOff As LANREVIO.MyCheckBox
    Friend WithEvents CB_Ch1_HPFOnOff As LANREVIO.MyCheckBox
    Friend WithEvents CB_Ch2_HPFOnOff As LANREVIO.MyCheckBox
    Friend WithEvents CB_Ch3_HPFOnOff As LANREVIO.MyCheckBox
    Friend WithEvents CB_Ch4_HPFOnOff As LANREVIO.MyCheckBox
    Friend WithEvents B_LinkAD As LANREVIO.MyCheckBox
    Friend WithEvents B_LinkCD As LANREVIO.MyCheckBox
    Friend WithEvents L_Ch_Link As System.Windows.Forms.Label

    Friend WithEvents B_Ch1_EQ As LANREVIO.MyButton
    Friend WithEvents MyEQButton1 As LANREVIO.MyButton
    Friend WithEvents B_Ch4_EQ As LANREVIO.MyButton
    Friend WithEvents B_Ch2_EQ As LANREVIO.MyButton
    Friend WithEvents B_Ch3_EQ As LANREVIO.MyButton

    Friend WithEvents B_Ch1 As LANREVIO.MyCheckBox
    Friend WithEvents B_In1 As LANREVIO.MyCheckBox
    Friend WithEvents B_In2 As LANREVIO.MyCheckBox
    Friend WithEvents B_In3 As LANREVIO.MyCheckBox
    Friend WithEvents B_In4 As LANREVIO.MyCheckBox
    Friend WithEvents B_Ch2 As LANREVIO.MyCheckBox
    Friend WithEvents B_Ch3 As LANREVIO.MyCheckBox
    Friend WithEvents B_Ch4 As LANREVIO.MyCheckBox

    Friend WithEvents B_In1_EQ As LANREVIO.MyButton
    Friend WithEvents B_In2_EQ As LANREVIO.MyButton
    Friend WithEvents B_In3_EQ As LANREVIO.MyButton
    Friend WithEvents B_In4_EQ As LANREVIO.MyButton

    Friend WithEvents B_Link12 As LANREVIO.MyCheckBox
    Friend WithEvents B_Link14 As LANREVIO.MyCheckBox
    Friend WithEvents B_Link34 As LANREVIO.MyCheckBox
End Class
