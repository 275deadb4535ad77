<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class myDialog_StoreRenamePreset
    Inherits MyDialog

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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NewPresetName = New System.Windows.Forms.TextBox()
        Me.PresetList = New System.Windows.Forms.ComboBox()
        Me.Cancle = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TB_Description = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label1.Location = New System.Drawing.Point(5, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 15)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Preset"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label2.Location = New System.Drawing.Point(5, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 15)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Enter new Name"
        '
        'NewPresetName
        '
        Me.NewPresetName.BackColor = System.Drawing.Color.Gainsboro
        Me.NewPresetName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NewPresetName.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.NewPresetName.Location = New System.Drawing.Point(104, 69)
        Me.NewPresetName.Name = "NewPresetName"
        Me.NewPresetName.Size = New System.Drawing.Size(129, 16)
        Me.NewPresetName.TabIndex = 2
        '
        'PresetList
        '
        Me.PresetList.DisplayMember = "1"
        Me.PresetList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PresetList.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.PresetList.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.PresetList.FormattingEnabled = True
        Me.PresetList.Location = New System.Drawing.Point(86, 36)
        Me.PresetList.Name = "PresetList"
        Me.PresetList.Size = New System.Drawing.Size(147, 23)
        Me.PresetList.TabIndex = 1
        '
        'Cancle
        '
        Me.Cancle.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancle.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Cancle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Cancle.Location = New System.Drawing.Point(149, 291)
        Me.Cancle.Name = "Cancle"
        Me.Cancle.Size = New System.Drawing.Size(100, 37)
        Me.Cancle.TabIndex = 4
        Me.Cancle.Text = "Cancel"
        Me.Cancle.UseVisualStyleBackColor = True
        '
        'OK
        '
        Me.OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.OK.Location = New System.Drawing.Point(43, 291)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(100, 37)
        Me.OK.TabIndex = 3
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label3.Location = New System.Drawing.Point(6, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 15)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "max 11 characters"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.Location = New System.Drawing.Point(5, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 15)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "max 11 characters"
        '
        'TB_Description
        '
        Me.TB_Description.Location = New System.Drawing.Point(9, 133)
        Me.TB_Description.Multiline = True
        Me.TB_Description.Name = "TB_Description"
        Me.TB_Description.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TB_Description.Size = New System.Drawing.Size(240, 124)
        Me.TB_Description.TabIndex = 30
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label5.Location = New System.Drawing.Point(5, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 15)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Description"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label6.Location = New System.Drawing.Point(6, 260)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(242, 15)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "The Description will be not stored on the xxx!"
        '
        'myDialog_StoreRenamePreset
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(261, 340)
        Me.Controls.Add(Me.TB_Description)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Cancle)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.PresetList)
        Me.Controls.Add(Me.NewPresetName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "myDialog_StoreRenamePreset"
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.NewPresetName, 0)
        Me.Controls.SetChildIndex(Me.PresetList, 0)
        Me.Controls.SetChildIndex(Me.OK, 0)
        Me.Controls.SetChildIndex(Me.Cancle, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.Controls.SetChildIndex(Me.Label4, 0)
        Me.Controls.SetChildIndex(Me.Label5, 0)
        Me.Controls.SetChildIndex(Me.Label6, 0)
        Me.Controls.SetChildIndex(Me.TB_Description, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NewPresetName As System.Windows.Forms.TextBox
    Friend WithEvents PresetList As System.Windows.Forms.ComboBox
    Friend WithEvents Cancle As System.Windows.Forms.Button
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TB_Description As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
