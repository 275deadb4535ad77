<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class myDialog_CopyPreset
    Inherits LANREVIO.MyDialog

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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.L_From_Preset = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PresetNrTo = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TB_NewPresetName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancle = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.Location = New System.Drawing.Point(5, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 15)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "From Preset"
        '
        'L_From_Preset
        '
        Me.L_From_Preset.AutoSize = True
        Me.L_From_Preset.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_From_Preset.Location = New System.Drawing.Point(122, 39)
        Me.L_From_Preset.Name = "L_From_Preset"
        Me.L_From_Preset.Size = New System.Drawing.Size(22, 15)
        Me.L_From_Preset.TabIndex = 27
        Me.L_From_Preset.Text = "xxx"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.Location = New System.Drawing.Point(5, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 15)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "To Preset"
        '
        'PresetNrTo
        '
        Me.PresetNrTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PresetNrTo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PresetNrTo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.PresetNrTo.FormattingEnabled = True
        Me.PresetNrTo.Location = New System.Drawing.Point(125, 67)
        Me.PresetNrTo.Name = "PresetNrTo"
        Me.PresetNrTo.Size = New System.Drawing.Size(144, 23)
        Me.PresetNrTo.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label3.Location = New System.Drawing.Point(5, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(94, 15)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Enter new Name"
        '
        'TB_NewPresetName
        '
        Me.TB_NewPresetName.BackColor = System.Drawing.Color.Gainsboro
        Me.TB_NewPresetName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_NewPresetName.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.TB_NewPresetName.Location = New System.Drawing.Point(125, 101)
        Me.TB_NewPresetName.Name = "TB_NewPresetName"
        Me.TB_NewPresetName.Size = New System.Drawing.Size(144, 16)
        Me.TB_NewPresetName.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.Location = New System.Drawing.Point(5, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 15)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "max 11 characters"
        '
        'OK
        '
        Me.OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.OK.Location = New System.Drawing.Point(82, 146)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(100, 37)
        Me.OK.TabIndex = 3
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Cancle
        '
        Me.Cancle.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancle.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Cancle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Cancle.Location = New System.Drawing.Point(188, 146)
        Me.Cancle.Name = "Cancle"
        Me.Cancle.Size = New System.Drawing.Size(100, 37)
        Me.Cancle.TabIndex = 4
        Me.Cancle.Text = "Cancel"
        Me.Cancle.UseVisualStyleBackColor = True
        '
        'myDialog_CopyPreset
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancle
        Me.ClientSize = New System.Drawing.Size(303, 197)
        Me.Controls.Add(Me.Cancle)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TB_NewPresetName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PresetNrTo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.L_From_Preset)
        Me.Controls.Add(Me.Label1)
        Me.Name = "myDialog_CopyPreset"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents L_From_Preset As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PresetNrTo As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TB_NewPresetName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancle As System.Windows.Forms.Button
End Class
