<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Delay
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.Meter = New System.Windows.Forms.RadioButton()
        Me.Feet = New System.Windows.Forms.RadioButton()
        Me.ms = New System.Windows.Forms.RadioButton()
        Me.Sample = New System.Windows.Forms.RadioButton()
        Me.NUD_Distance = New System.Windows.Forms.NumericUpDown()
        Me.GB_Delay = New System.Windows.Forms.GroupBox()
        Me.DelayOnOff = New System.Windows.Forms.CheckBox()
        CType(Me.NUD_Distance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GB_Delay.SuspendLayout()
        Me.SuspendLayout()
        '
        'Meter
        '
        Me.Meter.Appearance = System.Windows.Forms.Appearance.Button
        Me.Meter.Checked = True
        Me.Meter.Enabled = False
        Me.Meter.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Meter.FlatAppearance.CheckedBackColor = System.Drawing.Color.WhiteSmoke
        Me.Meter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Meter.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Meter.Location = New System.Drawing.Point(6, 42)
        Me.Meter.Name = "Meter"
        Me.Meter.Size = New System.Drawing.Size(81, 23)
        Me.Meter.TabIndex = 2
        Me.Meter.TabStop = True
        Me.Meter.Text = "Meter"
        Me.Meter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Meter.UseVisualStyleBackColor = True
        '
        'Feet
        '
        Me.Feet.Appearance = System.Windows.Forms.Appearance.Button
        Me.Feet.BackColor = System.Drawing.Color.White
        Me.Feet.Enabled = False
        Me.Feet.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Feet.FlatAppearance.CheckedBackColor = System.Drawing.Color.Peru
        Me.Feet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Feet.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Feet.Location = New System.Drawing.Point(6, 70)
        Me.Feet.Name = "Feet"
        Me.Feet.Size = New System.Drawing.Size(81, 23)
        Me.Feet.TabIndex = 2
        Me.Feet.Text = "Feet"
        Me.Feet.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Feet.UseVisualStyleBackColor = False
        '
        'ms
        '
        Me.ms.Appearance = System.Windows.Forms.Appearance.Button
        Me.ms.BackColor = System.Drawing.Color.White
        Me.ms.Enabled = False
        Me.ms.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.ms.FlatAppearance.CheckedBackColor = System.Drawing.Color.Peru
        Me.ms.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ms.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.ms.Location = New System.Drawing.Point(6, 99)
        Me.ms.Name = "ms"
        Me.ms.Size = New System.Drawing.Size(81, 23)
        Me.ms.TabIndex = 2
        Me.ms.Text = "ms"
        Me.ms.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ms.UseVisualStyleBackColor = False
        '
        'Sample
        '
        Me.Sample.Appearance = System.Windows.Forms.Appearance.Button
        Me.Sample.BackColor = System.Drawing.Color.White
        Me.Sample.Enabled = False
        Me.Sample.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.Sample.FlatAppearance.CheckedBackColor = System.Drawing.Color.Peru
        Me.Sample.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Sample.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Sample.Location = New System.Drawing.Point(6, 127)
        Me.Sample.Name = "Sample"
        Me.Sample.Size = New System.Drawing.Size(81, 23)
        Me.Sample.TabIndex = 2
        Me.Sample.Text = "Sample"
        Me.Sample.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Sample.UseVisualStyleBackColor = False
        '
        'NUD_Distance
        '
        Me.NUD_Distance.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NUD_Distance.DecimalPlaces = 1
        Me.NUD_Distance.Enabled = False
        Me.NUD_Distance.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.NUD_Distance.Location = New System.Drawing.Point(6, 18)
        Me.NUD_Distance.Maximum = New Decimal(New Integer() {1029, 0, 0, 65536})
        Me.NUD_Distance.Name = "NUD_Distance"
        Me.NUD_Distance.Size = New System.Drawing.Size(81, 19)
        Me.NUD_Distance.TabIndex = 4
        Me.NUD_Distance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GB_Delay
        '
        Me.GB_Delay.BackColor = System.Drawing.Color.White
        Me.GB_Delay.Controls.Add(Me.NUD_Distance)
        Me.GB_Delay.Controls.Add(Me.Meter)
        Me.GB_Delay.Controls.Add(Me.Sample)
        Me.GB_Delay.Controls.Add(Me.Feet)
        Me.GB_Delay.Controls.Add(Me.ms)
        Me.GB_Delay.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.GB_Delay.Location = New System.Drawing.Point(0, 0)
        Me.GB_Delay.Name = "GB_Delay"
        Me.GB_Delay.Size = New System.Drawing.Size(95, 188)
        Me.GB_Delay.TabIndex = 5
        Me.GB_Delay.TabStop = False
        Me.GB_Delay.Text = "Delay"
        '
        'DelayOnOff
        '
        Me.DelayOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.DelayOnOff.BackColor = System.Drawing.Color.White
        Me.DelayOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.DelayOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Peru
        Me.DelayOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DelayOnOff.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.DelayOnOff.Location = New System.Drawing.Point(6, 159)
        Me.DelayOnOff.Margin = New System.Windows.Forms.Padding(0)
        Me.DelayOnOff.Name = "DelayOnOff"
        Me.DelayOnOff.Size = New System.Drawing.Size(81, 24)
        Me.DelayOnOff.TabIndex = 6
        Me.DelayOnOff.Text = "Delay off"
        Me.DelayOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.DelayOnOff.UseVisualStyleBackColor = False
        '
        'UC_Delay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.DelayOnOff)
        Me.Controls.Add(Me.GB_Delay)
        Me.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Name = "UC_Delay"
        Me.Size = New System.Drawing.Size(95, 188)
        CType(Me.NUD_Distance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GB_Delay.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Meter As System.Windows.Forms.RadioButton
    Friend WithEvents Feet As System.Windows.Forms.RadioButton
    Friend WithEvents ms As System.Windows.Forms.RadioButton
    Friend WithEvents Sample As System.Windows.Forms.RadioButton
    Friend WithEvents NUD_Distance As System.Windows.Forms.NumericUpDown
    Friend WithEvents GB_Delay As System.Windows.Forms.GroupBox
    Friend WithEvents DelayOnOff As System.Windows.Forms.CheckBox

End Class
