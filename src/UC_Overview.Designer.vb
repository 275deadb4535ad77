Partial Class UC_Overview
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.L_ChEQ = New System.Windows.Forms.Label()
        Me.L_ChLimiter = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.L_ChDelay = New System.Windows.Forms.Label()
        Me.L_InDelay = New System.Windows.Forms.Label()
        Me.L_InEQ = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.L_Ch_Link = New System.Windows.Forms.Label()
        Me.L_In_Link = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearAllSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.B_LinkCD = New LANREVIO.MyCheckBox()
        Me.B_LinkAD = New LANREVIO.MyCheckBox()
        Me.B_LinkAB = New LANREVIO.MyCheckBox()
        Me.ContextMenu_EQ = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Context_EQ_Clear = New System.Windows.Forms.ToolStripMenuItem()
        Me.Context_EQ_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.L_Mono = New System.Windows.Forms.Label()
        Me.L_Fill = New System.Windows.Forms.Label()
        Me.L_XOVER_Warning = New System.Windows.Forms.Label()
        Me.B_LinkFx = New LANREVIO.MyCheckBox()
        Me.MB_Ch4_Routing = New LANREVIO.MyButton()
        Me.MB_Ch3_Routing = New LANREVIO.MyButton()
        Me.MB_Ch2_Routing = New LANREVIO.MyButton()
        Me.MB_Ch1_Routing = New LANREVIO.MyButton()
        Me.B_Link12 = New LANREVIO.MyCheckBox()
        Me.B_Link14 = New LANREVIO.MyCheckBox()
        Me.B_Link34 = New LANREVIO.MyCheckBox()
        Me.B_In4_EQ = New LANREVIO.MyButton()
        Me.B_In3_EQ = New LANREVIO.MyButton()
        Me.B_In2_EQ = New LANREVIO.MyButton()
        Me.B_In1_EQ = New LANREVIO.MyButton()
        Me.B_Ch4_EQ = New LANREVIO.MyButton()
        Me.B_Ch3_EQ = New LANREVIO.MyButton()
        Me.B_Ch2_EQ = New LANREVIO.MyButton()
        Me.B_Ch1_EQ = New LANREVIO.MyButton()
        Me.CB_Ch1_HPFOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch2_HPFOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch3_HPFOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch4_HPFOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch1_LPFOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch2_LPFOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch3_LPFOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch4_LPFOnOff = New LANREVIO.MyCheckBox()
        Me.B_Ch4_LPF = New LANREVIO.MyButton()
        Me.CB_Ch4_EQOnOff = New LANREVIO.MyCheckBox()
        Me.B_Ch4 = New LANREVIO.MyCheckBox()
        Me.B_Ch4_HPF = New LANREVIO.MyButton()
        Me.CB_Ch4_LimiterOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch4_DelayOnOff = New LANREVIO.MyCheckBox()
        Me.B_Ch4_Delay = New LANREVIO.MyButton()
        Me.B_Ch4_Limiter = New LANREVIO.MyButton()
        Me.B_Ch3_LPF = New LANREVIO.MyButton()
        Me.CB_Ch3_EQOnOff = New LANREVIO.MyCheckBox()
        Me.B_Ch3 = New LANREVIO.MyCheckBox()
        Me.CB_Ch3_LimiterOnOff = New LANREVIO.MyCheckBox()
        Me.B_Ch3_Delay = New LANREVIO.MyButton()
        Me.B_Ch3_Limiter = New LANREVIO.MyButton()
        Me.CB_Ch3_DelayOnOff = New LANREVIO.MyCheckBox()
        Me.B_Ch3_HPF = New LANREVIO.MyButton()
        Me.B_Ch2_LPF = New LANREVIO.MyButton()
        Me.CB_Ch2_EQOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch2_LimiterOnOff = New LANREVIO.MyCheckBox()
        Me.B_Ch2_Limiter = New LANREVIO.MyButton()
        Me.CB_Ch2_DelayOnOff = New LANREVIO.MyCheckBox()
        Me.B_Ch2_HPF = New LANREVIO.MyButton()
        Me.B_Ch2_Delay = New LANREVIO.MyButton()
        Me.B_Ch2 = New LANREVIO.MyCheckBox()
        Me.CB_In4_DelayOnOff = New LANREVIO.MyCheckBox()
        Me.CB_In3_DelayOnOff = New LANREVIO.MyCheckBox()
        Me.CB_In2_DelayOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Mono34 = New LANREVIO.MyCheckBox()
        Me.CB_Mono12 = New LANREVIO.MyCheckBox()
        Me.CB_In1_DelayOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch1_DelayOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch4_MuteOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch3_MuteOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch2_MuteOnOff = New LANREVIO.MyCheckBox()
        Me.B_In4 = New LANREVIO.MyCheckBox()
        Me.B_In3 = New LANREVIO.MyCheckBox()
        Me.B_In2 = New LANREVIO.MyCheckBox()
        Me.B_In2_Delay = New LANREVIO.MyButton()
        Me.CB_In2_EQOnOff = New LANREVIO.MyCheckBox()
        Me.B_In3_Delay = New LANREVIO.MyButton()
        Me.CB_In3_EQOnOff = New LANREVIO.MyCheckBox()
        Me.B_In4_Delay = New LANREVIO.MyButton()
        Me.CB_In4_EQOnOff = New LANREVIO.MyCheckBox()
        Me.B_In1 = New LANREVIO.MyCheckBox()
        Me.CB_In1_EQOnOff = New LANREVIO.MyCheckBox()
        Me.B_In1_Delay = New LANREVIO.MyButton()
        Me.B_Ch1 = New LANREVIO.MyCheckBox()
        Me.B_Ch1_Delay = New LANREVIO.MyButton()
        Me.B_Ch1_HPF = New LANREVIO.MyButton()
        Me.B_Ch1_LPF = New LANREVIO.MyButton()
        Me.B_Ch1_Limiter = New LANREVIO.MyButton()
        Me.CB_Ch1_MuteOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch1_LimiterOnOff = New LANREVIO.MyCheckBox()
        Me.CB_Ch1_EQOnOff = New LANREVIO.MyCheckBox()
        Me.B_Ch4_GainDB = New LANREVIO.MyButton()
        Me.B_Ch3_GainDB = New LANREVIO.MyButton()
        Me.B_Ch2_GainDB = New LANREVIO.MyButton()
        Me.B_Ch1_GainDB = New LANREVIO.MyButton()
        Me.MyEQButton1 = New LANREVIO.MyButton()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenu_EQ.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Gray
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(501, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Phase/Gain"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_ChEQ
        '
        Me.L_ChEQ.BackColor = System.Drawing.Color.Gray
        Me.L_ChEQ.ForeColor = System.Drawing.Color.White
        Me.L_ChEQ.Location = New System.Drawing.Point(824, 0)
        Me.L_ChEQ.Margin = New System.Windows.Forms.Padding(0)
        Me.L_ChEQ.Name = "L_ChEQ"
        Me.L_ChEQ.Size = New System.Drawing.Size(106, 21)
        Me.L_ChEQ.TabIndex = 2
        Me.L_ChEQ.Text = "EQ"
        Me.L_ChEQ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_ChLimiter
        '
        Me.L_ChLimiter.BackColor = System.Drawing.Color.Gray
        Me.L_ChLimiter.ForeColor = System.Drawing.Color.White
        Me.L_ChLimiter.Location = New System.Drawing.Point(930, 0)
        Me.L_ChLimiter.Margin = New System.Windows.Forms.Padding(0)
        Me.L_ChLimiter.Name = "L_ChLimiter"
        Me.L_ChLimiter.Size = New System.Drawing.Size(76, 21)
        Me.L_ChLimiter.TabIndex = 2
        Me.L_ChLimiter.Text = "Limiter"
        Me.L_ChLimiter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Gray
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(465, 0)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 21)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Mute"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Gray
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(708, 0)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 21)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "LPF"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Gray
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(574, 0)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(134, 21)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "HPF"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_ChDelay
        '
        Me.L_ChDelay.BackColor = System.Drawing.Color.Gray
        Me.L_ChDelay.ForeColor = System.Drawing.Color.White
        Me.L_ChDelay.Location = New System.Drawing.Point(1006, 0)
        Me.L_ChDelay.Margin = New System.Windows.Forms.Padding(0)
        Me.L_ChDelay.Name = "L_ChDelay"
        Me.L_ChDelay.Size = New System.Drawing.Size(101, 21)
        Me.L_ChDelay.TabIndex = 2
        Me.L_ChDelay.Text = "Driver Delay"
        Me.L_ChDelay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_InDelay
        '
        Me.L_InDelay.BackColor = System.Drawing.Color.Gray
        Me.L_InDelay.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_InDelay.ForeColor = System.Drawing.Color.White
        Me.L_InDelay.Location = New System.Drawing.Point(108, 0)
        Me.L_InDelay.Margin = New System.Windows.Forms.Padding(0)
        Me.L_InDelay.Name = "L_InDelay"
        Me.L_InDelay.Size = New System.Drawing.Size(102, 21)
        Me.L_InDelay.TabIndex = 2
        Me.L_InDelay.Text = "Input Delay"
        Me.L_InDelay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_InEQ
        '
        Me.L_InEQ.BackColor = System.Drawing.Color.Gray
        Me.L_InEQ.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_InEQ.ForeColor = System.Drawing.Color.White
        Me.L_InEQ.Location = New System.Drawing.Point(210, 0)
        Me.L_InEQ.Margin = New System.Windows.Forms.Padding(0)
        Me.L_InEQ.Name = "L_InEQ"
        Me.L_InEQ.Size = New System.Drawing.Size(116, 21)
        Me.L_InEQ.TabIndex = 2
        Me.L_InEQ.Text = "EQ"
        Me.L_InEQ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Gray
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Label12.ForeColor = System.Drawing.Color.White
        Me.Label12.Location = New System.Drawing.Point(410, 0)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 21)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Routing"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_Ch_Link
        '
        Me.L_Ch_Link.BackColor = System.Drawing.Color.Gray
        Me.L_Ch_Link.Font = New System.Drawing.Font("Segoe UI", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Pixel)
        Me.L_Ch_Link.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.L_Ch_Link.Location = New System.Drawing.Point(1107, 0)
        Me.L_Ch_Link.Margin = New System.Windows.Forms.Padding(0)
        Me.L_Ch_Link.Name = "L_Ch_Link"
        Me.L_Ch_Link.Size = New System.Drawing.Size(72, 21)
        Me.L_Ch_Link.TabIndex = 2
        Me.L_Ch_Link.Text = "Link"
        Me.L_Ch_Link.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_In_Link
        '
        Me.L_In_Link.BackColor = System.Drawing.Color.Gray
        Me.L_In_Link.Font = New System.Drawing.Font("Segoe UI", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Pixel)
        Me.L_In_Link.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.L_In_Link.Location = New System.Drawing.Point(15, 0)
        Me.L_In_Link.Margin = New System.Windows.Forms.Padding(0)
        Me.L_In_Link.Name = "L_In_Link"
        Me.L_In_Link.Size = New System.Drawing.Size(56, 21)
        Me.L_In_Link.TabIndex = 2
        Me.L_In_Link.Text = "Link"
        Me.L_In_Link.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripSeparator1, Me.ClearAllSettingsToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(162, 76)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem1.Text = "Copy"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(161, 22)
        Me.ToolStripMenuItem2.Text = "Reset"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(158, 6)
        '
        'ClearAllSettingsToolStripMenuItem
        '
        Me.ClearAllSettingsToolStripMenuItem.Name = "ClearAllSettingsToolStripMenuItem"
        Me.ClearAllSettingsToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.ClearAllSettingsToolStripMenuItem.Text = "Clear all Settings"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'B_LinkCD
        '
        Me.B_LinkCD.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_LinkCD.FlatAppearance.BorderSize = 0
        Me.B_LinkCD.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.B_LinkCD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_LinkCD.Font = New System.Drawing.Font("Segoe UI", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Pixel)
        Me.B_LinkCD.ForeColor = System.Drawing.Color.DimGray
        Me.B_LinkCD.Location = New System.Drawing.Point(1123, 151)
        Me.B_LinkCD.Margin = New System.Windows.Forms.Padding(0)
        Me.B_LinkCD.MyCheckPW = False
        Me.B_LinkCD.MyEnabled = False
        Me.B_LinkCD.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_LinkCD.MyText = "C+D"
        Me.B_LinkCD.Name = "B_LinkCD"
        Me.B_LinkCD.Size = New System.Drawing.Size(39, 20)
        Me.B_LinkCD.TabIndex = 2
        Me.B_LinkCD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.B_LinkCD, "Links the Settings of Channel C and D")
        '
        'B_LinkAD
        '
        Me.B_LinkAD.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_LinkAD.FlatAppearance.BorderSize = 0
        Me.B_LinkAD.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.B_LinkAD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_LinkAD.Font = New System.Drawing.Font("Segoe UI", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Pixel)
        Me.B_LinkAD.ForeColor = System.Drawing.Color.DimGray
        Me.B_LinkAD.Location = New System.Drawing.Point(1123, 107)
        Me.B_LinkAD.Margin = New System.Windows.Forms.Padding(0)
        Me.B_LinkAD.MyCheckPW = False
        Me.B_LinkAD.MyEnabled = False
        Me.B_LinkAD.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_LinkAD.MyText = "A-D"
        Me.B_LinkAD.Name = "B_LinkAD"
        Me.B_LinkAD.Size = New System.Drawing.Size(39, 20)
        Me.B_LinkAD.TabIndex = 2
        Me.B_LinkAD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.B_LinkAD, "Links the Settings of Channel A to D")
        '
        'B_LinkAB
        '
        Me.B_LinkAB.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_LinkAB.FlatAppearance.BorderSize = 0
        Me.B_LinkAB.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.B_LinkAB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_LinkAB.Font = New System.Drawing.Font("Segoe UI", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Pixel)
        Me.B_LinkAB.ForeColor = System.Drawing.Color.DimGray
        Me.B_LinkAB.Location = New System.Drawing.Point(1123, 63)
        Me.B_LinkAB.Margin = New System.Windows.Forms.Padding(0)
        Me.B_LinkAB.MyCheckPW = False
        Me.B_LinkAB.MyEnabled = False
        Me.B_LinkAB.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_LinkAB.MyText = "A+B"
        Me.B_LinkAB.Name = "B_LinkAB"
        Me.B_LinkAB.Size = New System.Drawing.Size(39, 20)
        Me.B_LinkAB.TabIndex = 2
        Me.B_LinkAB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.B_LinkAB, "Links the Settings of Channel A and B")
        '
        'ContextMenu_EQ
        '
        Me.ContextMenu_EQ.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenu_EQ.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Context_EQ_Clear, Me.Context_EQ_Copy})
        Me.ContextMenu_EQ.Name = "ContextMenuStrip1"
        Me.ContextMenu_EQ.Size = New System.Drawing.Size(121, 48)
        '
        'Context_EQ_Clear
        '
        Me.Context_EQ_Clear.Name = "Context_EQ_Clear"
        Me.Context_EQ_Clear.Size = New System.Drawing.Size(120, 22)
        Me.Context_EQ_Clear.Text = "Clear EQ"
        '
        'Context_EQ_Copy
        '
        Me.Context_EQ_Copy.Name = "Context_EQ_Copy"
        Me.Context_EQ_Copy.Size = New System.Drawing.Size(120, 22)
        Me.Context_EQ_Copy.Text = "Copy EQ"
        '
        'L_Mono
        '
        Me.L_Mono.BackColor = System.Drawing.Color.Gray
        Me.L_Mono.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Mono.ForeColor = System.Drawing.Color.White
        Me.L_Mono.Location = New System.Drawing.Point(71, 0)
        Me.L_Mono.Margin = New System.Windows.Forms.Padding(0)
        Me.L_Mono.Name = "L_Mono"
        Me.L_Mono.Size = New System.Drawing.Size(52, 21)
        Me.L_Mono.TabIndex = 2
        Me.L_Mono.Text = "Mono"
        Me.L_Mono.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_Fill
        '
        Me.L_Fill.BackColor = System.Drawing.Color.Gray
        Me.L_Fill.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Fill.ForeColor = System.Drawing.Color.White
        Me.L_Fill.Location = New System.Drawing.Point(326, 0)
        Me.L_Fill.Margin = New System.Windows.Forms.Padding(0)
        Me.L_Fill.Name = "L_Fill"
        Me.L_Fill.Size = New System.Drawing.Size(84, 21)
        Me.L_Fill.TabIndex = 2
        Me.L_Fill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'L_XOVER_Warning
        '
        Me.L_XOVER_Warning.BackColor = System.Drawing.Color.Transparent
        Me.L_XOVER_Warning.Font = New System.Drawing.Font("Segoe UI", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Pixel)
        Me.L_XOVER_Warning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.L_XOVER_Warning.Location = New System.Drawing.Point(871, 21)
        Me.L_XOVER_Warning.Margin = New System.Windows.Forms.Padding(0)
        Me.L_XOVER_Warning.Name = "L_XOVER_Warning"
        Me.L_XOVER_Warning.Size = New System.Drawing.Size(237, 17)
        Me.L_XOVER_Warning.TabIndex = 2
        Me.L_XOVER_Warning.Text = "Channel A and B on different Input-Routing"
        Me.L_XOVER_Warning.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.L_XOVER_Warning.Visible = False
        '
        'B_LinkFx
        '
        Me.B_LinkFx.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_LinkFx.FlatAppearance.BorderSize = 0
        Me.B_LinkFx.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.B_LinkFx.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_LinkFx.Font = New System.Drawing.Font("Segoe UI", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Pixel)
        Me.B_LinkFx.ForeColor = System.Drawing.Color.DimGray
        Me.B_LinkFx.Location = New System.Drawing.Point(1120, 22)
        Me.B_LinkFx.Margin = New System.Windows.Forms.Padding(0)
        Me.B_LinkFx.MyCheckPW = False
        Me.B_LinkFx.MyEnabled = False
        Me.B_LinkFx.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_LinkFx.MyText = "XOVER"
        Me.B_LinkFx.Name = "B_LinkFx"
        Me.B_LinkFx.Size = New System.Drawing.Size(43, 17)
        Me.B_LinkFx.TabIndex = 2
        Me.B_LinkFx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MB_Ch4_Routing
        '
        Me.MB_Ch4_Routing.Channel = Nothing
        Me.MB_Ch4_Routing.FilterAndEQ = Nothing
        Me.MB_Ch4_Routing.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.MB_Ch4_Routing.FlatAppearance.MouseOverBackColor = System.Drawing.Color.OliveDrab
        Me.MB_Ch4_Routing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Ch4_Routing.InputEQ = Nothing
        Me.MB_Ch4_Routing.Location = New System.Drawing.Point(425, 170)
        Me.MB_Ch4_Routing.MyCheckPW = False
        Me.MB_Ch4_Routing.MyEnabled = True
        Me.MB_Ch4_Routing.MySpecialColor = System.Drawing.Color.DarkGray
        Me.MB_Ch4_Routing.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.MB_Ch4_Routing.MySpecialTextColor = System.Drawing.Color.Empty
        Me.MB_Ch4_Routing.MyText = "R"
        Me.MB_Ch4_Routing.Name = "MB_Ch4_Routing"
        Me.MB_Ch4_Routing.Size = New System.Drawing.Size(31, 27)
        Me.MB_Ch4_Routing.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.MB_Ch4_Routing.TabIndex = 4
        Me.MB_Ch4_Routing.TabStop = False
        Me.MB_Ch4_Routing.UseVisualStyleBackColor = True
        '
        'MB_Ch3_Routing
        '
        Me.MB_Ch3_Routing.Channel = Nothing
        Me.MB_Ch3_Routing.FilterAndEQ = Nothing
        Me.MB_Ch3_Routing.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.MB_Ch3_Routing.FlatAppearance.MouseOverBackColor = System.Drawing.Color.OliveDrab
        Me.MB_Ch3_Routing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Ch3_Routing.InputEQ = Nothing
        Me.MB_Ch3_Routing.Location = New System.Drawing.Point(425, 126)
        Me.MB_Ch3_Routing.MyCheckPW = False
        Me.MB_Ch3_Routing.MyEnabled = True
        Me.MB_Ch3_Routing.MySpecialColor = System.Drawing.Color.DarkGray
        Me.MB_Ch3_Routing.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.MB_Ch3_Routing.MySpecialTextColor = System.Drawing.Color.Empty
        Me.MB_Ch3_Routing.MyText = "R"
        Me.MB_Ch3_Routing.Name = "MB_Ch3_Routing"
        Me.MB_Ch3_Routing.Size = New System.Drawing.Size(31, 27)
        Me.MB_Ch3_Routing.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.MB_Ch3_Routing.TabIndex = 4
        Me.MB_Ch3_Routing.TabStop = False
        Me.MB_Ch3_Routing.UseVisualStyleBackColor = True
        '
        'MB_Ch2_Routing
        '
        Me.MB_Ch2_Routing.Channel = Nothing
        Me.MB_Ch2_Routing.FilterAndEQ = Nothing
        Me.MB_Ch2_Routing.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.MB_Ch2_Routing.FlatAppearance.MouseOverBackColor = System.Drawing.Color.OliveDrab
        Me.MB_Ch2_Routing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Ch2_Routing.InputEQ = Nothing
        Me.MB_Ch2_Routing.Location = New System.Drawing.Point(425, 82)
        Me.MB_Ch2_Routing.MyCheckPW = False
        Me.MB_Ch2_Routing.MyEnabled = True
        Me.MB_Ch2_Routing.MySpecialColor = System.Drawing.Color.DarkGray
        Me.MB_Ch2_Routing.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.MB_Ch2_Routing.MySpecialTextColor = System.Drawing.Color.Empty
        Me.MB_Ch2_Routing.MyText = "R"
        Me.MB_Ch2_Routing.Name = "MB_Ch2_Routing"
        Me.MB_Ch2_Routing.Size = New System.Drawing.Size(31, 27)
        Me.MB_Ch2_Routing.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.MB_Ch2_Routing.TabIndex = 4
        Me.MB_Ch2_Routing.TabStop = False
        Me.MB_Ch2_Routing.UseVisualStyleBackColor = True
        '
        'MB_Ch1_Routing
        '
        Me.MB_Ch1_Routing.Channel = Nothing
        Me.MB_Ch1_Routing.FilterAndEQ = Nothing
        Me.MB_Ch1_Routing.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.MB_Ch1_Routing.FlatAppearance.MouseOverBackColor = System.Drawing.Color.OliveDrab
        Me.MB_Ch1_Routing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MB_Ch1_Routing.InputEQ = Nothing
        Me.MB_Ch1_Routing.Location = New System.Drawing.Point(425, 38)
        Me.MB_Ch1_Routing.MyCheckPW = False
        Me.MB_Ch1_Routing.MyEnabled = True
        Me.MB_Ch1_Routing.MySpecialColor = System.Drawing.Color.DarkGray
        Me.MB_Ch1_Routing.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.MB_Ch1_Routing.MySpecialTextColor = System.Drawing.Color.Empty
        Me.MB_Ch1_Routing.MyText = "R"
        Me.MB_Ch1_Routing.Name = "MB_Ch1_Routing"
        Me.MB_Ch1_Routing.Size = New System.Drawing.Size(31, 27)
        Me.MB_Ch1_Routing.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.MB_Ch1_Routing.TabIndex = 4
        Me.MB_Ch1_Routing.TabStop = False
        Me.MB_Ch1_Routing.UseVisualStyleBackColor = True
        '
        'B_Link12
        '
        Me.B_Link12.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_Link12.FlatAppearance.BorderSize = 0
        Me.B_Link12.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.B_Link12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Link12.Font = New System.Drawing.Font("Segoe UI", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Pixel)
        Me.B_Link12.ForeColor = System.Drawing.Color.DimGray
        Me.B_Link12.Location = New System.Drawing.Point(21, 63)
        Me.B_Link12.Margin = New System.Windows.Forms.Padding(0)
        Me.B_Link12.MyCheckPW = False
        Me.B_Link12.MyEnabled = False
        Me.B_Link12.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_Link12.MyText = "1+2"
        Me.B_Link12.Name = "B_Link12"
        Me.B_Link12.Size = New System.Drawing.Size(39, 20)
        Me.B_Link12.TabIndex = 2
        Me.B_Link12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.B_Link12, "Links the Settings of Input 1 and 2")
        '
        'B_Link14
        '
        Me.B_Link14.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_Link14.FlatAppearance.BorderSize = 0
        Me.B_Link14.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.B_Link14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Link14.Font = New System.Drawing.Font("Segoe UI", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Pixel)
        Me.B_Link14.ForeColor = System.Drawing.Color.DimGray
        Me.B_Link14.Location = New System.Drawing.Point(21, 107)
        Me.B_Link14.Margin = New System.Windows.Forms.Padding(0)
        Me.B_Link14.MyCheckPW = False
        Me.B_Link14.MyEnabled = False
        Me.B_Link14.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_Link14.MyText = "1-4"
        Me.B_Link14.Name = "B_Link14"
        Me.B_Link14.Size = New System.Drawing.Size(39, 20)
        Me.B_Link14.TabIndex = 2
        Me.B_Link14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.B_Link14, "Links the Settings of Inputs 1 to 4")
        '
        'B_Link34
        '
        Me.B_Link34.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_Link34.FlatAppearance.BorderSize = 0
        Me.B_Link34.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.B_Link34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Link34.Font = New System.Drawing.Font("Segoe UI", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Pixel)
        Me.B_Link34.ForeColor = System.Drawing.Color.DimGray
        Me.B_Link34.Location = New System.Drawing.Point(21, 151)
        Me.B_Link34.Margin = New System.Windows.Forms.Padding(0)
        Me.B_Link34.MyCheckPW = False
        Me.B_Link34.MyEnabled = False
        Me.B_Link34.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_Link34.MyText = "3+4"
        Me.B_Link34.Name = "B_Link34"
        Me.B_Link34.Size = New System.Drawing.Size(39, 20)
        Me.B_Link34.TabIndex = 2
        Me.B_Link34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.B_Link34, "Links the Settings of Inputs 3 and 4")
        '
        'B_In4_EQ
        '
        Me.B_In4_EQ.Channel = Nothing
        Me.B_In4_EQ.FilterAndEQ = Nothing
        Me.B_In4_EQ.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_In4_EQ.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.B_In4_EQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_In4_EQ.InputEQ = Nothing
        Me.B_In4_EQ.Location = New System.Drawing.Point(236, 170)
        Me.B_In4_EQ.MyCheckPW = False
        Me.B_In4_EQ.MyEnabled = False
        Me.B_In4_EQ.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_In4_EQ.MySpecialColorEQandP = System.Drawing.Color.Goldenrod
        Me.B_In4_EQ.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_In4_EQ.MyText = Nothing
        Me.B_In4_EQ.Name = "B_In4_EQ"
        Me.B_In4_EQ.Size = New System.Drawing.Size(82, 27)
        Me.B_In4_EQ.Style = LANREVIO.MyButton.eMyButtonStyle.EQ
        Me.B_In4_EQ.TabIndex = 4
        Me.B_In4_EQ.TabStop = False
        Me.B_In4_EQ.UseVisualStyleBackColor = True
        '
        'B_In3_EQ
        '
        Me.B_In3_EQ.Channel = Nothing
        Me.B_In3_EQ.FilterAndEQ = Nothing
        Me.B_In3_EQ.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_In3_EQ.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.B_In3_EQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_In3_EQ.InputEQ = Nothing
        Me.B_In3_EQ.Location = New System.Drawing.Point(236, 126)
        Me.B_In3_EQ.MyCheckPW = False
        Me.B_In3_EQ.MyEnabled = False
        Me.B_In3_EQ.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_In3_EQ.MySpecialColorEQandP = System.Drawing.Color.Goldenrod
        Me.B_In3_EQ.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_In3_EQ.MyText = Nothing
        Me.B_In3_EQ.Name = "B_In3_EQ"
        Me.B_In3_EQ.Size = New System.Drawing.Size(82, 27)
        Me.B_In3_EQ.Style = LANREVIO.MyButton.eMyButtonStyle.EQ
        Me.B_In3_EQ.TabIndex = 4
        Me.B_In3_EQ.TabStop = False
        Me.B_In3_EQ.UseVisualStyleBackColor = True
        '
        'B_In2_EQ
        '
        Me.B_In2_EQ.Channel = Nothing
        Me.B_In2_EQ.FilterAndEQ = Nothing
        Me.B_In2_EQ.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_In2_EQ.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.B_In2_EQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_In2_EQ.InputEQ = Nothing
        Me.B_In2_EQ.Location = New System.Drawing.Point(236, 82)
        Me.B_In2_EQ.MyCheckPW = False
        Me.B_In2_EQ.MyEnabled = False
        Me.B_In2_EQ.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_In2_EQ.MySpecialColorEQandP = System.Drawing.Color.Goldenrod
        Me.B_In2_EQ.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_In2_EQ.MyText = Nothing
        Me.B_In2_EQ.Name = "B_In2_EQ"
        Me.B_In2_EQ.Size = New System.Drawing.Size(82, 27)
        Me.B_In2_EQ.Style = LANREVIO.MyButton.eMyButtonStyle.EQ
        Me.B_In2_EQ.TabIndex = 4
        Me.B_In2_EQ.TabStop = False
        Me.B_In2_EQ.UseVisualStyleBackColor = True
        '
        'B_In1_EQ
        '
        Me.B_In1_EQ.Channel = Nothing
        Me.B_In1_EQ.FilterAndEQ = Nothing
        Me.B_In1_EQ.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_In1_EQ.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.B_In1_EQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_In1_EQ.InputEQ = Nothing
        Me.B_In1_EQ.Location = New System.Drawing.Point(236, 38)
        Me.B_In1_EQ.MyCheckPW = False
        Me.B_In1_EQ.MyEnabled = False
        Me.B_In1_EQ.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_In1_EQ.MySpecialColorEQandP = System.Drawing.Color.Goldenrod
        Me.B_In1_EQ.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_In1_EQ.MyText = Nothing
        Me.B_In1_EQ.Name = "B_In1_EQ"
        Me.B_In1_EQ.Size = New System.Drawing.Size(82, 27)
        Me.B_In1_EQ.Style = LANREVIO.MyButton.eMyButtonStyle.EQ
        Me.B_In1_EQ.TabIndex = 4
        Me.B_In1_EQ.TabStop = False
        Me.B_In1_EQ.UseVisualStyleBackColor = True
        '
        'B_Ch4_EQ
        '
        Me.B_Ch4_EQ.Channel = Nothing
        Me.B_Ch4_EQ.FilterAndEQ = Nothing
        Me.B_Ch4_EQ.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch4_EQ.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B_Ch4_EQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch4_EQ.InputEQ = Nothing
        Me.B_Ch4_EQ.Location = New System.Drawing.Point(859, 170)
        Me.B_Ch4_EQ.MyCheckPW = False
        Me.B_Ch4_EQ.MyEnabled = False
        Me.B_Ch4_EQ.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch4_EQ.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch4_EQ.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch4_EQ.MyText = Nothing
        Me.B_Ch4_EQ.Name = "B_Ch4_EQ"
        Me.B_Ch4_EQ.Size = New System.Drawing.Size(62, 27)
        Me.B_Ch4_EQ.Style = LANREVIO.MyButton.eMyButtonStyle.EQ
        Me.B_Ch4_EQ.TabIndex = 4
        Me.B_Ch4_EQ.TabStop = False
        Me.B_Ch4_EQ.UseVisualStyleBackColor = True
        '
        'B_Ch3_EQ
        '
        Me.B_Ch3_EQ.Channel = Nothing
        Me.B_Ch3_EQ.FilterAndEQ = Nothing
        Me.B_Ch3_EQ.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch3_EQ.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B_Ch3_EQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch3_EQ.InputEQ = Nothing
        Me.B_Ch3_EQ.Location = New System.Drawing.Point(859, 126)
        Me.B_Ch3_EQ.MyCheckPW = False
        Me.B_Ch3_EQ.MyEnabled = False
        Me.B_Ch3_EQ.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch3_EQ.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch3_EQ.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch3_EQ.MyText = Nothing
        Me.B_Ch3_EQ.Name = "B_Ch3_EQ"
        Me.B_Ch3_EQ.Size = New System.Drawing.Size(62, 27)
        Me.B_Ch3_EQ.Style = LANREVIO.MyButton.eMyButtonStyle.EQ
        Me.B_Ch3_EQ.TabIndex = 4
        Me.B_Ch3_EQ.TabStop = False
        Me.B_Ch3_EQ.UseVisualStyleBackColor = True
        '
        'B_Ch2_EQ
        '
        Me.B_Ch2_EQ.Channel = Nothing
        Me.B_Ch2_EQ.FilterAndEQ = Nothing
        Me.B_Ch2_EQ.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch2_EQ.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B_Ch2_EQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch2_EQ.InputEQ = Nothing
        Me.B_Ch2_EQ.Location = New System.Drawing.Point(859, 82)
        Me.B_Ch2_EQ.MyCheckPW = False
        Me.B_Ch2_EQ.MyEnabled = False
        Me.B_Ch2_EQ.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch2_EQ.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch2_EQ.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch2_EQ.MyText = Nothing
        Me.B_Ch2_EQ.Name = "B_Ch2_EQ"
        Me.B_Ch2_EQ.Size = New System.Drawing.Size(62, 27)
        Me.B_Ch2_EQ.Style = LANREVIO.MyButton.eMyButtonStyle.EQ
        Me.B_Ch2_EQ.TabIndex = 4
        Me.B_Ch2_EQ.TabStop = False
        Me.B_Ch2_EQ.UseVisualStyleBackColor = True
        '
        'B_Ch1_EQ
        '
        Me.B_Ch1_EQ.Channel = Nothing
        Me.B_Ch1_EQ.FilterAndEQ = Nothing
        Me.B_Ch1_EQ.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch1_EQ.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B_Ch1_EQ.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch1_EQ.InputEQ = Nothing
        Me.B_Ch1_EQ.Location = New System.Drawing.Point(859, 38)
        Me.B_Ch1_EQ.MyCheckPW = False
        Me.B_Ch1_EQ.MyEnabled = False
        Me.B_Ch1_EQ.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch1_EQ.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch1_EQ.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch1_EQ.MyText = Nothing
        Me.B_Ch1_EQ.Name = "B_Ch1_EQ"
        Me.B_Ch1_EQ.Size = New System.Drawing.Size(62, 27)
        Me.B_Ch1_EQ.Style = LANREVIO.MyButton.eMyButtonStyle.EQ
        Me.B_Ch1_EQ.TabIndex = 4
        Me.B_Ch1_EQ.TabStop = False
        Me.B_Ch1_EQ.UseVisualStyleBackColor = True
        '
        'CB_Ch1_HPFOnOff
        '
        Me.CB_Ch1_HPFOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch1_HPFOnOff.AutoCheck = False
        Me.CB_Ch1_HPFOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch1_HPFOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch1_HPFOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch1_HPFOnOff.Location = New System.Drawing.Point(583, 35)
        Me.CB_Ch1_HPFOnOff.MyCheckPW = True
        Me.CB_Ch1_HPFOnOff.MyEnabled = True
        Me.CB_Ch1_HPFOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch1_HPFOnOff.MyText = "Off"
        Me.CB_Ch1_HPFOnOff.Name = "CB_Ch1_HPFOnOff"
        Me.CB_Ch1_HPFOnOff.Size = New System.Drawing.Size(27, 33)
        Me.CB_Ch1_HPFOnOff.TabIndex = 4
        Me.CB_Ch1_HPFOnOff.TabStop = False
        Me.CB_Ch1_HPFOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch1_HPFOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch2_HPFOnOff
        '
        Me.CB_Ch2_HPFOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch2_HPFOnOff.AutoCheck = False
        Me.CB_Ch2_HPFOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch2_HPFOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch2_HPFOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch2_HPFOnOff.Location = New System.Drawing.Point(583, 79)
        Me.CB_Ch2_HPFOnOff.MyCheckPW = True
        Me.CB_Ch2_HPFOnOff.MyEnabled = True
        Me.CB_Ch2_HPFOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch2_HPFOnOff.MyText = "Off"
        Me.CB_Ch2_HPFOnOff.Name = "CB_Ch2_HPFOnOff"
        Me.CB_Ch2_HPFOnOff.Size = New System.Drawing.Size(27, 33)
        Me.CB_Ch2_HPFOnOff.TabIndex = 4
        Me.CB_Ch2_HPFOnOff.TabStop = False
        Me.CB_Ch2_HPFOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch2_HPFOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch3_HPFOnOff
        '
        Me.CB_Ch3_HPFOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch3_HPFOnOff.AutoCheck = False
        Me.CB_Ch3_HPFOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch3_HPFOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch3_HPFOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch3_HPFOnOff.Location = New System.Drawing.Point(583, 123)
        Me.CB_Ch3_HPFOnOff.MyCheckPW = True
        Me.CB_Ch3_HPFOnOff.MyEnabled = True
        Me.CB_Ch3_HPFOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch3_HPFOnOff.MyText = "Off"
        Me.CB_Ch3_HPFOnOff.Name = "CB_Ch3_HPFOnOff"
        Me.CB_Ch3_HPFOnOff.Size = New System.Drawing.Size(27, 33)
        Me.CB_Ch3_HPFOnOff.TabIndex = 4
        Me.CB_Ch3_HPFOnOff.TabStop = False
        Me.CB_Ch3_HPFOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch3_HPFOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch4_HPFOnOff
        '
        Me.CB_Ch4_HPFOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch4_HPFOnOff.AutoCheck = False
        Me.CB_Ch4_HPFOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch4_HPFOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch4_HPFOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch4_HPFOnOff.Location = New System.Drawing.Point(583, 167)
        Me.CB_Ch4_HPFOnOff.MyCheckPW = True
        Me.CB_Ch4_HPFOnOff.MyEnabled = True
        Me.CB_Ch4_HPFOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch4_HPFOnOff.MyText = "Off"
        Me.CB_Ch4_HPFOnOff.Name = "CB_Ch4_HPFOnOff"
        Me.CB_Ch4_HPFOnOff.Size = New System.Drawing.Size(27, 33)
        Me.CB_Ch4_HPFOnOff.TabIndex = 4
        Me.CB_Ch4_HPFOnOff.TabStop = False
        Me.CB_Ch4_HPFOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch4_HPFOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch1_LPFOnOff
        '
        Me.CB_Ch1_LPFOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch1_LPFOnOff.AutoCheck = False
        Me.CB_Ch1_LPFOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch1_LPFOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch1_LPFOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch1_LPFOnOff.Location = New System.Drawing.Point(708, 35)
        Me.CB_Ch1_LPFOnOff.MyCheckPW = True
        Me.CB_Ch1_LPFOnOff.MyEnabled = True
        Me.CB_Ch1_LPFOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch1_LPFOnOff.MyText = "Off"
        Me.CB_Ch1_LPFOnOff.Name = "CB_Ch1_LPFOnOff"
        Me.CB_Ch1_LPFOnOff.Size = New System.Drawing.Size(27, 33)
        Me.CB_Ch1_LPFOnOff.TabIndex = 4
        Me.CB_Ch1_LPFOnOff.TabStop = False
        Me.CB_Ch1_LPFOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch1_LPFOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch2_LPFOnOff
        '
        Me.CB_Ch2_LPFOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch2_LPFOnOff.AutoCheck = False
        Me.CB_Ch2_LPFOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch2_LPFOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch2_LPFOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch2_LPFOnOff.Location = New System.Drawing.Point(708, 79)
        Me.CB_Ch2_LPFOnOff.MyCheckPW = True
        Me.CB_Ch2_LPFOnOff.MyEnabled = True
        Me.CB_Ch2_LPFOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch2_LPFOnOff.MyText = "Off"
        Me.CB_Ch2_LPFOnOff.Name = "CB_Ch2_LPFOnOff"
        Me.CB_Ch2_LPFOnOff.Size = New System.Drawing.Size(27, 33)
        Me.CB_Ch2_LPFOnOff.TabIndex = 4
        Me.CB_Ch2_LPFOnOff.TabStop = False
        Me.CB_Ch2_LPFOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch2_LPFOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch3_LPFOnOff
        '
        Me.CB_Ch3_LPFOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch3_LPFOnOff.AutoCheck = False
        Me.CB_Ch3_LPFOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch3_LPFOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch3_LPFOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch3_LPFOnOff.Location = New System.Drawing.Point(708, 123)
        Me.CB_Ch3_LPFOnOff.MyCheckPW = True
        Me.CB_Ch3_LPFOnOff.MyEnabled = True
        Me.CB_Ch3_LPFOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch3_LPFOnOff.MyText = "Off"
        Me.CB_Ch3_LPFOnOff.Name = "CB_Ch3_LPFOnOff"
        Me.CB_Ch3_LPFOnOff.Size = New System.Drawing.Size(27, 33)
        Me.CB_Ch3_LPFOnOff.TabIndex = 4
        Me.CB_Ch3_LPFOnOff.TabStop = False
        Me.CB_Ch3_LPFOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch3_LPFOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch4_LPFOnOff
        '
        Me.CB_Ch4_LPFOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch4_LPFOnOff.AutoCheck = False
        Me.CB_Ch4_LPFOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch4_LPFOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch4_LPFOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch4_LPFOnOff.Location = New System.Drawing.Point(708, 167)
        Me.CB_Ch4_LPFOnOff.MyCheckPW = True
        Me.CB_Ch4_LPFOnOff.MyEnabled = True
        Me.CB_Ch4_LPFOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch4_LPFOnOff.MyText = "Off"
        Me.CB_Ch4_LPFOnOff.Name = "CB_Ch4_LPFOnOff"
        Me.CB_Ch4_LPFOnOff.Size = New System.Drawing.Size(27, 33)
        Me.CB_Ch4_LPFOnOff.TabIndex = 4
        Me.CB_Ch4_LPFOnOff.TabStop = False
        Me.CB_Ch4_LPFOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch4_LPFOnOff.UseVisualStyleBackColor = True
        '
        'B_Ch4_LPF
        '
        Me.B_Ch4_LPF.Channel = Nothing
        Me.B_Ch4_LPF.Enabled = False
        Me.B_Ch4_LPF.FilterAndEQ = Nothing
        Me.B_Ch4_LPF.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch4_LPF.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B_Ch4_LPF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch4_LPF.InputEQ = Nothing
        Me.B_Ch4_LPF.Location = New System.Drawing.Point(734, 167)
        Me.B_Ch4_LPF.MyCheckPW = False
        Me.B_Ch4_LPF.MyEnabled = False
        Me.B_Ch4_LPF.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch4_LPF.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch4_LPF.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch4_LPF.MyText = Nothing
        Me.B_Ch4_LPF.Name = "B_Ch4_LPF"
        Me.B_Ch4_LPF.Size = New System.Drawing.Size(90, 33)
        Me.B_Ch4_LPF.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch4_LPF.TabIndex = 4
        Me.B_Ch4_LPF.TabStop = False
        Me.B_Ch4_LPF.UseVisualStyleBackColor = True
        '
        'CB_Ch4_EQOnOff
        '
        Me.CB_Ch4_EQOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch4_EQOnOff.AutoCheck = False
        Me.CB_Ch4_EQOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch4_EQOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch4_EQOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch4_EQOnOff.Location = New System.Drawing.Point(833, 170)
        Me.CB_Ch4_EQOnOff.MyCheckPW = True
        Me.CB_Ch4_EQOnOff.MyEnabled = True
        Me.CB_Ch4_EQOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch4_EQOnOff.MyText = "Off"
        Me.CB_Ch4_EQOnOff.Name = "CB_Ch4_EQOnOff"
        Me.CB_Ch4_EQOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch4_EQOnOff.TabIndex = 4
        Me.CB_Ch4_EQOnOff.TabStop = False
        Me.CB_Ch4_EQOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch4_EQOnOff.UseVisualStyleBackColor = True
        '
        'B_Ch4
        '
        Me.B_Ch4.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_Ch4.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.B_Ch4.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.B_Ch4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch4.Location = New System.Drawing.Point(1107, 171)
        Me.B_Ch4.Margin = New System.Windows.Forms.Padding(0)
        Me.B_Ch4.MyCheckPW = False
        Me.B_Ch4.MyEnabled = True
        Me.B_Ch4.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_Ch4.MyText = "Channel D"
        Me.B_Ch4.Name = "B_Ch4"
        Me.B_Ch4.Size = New System.Drawing.Size(72, 24)
        Me.B_Ch4.TabIndex = 2
        Me.B_Ch4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'B_Ch4_HPF
        '
        Me.B_Ch4_HPF.Channel = Nothing
        Me.B_Ch4_HPF.Enabled = False
        Me.B_Ch4_HPF.FilterAndEQ = Nothing
        Me.B_Ch4_HPF.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch4_HPF.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B_Ch4_HPF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch4_HPF.InputEQ = Nothing
        Me.B_Ch4_HPF.Location = New System.Drawing.Point(609, 167)
        Me.B_Ch4_HPF.MyCheckPW = False
        Me.B_Ch4_HPF.MyEnabled = False
        Me.B_Ch4_HPF.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch4_HPF.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch4_HPF.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch4_HPF.MyText = Nothing
        Me.B_Ch4_HPF.Name = "B_Ch4_HPF"
        Me.B_Ch4_HPF.Size = New System.Drawing.Size(90, 33)
        Me.B_Ch4_HPF.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch4_HPF.TabIndex = 4
        Me.B_Ch4_HPF.TabStop = False
        Me.B_Ch4_HPF.UseVisualStyleBackColor = True
        '
        'CB_Ch4_LimiterOnOff
        '
        Me.CB_Ch4_LimiterOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch4_LimiterOnOff.AutoCheck = False
        Me.CB_Ch4_LimiterOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch4_LimiterOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch4_LimiterOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch4_LimiterOnOff.Location = New System.Drawing.Point(930, 170)
        Me.CB_Ch4_LimiterOnOff.MyCheckPW = True
        Me.CB_Ch4_LimiterOnOff.MyEnabled = True
        Me.CB_Ch4_LimiterOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch4_LimiterOnOff.MyText = "Off"
        Me.CB_Ch4_LimiterOnOff.Name = "CB_Ch4_LimiterOnOff"
        Me.CB_Ch4_LimiterOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch4_LimiterOnOff.TabIndex = 4
        Me.CB_Ch4_LimiterOnOff.TabStop = False
        Me.CB_Ch4_LimiterOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch4_LimiterOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch4_DelayOnOff
        '
        Me.CB_Ch4_DelayOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch4_DelayOnOff.AutoCheck = False
        Me.CB_Ch4_DelayOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch4_DelayOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch4_DelayOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch4_DelayOnOff.Location = New System.Drawing.Point(1015, 170)
        Me.CB_Ch4_DelayOnOff.MyCheckPW = True
        Me.CB_Ch4_DelayOnOff.MyEnabled = True
        Me.CB_Ch4_DelayOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch4_DelayOnOff.MyText = "Off"
        Me.CB_Ch4_DelayOnOff.Name = "CB_Ch4_DelayOnOff"
        Me.CB_Ch4_DelayOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch4_DelayOnOff.TabIndex = 4
        Me.CB_Ch4_DelayOnOff.TabStop = False
        Me.CB_Ch4_DelayOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch4_DelayOnOff.UseVisualStyleBackColor = True
        '
        'B_Ch4_Delay
        '
        Me.B_Ch4_Delay.Channel = Nothing
        Me.B_Ch4_Delay.Enabled = False
        Me.B_Ch4_Delay.FilterAndEQ = Nothing
        Me.B_Ch4_Delay.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch4_Delay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch4_Delay.InputEQ = Nothing
        Me.B_Ch4_Delay.Location = New System.Drawing.Point(1041, 170)
        Me.B_Ch4_Delay.MyCheckPW = False
        Me.B_Ch4_Delay.MyEnabled = False
        Me.B_Ch4_Delay.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch4_Delay.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch4_Delay.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch4_Delay.MyText = Nothing
        Me.B_Ch4_Delay.Name = "B_Ch4_Delay"
        Me.B_Ch4_Delay.Size = New System.Drawing.Size(55, 27)
        Me.B_Ch4_Delay.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch4_Delay.TabIndex = 1
        Me.B_Ch4_Delay.TabStop = False
        Me.B_Ch4_Delay.UseVisualStyleBackColor = True
        '
        'B_Ch4_Limiter
        '
        Me.B_Ch4_Limiter.Channel = Nothing
        Me.B_Ch4_Limiter.Enabled = False
        Me.B_Ch4_Limiter.FilterAndEQ = Nothing
        Me.B_Ch4_Limiter.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch4_Limiter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch4_Limiter.InputEQ = Nothing
        Me.B_Ch4_Limiter.Location = New System.Drawing.Point(956, 170)
        Me.B_Ch4_Limiter.MyCheckPW = False
        Me.B_Ch4_Limiter.MyEnabled = False
        Me.B_Ch4_Limiter.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch4_Limiter.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch4_Limiter.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch4_Limiter.MyText = Nothing
        Me.B_Ch4_Limiter.Name = "B_Ch4_Limiter"
        Me.B_Ch4_Limiter.Size = New System.Drawing.Size(50, 27)
        Me.B_Ch4_Limiter.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch4_Limiter.TabIndex = 1
        Me.B_Ch4_Limiter.TabStop = False
        Me.B_Ch4_Limiter.UseVisualStyleBackColor = True
        '
        'B_Ch3_LPF
        '
        Me.B_Ch3_LPF.Channel = Nothing
        Me.B_Ch3_LPF.Enabled = False
        Me.B_Ch3_LPF.FilterAndEQ = Nothing
        Me.B_Ch3_LPF.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch3_LPF.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B_Ch3_LPF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch3_LPF.InputEQ = Nothing
        Me.B_Ch3_LPF.Location = New System.Drawing.Point(734, 123)
        Me.B_Ch3_LPF.MyCheckPW = False
        Me.B_Ch3_LPF.MyEnabled = False
        Me.B_Ch3_LPF.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch3_LPF.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch3_LPF.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch3_LPF.MyText = Nothing
        Me.B_Ch3_LPF.Name = "B_Ch3_LPF"
        Me.B_Ch3_LPF.Size = New System.Drawing.Size(90, 33)
        Me.B_Ch3_LPF.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch3_LPF.TabIndex = 4
        Me.B_Ch3_LPF.TabStop = False
        Me.B_Ch3_LPF.UseVisualStyleBackColor = True
        '
        'CB_Ch3_EQOnOff
        '
        Me.CB_Ch3_EQOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch3_EQOnOff.AutoCheck = False
        Me.CB_Ch3_EQOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch3_EQOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch3_EQOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch3_EQOnOff.Location = New System.Drawing.Point(833, 126)
        Me.CB_Ch3_EQOnOff.MyCheckPW = True
        Me.CB_Ch3_EQOnOff.MyEnabled = True
        Me.CB_Ch3_EQOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch3_EQOnOff.MyText = "Off"
        Me.CB_Ch3_EQOnOff.Name = "CB_Ch3_EQOnOff"
        Me.CB_Ch3_EQOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch3_EQOnOff.TabIndex = 4
        Me.CB_Ch3_EQOnOff.TabStop = False
        Me.CB_Ch3_EQOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch3_EQOnOff.UseVisualStyleBackColor = True
        '
        'B_Ch3
        '
        Me.B_Ch3.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_Ch3.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.B_Ch3.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.B_Ch3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch3.Location = New System.Drawing.Point(1107, 127)
        Me.B_Ch3.Margin = New System.Windows.Forms.Padding(0)
        Me.B_Ch3.MyCheckPW = False
        Me.B_Ch3.MyEnabled = True
        Me.B_Ch3.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_Ch3.MyText = "Channel C"
        Me.B_Ch3.Name = "B_Ch3"
        Me.B_Ch3.Size = New System.Drawing.Size(72, 24)
        Me.B_Ch3.TabIndex = 2
        Me.B_Ch3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CB_Ch3_LimiterOnOff
        '
        Me.CB_Ch3_LimiterOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch3_LimiterOnOff.AutoCheck = False
        Me.CB_Ch3_LimiterOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch3_LimiterOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch3_LimiterOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch3_LimiterOnOff.Location = New System.Drawing.Point(930, 126)
        Me.CB_Ch3_LimiterOnOff.MyCheckPW = True
        Me.CB_Ch3_LimiterOnOff.MyEnabled = True
        Me.CB_Ch3_LimiterOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch3_LimiterOnOff.MyText = "Off"
        Me.CB_Ch3_LimiterOnOff.Name = "CB_Ch3_LimiterOnOff"
        Me.CB_Ch3_LimiterOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch3_LimiterOnOff.TabIndex = 4
        Me.CB_Ch3_LimiterOnOff.TabStop = False
        Me.CB_Ch3_LimiterOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch3_LimiterOnOff.UseVisualStyleBackColor = True
        '
        'B_Ch3_Delay
        '
        Me.B_Ch3_Delay.Channel = Nothing
        Me.B_Ch3_Delay.Enabled = False
        Me.B_Ch3_Delay.FilterAndEQ = Nothing
        Me.B_Ch3_Delay.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch3_Delay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch3_Delay.InputEQ = Nothing
        Me.B_Ch3_Delay.Location = New System.Drawing.Point(1041, 126)
        Me.B_Ch3_Delay.MyCheckPW = False
        Me.B_Ch3_Delay.MyEnabled = False
        Me.B_Ch3_Delay.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch3_Delay.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch3_Delay.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch3_Delay.MyText = Nothing
        Me.B_Ch3_Delay.Name = "B_Ch3_Delay"
        Me.B_Ch3_Delay.Size = New System.Drawing.Size(55, 27)
        Me.B_Ch3_Delay.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch3_Delay.TabIndex = 1
        Me.B_Ch3_Delay.TabStop = False
        Me.B_Ch3_Delay.UseVisualStyleBackColor = True
        '
        'B_Ch3_Limiter
        '
        Me.B_Ch3_Limiter.Channel = Nothing
        Me.B_Ch3_Limiter.Enabled = False
        Me.B_Ch3_Limiter.FilterAndEQ = Nothing
        Me.B_Ch3_Limiter.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch3_Limiter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch3_Limiter.InputEQ = Nothing
        Me.B_Ch3_Limiter.Location = New System.Drawing.Point(956, 126)
        Me.B_Ch3_Limiter.MyCheckPW = False
        Me.B_Ch3_Limiter.MyEnabled = False
        Me.B_Ch3_Limiter.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch3_Limiter.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch3_Limiter.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch3_Limiter.MyText = Nothing
        Me.B_Ch3_Limiter.Name = "B_Ch3_Limiter"
        Me.B_Ch3_Limiter.Size = New System.Drawing.Size(50, 27)
        Me.B_Ch3_Limiter.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch3_Limiter.TabIndex = 1
        Me.B_Ch3_Limiter.TabStop = False
        Me.B_Ch3_Limiter.UseVisualStyleBackColor = True
        '
        'CB_Ch3_DelayOnOff
        '
        Me.CB_Ch3_DelayOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch3_DelayOnOff.AutoCheck = False
        Me.CB_Ch3_DelayOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch3_DelayOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch3_DelayOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch3_DelayOnOff.Location = New System.Drawing.Point(1015, 126)
        Me.CB_Ch3_DelayOnOff.MyCheckPW = True
        Me.CB_Ch3_DelayOnOff.MyEnabled = True
        Me.CB_Ch3_DelayOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch3_DelayOnOff.MyText = "Off"
        Me.CB_Ch3_DelayOnOff.Name = "CB_Ch3_DelayOnOff"
        Me.CB_Ch3_DelayOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch3_DelayOnOff.TabIndex = 4
        Me.CB_Ch3_DelayOnOff.TabStop = False
        Me.CB_Ch3_DelayOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch3_DelayOnOff.UseVisualStyleBackColor = True
        '
        'B_Ch3_HPF
        '
        Me.B_Ch3_HPF.Channel = Nothing
        Me.B_Ch3_HPF.Enabled = False
        Me.B_Ch3_HPF.FilterAndEQ = Nothing
        Me.B_Ch3_HPF.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch3_HPF.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B_Ch3_HPF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch3_HPF.InputEQ = Nothing
        Me.B_Ch3_HPF.Location = New System.Drawing.Point(609, 123)
        Me.B_Ch3_HPF.MyCheckPW = False
        Me.B_Ch3_HPF.MyEnabled = False
        Me.B_Ch3_HPF.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch3_HPF.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch3_HPF.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch3_HPF.MyText = Nothing
        Me.B_Ch3_HPF.Name = "B_Ch3_HPF"
        Me.B_Ch3_HPF.Size = New System.Drawing.Size(90, 33)
        Me.B_Ch3_HPF.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch3_HPF.TabIndex = 4
        Me.B_Ch3_HPF.TabStop = False
        Me.B_Ch3_HPF.UseVisualStyleBackColor = True
        '
        'B_Ch2_LPF
        '
        Me.B_Ch2_LPF.Channel = Nothing
        Me.B_Ch2_LPF.Enabled = False
        Me.B_Ch2_LPF.FilterAndEQ = Nothing
        Me.B_Ch2_LPF.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch2_LPF.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B_Ch2_LPF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch2_LPF.InputEQ = Nothing
        Me.B_Ch2_LPF.Location = New System.Drawing.Point(734, 79)
        Me.B_Ch2_LPF.MyCheckPW = False
        Me.B_Ch2_LPF.MyEnabled = False
        Me.B_Ch2_LPF.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch2_LPF.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch2_LPF.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch2_LPF.MyText = Nothing
        Me.B_Ch2_LPF.Name = "B_Ch2_LPF"
        Me.B_Ch2_LPF.Size = New System.Drawing.Size(90, 33)
        Me.B_Ch2_LPF.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch2_LPF.TabIndex = 4
        Me.B_Ch2_LPF.TabStop = False
        Me.B_Ch2_LPF.UseVisualStyleBackColor = True
        '
        'CB_Ch2_EQOnOff
        '
        Me.CB_Ch2_EQOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch2_EQOnOff.AutoCheck = False
        Me.CB_Ch2_EQOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch2_EQOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch2_EQOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch2_EQOnOff.Location = New System.Drawing.Point(833, 82)
        Me.CB_Ch2_EQOnOff.MyCheckPW = True
        Me.CB_Ch2_EQOnOff.MyEnabled = True
        Me.CB_Ch2_EQOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch2_EQOnOff.MyText = "Off"
        Me.CB_Ch2_EQOnOff.Name = "CB_Ch2_EQOnOff"
        Me.CB_Ch2_EQOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch2_EQOnOff.TabIndex = 4
        Me.CB_Ch2_EQOnOff.TabStop = False
        Me.CB_Ch2_EQOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch2_EQOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch2_LimiterOnOff
        '
        Me.CB_Ch2_LimiterOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch2_LimiterOnOff.AutoCheck = False
        Me.CB_Ch2_LimiterOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch2_LimiterOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch2_LimiterOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch2_LimiterOnOff.Location = New System.Drawing.Point(930, 82)
        Me.CB_Ch2_LimiterOnOff.MyCheckPW = True
        Me.CB_Ch2_LimiterOnOff.MyEnabled = True
        Me.CB_Ch2_LimiterOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch2_LimiterOnOff.MyText = "Off"
        Me.CB_Ch2_LimiterOnOff.Name = "CB_Ch2_LimiterOnOff"
        Me.CB_Ch2_LimiterOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch2_LimiterOnOff.TabIndex = 4
        Me.CB_Ch2_LimiterOnOff.TabStop = False
        Me.CB_Ch2_LimiterOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch2_LimiterOnOff.UseVisualStyleBackColor = True
        '
        'B_Ch2_Limiter
        '
        Me.B_Ch2_Limiter.Channel = Nothing
        Me.B_Ch2_Limiter.Enabled = False
        Me.B_Ch2_Limiter.FilterAndEQ = Nothing
        Me.B_Ch2_Limiter.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch2_Limiter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch2_Limiter.InputEQ = Nothing
        Me.B_Ch2_Limiter.Location = New System.Drawing.Point(956, 82)
        Me.B_Ch2_Limiter.MyCheckPW = False
        Me.B_Ch2_Limiter.MyEnabled = False
        Me.B_Ch2_Limiter.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch2_Limiter.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch2_Limiter.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch2_Limiter.MyText = Nothing
        Me.B_Ch2_Limiter.Name = "B_Ch2_Limiter"
        Me.B_Ch2_Limiter.Size = New System.Drawing.Size(50, 27)
        Me.B_Ch2_Limiter.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch2_Limiter.TabIndex = 1
        Me.B_Ch2_Limiter.TabStop = False
        Me.B_Ch2_Limiter.UseVisualStyleBackColor = True
        '
        'CB_Ch2_DelayOnOff
        '
        Me.CB_Ch2_DelayOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch2_DelayOnOff.AutoCheck = False
        Me.CB_Ch2_DelayOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch2_DelayOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch2_DelayOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch2_DelayOnOff.Location = New System.Drawing.Point(1015, 82)
        Me.CB_Ch2_DelayOnOff.MyCheckPW = True
        Me.CB_Ch2_DelayOnOff.MyEnabled = True
        Me.CB_Ch2_DelayOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch2_DelayOnOff.MyText = "Off"
        Me.CB_Ch2_DelayOnOff.Name = "CB_Ch2_DelayOnOff"
        Me.CB_Ch2_DelayOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch2_DelayOnOff.TabIndex = 4
        Me.CB_Ch2_DelayOnOff.TabStop = False
        Me.CB_Ch2_DelayOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch2_DelayOnOff.UseVisualStyleBackColor = True
        '
        'B_Ch2_HPF
        '
        Me.B_Ch2_HPF.Channel = Nothing
        Me.B_Ch2_HPF.Enabled = False
        Me.B_Ch2_HPF.FilterAndEQ = Nothing
        Me.B_Ch2_HPF.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch2_HPF.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B_Ch2_HPF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch2_HPF.InputEQ = Nothing
        Me.B_Ch2_HPF.Location = New System.Drawing.Point(609, 79)
        Me.B_Ch2_HPF.MyCheckPW = False
        Me.B_Ch2_HPF.MyEnabled = False
        Me.B_Ch2_HPF.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch2_HPF.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch2_HPF.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch2_HPF.MyText = Nothing
        Me.B_Ch2_HPF.Name = "B_Ch2_HPF"
        Me.B_Ch2_HPF.Size = New System.Drawing.Size(90, 33)
        Me.B_Ch2_HPF.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch2_HPF.TabIndex = 4
        Me.B_Ch2_HPF.TabStop = False
        Me.B_Ch2_HPF.UseVisualStyleBackColor = True
        '
        'B_Ch2_Delay
        '
        Me.B_Ch2_Delay.Channel = Nothing
        Me.B_Ch2_Delay.Enabled = False
        Me.B_Ch2_Delay.FilterAndEQ = Nothing
        Me.B_Ch2_Delay.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch2_Delay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch2_Delay.InputEQ = Nothing
        Me.B_Ch2_Delay.Location = New System.Drawing.Point(1041, 82)
        Me.B_Ch2_Delay.MyCheckPW = False
        Me.B_Ch2_Delay.MyEnabled = False
        Me.B_Ch2_Delay.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch2_Delay.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch2_Delay.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch2_Delay.MyText = Nothing
        Me.B_Ch2_Delay.Name = "B_Ch2_Delay"
        Me.B_Ch2_Delay.Size = New System.Drawing.Size(55, 27)
        Me.B_Ch2_Delay.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch2_Delay.TabIndex = 1
        Me.B_Ch2_Delay.TabStop = False
        Me.B_Ch2_Delay.UseVisualStyleBackColor = True
        '
        'B_Ch2
        '
        Me.B_Ch2.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_Ch2.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.B_Ch2.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.B_Ch2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch2.Location = New System.Drawing.Point(1107, 83)
        Me.B_Ch2.Margin = New System.Windows.Forms.Padding(0)
        Me.B_Ch2.MyCheckPW = False
        Me.B_Ch2.MyEnabled = True
        Me.B_Ch2.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_Ch2.MyText = "Channel B"
        Me.B_Ch2.Name = "B_Ch2"
        Me.B_Ch2.Size = New System.Drawing.Size(72, 24)
        Me.B_Ch2.TabIndex = 2
        Me.B_Ch2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CB_In4_DelayOnOff
        '
        Me.CB_In4_DelayOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_In4_DelayOnOff.AutoCheck = False
        Me.CB_In4_DelayOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_In4_DelayOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.CB_In4_DelayOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_In4_DelayOnOff.Location = New System.Drawing.Point(120, 170)
        Me.CB_In4_DelayOnOff.MyCheckPW = True
        Me.CB_In4_DelayOnOff.MyEnabled = True
        Me.CB_In4_DelayOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_In4_DelayOnOff.MyText = "Off"
        Me.CB_In4_DelayOnOff.Name = "CB_In4_DelayOnOff"
        Me.CB_In4_DelayOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_In4_DelayOnOff.TabIndex = 4
        Me.CB_In4_DelayOnOff.TabStop = False
        Me.CB_In4_DelayOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_In4_DelayOnOff.UseVisualStyleBackColor = True
        '
        'CB_In3_DelayOnOff
        '
        Me.CB_In3_DelayOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_In3_DelayOnOff.AutoCheck = False
        Me.CB_In3_DelayOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_In3_DelayOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.CB_In3_DelayOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_In3_DelayOnOff.Location = New System.Drawing.Point(120, 126)
        Me.CB_In3_DelayOnOff.MyCheckPW = True
        Me.CB_In3_DelayOnOff.MyEnabled = True
        Me.CB_In3_DelayOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_In3_DelayOnOff.MyText = "Off"
        Me.CB_In3_DelayOnOff.Name = "CB_In3_DelayOnOff"
        Me.CB_In3_DelayOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_In3_DelayOnOff.TabIndex = 4
        Me.CB_In3_DelayOnOff.TabStop = False
        Me.CB_In3_DelayOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_In3_DelayOnOff.UseVisualStyleBackColor = True
        '
        'CB_In2_DelayOnOff
        '
        Me.CB_In2_DelayOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_In2_DelayOnOff.AutoCheck = False
        Me.CB_In2_DelayOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_In2_DelayOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.CB_In2_DelayOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_In2_DelayOnOff.Location = New System.Drawing.Point(120, 82)
        Me.CB_In2_DelayOnOff.MyCheckPW = True
        Me.CB_In2_DelayOnOff.MyEnabled = True
        Me.CB_In2_DelayOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_In2_DelayOnOff.MyText = "Off"
        Me.CB_In2_DelayOnOff.Name = "CB_In2_DelayOnOff"
        Me.CB_In2_DelayOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_In2_DelayOnOff.TabIndex = 4
        Me.CB_In2_DelayOnOff.TabStop = False
        Me.CB_In2_DelayOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_In2_DelayOnOff.UseVisualStyleBackColor = True
        '
        'CB_Mono34
        '
        Me.CB_Mono34.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Mono34.AutoCheck = False
        Me.CB_Mono34.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Mono34.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.CB_Mono34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Mono34.Location = New System.Drawing.Point(84, 126)
        Me.CB_Mono34.MyCheckPW = True
        Me.CB_Mono34.MyEnabled = True
        Me.CB_Mono34.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Mono34.MyText = "Off"
        Me.CB_Mono34.Name = "CB_Mono34"
        Me.CB_Mono34.Size = New System.Drawing.Size(27, 71)
        Me.CB_Mono34.TabIndex = 4
        Me.CB_Mono34.TabStop = False
        Me.CB_Mono34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Mono34.UseVisualStyleBackColor = True
        '
        'CB_Mono12
        '
        Me.CB_Mono12.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Mono12.AutoCheck = False
        Me.CB_Mono12.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Mono12.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.CB_Mono12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Mono12.Location = New System.Drawing.Point(84, 38)
        Me.CB_Mono12.MyCheckPW = True
        Me.CB_Mono12.MyEnabled = True
        Me.CB_Mono12.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Mono12.MyText = "Off"
        Me.CB_Mono12.Name = "CB_Mono12"
        Me.CB_Mono12.Size = New System.Drawing.Size(27, 71)
        Me.CB_Mono12.TabIndex = 4
        Me.CB_Mono12.TabStop = False
        Me.CB_Mono12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Mono12.UseVisualStyleBackColor = True
        '
        'CB_In1_DelayOnOff
        '
        Me.CB_In1_DelayOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_In1_DelayOnOff.AutoCheck = False
        Me.CB_In1_DelayOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_In1_DelayOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.CB_In1_DelayOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_In1_DelayOnOff.Location = New System.Drawing.Point(120, 38)
        Me.CB_In1_DelayOnOff.MyCheckPW = True
        Me.CB_In1_DelayOnOff.MyEnabled = True
        Me.CB_In1_DelayOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_In1_DelayOnOff.MyText = "Off"
        Me.CB_In1_DelayOnOff.Name = "CB_In1_DelayOnOff"
        Me.CB_In1_DelayOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_In1_DelayOnOff.TabIndex = 4
        Me.CB_In1_DelayOnOff.TabStop = False
        Me.CB_In1_DelayOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_In1_DelayOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch1_DelayOnOff
        '
        Me.CB_Ch1_DelayOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch1_DelayOnOff.AutoCheck = False
        Me.CB_Ch1_DelayOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch1_DelayOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch1_DelayOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch1_DelayOnOff.Location = New System.Drawing.Point(1015, 38)
        Me.CB_Ch1_DelayOnOff.MyCheckPW = True
        Me.CB_Ch1_DelayOnOff.MyEnabled = True
        Me.CB_Ch1_DelayOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch1_DelayOnOff.MyText = "Off"
        Me.CB_Ch1_DelayOnOff.Name = "CB_Ch1_DelayOnOff"
        Me.CB_Ch1_DelayOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch1_DelayOnOff.TabIndex = 4
        Me.CB_Ch1_DelayOnOff.TabStop = False
        Me.CB_Ch1_DelayOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch1_DelayOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch4_MuteOnOff
        '
        Me.CB_Ch4_MuteOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch4_MuteOnOff.AutoCheck = False
        Me.CB_Ch4_MuteOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch4_MuteOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.CB_Ch4_MuteOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch4_MuteOnOff.ForeColor = System.Drawing.Color.White
        Me.CB_Ch4_MuteOnOff.Location = New System.Drawing.Point(475, 170)
        Me.CB_Ch4_MuteOnOff.MyCheckPW = True
        Me.CB_Ch4_MuteOnOff.MyEnabled = True
        Me.CB_Ch4_MuteOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch4_MuteOnOff.MyText = "Off"
        Me.CB_Ch4_MuteOnOff.Name = "CB_Ch4_MuteOnOff"
        Me.CB_Ch4_MuteOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch4_MuteOnOff.TabIndex = 4
        Me.CB_Ch4_MuteOnOff.TabStop = False
        Me.CB_Ch4_MuteOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch4_MuteOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch3_MuteOnOff
        '
        Me.CB_Ch3_MuteOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch3_MuteOnOff.AutoCheck = False
        Me.CB_Ch3_MuteOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch3_MuteOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.CB_Ch3_MuteOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch3_MuteOnOff.ForeColor = System.Drawing.Color.White
        Me.CB_Ch3_MuteOnOff.Location = New System.Drawing.Point(475, 126)
        Me.CB_Ch3_MuteOnOff.MyCheckPW = True
        Me.CB_Ch3_MuteOnOff.MyEnabled = True
        Me.CB_Ch3_MuteOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch3_MuteOnOff.MyText = "Off"
        Me.CB_Ch3_MuteOnOff.Name = "CB_Ch3_MuteOnOff"
        Me.CB_Ch3_MuteOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch3_MuteOnOff.TabIndex = 4
        Me.CB_Ch3_MuteOnOff.TabStop = False
        Me.CB_Ch3_MuteOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch3_MuteOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch2_MuteOnOff
        '
        Me.CB_Ch2_MuteOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch2_MuteOnOff.AutoCheck = False
        Me.CB_Ch2_MuteOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch2_MuteOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.CB_Ch2_MuteOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch2_MuteOnOff.ForeColor = System.Drawing.Color.White
        Me.CB_Ch2_MuteOnOff.Location = New System.Drawing.Point(475, 82)
        Me.CB_Ch2_MuteOnOff.MyCheckPW = True
        Me.CB_Ch2_MuteOnOff.MyEnabled = True
        Me.CB_Ch2_MuteOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch2_MuteOnOff.MyText = "Off"
        Me.CB_Ch2_MuteOnOff.Name = "CB_Ch2_MuteOnOff"
        Me.CB_Ch2_MuteOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch2_MuteOnOff.TabIndex = 4
        Me.CB_Ch2_MuteOnOff.TabStop = False
        Me.CB_Ch2_MuteOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch2_MuteOnOff.UseVisualStyleBackColor = True
        '
        'B_In4
        '
        Me.B_In4.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_In4.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.B_In4.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.B_In4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_In4.Location = New System.Drawing.Point(15, 171)
        Me.B_In4.Margin = New System.Windows.Forms.Padding(0)
        Me.B_In4.MyCheckPW = False
        Me.B_In4.MyEnabled = True
        Me.B_In4.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_In4.MyText = "Input 4"
        Me.B_In4.Name = "B_In4"
        Me.B_In4.Size = New System.Drawing.Size(55, 24)
        Me.B_In4.TabIndex = 2
        Me.B_In4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'B_In3
        '
        Me.B_In3.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_In3.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.B_In3.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.B_In3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_In3.Location = New System.Drawing.Point(15, 127)
        Me.B_In3.Margin = New System.Windows.Forms.Padding(0)
        Me.B_In3.MyCheckPW = False
        Me.B_In3.MyEnabled = True
        Me.B_In3.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_In3.MyText = "Input 3"
        Me.B_In3.Name = "B_In3"
        Me.B_In3.Size = New System.Drawing.Size(55, 24)
        Me.B_In3.TabIndex = 2
        Me.B_In3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'B_In2
        '
        Me.B_In2.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_In2.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.B_In2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.B_In2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_In2.Location = New System.Drawing.Point(15, 83)
        Me.B_In2.Margin = New System.Windows.Forms.Padding(0)
        Me.B_In2.MyCheckPW = False
        Me.B_In2.MyEnabled = True
        Me.B_In2.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_In2.MyText = "Input 2"
        Me.B_In2.Name = "B_In2"
        Me.B_In2.Size = New System.Drawing.Size(55, 24)
        Me.B_In2.TabIndex = 2
        Me.B_In2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'B_In2_Delay
        '
        Me.B_In2_Delay.Channel = Nothing
        Me.B_In2_Delay.FilterAndEQ = Nothing
        Me.B_In2_Delay.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_In2_Delay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_In2_Delay.InputEQ = Nothing
        Me.B_In2_Delay.Location = New System.Drawing.Point(146, 82)
        Me.B_In2_Delay.MyCheckPW = False
        Me.B_In2_Delay.MyEnabled = False
        Me.B_In2_Delay.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_In2_Delay.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_In2_Delay.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_In2_Delay.MyText = Nothing
        Me.B_In2_Delay.Name = "B_In2_Delay"
        Me.B_In2_Delay.Size = New System.Drawing.Size(55, 27)
        Me.B_In2_Delay.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_In2_Delay.TabIndex = 1
        Me.B_In2_Delay.TabStop = False
        Me.B_In2_Delay.UseVisualStyleBackColor = True
        '
        'CB_In2_EQOnOff
        '
        Me.CB_In2_EQOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_In2_EQOnOff.AutoCheck = False
        Me.CB_In2_EQOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_In2_EQOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.CB_In2_EQOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_In2_EQOnOff.Location = New System.Drawing.Point(210, 82)
        Me.CB_In2_EQOnOff.MyCheckPW = True
        Me.CB_In2_EQOnOff.MyEnabled = True
        Me.CB_In2_EQOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_In2_EQOnOff.MyText = "Off"
        Me.CB_In2_EQOnOff.Name = "CB_In2_EQOnOff"
        Me.CB_In2_EQOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_In2_EQOnOff.TabIndex = 4
        Me.CB_In2_EQOnOff.TabStop = False
        Me.CB_In2_EQOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_In2_EQOnOff.UseVisualStyleBackColor = True
        '
        'B_In3_Delay
        '
        Me.B_In3_Delay.Channel = Nothing
        Me.B_In3_Delay.Enabled = False
        Me.B_In3_Delay.FilterAndEQ = Nothing
        Me.B_In3_Delay.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_In3_Delay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_In3_Delay.InputEQ = Nothing
        Me.B_In3_Delay.Location = New System.Drawing.Point(146, 126)
        Me.B_In3_Delay.MyCheckPW = False
        Me.B_In3_Delay.MyEnabled = False
        Me.B_In3_Delay.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_In3_Delay.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_In3_Delay.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_In3_Delay.MyText = Nothing
        Me.B_In3_Delay.Name = "B_In3_Delay"
        Me.B_In3_Delay.Size = New System.Drawing.Size(55, 27)
        Me.B_In3_Delay.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_In3_Delay.TabIndex = 1
        Me.B_In3_Delay.TabStop = False
        Me.B_In3_Delay.UseVisualStyleBackColor = True
        '
        'CB_In3_EQOnOff
        '
        Me.CB_In3_EQOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_In3_EQOnOff.AutoCheck = False
        Me.CB_In3_EQOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_In3_EQOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.CB_In3_EQOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_In3_EQOnOff.Location = New System.Drawing.Point(210, 126)
        Me.CB_In3_EQOnOff.MyCheckPW = True
        Me.CB_In3_EQOnOff.MyEnabled = True
        Me.CB_In3_EQOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_In3_EQOnOff.MyText = "Off"
        Me.CB_In3_EQOnOff.Name = "CB_In3_EQOnOff"
        Me.CB_In3_EQOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_In3_EQOnOff.TabIndex = 4
        Me.CB_In3_EQOnOff.TabStop = False
        Me.CB_In3_EQOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_In3_EQOnOff.UseVisualStyleBackColor = True
        '
        'B_In4_Delay
        '
        Me.B_In4_Delay.Channel = Nothing
        Me.B_In4_Delay.Enabled = False
        Me.B_In4_Delay.FilterAndEQ = Nothing
        Me.B_In4_Delay.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_In4_Delay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_In4_Delay.InputEQ = Nothing
        Me.B_In4_Delay.Location = New System.Drawing.Point(146, 170)
        Me.B_In4_Delay.MyCheckPW = False
        Me.B_In4_Delay.MyEnabled = False
        Me.B_In4_Delay.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_In4_Delay.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_In4_Delay.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_In4_Delay.MyText = Nothing
        Me.B_In4_Delay.Name = "B_In4_Delay"
        Me.B_In4_Delay.Size = New System.Drawing.Size(55, 27)
        Me.B_In4_Delay.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_In4_Delay.TabIndex = 1
        Me.B_In4_Delay.TabStop = False
        Me.B_In4_Delay.UseVisualStyleBackColor = True
        '
        'CB_In4_EQOnOff
        '
        Me.CB_In4_EQOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_In4_EQOnOff.AutoCheck = False
        Me.CB_In4_EQOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_In4_EQOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.CB_In4_EQOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_In4_EQOnOff.Location = New System.Drawing.Point(210, 170)
        Me.CB_In4_EQOnOff.MyCheckPW = True
        Me.CB_In4_EQOnOff.MyEnabled = True
        Me.CB_In4_EQOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_In4_EQOnOff.MyText = "Off"
        Me.CB_In4_EQOnOff.Name = "CB_In4_EQOnOff"
        Me.CB_In4_EQOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_In4_EQOnOff.TabIndex = 4
        Me.CB_In4_EQOnOff.TabStop = False
        Me.CB_In4_EQOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_In4_EQOnOff.UseVisualStyleBackColor = True
        '
        'B_In1
        '
        Me.B_In1.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_In1.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.B_In1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.B_In1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_In1.Location = New System.Drawing.Point(15, 39)
        Me.B_In1.Margin = New System.Windows.Forms.Padding(0)
        Me.B_In1.MyCheckPW = False
        Me.B_In1.MyEnabled = True
        Me.B_In1.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_In1.MyText = "Input 1"
        Me.B_In1.Name = "B_In1"
        Me.B_In1.Size = New System.Drawing.Size(55, 24)
        Me.B_In1.TabIndex = 2
        Me.B_In1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CB_In1_EQOnOff
        '
        Me.CB_In1_EQOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_In1_EQOnOff.AutoCheck = False
        Me.CB_In1_EQOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_In1_EQOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.Goldenrod
        Me.CB_In1_EQOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_In1_EQOnOff.Location = New System.Drawing.Point(210, 38)
        Me.CB_In1_EQOnOff.MyCheckPW = True
        Me.CB_In1_EQOnOff.MyEnabled = True
        Me.CB_In1_EQOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_In1_EQOnOff.MyText = "Off"
        Me.CB_In1_EQOnOff.Name = "CB_In1_EQOnOff"
        Me.CB_In1_EQOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_In1_EQOnOff.TabIndex = 4
        Me.CB_In1_EQOnOff.TabStop = False
        Me.CB_In1_EQOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_In1_EQOnOff.UseVisualStyleBackColor = True
        '
        'B_In1_Delay
        '
        Me.B_In1_Delay.Channel = Nothing
        Me.B_In1_Delay.FilterAndEQ = Nothing
        Me.B_In1_Delay.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_In1_Delay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_In1_Delay.InputEQ = Nothing
        Me.B_In1_Delay.Location = New System.Drawing.Point(146, 38)
        Me.B_In1_Delay.MyCheckPW = False
        Me.B_In1_Delay.MyEnabled = False
        Me.B_In1_Delay.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_In1_Delay.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_In1_Delay.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_In1_Delay.MyText = Nothing
        Me.B_In1_Delay.Name = "B_In1_Delay"
        Me.B_In1_Delay.Size = New System.Drawing.Size(55, 27)
        Me.B_In1_Delay.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_In1_Delay.TabIndex = 1
        Me.B_In1_Delay.TabStop = False
        Me.B_In1_Delay.UseVisualStyleBackColor = True
        '
        'B_Ch1
        '
        Me.B_Ch1.Appearance = System.Windows.Forms.Appearance.Button
        Me.B_Ch1.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.B_Ch1.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.B_Ch1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch1.Location = New System.Drawing.Point(1107, 39)
        Me.B_Ch1.Margin = New System.Windows.Forms.Padding(0)
        Me.B_Ch1.MyCheckPW = False
        Me.B_Ch1.MyEnabled = True
        Me.B_Ch1.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.B_Ch1.MyText = "Channel A"
        Me.B_Ch1.Name = "B_Ch1"
        Me.B_Ch1.Size = New System.Drawing.Size(72, 24)
        Me.B_Ch1.TabIndex = 2
        Me.B_Ch1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'B_Ch1_Delay
        '
        Me.B_Ch1_Delay.BackColor = System.Drawing.Color.White
        Me.B_Ch1_Delay.Channel = Nothing
        Me.B_Ch1_Delay.Enabled = False
        Me.B_Ch1_Delay.FilterAndEQ = Nothing
        Me.B_Ch1_Delay.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch1_Delay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch1_Delay.InputEQ = Nothing
        Me.B_Ch1_Delay.Location = New System.Drawing.Point(1041, 38)
        Me.B_Ch1_Delay.MyCheckPW = False
        Me.B_Ch1_Delay.MyEnabled = False
        Me.B_Ch1_Delay.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch1_Delay.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch1_Delay.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch1_Delay.MyText = Nothing
        Me.B_Ch1_Delay.Name = "B_Ch1_Delay"
        Me.B_Ch1_Delay.Size = New System.Drawing.Size(55, 27)
        Me.B_Ch1_Delay.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch1_Delay.TabIndex = 1
        Me.B_Ch1_Delay.TabStop = False
        Me.B_Ch1_Delay.UseVisualStyleBackColor = False
        '
        'B_Ch1_HPF
        '
        Me.B_Ch1_HPF.Channel = Nothing
        Me.B_Ch1_HPF.Enabled = False
        Me.B_Ch1_HPF.FilterAndEQ = Nothing
        Me.B_Ch1_HPF.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch1_HPF.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B_Ch1_HPF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch1_HPF.InputEQ = Nothing
        Me.B_Ch1_HPF.Location = New System.Drawing.Point(609, 35)
        Me.B_Ch1_HPF.MyCheckPW = False
        Me.B_Ch1_HPF.MyEnabled = False
        Me.B_Ch1_HPF.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch1_HPF.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch1_HPF.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch1_HPF.MyText = Nothing
        Me.B_Ch1_HPF.Name = "B_Ch1_HPF"
        Me.B_Ch1_HPF.Size = New System.Drawing.Size(90, 33)
        Me.B_Ch1_HPF.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch1_HPF.TabIndex = 4
        Me.B_Ch1_HPF.TabStop = False
        Me.B_Ch1_HPF.UseVisualStyleBackColor = True
        '
        'B_Ch1_LPF
        '
        Me.B_Ch1_LPF.Channel = Nothing
        Me.B_Ch1_LPF.Enabled = False
        Me.B_Ch1_LPF.FilterAndEQ = Nothing
        Me.B_Ch1_LPF.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch1_LPF.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.B_Ch1_LPF.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch1_LPF.InputEQ = Nothing
        Me.B_Ch1_LPF.Location = New System.Drawing.Point(734, 35)
        Me.B_Ch1_LPF.Margin = New System.Windows.Forms.Padding(10)
        Me.B_Ch1_LPF.MyCheckPW = False
        Me.B_Ch1_LPF.MyEnabled = False
        Me.B_Ch1_LPF.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch1_LPF.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch1_LPF.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch1_LPF.MyText = Nothing
        Me.B_Ch1_LPF.Name = "B_Ch1_LPF"
        Me.B_Ch1_LPF.Size = New System.Drawing.Size(90, 33)
        Me.B_Ch1_LPF.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch1_LPF.TabIndex = 4
        Me.B_Ch1_LPF.TabStop = False
        Me.B_Ch1_LPF.UseVisualStyleBackColor = True
        '
        'B_Ch1_Limiter
        '
        Me.B_Ch1_Limiter.Channel = Nothing
        Me.B_Ch1_Limiter.Enabled = False
        Me.B_Ch1_Limiter.FilterAndEQ = Nothing
        Me.B_Ch1_Limiter.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch1_Limiter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch1_Limiter.InputEQ = Nothing
        Me.B_Ch1_Limiter.Location = New System.Drawing.Point(956, 38)
        Me.B_Ch1_Limiter.MyCheckPW = False
        Me.B_Ch1_Limiter.MyEnabled = False
        Me.B_Ch1_Limiter.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch1_Limiter.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch1_Limiter.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch1_Limiter.MyText = Nothing
        Me.B_Ch1_Limiter.Name = "B_Ch1_Limiter"
        Me.B_Ch1_Limiter.Size = New System.Drawing.Size(50, 27)
        Me.B_Ch1_Limiter.Style = LANREVIO.MyButton.eMyButtonStyle.Standard
        Me.B_Ch1_Limiter.TabIndex = 1
        Me.B_Ch1_Limiter.TabStop = False
        Me.B_Ch1_Limiter.UseVisualStyleBackColor = True
        '
        'CB_Ch1_MuteOnOff
        '
        Me.CB_Ch1_MuteOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch1_MuteOnOff.AutoCheck = False
        Me.CB_Ch1_MuteOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch1_MuteOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(35, Byte), Integer))
        Me.CB_Ch1_MuteOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch1_MuteOnOff.ForeColor = System.Drawing.Color.White
        Me.CB_Ch1_MuteOnOff.Location = New System.Drawing.Point(475, 38)
        Me.CB_Ch1_MuteOnOff.MyCheckPW = True
        Me.CB_Ch1_MuteOnOff.MyEnabled = True
        Me.CB_Ch1_MuteOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch1_MuteOnOff.MyText = "Off"
        Me.CB_Ch1_MuteOnOff.Name = "CB_Ch1_MuteOnOff"
        Me.CB_Ch1_MuteOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch1_MuteOnOff.TabIndex = 4
        Me.CB_Ch1_MuteOnOff.TabStop = False
        Me.CB_Ch1_MuteOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch1_MuteOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch1_LimiterOnOff
        '
        Me.CB_Ch1_LimiterOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch1_LimiterOnOff.AutoCheck = False
        Me.CB_Ch1_LimiterOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch1_LimiterOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch1_LimiterOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch1_LimiterOnOff.Location = New System.Drawing.Point(930, 38)
        Me.CB_Ch1_LimiterOnOff.MyCheckPW = True
        Me.CB_Ch1_LimiterOnOff.MyEnabled = True
        Me.CB_Ch1_LimiterOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch1_LimiterOnOff.MyText = "Off"
        Me.CB_Ch1_LimiterOnOff.Name = "CB_Ch1_LimiterOnOff"
        Me.CB_Ch1_LimiterOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch1_LimiterOnOff.TabIndex = 4
        Me.CB_Ch1_LimiterOnOff.TabStop = False
        Me.CB_Ch1_LimiterOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch1_LimiterOnOff.UseVisualStyleBackColor = True
        '
        'CB_Ch1_EQOnOff
        '
        Me.CB_Ch1_EQOnOff.Appearance = System.Windows.Forms.Appearance.Button
        Me.CB_Ch1_EQOnOff.AutoCheck = False
        Me.CB_Ch1_EQOnOff.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.CB_Ch1_EQOnOff.FlatAppearance.CheckedBackColor = System.Drawing.Color.OliveDrab
        Me.CB_Ch1_EQOnOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CB_Ch1_EQOnOff.Location = New System.Drawing.Point(833, 38)
        Me.CB_Ch1_EQOnOff.MyCheckPW = True
        Me.CB_Ch1_EQOnOff.MyEnabled = True
        Me.CB_Ch1_EQOnOff.MyStyle = LANREVIO.MyCheckBox.eMyCheckBoxStyle.Standard
        Me.CB_Ch1_EQOnOff.MyText = "Off"
        Me.CB_Ch1_EQOnOff.Name = "CB_Ch1_EQOnOff"
        Me.CB_Ch1_EQOnOff.Size = New System.Drawing.Size(27, 27)
        Me.CB_Ch1_EQOnOff.TabIndex = 4
        Me.CB_Ch1_EQOnOff.TabStop = False
        Me.CB_Ch1_EQOnOff.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CB_Ch1_EQOnOff.UseVisualStyleBackColor = True
        '
        'B_Ch4_GainDB
        '
        Me.B_Ch4_GainDB.Channel = Nothing
        Me.B_Ch4_GainDB.FilterAndEQ = Nothing
        Me.B_Ch4_GainDB.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch4_GainDB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch4_GainDB.InputEQ = Nothing
        Me.B_Ch4_GainDB.Location = New System.Drawing.Point(501, 170)
        Me.B_Ch4_GainDB.MyCheckPW = False
        Me.B_Ch4_GainDB.MyEnabled = False
        Me.B_Ch4_GainDB.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch4_GainDB.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch4_GainDB.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch4_GainDB.MyText = Nothing
        Me.B_Ch4_GainDB.Name = "B_Ch4_GainDB"
        Me.B_Ch4_GainDB.Size = New System.Drawing.Size(73, 27)
        Me.B_Ch4_GainDB.Style = LANREVIO.MyButton.eMyButtonStyle.Gain
        Me.B_Ch4_GainDB.TabIndex = 1
        Me.B_Ch4_GainDB.TabStop = False
        Me.B_Ch4_GainDB.UseVisualStyleBackColor = True
        '
        'B_Ch3_GainDB
        '
        Me.B_Ch3_GainDB.Channel = Nothing
        Me.B_Ch3_GainDB.FilterAndEQ = Nothing
        Me.B_Ch3_GainDB.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch3_GainDB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch3_GainDB.InputEQ = Nothing
        Me.B_Ch3_GainDB.Location = New System.Drawing.Point(501, 126)
        Me.B_Ch3_GainDB.MyCheckPW = False
        Me.B_Ch3_GainDB.MyEnabled = False
        Me.B_Ch3_GainDB.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch3_GainDB.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch3_GainDB.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch3_GainDB.MyText = Nothing
        Me.B_Ch3_GainDB.Name = "B_Ch3_GainDB"
        Me.B_Ch3_GainDB.Size = New System.Drawing.Size(73, 27)
        Me.B_Ch3_GainDB.Style = LANREVIO.MyButton.eMyButtonStyle.Gain
        Me.B_Ch3_GainDB.TabIndex = 1
        Me.B_Ch3_GainDB.TabStop = False
        Me.B_Ch3_GainDB.UseVisualStyleBackColor = True
        '
        'B_Ch2_GainDB
        '
        Me.B_Ch2_GainDB.Channel = Nothing
        Me.B_Ch2_GainDB.FilterAndEQ = Nothing
        Me.B_Ch2_GainDB.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch2_GainDB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch2_GainDB.InputEQ = Nothing
        Me.B_Ch2_GainDB.Location = New System.Drawing.Point(501, 82)
        Me.B_Ch2_GainDB.MyCheckPW = False
        Me.B_Ch2_GainDB.MyEnabled = False
        Me.B_Ch2_GainDB.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch2_GainDB.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch2_GainDB.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch2_GainDB.MyText = Nothing
        Me.B_Ch2_GainDB.Name = "B_Ch2_GainDB"
        Me.B_Ch2_GainDB.Size = New System.Drawing.Size(73, 27)
        Me.B_Ch2_GainDB.Style = LANREVIO.MyButton.eMyButtonStyle.Gain
        Me.B_Ch2_GainDB.TabIndex = 1
        Me.B_Ch2_GainDB.TabStop = False
        Me.B_Ch2_GainDB.UseVisualStyleBackColor = True
        '
        'B_Ch1_GainDB
        '
        Me.B_Ch1_GainDB.Channel = Nothing
        Me.B_Ch1_GainDB.FilterAndEQ = Nothing
        Me.B_Ch1_GainDB.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.B_Ch1_GainDB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Ch1_GainDB.InputEQ = Nothing
        Me.B_Ch1_GainDB.Location = New System.Drawing.Point(501, 38)
        Me.B_Ch1_GainDB.MyCheckPW = False
        Me.B_Ch1_GainDB.MyEnabled = False
        Me.B_Ch1_GainDB.MySpecialColor = System.Drawing.Color.DarkGray
        Me.B_Ch1_GainDB.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.B_Ch1_GainDB.MySpecialTextColor = System.Drawing.Color.Empty
        Me.B_Ch1_GainDB.MyText = Nothing
        Me.B_Ch1_GainDB.Name = "B_Ch1_GainDB"
        Me.B_Ch1_GainDB.Size = New System.Drawing.Size(73, 27)
        Me.B_Ch1_GainDB.Style = LANREVIO.MyButton.eMyButtonStyle.Gain
        Me.B_Ch1_GainDB.TabIndex = 1
        Me.B_Ch1_GainDB.TabStop = False
        Me.B_Ch1_GainDB.UseVisualStyleBackColor = True
        '
        'MyEQButton1
        '
        Me.MyEQButton1.Channel = Nothing
        Me.MyEQButton1.FilterAndEQ = Nothing
        Me.MyEQButton1.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.MyEQButton1.FlatAppearance.CheckedBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MyEQButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MyEQButton1.InputEQ = Nothing
        Me.MyEQButton1.Location = New System.Drawing.Point(209, 0)
        Me.MyEQButton1.MyCheckPW = False
        Me.MyEQButton1.MyEnabled = False
        Me.MyEQButton1.MySpecialColor = System.Drawing.Color.OliveDrab
        Me.MyEQButton1.MySpecialColorEQandP = System.Drawing.Color.OliveDrab
        Me.MyEQButton1.MySpecialTextColor = System.Drawing.Color.Empty
        Me.MyEQButton1.MyText = Nothing
        Me.MyEQButton1.Name = "MyEQButton1"
        Me.MyEQButton1.Size = New System.Drawing.Size(62, 27)
        Me.MyEQButton1.Style = LANREVIO.MyButton.eMyButtonStyle.Gain
        Me.MyEQButton1.TabIndex = 4
        Me.MyEQButton1.TabStop = False
        Me.MyEQButton1.Text = " "
        Me.MyEQButton1.UseVisualStyleBackColor = True
        '
        'UC_Overview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.B_LinkFx)
        Me.Controls.Add(Me.MB_Ch4_Routing)
        Me.Controls.Add(Me.MB_Ch3_Routing)
        Me.Controls.Add(Me.MB_Ch2_Routing)
        Me.Controls.Add(Me.MB_Ch1_Routing)
        Me.Controls.Add(Me.L_In_Link)
        Me.Controls.Add(Me.B_Link12)
        Me.Controls.Add(Me.B_Link14)
        Me.Controls.Add(Me.B_Link34)
        Me.Controls.Add(Me.B_In4_EQ)
        Me.Controls.Add(Me.B_In3_EQ)
        Me.Controls.Add(Me.B_In2_EQ)
        Me.Controls.Add(Me.B_In1_EQ)
        Me.Controls.Add(Me.B_Ch4_EQ)
        Me.Controls.Add(Me.B_Ch3_EQ)
        Me.Controls.Add(Me.B_Ch2_EQ)
        Me.Controls.Add(Me.B_Ch1_EQ)
        Me.Controls.Add(Me.L_XOVER_Warning)
        Me.Controls.Add(Me.L_Ch_Link)
        Me.Controls.Add(Me.B_LinkCD)
        Me.Controls.Add(Me.B_LinkAD)
        Me.Controls.Add(Me.CB_Ch1_HPFOnOff)
        Me.Controls.Add(Me.CB_Ch2_HPFOnOff)
        Me.Controls.Add(Me.CB_Ch3_HPFOnOff)
        Me.Controls.Add(Me.CB_Ch4_HPFOnOff)
        Me.Controls.Add(Me.CB_Ch1_LPFOnOff)
        Me.Controls.Add(Me.CB_Ch2_LPFOnOff)
        Me.Controls.Add(Me.CB_Ch3_LPFOnOff)
        Me.Controls.Add(Me.CB_Ch4_LPFOnOff)
        Me.Controls.Add(Me.B_LinkAB)
        Me.Controls.Add(Me.B_Ch4_LPF)
        Me.Controls.Add(Me.CB_Ch4_EQOnOff)
        Me.Controls.Add(Me.B_Ch4)
        Me.Controls.Add(Me.B_Ch4_HPF)
        Me.Controls.Add(Me.CB_Ch4_LimiterOnOff)
        Me.Controls.Add(Me.CB_Ch4_DelayOnOff)
        Me.Controls.Add(Me.B_Ch4_Delay)
        Me.Controls.Add(Me.B_Ch4_Limiter)
        Me.Controls.Add(Me.B_Ch3_LPF)
        Me.Controls.Add(Me.CB_Ch3_EQOnOff)
        Me.Controls.Add(Me.B_Ch3)
        Me.Controls.Add(Me.CB_Ch3_LimiterOnOff)
        Me.Controls.Add(Me.B_Ch3_Delay)
        Me.Controls.Add(Me.B_Ch3_Limiter)
        Me.Controls.Add(Me.CB_Ch3_DelayOnOff)
        Me.Controls.Add(Me.B_Ch3_HPF)
        Me.Controls.Add(Me.B_Ch2_LPF)
        Me.Controls.Add(Me.CB_Ch2_EQOnOff)
        Me.Controls.Add(Me.CB_Ch2_LimiterOnOff)
        Me.Controls.Add(Me.B_Ch2_Limiter)
        Me.Controls.Add(Me.CB_Ch2_DelayOnOff)
        Me.Controls.Add(Me.B_Ch2_HPF)
        Me.Controls.Add(Me.B_Ch2_Delay)
        Me.Controls.Add(Me.B_Ch2)
        Me.Controls.Add(Me.CB_In4_DelayOnOff)
        Me.Controls.Add(Me.CB_In3_DelayOnOff)
        Me.Controls.Add(Me.CB_In2_DelayOnOff)
        Me.Controls.Add(Me.CB_Mono34)
        Me.Controls.Add(Me.CB_Mono12)
        Me.Controls.Add(Me.CB_In1_DelayOnOff)
        Me.Controls.Add(Me.CB_Ch1_DelayOnOff)
        Me.Controls.Add(Me.CB_Ch4_MuteOnOff)
        Me.Controls.Add(Me.CB_Ch3_MuteOnOff)
        Me.Controls.Add(Me.CB_Ch2_MuteOnOff)
        Me.Controls.Add(Me.B_In4)
        Me.Controls.Add(Me.B_In3)
        Me.Controls.Add(Me.B_In2)
        Me.Controls.Add(Me.B_In2_Delay)
        Me.Controls.Add(Me.CB_In2_EQOnOff)
        Me.Controls.Add(Me.B_In3_Delay)
        Me.Controls.Add(Me.CB_In3_EQOnOff)
        Me.Controls.Add(Me.B_In4_Delay)
        Me.Controls.Add(Me.CB_In4_EQOnOff)
        Me.Controls.Add(Me.B_In1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.L_Fill)
        Me.Controls.Add(Me.L_Mono)
        Me.Controls.Add(Me.L_InEQ)
        Me.Controls.Add(Me.CB_In1_EQOnOff)
        Me.Controls.Add(Me.L_InDelay)
        Me.Controls.Add(Me.B_In1_Delay)
        Me.Controls.Add(Me.B_Ch1)
        Me.Controls.Add(Me.B_Ch1_Delay)
        Me.Controls.Add(Me.L_ChDelay)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.B_Ch1_HPF)
        Me.Controls.Add(Me.B_Ch1_LPF)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.B_Ch1_Limiter)
        Me.Controls.Add(Me.CB_Ch1_MuteOnOff)
        Me.Controls.Add(Me.CB_Ch1_LimiterOnOff)
        Me.Controls.Add(Me.CB_Ch1_EQOnOff)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.L_ChLimiter)
        Me.Controls.Add(Me.L_ChEQ)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.B_Ch4_GainDB)
        Me.Controls.Add(Me.B_Ch3_GainDB)
        Me.Controls.Add(Me.B_Ch2_GainDB)
        Me.Controls.Add(Me.B_Ch1_GainDB)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.Name = "UC_Overview"
        Me.Size = New System.Drawing.Size(1191, 216)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenu_EQ.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
