<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MyDialog_PasswordCheck
    Inherits LANREVIO.MyDialog

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.L_PW2 = New System.Windows.Forms.Label()
        Me.Password1 = New System.Windows.Forms.TextBox()
        Me.Cancle = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.L_PW1 = New System.Windows.Forms.Label()
        Me.ShowPassword = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'L_PW2
        '
        Me.L_PW2.AutoSize = True
        Me.L_PW2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_PW2.Location = New System.Drawing.Point(5, 83)
        Me.L_PW2.Name = "L_PW2"
        Me.L_PW2.Size = New System.Drawing.Size(60, 15)
        Me.L_PW2.TabIndex = 26
        Me.L_PW2.Text = "Password:"
        '
        'Password1
        '
        Me.Password1.BackColor = System.Drawing.Color.Gainsboro
        Me.Password1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Password1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Password1.Location = New System.Drawing.Point(116, 82)
        Me.Password1.Name = "Password1"
        Me.Password1.Size = New System.Drawing.Size(42, 16)
        Me.Password1.TabIndex = 2
        Me.Password1.Text = "0000"
        Me.Password1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Cancle
        '
        Me.Cancle.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancle.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Cancle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Cancle.Location = New System.Drawing.Point(149, 117)
        Me.Cancle.Name = "Cancle"
        Me.Cancle.Size = New System.Drawing.Size(100, 37)
        Me.Cancle.TabIndex = 4
        Me.Cancle.Text = "Cancel"
        Me.Cancle.UseVisualStyleBackColor = True
        '
        'OK
        '
        Me.OK.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.OK.Location = New System.Drawing.Point(43, 117)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(100, 37)
        Me.OK.TabIndex = 3
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'L_PW1
        '
        Me.L_PW1.AutoSize = True
        Me.L_PW1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_PW1.Location = New System.Drawing.Point(5, 56)
        Me.L_PW1.Name = "L_PW1"
        Me.L_PW1.Size = New System.Drawing.Size(175, 15)
        Me.L_PW1.TabIndex = 26
        Me.L_PW1.Text = "Please enter 4 digits from 0 to 9:"
        '
        'ShowPassword
        '
        Me.ShowPassword.AutoSize = True
        Me.ShowPassword.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.ShowPassword.Location = New System.Drawing.Point(178, 82)
        Me.ShowPassword.Name = "ShowPassword"
        Me.ShowPassword.Size = New System.Drawing.Size(49, 19)
        Me.ShowPassword.TabIndex = 29
        Me.ShowPassword.Text = "hide"
        Me.ShowPassword.UseVisualStyleBackColor = True
        '
        'MyDialog_PasswordCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(261, 166)
        Me.Controls.Add(Me.ShowPassword)
        Me.Controls.Add(Me.Cancle)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Password1)
        Me.Controls.Add(Me.L_PW1)
        Me.Controls.Add(Me.L_PW2)
        Me.Name = "MyDialog_PasswordCheck"
        Me.Controls.SetChildIndex(Me.L_PW2, 0)
        Me.Controls.SetChildIndex(Me.L_PW1, 0)
        Me.Controls.SetChildIndex(Me.Password1, 0)
        Me.Controls.SetChildIndex(Me.OK, 0)
        Me.Controls.SetChildIndex(Me.Cancle, 0)
        Me.Controls.SetChildIndex(Me.ShowPassword, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents L_PW2 As System.Windows.Forms.Label
    Friend WithEvents Password1 As System.Windows.Forms.TextBox
    Friend WithEvents Cancle As System.Windows.Forms.Button
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents L_PW1 As System.Windows.Forms.Label
    Friend WithEvents ShowPassword As System.Windows.Forms.CheckBox
End Class
