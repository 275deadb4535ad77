<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PU_Limiter
    Inherits LANREVIO.MyForm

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
        Me.L_CutOff_Value = New System.Windows.Forms.Label()
        Me.L_Release_Value = New System.Windows.Forms.Label()
        Me.L_Attack_Value = New System.Windows.Forms.Label()
        Me.L_Threshold_Value = New System.Windows.Forms.Label()
        Me.TB_Threshold = New LANREVIO.MyTrackBar()
        Me.TB_Attack = New LANREVIO.MyTrackBar()
        Me.TB_Release = New LANREVIO.MyTrackBar()
        Me.TB_LimitFc = New LANREVIO.MyTrackBar()
        Me.L_Threshold = New System.Windows.Forms.Label()
        Me.L_CutOff = New System.Windows.Forms.Label()
        Me.L_Attack = New System.Windows.Forms.Label()
        Me.L_Release = New System.Windows.Forms.Label()
        Me.B_Pin = New System.Windows.Forms.PictureBox()
        Me.L_Header = New System.Windows.Forms.Label()
        CType(Me.TB_Threshold, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB_Attack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB_Release, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TB_LimitFc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B_Pin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'L_CutOff_Value
        '
        Me.L_CutOff_Value.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_CutOff_Value.Location = New System.Drawing.Point(143, 39)
        Me.L_CutOff_Value.Name = "L_CutOff_Value"
        Me.L_CutOff_Value.Size = New System.Drawing.Size(45, 13)
        Me.L_CutOff_Value.TabIndex = 12
        Me.L_CutOff_Value.Text = "off"
        Me.L_CutOff_Value.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_Release_Value
        '
        Me.L_Release_Value.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Release_Value.Location = New System.Drawing.Point(95, 39)
        Me.L_Release_Value.Name = "L_Release_Value"
        Me.L_Release_Value.Size = New System.Drawing.Size(50, 13)
        Me.L_Release_Value.TabIndex = 11
        Me.L_Release_Value.Text = "3000ms"
        Me.L_Release_Value.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L_Attack_Value
        '
        Me.L_Attack_Value.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Attack_Value.Location = New System.Drawing.Point(53, 39)
        Me.L_Attack_Value.Name = "L_Attack_Value"
        Me.L_Attack_Value.Size = New System.Drawing.Size(45, 13)
        Me.L_Attack_Value.TabIndex = 14
        Me.L_Attack_Value.Text = "250ms"
        Me.L_Attack_Value.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L_Threshold_Value
        '
        Me.L_Threshold_Value.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Threshold_Value.Location = New System.Drawing.Point(8, 39)
        Me.L_Threshold_Value.Name = "L_Threshold_Value"
        Me.L_Threshold_Value.Size = New System.Drawing.Size(45, 13)
        Me.L_Threshold_Value.TabIndex = 13
        Me.L_Threshold_Value.Text = "-7,5dB"
        Me.L_Threshold_Value.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TB_Threshold
        '
        Me.TB_Threshold.AutoSize = False
        Me.TB_Threshold.BackColor = System.Drawing.Color.White
        Me.TB_Threshold.Location = New System.Drawing.Point(14, 52)
        Me.TB_Threshold.Name = "TB_Threshold"
        Me.TB_Threshold.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TB_Threshold.Size = New System.Drawing.Size(33, 124)
        Me.TB_Threshold.TabIndex = 4
        Me.TB_Threshold.TickFrequency = 3
        '
        'TB_Attack
        '
        Me.TB_Attack.AutoSize = False
        Me.TB_Attack.BackColor = System.Drawing.Color.White
        Me.TB_Attack.Location = New System.Drawing.Point(60, 52)
        Me.TB_Attack.Name = "TB_Attack"
        Me.TB_Attack.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TB_Attack.Size = New System.Drawing.Size(33, 124)
        Me.TB_Attack.TabIndex = 6
        Me.TB_Attack.TickFrequency = 3
        '
        'TB_Release
        '
        Me.TB_Release.AutoSize = False
        Me.TB_Release.BackColor = System.Drawing.Color.White
        Me.TB_Release.Location = New System.Drawing.Point(106, 52)
        Me.TB_Release.Name = "TB_Release"
        Me.TB_Release.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TB_Release.Size = New System.Drawing.Size(33, 124)
        Me.TB_Release.TabIndex = 3
        Me.TB_Release.TickFrequency = 3
        '
        'TB_LimitFc
        '
        Me.TB_LimitFc.AutoSize = False
        Me.TB_LimitFc.BackColor = System.Drawing.Color.White
        Me.TB_LimitFc.Location = New System.Drawing.Point(152, 52)
        Me.TB_LimitFc.Name = "TB_LimitFc"
        Me.TB_LimitFc.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TB_LimitFc.Size = New System.Drawing.Size(33, 124)
        Me.TB_LimitFc.TabIndex = 5
        Me.TB_LimitFc.TickFrequency = 3
        '
        'L_Threshold
        '
        Me.L_Threshold.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Threshold.Location = New System.Drawing.Point(12, 23)
        Me.L_Threshold.Name = "L_Threshold"
        Me.L_Threshold.Size = New System.Drawing.Size(43, 13)
        Me.L_Threshold.TabIndex = 7
        Me.L_Threshold.Text = "Thresh."
        Me.L_Threshold.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L_CutOff
        '
        Me.L_CutOff.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_CutOff.Location = New System.Drawing.Point(142, 23)
        Me.L_CutOff.Name = "L_CutOff"
        Me.L_CutOff.Size = New System.Drawing.Size(48, 13)
        Me.L_CutOff.TabIndex = 8
        Me.L_CutOff.Text = "LowCut"
        Me.L_CutOff.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L_Attack
        '
        Me.L_Attack.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Attack.Location = New System.Drawing.Point(59, 23)
        Me.L_Attack.Name = "L_Attack"
        Me.L_Attack.Size = New System.Drawing.Size(39, 13)
        Me.L_Attack.TabIndex = 9
        Me.L_Attack.Text = "Attack"
        Me.L_Attack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'L_Release
        '
        Me.L_Release.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Release.Location = New System.Drawing.Point(99, 23)
        Me.L_Release.Name = "L_Release"
        Me.L_Release.Size = New System.Drawing.Size(46, 13)
        Me.L_Release.TabIndex = 10
        Me.L_Release.Text = "Release"
        Me.L_Release.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'B_Pin
        '
        Me.B_Pin.Image = My.Resources.Resources.PinnedUn2
        Me.B_Pin.Location = New System.Drawing.Point(173, 4)
        Me.B_Pin.Name = "B_Pin"
        Me.B_Pin.Size = New System.Drawing.Size(17, 17)
        Me.B_Pin.TabIndex = 20
        Me.B_Pin.TabStop = False
        '
        'L_Header
        '
        Me.L_Header.BackColor = System.Drawing.Color.Gray
        Me.L_Header.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Header.ForeColor = System.Drawing.Color.White
        Me.L_Header.Location = New System.Drawing.Point(3, 4)
        Me.L_Header.Name = "L_Header"
        Me.L_Header.Size = New System.Drawing.Size(173, 17)
        Me.L_Header.TabIndex = 21
        Me.L_Header.Text = "Channel A - Limiter"
        '
        'PU_Limiter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(197, 178)
        Me.Controls.Add(Me.L_Header)
        Me.Controls.Add(Me.B_Pin)
        Me.Controls.Add(Me.L_CutOff_Value)
        Me.Controls.Add(Me.L_Release_Value)
        Me.Controls.Add(Me.L_Attack_Value)
        Me.Controls.Add(Me.L_Threshold_Value)
        Me.Controls.Add(Me.TB_Threshold)
        Me.Controls.Add(Me.TB_Attack)
        Me.Controls.Add(Me.TB_Release)
        Me.Controls.Add(Me.TB_LimitFc)
        Me.Controls.Add(Me.L_Threshold)
        Me.Controls.Add(Me.L_CutOff)
        Me.Controls.Add(Me.L_Attack)
        Me.Controls.Add(Me.L_Release)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PU_Limiter"
        Me.Text = "Volume"
        Me.TopMost = True
        CType(Me.TB_Threshold, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB_Attack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB_Release, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TB_LimitFc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B_Pin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents L_CutOff_Value As System.Windows.Forms.Label
    Friend WithEvents L_Release_Value As System.Windows.Forms.Label
    Friend WithEvents L_Attack_Value As System.Windows.Forms.Label
    Friend WithEvents L_Threshold_Value As System.Windows.Forms.Label
    Friend WithEvents TB_Threshold As LANREVIO.MyTrackBar
    Friend WithEvents TB_Attack As LANREVIO.MyTrackBar
    Friend WithEvents TB_Release As LANREVIO.MyTrackBar
    Friend WithEvents TB_LimitFc As LANREVIO.MyTrackBar
    Friend WithEvents L_Threshold As System.Windows.Forms.Label
    Friend WithEvents L_CutOff As System.Windows.Forms.Label
    Friend WithEvents L_Attack As System.Windows.Forms.Label
    Friend WithEvents L_Release As System.Windows.Forms.Label
    Friend WithEvents B_Pin As System.Windows.Forms.PictureBox
    Friend WithEvents L_Header As System.Windows.Forms.Label

End Class
