<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class myDialog_Info
    Inherits LANREVIO.MyDialog

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OK = New System.Windows.Forms.Button()
        Me.TB_Info = New System.Windows.Forms.Label()
        Me.Cancle = New System.Windows.Forms.Button()
        Me.No = New System.Windows.Forms.Button()
        Me.Yes = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OK
        '
        Me.OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OK.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.OK.Location = New System.Drawing.Point(11, 217)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(126, 37)
        Me.OK.TabIndex = 2
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'TB_Info
        '
        Me.TB_Info.AutoSize = True
        Me.TB_Info.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.TB_Info.Location = New System.Drawing.Point(11, 37)
        Me.TB_Info.Name = "TB_Info"
        Me.TB_Info.Size = New System.Drawing.Size(41, 15)
        Me.TB_Info.TabIndex = 30
        Me.TB_Info.Text = "Label1"
        '
        'Cancle
        '
        Me.Cancle.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancle.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Cancle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Cancle.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Cancle.Location = New System.Drawing.Point(184, 217)
        Me.Cancle.Name = "Cancle"
        Me.Cancle.Size = New System.Drawing.Size(126, 37)
        Me.Cancle.TabIndex = 31
        Me.Cancle.Text = "Cancel"
        Me.Cancle.UseVisualStyleBackColor = True
        '
        'No
        '
        Me.No.DialogResult = System.Windows.Forms.DialogResult.No
        Me.No.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.No.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.No.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.No.Location = New System.Drawing.Point(184, 174)
        Me.No.Name = "No"
        Me.No.Size = New System.Drawing.Size(126, 37)
        Me.No.TabIndex = 2
        Me.No.Text = "No"
        Me.No.UseVisualStyleBackColor = True
        '
        'Yes
        '
        Me.Yes.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Yes.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Yes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Yes.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Yes.Location = New System.Drawing.Point(11, 174)
        Me.Yes.Name = "Yes"
        Me.Yes.Size = New System.Drawing.Size(126, 37)
        Me.Yes.TabIndex = 2
        Me.Yes.Text = "Yes"
        Me.Yes.UseVisualStyleBackColor = True
        '
        'myDialog_Info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(322, 265)
        Me.Controls.Add(Me.Cancle)
        Me.Controls.Add(Me.TB_Info)
        Me.Controls.Add(Me.Yes)
        Me.Controls.Add(Me.No)
        Me.Controls.Add(Me.OK)
        Me.Location = New System.Drawing.Point(100, 100)
        Me.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.Name = "Dialog_Info"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Controls.SetChildIndex(Me.OK, 0)
        Me.Controls.SetChildIndex(Me.No, 0)
        Me.Controls.SetChildIndex(Me.Yes, 0)
        Me.Controls.SetChildIndex(Me.TB_Info, 0)
        Me.Controls.SetChildIndex(Me.Cancle, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OK As Button
    Friend WithEvents TB_Info As Label
    Friend WithEvents Cancle As Button
    Friend WithEvents No As Button
    Friend WithEvents Yes As Button
End Class
