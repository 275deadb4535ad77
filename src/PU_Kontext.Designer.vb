<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PU_Kontext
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
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CB_Clear_B = New LANREVIO.MyCheckBox()
        Me.CB_Clear_C = New LANREVIO.MyCheckBox()
        Me.CB_Clear_D = New LANREVIO.MyCheckBox()
        Me.CB_Clear_A = New LANREVIO.MyCheckBox()
        Me.CB_Copy_B = New LANREVIO.MyCheckBox()
        Me.CB_Copy_C = New LANREVIO.MyCheckBox()
        Me.CB_Copy_D = New LANREVIO.MyCheckBox()
        Me.CB_Copy_A = New LANREVIO.MyCheckBox()
        Me.B_Clear_Channel = New LANREVIO.MyLabel2()
        Me.B_Clear_All_Settings = New LANREVIO.MyLabel2()
        Me.B_Copy_Channel = New LANREVIO.MyLabel2()
        Me.B_Copy_Unit = New LANREVIO.MyLabel2()
        Me.B_Clear_Unit = New LANREVIO.MyLabel2()
        Me.SuspendLayout()
        '
        'CB_Clear_B
        '
        Me.CB_Clear_B.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Clear_B.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Clear_B.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Clear_B.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Clear_B.Location = New System.Drawing.Point(117, 15)
        Me.CB_Clear_B.MyEnabled = False
        Me.CB_Clear_B.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Clear_B.MyText = "B"
        Me.CB_Clear_B.Name = "CB_Clear_B"
        Me.CB_Clear_B.Size = New System.Drawing.Size(20, 20)
        Me.CB_Clear_B.TabIndex = 9
        Me.CB_Clear_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Clear_B.UseVisualStyleBackColor = True
        '
        'CB_Clear_C
        '
        Me.CB_Clear_C.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Clear_C.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Clear_C.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Clear_C.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Clear_C.Location = New System.Drawing.Point(136, 15)
        Me.CB_Clear_C.MyEnabled = False
        Me.CB_Clear_C.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Clear_C.MyText = "C"
        Me.CB_Clear_C.Name = "CB_Clear_C"
        Me.CB_Clear_C.Size = New System.Drawing.Size(20, 20)
        Me.CB_Clear_C.TabIndex = 10
        Me.CB_Clear_C.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Clear_C.UseVisualStyleBackColor = True
        '
        'CB_Clear_D
        '
        Me.CB_Clear_D.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Clear_D.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Clear_D.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Clear_D.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Clear_D.Location = New System.Drawing.Point(155, 15)
        Me.CB_Clear_D.MyEnabled = False
        Me.CB_Clear_D.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Clear_D.MyText = "D"
        Me.CB_Clear_D.Name = "CB_Clear_D"
        Me.CB_Clear_D.Size = New System.Drawing.Size(20, 20)
        Me.CB_Clear_D.TabIndex = 7
        Me.CB_Clear_D.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Clear_D.UseVisualStyleBackColor = True
        '
        'CB_Clear_A
        '
        Me.CB_Clear_A.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Clear_A.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Clear_A.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Clear_A.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Clear_A.Location = New System.Drawing.Point(98, 15)
        Me.CB_Clear_A.MyEnabled = False
        Me.CB_Clear_A.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Clear_A.MyText = "A"
        Me.CB_Clear_A.Name = "CB_Clear_A"
        Me.CB_Clear_A.Size = New System.Drawing.Size(20, 20)
        Me.CB_Clear_A.TabIndex = 8
        Me.CB_Clear_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Clear_A.UseVisualStyleBackColor = True
        '
        'CB_Copy_B
        '
        Me.CB_Copy_B.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Copy_B.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Copy_B.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Copy_B.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Copy_B.Location = New System.Drawing.Point(117, 62)
        Me.CB_Copy_B.MyEnabled = False
        Me.CB_Copy_B.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Copy_B.MyText = "B"
        Me.CB_Copy_B.Name = "CB_Copy_B"
        Me.CB_Copy_B.Size = New System.Drawing.Size(20, 20)
        Me.CB_Copy_B.TabIndex = 5
        Me.CB_Copy_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Copy_B.UseVisualStyleBackColor = True
        '
        'CB_Copy_C
        '
        Me.CB_Copy_C.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Copy_C.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Copy_C.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Copy_C.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Copy_C.Location = New System.Drawing.Point(136, 62)
        Me.CB_Copy_C.MyEnabled = False
        Me.CB_Copy_C.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Copy_C.MyText = "C"
        Me.CB_Copy_C.Name = "CB_Copy_C"
        Me.CB_Copy_C.Size = New System.Drawing.Size(20, 20)
        Me.CB_Copy_C.TabIndex = 5
        Me.CB_Copy_C.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Copy_C.UseVisualStyleBackColor = True
        '
        'CB_Copy_D
        '
        Me.CB_Copy_D.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Copy_D.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Copy_D.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Copy_D.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Copy_D.Location = New System.Drawing.Point(155, 62)
        Me.CB_Copy_D.MyEnabled = False
        Me.CB_Copy_D.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Copy_D.MyText = "D"
        Me.CB_Copy_D.Name = "CB_Copy_D"
        Me.CB_Copy_D.Size = New System.Drawing.Size(20, 20)
        Me.CB_Copy_D.TabIndex = 5
        Me.CB_Copy_D.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Copy_D.UseVisualStyleBackColor = True
        '
        'CB_Copy_A
        '
        Me.CB_Copy_A.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Copy_A.BackColor = System.Drawing.Color.Gainsboro
        Me.CB_Copy_A.Enabled = False
        Me.CB_Copy_A.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Copy_A.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Copy_A.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Copy_A.ForeColor = System.Drawing.Color.White
        Me.CB_Copy_A.Location = New System.Drawing.Point(98, 62)
        Me.CB_Copy_A.MyEnabled = False
        Me.CB_Copy_A.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Copy_A.MyText = "A"
        Me.CB_Copy_A.Name = "CB_Copy_A"
        Me.CB_Copy_A.Size = New System.Drawing.Size(20, 20)
        Me.CB_Copy_A.TabIndex = 5
        Me.CB_Copy_A.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Copy_A.UseVisualStyleBackColor = False
        '
        'B_Clear_Channel
        '
        Me.B_Clear_Channel.BackColor = System.Drawing.Color.White
        Me.B_Clear_Channel.BorderColor = System.Drawing.Color.Gray
        Me.B_Clear_Channel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Clear_Channel.Location = New System.Drawing.Point(2, 24)
        Me.B_Clear_Channel.MyText = Nothing
        Me.B_Clear_Channel.Name = "B_Clear_Channel"
        Me.B_Clear_Channel.Size = New System.Drawing.Size(90, 22)
        Me.B_Clear_Channel.TabIndex = 6
        Me.B_Clear_Channel.Text = "Clear Channel"
        Me.B_Clear_Channel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B_Clear_Channel.UseVisualStyleBackColor = False
        '
        'B_Clear_All_Settings
        '
        Me.B_Clear_All_Settings.BackColor = System.Drawing.Color.White
        Me.B_Clear_All_Settings.BorderColor = System.Drawing.Color.Gray
        Me.B_Clear_All_Settings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Clear_All_Settings.Location = New System.Drawing.Point(2, 96)
        Me.B_Clear_All_Settings.MyText = Nothing
        Me.B_Clear_All_Settings.Name = "B_Clear_All_Settings"
        Me.B_Clear_All_Settings.Size = New System.Drawing.Size(176, 22)
        Me.B_Clear_All_Settings.TabIndex = 6
        Me.B_Clear_All_Settings.Text = "Clear all Settings"
        Me.B_Clear_All_Settings.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B_Clear_All_Settings.UseVisualStyleBackColor = False
        '
        'B_Copy_Channel
        '
        Me.B_Copy_Channel.BackColor = System.Drawing.Color.White
        Me.B_Copy_Channel.BorderColor = System.Drawing.Color.Gray
        Me.B_Copy_Channel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Copy_Channel.Location = New System.Drawing.Point(2, 71)
        Me.B_Copy_Channel.MyText = Nothing
        Me.B_Copy_Channel.Name = "B_Copy_Channel"
        Me.B_Copy_Channel.Size = New System.Drawing.Size(90, 22)
        Me.B_Copy_Channel.TabIndex = 6
        Me.B_Copy_Channel.Text = "Copy Channel"
        Me.B_Copy_Channel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B_Copy_Channel.UseVisualStyleBackColor = False
        '
        'B_Copy_Unit
        '
        Me.B_Copy_Unit.BackColor = System.Drawing.Color.White
        Me.B_Copy_Unit.BorderColor = System.Drawing.Color.Gray
        Me.B_Copy_Unit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Copy_Unit.Location = New System.Drawing.Point(2, 49)
        Me.B_Copy_Unit.MyText = Nothing
        Me.B_Copy_Unit.Name = "B_Copy_Unit"
        Me.B_Copy_Unit.Size = New System.Drawing.Size(90, 22)
        Me.B_Copy_Unit.TabIndex = 6
        Me.B_Copy_Unit.Text = "Copy EQ"
        Me.B_Copy_Unit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B_Copy_Unit.UseVisualStyleBackColor = False
        '
        'B_Clear_Unit
        '
        Me.B_Clear_Unit.BackColor = System.Drawing.Color.White
        Me.B_Clear_Unit.BorderColor = System.Drawing.Color.Gray
        Me.B_Clear_Unit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.B_Clear_Unit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Clear_Unit.Location = New System.Drawing.Point(2, 2)
        Me.B_Clear_Unit.MyText = Nothing
        Me.B_Clear_Unit.Name = "B_Clear_Unit"
        Me.B_Clear_Unit.Size = New System.Drawing.Size(90, 22)
        Me.B_Clear_Unit.TabIndex = 6
        Me.B_Clear_Unit.Text = "Clear EQ"
        Me.B_Clear_Unit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B_Clear_Unit.UseVisualStyleBackColor = False
        '
        'PU_Kontext
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(182, 120)
        Me.Controls.Add(Me.CB_Clear_B)
        Me.Controls.Add(Me.CB_Clear_C)
        Me.Controls.Add(Me.CB_Clear_D)
        Me.Controls.Add(Me.CB_Clear_A)
        Me.Controls.Add(Me.CB_Copy_B)
        Me.Controls.Add(Me.CB_Copy_C)
        Me.Controls.Add(Me.CB_Copy_D)
        Me.Controls.Add(Me.CB_Copy_A)
        Me.Controls.Add(Me.B_Clear_Channel)
        Me.Controls.Add(Me.B_Clear_All_Settings)
        Me.Controls.Add(Me.B_Copy_Channel)
        Me.Controls.Add(Me.B_Copy_Unit)
        Me.Controls.Add(Me.B_Clear_Unit)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PU_Kontext"
        Me.Text = "Volume"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents B_Clear_Unit As LANREVIO.MyLabel2
    Friend WithEvents CB_Copy_C As LANREVIO.MyCheckBox
    Friend WithEvents CB_Copy_D As LANREVIO.MyCheckBox
    Friend WithEvents CB_Copy_B As LANREVIO.MyCheckBox
    Friend WithEvents CB_Copy_A As LANREVIO.MyCheckBox
    Friend WithEvents B_Clear_Channel As LANREVIO.MyLabel2
    Friend WithEvents B_Copy_Unit As LANREVIO.MyLabel2
    Friend WithEvents B_Copy_Channel As LANREVIO.MyLabel2
    Friend WithEvents CB_Clear_B As LANREVIO.MyCheckBox
    Friend WithEvents CB_Clear_C As LANREVIO.MyCheckBox
    Friend WithEvents CB_Clear_D As LANREVIO.MyCheckBox
    Friend WithEvents CB_Clear_A As LANREVIO.MyCheckBox
    Friend WithEvents B_Clear_All_Settings As MyLabel2
End Class
