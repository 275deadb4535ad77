<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EVAL_WIINDOW
    Inherits System.Windows.Forms.Form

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
        Me.Read_Biquad = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.C_COE_from_RENBELIX = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C_COE_from_RC1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C_Comment = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CB_Stop_Wenn_Delta = New System.Windows.Forms.CheckBox()
        Me.SB_Scaling = New System.Windows.Forms.VScrollBar()
        Me.TB_Scaling = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TB_Start = New System.Windows.Forms.TextBox()
        Me.TB_Step = New System.Windows.Forms.TextBox()
        Me.TB_Count = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TB_MiniFloat = New System.Windows.Forms.TextBox()
        Me.TB_Multiplikator = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SB_Amplitude = New System.Windows.Forms.VScrollBar()
        Me.TB_Amplitude = New System.Windows.Forms.TextBox()
        Me.L_Amplitude = New System.Windows.Forms.Label()
        Me.B_Reset_Amp = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Read_Biquad
        '
        Me.Read_Biquad.Location = New System.Drawing.Point(9, 9)
        Me.Read_Biquad.Margin = New System.Windows.Forms.Padding(2)
        Me.Read_Biquad.Name = "Read_Biquad"
        Me.Read_Biquad.Size = New System.Drawing.Size(90, 40)
        Me.Read_Biquad.TabIndex = 0
        Me.Read_Biquad.Text = "Read Coe"
        Me.Read_Biquad.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.C_COE_from_RENBELIX, Me.C_COE_from_RC1, Me.C_Comment})
        Me.DataGridView1.Location = New System.Drawing.Point(9, 54)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(2)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 28
        Me.DataGridView1.Size = New System.Drawing.Size(391, 586)
        Me.DataGridView1.TabIndex = 1
        '
        'C_COE_from_RENBELIX
        '
        Me.C_COE_from_RENBELIX.HeaderText = "RENBELIX"
        Me.C_COE_from_RENBELIX.Name = "C_COE_from_RENBELIX"
        '
        'C_COE_from_RC1
        '
        Me.C_COE_from_RC1.HeaderText = "RC1"
        Me.C_COE_from_RC1.Name = "C_COE_from_RC1"
        '
        'C_Comment
        '
        Me.C_Comment.HeaderText = "Comment"
        Me.C_Comment.Name = "C_Comment"
        '
        'CB_Stop_Wenn_Delta
        '
        Me.CB_Stop_Wenn_Delta.AutoSize = True
        Me.CB_Stop_Wenn_Delta.Location = New System.Drawing.Point(104, 30)
        Me.CB_Stop_Wenn_Delta.Name = "CB_Stop_Wenn_Delta"
        Me.CB_Stop_Wenn_Delta.Size = New System.Drawing.Size(116, 19)
        Me.CB_Stop_Wenn_Delta.TabIndex = 2
        Me.CB_Stop_Wenn_Delta.Text = "Stop wenn Delta"
        Me.CB_Stop_Wenn_Delta.UseVisualStyleBackColor = True
        '
        'SB_Scaling
        '
        Me.SB_Scaling.LargeChange = 1
        Me.SB_Scaling.Location = New System.Drawing.Point(777, 50)
        Me.SB_Scaling.Maximum = 30
        Me.SB_Scaling.Name = "SB_Scaling"
        Me.SB_Scaling.Size = New System.Drawing.Size(39, 93)
        Me.SB_Scaling.TabIndex = 3
        '
        'TB_Scaling
        '
        Me.TB_Scaling.Location = New System.Drawing.Point(777, 19)
        Me.TB_Scaling.Name = "TB_Scaling"
        Me.TB_Scaling.Size = New System.Drawing.Size(39, 21)
        Me.TB_Scaling.TabIndex = 4
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(418, 9)
        Me.Button2.Margin = New System.Windows.Forms.Padding(2)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 40)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Start MiniFloat"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TB_Start
        '
        Me.TB_Start.Location = New System.Drawing.Point(495, 54)
        Me.TB_Start.Name = "TB_Start"
        Me.TB_Start.Size = New System.Drawing.Size(60, 21)
        Me.TB_Start.TabIndex = 4
        Me.TB_Start.Text = "1.0"
        '
        'TB_Step
        '
        Me.TB_Step.Location = New System.Drawing.Point(495, 81)
        Me.TB_Step.Name = "TB_Step"
        Me.TB_Step.Size = New System.Drawing.Size(60, 21)
        Me.TB_Step.TabIndex = 4
        Me.TB_Step.Text = "0.0"
        '
        'TB_Count
        '
        Me.TB_Count.Location = New System.Drawing.Point(495, 108)
        Me.TB_Count.Name = "TB_Count"
        Me.TB_Count.Size = New System.Drawing.Size(60, 21)
        Me.TB_Count.TabIndex = 4
        Me.TB_Count.Text = "100"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(415, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 15)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Start"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(415, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Increment"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(415, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Count"
        '
        'TB_MiniFloat
        '
        Me.TB_MiniFloat.Location = New System.Drawing.Point(423, 146)
        Me.TB_MiniFloat.Multiline = True
        Me.TB_MiniFloat.Name = "TB_MiniFloat"
        Me.TB_MiniFloat.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TB_MiniFloat.Size = New System.Drawing.Size(393, 494)
        Me.TB_MiniFloat.TabIndex = 6
        '
        'TB_Multiplikator
        '
        Me.TB_Multiplikator.Location = New System.Drawing.Point(649, 81)
        Me.TB_Multiplikator.Name = "TB_Multiplikator"
        Me.TB_Multiplikator.Size = New System.Drawing.Size(60, 21)
        Me.TB_Multiplikator.TabIndex = 4
        Me.TB_Multiplikator.Text = "0.0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(569, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Multiplikator"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(513, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(192, 15)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "MiniFloat arbeitet mit Scale rechts"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(778, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 15)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Scale"
        '
        'SB_Amplitude
        '
        Me.SB_Amplitude.Location = New System.Drawing.Point(826, 54)
        Me.SB_Amplitude.Maximum = 30000
        Me.SB_Amplitude.Minimum = -1000
        Me.SB_Amplitude.Name = "SB_Amplitude"
        Me.SB_Amplitude.Size = New System.Drawing.Size(39, 554)
        Me.SB_Amplitude.TabIndex = 3
        '
        'TB_Amplitude
        '
        Me.TB_Amplitude.Location = New System.Drawing.Point(826, 19)
        Me.TB_Amplitude.Name = "TB_Amplitude"
        Me.TB_Amplitude.Size = New System.Drawing.Size(63, 21)
        Me.TB_Amplitude.TabIndex = 4
        '
        'L_Amplitude
        '
        Me.L_Amplitude.AutoSize = True
        Me.L_Amplitude.Location = New System.Drawing.Point(827, 1)
        Me.L_Amplitude.Name = "L_Amplitude"
        Me.L_Amplitude.Size = New System.Drawing.Size(62, 15)
        Me.L_Amplitude.TabIndex = 5
        Me.L_Amplitude.Text = "Amplitude"
        '
        'B_Reset_Amp
        '
        Me.B_Reset_Amp.Location = New System.Drawing.Point(894, 18)
        Me.B_Reset_Amp.Margin = New System.Windows.Forms.Padding(2)
        Me.B_Reset_Amp.Name = "B_Reset_Amp"
        Me.B_Reset_Amp.Size = New System.Drawing.Size(56, 22)
        Me.B_Reset_Amp.TabIndex = 0
        Me.B_Reset_Amp.Text = "Reset"
        Me.B_Reset_Amp.UseVisualStyleBackColor = True
        '
        'EVAL_WIINDOW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1004, 651)
        Me.Controls.Add(Me.TB_MiniFloat)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.L_Amplitude)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TB_Count)
        Me.Controls.Add(Me.TB_Multiplikator)
        Me.Controls.Add(Me.TB_Step)
        Me.Controls.Add(Me.TB_Start)
        Me.Controls.Add(Me.TB_Amplitude)
        Me.Controls.Add(Me.TB_Scaling)
        Me.Controls.Add(Me.SB_Amplitude)
        Me.Controls.Add(Me.SB_Scaling)
        Me.Controls.Add(Me.CB_Stop_Wenn_Delta)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.B_Reset_Amp)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Read_Biquad)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "EVAL_WIINDOW"
        Me.Text = "EVAL_WIINDOW"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Read_Biquad As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents C_COE_from_RENBELIX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C_COE_from_RC1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C_Comment As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CB_Stop_Wenn_Delta As System.Windows.Forms.CheckBox
    Friend WithEvents SB_Scaling As System.Windows.Forms.VScrollBar
    Friend WithEvents TB_Scaling As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TB_Start As System.Windows.Forms.TextBox
    Friend WithEvents TB_Step As System.Windows.Forms.TextBox
    Friend WithEvents TB_Count As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TB_MiniFloat As System.Windows.Forms.TextBox
    Friend WithEvents TB_Multiplikator As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents SB_Amplitude As System.Windows.Forms.VScrollBar
    Friend WithEvents TB_Amplitude As System.Windows.Forms.TextBox
    Friend WithEvents L_Amplitude As System.Windows.Forms.Label
    Friend WithEvents B_Reset_Amp As System.Windows.Forms.Button
End Class
