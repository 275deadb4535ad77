<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PU_Routing
    Inherits MyForm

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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CB_1 = New LANREVIO.MyCheckBox()
        Me.CB_2 = New LANREVIO.MyCheckBox()
        Me.CB_3 = New LANREVIO.MyCheckBox()
        Me.CB_4 = New LANREVIO.MyCheckBox()
        Me.GB_Type = New LANREVIO.MyGroupBox()
        Me.GB_Type.SuspendLayout()
        Me.SuspendLayout()
        '
        'CB_1
        '
        Me.CB_1.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_1.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_1.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_1.Location = New System.Drawing.Point(0, 0)
        Me.CB_1.MyCheckPW = False
        Me.CB_1.MyEnabled = True
        Me.CB_1.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_1.MyText = "1"
        Me.CB_1.Name = "CB_1"
        Me.CB_1.Size = New System.Drawing.Size(44, 25)
        Me.CB_1.TabIndex = 1
        Me.CB_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_1, "Input 1")
        Me.CB_1.UseVisualStyleBackColor = True
        '
        'CB_2
        '
        Me.CB_2.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_2.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_2.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_2.Location = New System.Drawing.Point(0, 24)
        Me.CB_2.MyCheckPW = False
        Me.CB_2.MyEnabled = True
        Me.CB_2.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_2.MyText = "2"
        Me.CB_2.Name = "CB_2"
        Me.CB_2.Size = New System.Drawing.Size(44, 25)
        Me.CB_2.TabIndex = 2
        Me.CB_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_2, "Input 2")
        Me.CB_2.UseVisualStyleBackColor = True
        '
        'CB_3
        '
        Me.CB_3.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_3.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_3.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_3.Location = New System.Drawing.Point(0, 48)
        Me.CB_3.MyCheckPW = False
        Me.CB_3.MyEnabled = True
        Me.CB_3.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_3.MyText = "3"
        Me.CB_3.Name = "CB_3"
        Me.CB_3.Size = New System.Drawing.Size(44, 25)
        Me.CB_3.TabIndex = 3
        Me.CB_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_3, "Input 3")
        Me.CB_3.UseVisualStyleBackColor = True
        '
        'CB_4
        '
        Me.CB_4.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_4.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_4.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_4.Location = New System.Drawing.Point(0, 72)
        Me.CB_4.MyCheckPW = False
        Me.CB_4.MyEnabled = True
        Me.CB_4.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_4.MyText = "4"
        Me.CB_4.Name = "CB_4"
        Me.CB_4.Size = New System.Drawing.Size(44, 25)
        Me.CB_4.TabIndex = 4
        Me.CB_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_4, "Input 4")
        Me.CB_4.UseVisualStyleBackColor = True
        '
        'GB_Type
        '
        Me.GB_Type.Controls.Add(Me.CB_1)
        Me.GB_Type.Controls.Add(Me.CB_3)
        Me.GB_Type.Controls.Add(Me.CB_4)
        Me.GB_Type.Controls.Add(Me.CB_2)
        Me.GB_Type.Location = New System.Drawing.Point(7, 7)
        Me.GB_Type.Name = "GB_Type"
        Me.GB_Type.Size = New System.Drawing.Size(45, 97)
        Me.GB_Type.TabIndex = 10
        Me.GB_Type.TabStop = False
        Me.GB_Type.Text = "GB_Type"
        '
        'PU_Routing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(58, 111)
        Me.Controls.Add(Me.GB_Type)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PU_Routing"
        Me.Text = "Volume"
        Me.TopMost = True
        Me.GB_Type.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GB_Type As MyGroupBox
    Friend WithEvents CB_1 As MyCheckBox
    Friend WithEvents CB_3 As MyCheckBox
    Friend WithEvents CB_4 As MyCheckBox
    Friend WithEvents CB_2 As MyCheckBox
End Class
