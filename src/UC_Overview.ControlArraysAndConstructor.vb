' Holds this control's state: label text, y-coordinate tables and matching arrays of check boxes
' and buttons that share one slot index, plus the constructor and disposal.
Partial Public Class UC_Overview
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Eight labels that step by six, so index 2 gives "18".
    ''' </summary>
    Public Slope_Name() As String = New String() {"6", "12", "18", "24", "30", "36", "42", "48"}
    Dim Lines() As Point = {}
    Dim LinkWindowRT1 As New Rectangle(0, 0, 1, 1), LinkWindowRT2 As New Rectangle(0, 0, 1, 1)
    Dim LinkWindowFx_For_Invalidate As New Rectangle(573, 22, 260, 206)

    Dim InOffset2To4 As Integer = 0
    Dim Line_Y_In() As Integer = {51, 95, 73, 139, 183, 162}
    Dim Line_Y_In_MonoInput() As Integer = {51, 95, 139, 183}
    Dim Line_Y_Ch() As Integer = {51, 95, 139, 183}
    Dim MyY() As Integer = {0, 38, 82}
    ''' <summary>
    ''' Index 4 gives "ERROR", after the four numbered routing labels.
    ''' </summary>
    Dim RoutingText_MonoInput() As String = New String() {"1", "2", "3", "4", "ERROR"}

    ''' <summary>
    ''' A bound of 4 gives five slots, 0 through 4, and each stays Nothing until a control is
    ''' assigned to it.
    ''' </summary>
    Dim In_Input(4) As MyCheckBox
    Dim Ch_Channel(4) As MyCheckBox
    Dim In_DelayOnOff(4) As MyCheckBox
    Dim In_EQOnOff(4) As MyCheckBox

    Dim In_DelayMs(4) As MyButton
    Dim In_EQ(4) As MyButton

    Public Ch_MuteOnOff(4) As MyCheckBox
    Dim Ch_EQOnOff(4) As MyCheckBox
    Dim Ch_LimitOnOff(4) As MyCheckBox
    Dim Ch_DelayOnOff(4) As MyCheckBox
    Dim Ch_LPFOnOff(4) As MyCheckBox
    Dim Ch_HPFOnOff(4) As MyCheckBox

    Dim Ch_GainDB(4) As MyButton
    Dim Ch_LPF(4) As MyButton
    Dim Ch_HPF(4) As MyButton
    Dim Ch_Limit(4) As MyButton
    Dim Ch_DelayMs(4) As MyButton
    Dim Ch_EQ(4) As MyButton

    Dim Ch_Routing(4) As MyButton
    Dim Link_Y1(4) As Integer
    Dim LinkWindow_TabType As Communication.eTabType = Communication.eTabType.Input

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only when Dispose is called explicitly, not during
            ' finalization, and only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base disposal run even if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
