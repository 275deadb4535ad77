<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PU_EQ_SelectType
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CB_B = New LANREVIO.MyRadioButton()
        Me.CB_SL6 = New LANREVIO.MyRadioButton()
        Me.CB_SL12 = New LANREVIO.MyRadioButton()
        Me.CB_SH6 = New LANREVIO.MyRadioButton()
        Me.CB_N = New LANREVIO.MyRadioButton()
        Me.CB_SH12 = New LANREVIO.MyRadioButton()
        Me.GB_Type = New LANREVIO.MyGroupBox()
        Me.CB_All_180 = New LANREVIO.MyRadioButton()
        Me.CB_All_360 = New LANREVIO.MyRadioButton()
        Me.CB_VariQ_Hi = New LANREVIO.MyRadioButton()
        Me.CB_VariQ_Lo = New LANREVIO.MyRadioButton()
        Me.GB_Type.SuspendLayout()
        Me.SuspendLayout()
        '
        'CB_B
        '
        Me.CB_B.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_B.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_B.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_B.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_B.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CB_B.Location = New System.Drawing.Point(0, 0)
        Me.CB_B.MyCheckPW = True
        Me.CB_B.MyText = "Bell"
        Me.CB_B.Name = "CB_B"
        Me.CB_B.Size = New System.Drawing.Size(76, 25)
        Me.CB_B.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_B.TabIndex = 5
        Me.CB_B.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_B, "Bell")
        Me.CB_B.UseVisualStyleBackColor = True
        '
        'CB_SL6
        '
        Me.CB_SL6.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_SL6.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_SL6.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_SL6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_SL6.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CB_SL6.Location = New System.Drawing.Point(0, 24)
        Me.CB_SL6.MyCheckPW = True
        Me.CB_SL6.MyText = "Shelv Lo 6dB"
        Me.CB_SL6.Name = "CB_SL6"
        Me.CB_SL6.Size = New System.Drawing.Size(76, 25)
        Me.CB_SL6.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_SL6.TabIndex = 5
        Me.CB_SL6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_SL6, "Low Shelv with 6dB slope")
        Me.CB_SL6.UseVisualStyleBackColor = True
        '
        'CB_SL12
        '
        Me.CB_SL12.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_SL12.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_SL12.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_SL12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_SL12.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CB_SL12.Location = New System.Drawing.Point(0, 48)
        Me.CB_SL12.MyCheckPW = True
        Me.CB_SL12.MyText = "Shelv Lo 12dB"
        Me.CB_SL12.Name = "CB_SL12"
        Me.CB_SL12.Size = New System.Drawing.Size(76, 25)
        Me.CB_SL12.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_SL12.TabIndex = 5
        Me.CB_SL12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_SL12, "Low Shelv with 12dB slope")
        Me.CB_SL12.UseVisualStyleBackColor = True
        '
        'CB_SH6
        '
        Me.CB_SH6.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_SH6.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_SH6.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_SH6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_SH6.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CB_SH6.Location = New System.Drawing.Point(75, 24)
        Me.CB_SH6.MyCheckPW = True
        Me.CB_SH6.MyText = "Shelv Hi 6dB"
        Me.CB_SH6.Name = "CB_SH6"
        Me.CB_SH6.Size = New System.Drawing.Size(76, 25)
        Me.CB_SH6.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_SH6.TabIndex = 5
        Me.CB_SH6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_SH6, "High Shelv with 6dB slope")
        Me.CB_SH6.UseVisualStyleBackColor = True
        '
        'CB_N
        '
        Me.CB_N.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_N.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_N.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_N.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_N.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CB_N.Location = New System.Drawing.Point(75, 0)
        Me.CB_N.MyCheckPW = True
        Me.CB_N.MyText = "Notch"
        Me.CB_N.Name = "CB_N"
        Me.CB_N.Size = New System.Drawing.Size(76, 25)
        Me.CB_N.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_N.TabIndex = 5
        Me.CB_N.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_N, "Notch with selectable Gain and Q")
        Me.CB_N.UseVisualStyleBackColor = True
        '
        'CB_SH12
        '
        Me.CB_SH12.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_SH12.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_SH12.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_SH12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_SH12.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CB_SH12.Location = New System.Drawing.Point(75, 48)
        Me.CB_SH12.MyCheckPW = True
        Me.CB_SH12.MyText = "Shelv Hi 12dB"
        Me.CB_SH12.Name = "CB_SH12"
        Me.CB_SH12.Size = New System.Drawing.Size(76, 25)
        Me.CB_SH12.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_SH12.TabIndex = 5
        Me.CB_SH12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_SH12, "High Shelv with 12dB slope")
        Me.CB_SH12.UseVisualStyleBackColor = True
        '
        'GB_Type
        '
        Me.GB_Type.Controls.Add(Me.CB_All_180)
        Me.GB_Type.Controls.Add(Me.CB_All_360)
        Me.GB_Type.Controls.Add(Me.CB_VariQ_Hi)
        Me.GB_Type.Controls.Add(Me.CB_VariQ_Lo)
        Me.GB_Type.Controls.Add(Me.CB_B)
        Me.GB_Type.Controls.Add(Me.CB_N)
        Me.GB_Type.Controls.Add(Me.CB_SL6)
        Me.GB_Type.Controls.Add(Me.CB_SH12)
        Me.GB_Type.Controls.Add(Me.CB_SL12)
        Me.GB_Type.Controls.Add(Me.CB_SH6)
        Me.GB_Type.Location = New System.Drawing.Point(7, 7)
        Me.GB_Type.Name = "GB_Type"
        Me.GB_Type.Size = New System.Drawing.Size(151, 122)
        Me.GB_Type.TabIndex = 10
        Me.GB_Type.TabStop = False
        Me.GB_Type.Text = "GB_Type"
        '
        'CB_All_180
        '
        Me.CB_All_180.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_All_180.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_All_180.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_All_180.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_All_180.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CB_All_180.Location = New System.Drawing.Point(0, 72)
        Me.CB_All_180.MyCheckPW = True
        Me.CB_All_180.MyText = "Allpass 180"
        Me.CB_All_180.Name = "CB_All_180"
        Me.CB_All_180.Size = New System.Drawing.Size(76, 25)
        Me.CB_All_180.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_All_180.TabIndex = 6
        Me.CB_All_180.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_All_180.UseVisualStyleBackColor = True
        '
        'CB_All_360
        '
        Me.CB_All_360.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_All_360.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_All_360.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_All_360.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_All_360.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CB_All_360.Location = New System.Drawing.Point(75, 72)
        Me.CB_All_360.MyCheckPW = True
        Me.CB_All_360.MyText = "Allpass 360"
        Me.CB_All_360.Name = "CB_All_360"
        Me.CB_All_360.Size = New System.Drawing.Size(76, 25)
        Me.CB_All_360.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_All_360.TabIndex = 7
        Me.CB_All_360.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_All_360.UseVisualStyleBackColor = True
        '
        'CB_VariQ_Hi
        '
        Me.CB_VariQ_Hi.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_VariQ_Hi.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_VariQ_Hi.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_VariQ_Hi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_VariQ_Hi.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CB_VariQ_Hi.Location = New System.Drawing.Point(75, 96)
        Me.CB_VariQ_Hi.MyCheckPW = True
        Me.CB_VariQ_Hi.MyText = "VariQ Hi"
        Me.CB_VariQ_Hi.Name = "CB_VariQ_Hi"
        Me.CB_VariQ_Hi.Size = New System.Drawing.Size(76, 25)
        Me.CB_VariQ_Hi.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_VariQ_Hi.TabIndex = 8
        Me.CB_VariQ_Hi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_VariQ_Hi.UseVisualStyleBackColor = True
        '
        'CB_VariQ_Lo
        '
        Me.CB_VariQ_Lo.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_VariQ_Lo.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_VariQ_Lo.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_VariQ_Lo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_VariQ_Lo.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.CB_VariQ_Lo.Location = New System.Drawing.Point(0, 96)
        Me.CB_VariQ_Lo.MyCheckPW = True
        Me.CB_VariQ_Lo.MyText = "VariQ Lo"
        Me.CB_VariQ_Lo.Name = "CB_VariQ_Lo"
        Me.CB_VariQ_Lo.Size = New System.Drawing.Size(76, 25)
        Me.CB_VariQ_Lo.Style = LANREVIO.MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_VariQ_Lo.TabIndex = 9
        Me.CB_VariQ_Lo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_VariQ_Lo.UseVisualStyleBackColor = True
        '
        'PU_EQ_SelectType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(167, 137)
        Me.Controls.Add(Me.GB_Type)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PU_EQ_SelectType"
        Me.Text = "Volume"
        Me.TopMost = True
        Me.GB_Type.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GB_Type As MyGroupBox
    Friend WithEvents CB_B As MyRadioButton
    Friend WithEvents CB_N As MyRadioButton
    Friend WithEvents CB_SL6 As MyRadioButton
    Friend WithEvents CB_SH12 As MyRadioButton
    Friend WithEvents CB_SL12 As MyRadioButton
    Friend WithEvents CB_SH6 As MyRadioButton
    Friend WithEvents CB_All_180 As MyRadioButton
    Friend WithEvents CB_All_360 As MyRadioButton
    Friend WithEvents CB_VariQ_Hi As MyRadioButton
    Friend WithEvents CB_VariQ_Lo As MyRadioButton

End Class
