<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PU_Delay_Ch
    Inherits MyForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TB_Delay = New LANREVIO.MyTextBox()
        Me.L_DelayValue = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CB_meter = New LANREVIO.MyRadioButton()
        Me.CB_feet = New LANREVIO.MyRadioButton()
        Me.CB_ms = New LANREVIO.MyRadioButton()
        Me.CB_Sample = New LANREVIO.MyRadioButton()
        Me.MyGroupBox22 = New LANREVIO.MyGroupBox()
        Me.L_Header = New System.Windows.Forms.Label()
        Me.B_Pin = New System.Windows.Forms.PictureBox()
        Me.MyGroupBox22.SuspendLayout()
        CType(Me.B_Pin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TB_Delay
        '
        Me.TB_Delay.BackColor = System.Drawing.Color.LightGray
        Me.TB_Delay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Delay.Location = New System.Drawing.Point(72, 128)
        Me.TB_Delay.MyFormat = "0.0"
        Me.TB_Delay.MyMax = 3.0R
        Me.TB_Delay.MyMin = 0R
        Me.TB_Delay.MyStyle = LANREVIO.MyTextBox.eStyle.Standard
        Me.TB_Delay.MyValue = 0R
        Me.TB_Delay.Name = "TB_Delay"
        Me.TB_Delay.Size = New System.Drawing.Size(44, 16)
        Me.TB_Delay.TabIndex = 6
        Me.TB_Delay.Text = "3"
        Me.TB_Delay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TB_Delay, "Corner Frequency")
        '
        'L_DelayValue
        '
        Me.L_DelayValue.AutoSize = True
        Me.L_DelayValue.Location = New System.Drawing.Point(3, 128)
        Me.L_DelayValue.Name = "L_DelayValue"
        Me.L_DelayValue.Size = New System.Drawing.Size(58, 15)
        Me.L_DelayValue.TabIndex = 7
        Me.L_DelayValue.Text = "Delay [m]"
        '
        'CB_meter
        '
        Me.CB_meter.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_meter.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_meter.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_meter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_meter.Location = New System.Drawing.Point(0, 0)
        Me.CB_meter.MyCheckPW = False
        Me.CB_meter.MyText = "meter"
        Me.CB_meter.Name = "CB_meter"
        Me.CB_meter.Size = New System.Drawing.Size(110, 25)
        Me.CB_meter.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_meter.TabIndex = 5
        Me.CB_meter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_meter.UseVisualStyleBackColor = True
        '
        'CB_feet
        '
        Me.CB_feet.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_feet.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_feet.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_feet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_feet.Location = New System.Drawing.Point(0, 24)
        Me.CB_feet.MyCheckPW = False
        Me.CB_feet.MyText = "feet"
        Me.CB_feet.Name = "CB_feet"
        Me.CB_feet.Size = New System.Drawing.Size(110, 25)
        Me.CB_feet.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_feet.TabIndex = 5
        Me.CB_feet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_feet.UseVisualStyleBackColor = True
        '
        'CB_ms
        '
        Me.CB_ms.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_ms.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_ms.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_ms.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_ms.Location = New System.Drawing.Point(0, 48)
        Me.CB_ms.MyCheckPW = False
        Me.CB_ms.MyText = "ms"
        Me.CB_ms.Name = "CB_ms"
        Me.CB_ms.Size = New System.Drawing.Size(110, 25)
        Me.CB_ms.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_ms.TabIndex = 5
        Me.CB_ms.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_ms.UseVisualStyleBackColor = True
        '
        'CB_Sample
        '
        Me.CB_Sample.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Sample.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Sample.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Sample.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Sample.Location = New System.Drawing.Point(0, 72)
        Me.CB_Sample.MyCheckPW = False
        Me.CB_Sample.MyText = "sample"
        Me.CB_Sample.Name = "CB_Sample"
        Me.CB_Sample.Size = New System.Drawing.Size(110, 25)
        Me.CB_Sample.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_Sample.TabIndex = 5
        Me.CB_Sample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Sample.UseVisualStyleBackColor = True
        '
        'MyGroupBox22
        '
        Me.MyGroupBox22.Controls.Add(Me.CB_meter)
        Me.MyGroupBox22.Controls.Add(Me.CB_feet)
        Me.MyGroupBox22.Controls.Add(Me.CB_ms)
        Me.MyGroupBox22.Controls.Add(Me.CB_Sample)
        Me.MyGroupBox22.Location = New System.Drawing.Point(6, 25)
        Me.MyGroupBox22.Name = "MyGroupBox22"
        Me.MyGroupBox22.Size = New System.Drawing.Size(110, 100)
        Me.MyGroupBox22.TabIndex = 9
        Me.MyGroupBox22.TabStop = False
        Me.MyGroupBox22.Text = "MyGroupBox22"
        '
        'L_Header
        '
        Me.L_Header.BackColor = System.Drawing.Color.Gray
        Me.L_Header.ForeColor = System.Drawing.Color.White
        Me.L_Header.Location = New System.Drawing.Point(3, 4)
        Me.L_Header.Name = "L_Header"
        Me.L_Header.Size = New System.Drawing.Size(105, 17)
        Me.L_Header.TabIndex = 19
        Me.L_Header.Text = "Channel A Delay"
        '
        'B_Pin
        '
        Me.B_Pin.Image = My.Resources.Resources.PinnedUn2
        Me.B_Pin.Location = New System.Drawing.Point(104, 4)
        Me.B_Pin.Name = "B_Pin"
        Me.B_Pin.Size = New System.Drawing.Size(17, 17)
        Me.B_Pin.TabIndex = 20
        Me.B_Pin.TabStop = False
        '
        'PU_Delay_Ch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(124, 150)
        Me.Controls.Add(Me.B_Pin)
        Me.Controls.Add(Me.L_Header)
        Me.Controls.Add(Me.MyGroupBox22)
        Me.Controls.Add(Me.L_DelayValue)
        Me.Controls.Add(Me.TB_Delay)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PU_Delay_Ch"
        Me.Text = "ChDelay"
        Me.MyGroupBox22.ResumeLayout(False)
        CType(Me.B_Pin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CB_meter As MyRadioButton
    Friend WithEvents CB_feet As MyRadioButton
    Friend WithEvents CB_ms As MyRadioButton
    Friend WithEvents CB_Sample As MyRadioButton
    Friend WithEvents TB_Delay As MyTextBox
    Friend WithEvents L_DelayValue As System.Windows.Forms.Label
    Friend WithEvents MyGroupBox22 As MyGroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents L_Header As System.Windows.Forms.Label
    Friend WithEvents B_Pin As System.Windows.Forms.PictureBox
End Class
