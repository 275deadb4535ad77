<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class myDialog_SelectRENBELIX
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
        Me.PresetNr = New System.Windows.Forms.ComboBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.Cancle = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'L_Title
        '
        Me.L_Title.Text = "New Project"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.Location = New System.Drawing.Point(5, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(129, 15)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Select RENBELIX Model"
        '
        'PresetNr
        '
        Me.PresetNr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PresetNr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PresetNr.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.PresetNr.FormattingEnabled = True
        Me.PresetNr.Location = New System.Drawing.Point(8, 64)
        Me.PresetNr.Name = "PresetNr"
        Me.PresetNr.Size = New System.Drawing.Size(384, 23)
        Me.PresetNr.TabIndex = 1
        '
        'OK
        '
        Me.OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.OK.Location = New System.Drawing.Point(186, 102)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(100, 37)
        Me.OK.TabIndex = 2
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Cancle
        '
        Me.Cancle.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancle.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Cancle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Cancle.Location = New System.Drawing.Point(292, 102)
        Me.Cancle.Name = "Cancle"
        Me.Cancle.Size = New System.Drawing.Size(100, 37)
        Me.Cancle.TabIndex = 3
        Me.Cancle.Text = "Cancel"
        Me.Cancle.UseVisualStyleBackColor = True
        '
        'myDialog_SelectRENBELIX
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancle
        Me.ClientSize = New System.Drawing.Size(400, 152)
        Me.Controls.Add(Me.Cancle)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.PresetNr)
        Me.Controls.Add(Me.Label1)
        Me.Name = "myDialog_SelectRENBELIX"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PresetNr As System.Windows.Forms.ComboBox
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Cancle As System.Windows.Forms.Button
End Class
