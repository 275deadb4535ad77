<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PU_Gain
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
        Me.CB_Phase = New LANREVIO.MyCheckBox()
        Me.L_Phase180 = New System.Windows.Forms.Label()
        Me.L_Gain = New System.Windows.Forms.Label()
        Me.TB_Gain = New LANREVIO.MyTrackBar()
        Me.L_Header = New System.Windows.Forms.Label()
        Me.B_Pin = New System.Windows.Forms.PictureBox()
        CType(Me.TB_Gain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B_Pin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CB_Phase
        '
        Me.CB_Phase.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Phase.AutoCheck = False
        Me.CB_Phase.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Phase.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Phase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Phase.Location = New System.Drawing.Point(14, 188)
        Me.CB_Phase.MyCheckPW = True
        Me.CB_Phase.MyEnabled = True
        Me.CB_Phase.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Phase.MyText = "Off"
        Me.CB_Phase.Name = "CB_Phase"
        Me.CB_Phase.Size = New System.Drawing.Size(34, 27)
        Me.CB_Phase.TabIndex = 5
        Me.CB_Phase.TabStop = False
        Me.CB_Phase.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Phase.UseVisualStyleBackColor = True
        '
        'L_Phase180
        '
        Me.L_Phase180.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Phase180.Location = New System.Drawing.Point(3, 163)
        Me.L_Phase180.Name = "L_Phase180"
        Me.L_Phase180.Size = New System.Drawing.Size(60, 22)
        Me.L_Phase180.TabIndex = 2
        Me.L_Phase180.Text = "Phase 180"
        Me.L_Phase180.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_Gain
        '
        Me.L_Gain.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Gain.Location = New System.Drawing.Point(6, 22)
        Me.L_Gain.Name = "L_Gain"
        Me.L_Gain.Size = New System.Drawing.Size(57, 23)
        Me.L_Gain.TabIndex = 2
        Me.L_Gain.Text = "+15 dB"
        Me.L_Gain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TB_Gain
        '
        Me.TB_Gain.LargeChange = 1
        Me.TB_Gain.Location = New System.Drawing.Point(10, 45)
        Me.TB_Gain.Maximum = 150
        Me.TB_Gain.Minimum = -150
        Me.TB_Gain.Name = "TB_Gain"
        Me.TB_Gain.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TB_Gain.Size = New System.Drawing.Size(45, 115)
        Me.TB_Gain.TabIndex = 1
        Me.TB_Gain.TickFrequency = 30
        Me.TB_Gain.TickStyle = System.Windows.Forms.TickStyle.Both
        '
        'L_Header
        '
        Me.L_Header.BackColor = System.Drawing.Color.Gray
        Me.L_Header.ForeColor = System.Drawing.Color.White
        Me.L_Header.Location = New System.Drawing.Point(3, 4)
        Me.L_Header.Name = "L_Header"
        Me.L_Header.Size = New System.Drawing.Size(40, 17)
        Me.L_Header.TabIndex = 20
        Me.L_Header.Text = "Ch. A"
        '
        'B_Pin
        '
        Me.B_Pin.Image = My.Resources.Resources.PinnedUn2
        Me.B_Pin.Location = New System.Drawing.Point(43, 4)
        Me.B_Pin.Name = "B_Pin"
        Me.B_Pin.Size = New System.Drawing.Size(17, 17)
        Me.B_Pin.TabIndex = 21
        Me.B_Pin.TabStop = False
        '
        'PU_Gain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(63, 224)
        Me.Controls.Add(Me.B_Pin)
        Me.Controls.Add(Me.L_Header)
        Me.Controls.Add(Me.CB_Phase)
        Me.Controls.Add(Me.L_Phase180)
        Me.Controls.Add(Me.L_Gain)
        Me.Controls.Add(Me.TB_Gain)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PU_Gain"
        Me.Text = "Volume"
        Me.TopMost = True
        CType(Me.TB_Gain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B_Pin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TB_Gain As MyTrackBar
    Friend WithEvents L_Gain As System.Windows.Forms.Label
    Friend WithEvents CB_Phase As MyCheckBox
    Friend WithEvents L_Phase180 As System.Windows.Forms.Label
    Friend WithEvents L_Header As System.Windows.Forms.Label
    Friend WithEvents B_Pin As System.Windows.Forms.PictureBox
End Class
