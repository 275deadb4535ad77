<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_SingleEQ
    Inherits System.Windows.Forms.UserControl

    'UserControl remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TB_Fc = New System.Windows.Forms.TextBox()
        Me.L_Fc = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.L_Gain = New System.Windows.Forms.Label()
        Me.TB_Gain = New System.Windows.Forms.TextBox()
        Me.TB_Q = New System.Windows.Forms.TextBox()
        Me.L_Q = New System.Windows.Forms.Label()
        Me.CB_OnOff = New LANREVIO.MyCheckBox()
        Me.B_Type = New LANREVIO.MyButton()
        Me.SuspendLayout()
        '
        'TB_Fc
        '
        Me.TB_Fc.BackColor = System.Drawing.Color.LightGray
        Me.TB_Fc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Fc.Location = New System.Drawing.Point(28, 55)
        Me.TB_Fc.Name = "TB_Fc"
        Me.TB_Fc.Size = New System.Drawing.Size(43, 16)
        Me.TB_Fc.TabIndex = 6
        Me.TB_Fc.Text = "20.000"
        Me.TB_Fc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TB_Fc, "Corner Frequency")
        '
        'L_Fc
        '
        Me.L_Fc.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.L_Fc.Location = New System.Drawing.Point(0, 55)
        Me.L_Fc.Name = "L_Fc"
        Me.L_Fc.Size = New System.Drawing.Size(28, 16)
        Me.L_Fc.TabIndex = 7
        Me.L_Fc.Text = "Fc"
        Me.L_Fc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.L_Fc, "Corner / Center Frequency in Hz")
        '
        'L_Gain
        '
        Me.L_Gain.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.L_Gain.Location = New System.Drawing.Point(-3, 77)
        Me.L_Gain.Name = "L_Gain"
        Me.L_Gain.Size = New System.Drawing.Size(31, 16)
        Me.L_Gain.TabIndex = 7
        Me.L_Gain.Text = "Gain [dB]"
        Me.L_Gain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.L_Gain, "Gain in dB")
        '
        'TB_Gain
        '
        Me.TB_Gain.BackColor = System.Drawing.Color.LightGray
        Me.TB_Gain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Gain.Location = New System.Drawing.Point(28, 77)
        Me.TB_Gain.Name = "TB_Gain"
        Me.TB_Gain.Size = New System.Drawing.Size(43, 16)
        Me.TB_Gain.TabIndex = 6
        Me.TB_Gain.Text = "+15.0"
        Me.TB_Gain.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TB_Q
        '
        Me.TB_Q.BackColor = System.Drawing.Color.LightGray
        Me.TB_Q.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Q.Location = New System.Drawing.Point(28, 99)
        Me.TB_Q.Name = "TB_Q"
        Me.TB_Q.Size = New System.Drawing.Size(43, 16)
        Me.TB_Q.TabIndex = 6
        Me.TB_Q.Text = "7.7"
        Me.TB_Q.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'L_Q
        '
        Me.L_Q.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.L_Q.Location = New System.Drawing.Point(0, 99)
        Me.L_Q.Name = "L_Q"
        Me.L_Q.Size = New System.Drawing.Size(28, 16)
        Me.L_Q.TabIndex = 7
        Me.L_Q.Text = "Q"
        Me.L_Q.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CB_OnOff
        '
        Me.CB_OnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_OnOff.AutoCheck = False
        Me.CB_OnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_OnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Peru
        Me.CB_OnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_OnOff.Location = New System.Drawing.Point(0, 0)
        Me.CB_OnOff.MyCheckPW = True
        Me.CB_OnOff.MyEnabled = True
        Me.CB_OnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_OnOff.MyText = "E1: off"
        Me.CB_OnOff.Name = "CB_OnOff"
        Me.CB_OnOff.Size = New System.Drawing.Size(70, 25)
        Me.CB_OnOff.TabIndex = 5
        Me.CB_OnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_OnOff.UseVisualStyleBackColor = True
        '
        'B_Type
        '
        Me.B_Type.Channel = Nothing
        Me.B_Type.FilterAndEQ = Nothing
        Me.B_Type.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Type.FlatAppearance.CheckedBackColor = System.Drawing.Color.Peru
        Me.B_Type.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Type.InputEQ = Nothing
        Me.B_Type.Location = New System.Drawing.Point(0, 24)
        Me.B_Type.MyEnabled = True
        Me.B_Type.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Type.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Type.MyText = "BW"
        Me.B_Type.Name = "B_Type"
        Me.B_Type.Size = New System.Drawing.Size(70, 25)
        Me.B_Type.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Type.TabIndex = 5
        Me.B_Type.UseVisualStyleBackColor = True
        '
        'UC_SingleEQ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.CB_OnOff)
        Me.Controls.Add(Me.B_Type)
        Me.Controls.Add(Me.L_Q)
        Me.Controls.Add(Me.L_Gain)
        Me.Controls.Add(Me.TB_Q)
        Me.Controls.Add(Me.TB_Gain)
        Me.Controls.Add(Me.L_Fc)
        Me.Controls.Add(Me.TB_Fc)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Name = "UC_SingleEQ"
        Me.Size = New System.Drawing.Size(70, 117)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TB_Fc As System.Windows.Forms.TextBox
    Friend WithEvents L_Fc As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents L_Gain As System.Windows.Forms.Label
    Friend WithEvents TB_Gain As System.Windows.Forms.TextBox
    Friend WithEvents TB_Q As System.Windows.Forms.TextBox
    Friend WithEvents L_Q As System.Windows.Forms.Label
    Friend WithEvents B_Type As LANREVIO.MyButton
    Friend WithEvents CB_OnOff As LANREVIO.MyCheckBox

End Class
