<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PU_Filter_HPF
    Inherits MyForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing the component container
        ' throws.
        Try
            ' ToolTip1 is the only component created on this container, so this releases it.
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
        Me.TB_Fc = New System.Windows.Forms.TextBox()
        Me.L_Fc = New System.Windows.Forms.Label()
        Me.L_Header2 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CB_6dB = New MyRadioButton()
        Me.CB_12dB = New MyRadioButton()
        Me.CB_18dB = New MyRadioButton()
        Me.CB_24dB = New MyRadioButton()
        Me.CB_BW = New MyRadioButton()
        Me.CB_LW = New MyRadioButton()
        Me.CB_BS = New MyRadioButton()
        Me.MyGroupBox22 = New MyGroupBox()
        Me.CB_30dB = New MyRadioButton()
        Me.CB_36dB = New MyRadioButton()
        Me.CB_42dB = New MyRadioButton()
        Me.CB_48dB = New MyRadioButton()
        Me.MyGroupBox21 = New MyGroupBox()
        Me.L_Header = New System.Windows.Forms.Label()
        Me.B_Pin = New System.Windows.Forms.PictureBox()
        Me.MyGroupBox22.SuspendLayout()
        Me.MyGroupBox21.SuspendLayout()
        CType(Me.B_Pin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TB_Fc
        '
        Me.TB_Fc.BackColor = System.Drawing.Color.LightGray
        Me.TB_Fc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Fc.Location = New System.Drawing.Point(47, 127)
        Me.TB_Fc.Name = "TB_Fc"
        Me.TB_Fc.Size = New System.Drawing.Size(43, 16)
        Me.TB_Fc.TabIndex = 6
        Me.TB_Fc.Text = "20.000"
        Me.TB_Fc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.TB_Fc, "Corner Frequency")
        '
        'L_Fc
        '
        Me.L_Fc.AutoSize = True
        Me.L_Fc.Location = New System.Drawing.Point(3, 127)
        Me.L_Fc.Name = "L_Fc"
        Me.L_Fc.Size = New System.Drawing.Size(44, 15)
        Me.L_Fc.TabIndex = 7
        Me.L_Fc.Text = "Fc [Hz]"
        '
        'L_Header2
        '
        Me.L_Header2.AutoSize = True
        Me.L_Header2.Font = New System.Drawing.Font("Segoe UI", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Pixel)
        Me.L_Header2.ForeColor = System.Drawing.Color.DimGray
        Me.L_Header2.Location = New System.Drawing.Point(8, 27)
        Me.L_Header2.Name = "L_Header2"
        Me.L_Header2.Size = New System.Drawing.Size(27, 15)
        Me.L_Header2.TabIndex = 7
        Me.L_Header2.Text = "LPF"
        '
        'CB_6dB
        '
        Me.CB_6dB.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_6dB.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_6dB.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_6dB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_6dB.Location = New System.Drawing.Point(0, 0)
        Me.CB_6dB.MyCheckPW = False
        Me.CB_6dB.MyText = "6dB"
        Me.CB_6dB.Name = "CB_6dB"
        Me.CB_6dB.Size = New System.Drawing.Size(43, 25)
        Me.CB_6dB.Style = MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_6dB.TabIndex = 5
        Me.CB_6dB.TabStop = True
        Me.CB_6dB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_6dB, "Slope Steepness")
        Me.CB_6dB.UseVisualStyleBackColor = True
        '
        'CB_12dB
        '
        Me.CB_12dB.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_12dB.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_12dB.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_12dB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_12dB.Location = New System.Drawing.Point(0, 24)
        Me.CB_12dB.MyCheckPW = False
        Me.CB_12dB.MyText = "12dB"
        Me.CB_12dB.Name = "CB_12dB"
        Me.CB_12dB.Size = New System.Drawing.Size(43, 25)
        Me.CB_12dB.Style = MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_12dB.TabIndex = 5
        Me.CB_12dB.TabStop = True
        Me.CB_12dB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_12dB, "Slope Steepness")
        Me.CB_12dB.UseVisualStyleBackColor = True
        '
        'CB_18dB
        '
        Me.CB_18dB.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_18dB.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_18dB.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_18dB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_18dB.Location = New System.Drawing.Point(0, 48)
        Me.CB_18dB.MyCheckPW = False
        Me.CB_18dB.MyText = "18dB"
        Me.CB_18dB.Name = "CB_18dB"
        Me.CB_18dB.Size = New System.Drawing.Size(43, 25)
        Me.CB_18dB.Style = MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_18dB.TabIndex = 5
        Me.CB_18dB.TabStop = True
        Me.CB_18dB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_18dB, "Slope Steepness")
        Me.CB_18dB.UseVisualStyleBackColor = True
        '
        'CB_24dB
        '
        Me.CB_24dB.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_24dB.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_24dB.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_24dB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_24dB.Location = New System.Drawing.Point(0, 72)
        Me.CB_24dB.MyCheckPW = False
        Me.CB_24dB.MyText = "24dB"
        Me.CB_24dB.Name = "CB_24dB"
        Me.CB_24dB.Size = New System.Drawing.Size(43, 25)
        Me.CB_24dB.Style = MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_24dB.TabIndex = 5
        Me.CB_24dB.TabStop = True
        Me.CB_24dB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_24dB, "Slope Steepness")
        Me.CB_24dB.UseVisualStyleBackColor = True
        '
        'CB_BW
        '
        Me.CB_BW.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_BW.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_BW.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_BW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_BW.Location = New System.Drawing.Point(0, 0)
        Me.CB_BW.MyCheckPW = False
        Me.CB_BW.MyText = "BW"
        Me.CB_BW.Name = "CB_BW"
        Me.CB_BW.Size = New System.Drawing.Size(35, 25)
        Me.CB_BW.Style = MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_BW.TabIndex = 5
        Me.CB_BW.TabStop = True
        Me.CB_BW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_BW, "Butterworth")
        Me.CB_BW.UseVisualStyleBackColor = True
        '
        'CB_LW
        '
        Me.CB_LW.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_LW.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_LW.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_LW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_LW.Location = New System.Drawing.Point(0, 24)
        Me.CB_LW.MyCheckPW = False
        Me.CB_LW.MyText = "LW"
        Me.CB_LW.Name = "CB_LW"
        Me.CB_LW.Size = New System.Drawing.Size(35, 25)
        Me.CB_LW.Style = MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_LW.TabIndex = 5
        Me.CB_LW.TabStop = True
        Me.CB_LW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_LW, "Linkwitz")
        Me.CB_LW.UseVisualStyleBackColor = True
        '
        'CB_BS
        '
        Me.CB_BS.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_BS.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_BS.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_BS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_BS.Location = New System.Drawing.Point(0, 48)
        Me.CB_BS.MyCheckPW = False
        Me.CB_BS.MyText = "BS"
        Me.CB_BS.Name = "CB_BS"
        Me.CB_BS.Size = New System.Drawing.Size(35, 25)
        Me.CB_BS.Style = MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_BS.TabIndex = 5
        Me.CB_BS.TabStop = True
        Me.CB_BS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.CB_BS, "Bessel")
        Me.CB_BS.UseVisualStyleBackColor = True
        '
        'MyGroupBox22
        '
        Me.MyGroupBox22.Controls.Add(Me.CB_30dB)
        Me.MyGroupBox22.Controls.Add(Me.CB_6dB)
        Me.MyGroupBox22.Controls.Add(Me.CB_36dB)
        Me.MyGroupBox22.Controls.Add(Me.CB_12dB)
        Me.MyGroupBox22.Controls.Add(Me.CB_18dB)
        Me.MyGroupBox22.Controls.Add(Me.CB_24dB)
        Me.MyGroupBox22.Controls.Add(Me.CB_42dB)
        Me.MyGroupBox22.Controls.Add(Me.CB_48dB)
        Me.MyGroupBox22.Location = New System.Drawing.Point(47, 24)
        Me.MyGroupBox22.Name = "MyGroupBox22"
        Me.MyGroupBox22.Size = New System.Drawing.Size(87, 97)
        Me.MyGroupBox22.TabIndex = 9
        Me.MyGroupBox22.TabStop = False
        Me.MyGroupBox22.Text = "MyGroupBox22"
        '
        'CB_30dB
        '
        Me.CB_30dB.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_30dB.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_30dB.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_30dB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_30dB.Location = New System.Drawing.Point(42, 0)
        Me.CB_30dB.MyCheckPW = False
        Me.CB_30dB.MyText = "30dB"
        Me.CB_30dB.Name = "CB_30dB"
        Me.CB_30dB.Size = New System.Drawing.Size(43, 25)
        Me.CB_30dB.Style = MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_30dB.TabIndex = 5
        Me.CB_30dB.TabStop = True
        Me.CB_30dB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_30dB.UseVisualStyleBackColor = True
        Me.CB_30dB.Visible = False
        '
        'CB_36dB
        '
        Me.CB_36dB.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_36dB.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_36dB.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_36dB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_36dB.Location = New System.Drawing.Point(42, 24)
        Me.CB_36dB.MyCheckPW = False
        Me.CB_36dB.MyText = "36dB"
        Me.CB_36dB.Name = "CB_36dB"
        Me.CB_36dB.Size = New System.Drawing.Size(43, 25)
        Me.CB_36dB.Style = MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_36dB.TabIndex = 5
        Me.CB_36dB.TabStop = True
        Me.CB_36dB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_36dB.UseVisualStyleBackColor = True
        Me.CB_36dB.Visible = False
        '
        'CB_42dB
        '
        Me.CB_42dB.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_42dB.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_42dB.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_42dB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_42dB.Location = New System.Drawing.Point(42, 48)
        Me.CB_42dB.MyCheckPW = False
        Me.CB_42dB.MyText = "42dB"
        Me.CB_42dB.Name = "CB_42dB"
        Me.CB_42dB.Size = New System.Drawing.Size(43, 25)
        Me.CB_42dB.Style = MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_42dB.TabIndex = 5
        Me.CB_42dB.TabStop = True
        Me.CB_42dB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_42dB.UseVisualStyleBackColor = True
        Me.CB_42dB.Visible = False
        '
        'CB_48dB
        '
        Me.CB_48dB.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_48dB.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_48dB.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_48dB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_48dB.Location = New System.Drawing.Point(42, 72)
        Me.CB_48dB.MyCheckPW = False
        Me.CB_48dB.MyText = "48dB"
        Me.CB_48dB.Name = "CB_48dB"
        Me.CB_48dB.Size = New System.Drawing.Size(43, 25)
        Me.CB_48dB.Style = MyRadioButton.eMyCheckBoxStyle.Standard
        Me.CB_48dB.TabIndex = 5
        Me.CB_48dB.TabStop = True
        Me.CB_48dB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_48dB.UseVisualStyleBackColor = True
        Me.CB_48dB.Visible = False
        '
        'MyGroupBox21
        '
        Me.MyGroupBox21.Controls.Add(Me.CB_BS)
        Me.MyGroupBox21.Controls.Add(Me.CB_BW)
        Me.MyGroupBox21.Controls.Add(Me.CB_LW)
        Me.MyGroupBox21.Location = New System.Drawing.Point(6, 48)
        Me.MyGroupBox21.Name = "MyGroupBox21"
        Me.MyGroupBox21.Size = New System.Drawing.Size(35, 73)
        Me.MyGroupBox21.TabIndex = 8
        Me.MyGroupBox21.TabStop = False
        Me.MyGroupBox21.Text = "MyGroupBox21"
        '
        'L_Header
        '
        Me.L_Header.BackColor = System.Drawing.Color.Gray
        Me.L_Header.ForeColor = System.Drawing.Color.White
        Me.L_Header.Location = New System.Drawing.Point(3, 4)
        Me.L_Header.Name = "L_Header"
        Me.L_Header.Size = New System.Drawing.Size(114, 17)
        Me.L_Header.TabIndex = 20
        Me.L_Header.Text = "Channel A - Filter"
        '
        'B_Pin
        '
        Me.B_Pin.Image = Global.LANREVIO.My.Resources.Resources.PinnedUn2
        Me.B_Pin.Location = New System.Drawing.Point(117, 4)
        Me.B_Pin.Name = "B_Pin"
        Me.B_Pin.Size = New System.Drawing.Size(17, 17)
        Me.B_Pin.TabIndex = 21
        Me.B_Pin.TabStop = False
        '
        'PU_Filter_HPF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(137, 150)
        Me.Controls.Add(Me.B_Pin)
        Me.Controls.Add(Me.L_Header)
        Me.Controls.Add(Me.MyGroupBox22)
        Me.Controls.Add(Me.MyGroupBox21)
        Me.Controls.Add(Me.L_Header2)
        Me.Controls.Add(Me.L_Fc)
        Me.Controls.Add(Me.TB_Fc)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PU_Filter_HPF"
        Me.Text = "Volume"
        Me.TopMost = True
        Me.MyGroupBox22.ResumeLayout(False)
        Me.MyGroupBox21.ResumeLayout(False)
        CType(Me.B_Pin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CB_BW As LANREVIO.MyRadioButton
    Friend WithEvents CB_LW As LANREVIO.MyRadioButton
    Friend WithEvents CB_6dB As LANREVIO.MyRadioButton
    Friend WithEvents CB_12dB As LANREVIO.MyRadioButton
    Friend WithEvents CB_18dB As LANREVIO.MyRadioButton
    Friend WithEvents CB_24dB As LANREVIO.MyRadioButton
    Friend WithEvents TB_Fc As System.Windows.Forms.TextBox
    Friend WithEvents L_Fc As System.Windows.Forms.Label
    Friend WithEvents L_Header2 As System.Windows.Forms.Label
    Friend WithEvents MyGroupBox21 As LANREVIO.MyGroupBox
    Friend WithEvents MyGroupBox22 As LANREVIO.MyGroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' These four slope buttons start hidden; Open shows them only when Main.Slope48 is set, and
    ''' then widens the form to fit this second column.
    ''' </summary>
    Friend WithEvents CB_30dB As LANREVIO.MyRadioButton
    Friend WithEvents CB_36dB As LANREVIO.MyRadioButton
    Friend WithEvents CB_42dB As LANREVIO.MyRadioButton
    Friend WithEvents CB_48dB As LANREVIO.MyRadioButton
    Friend WithEvents CB_BS As LANREVIO.MyRadioButton
    Friend WithEvents L_Header As System.Windows.Forms.Label
    Friend WithEvents B_Pin As System.Windows.Forms.PictureBox

End Class
