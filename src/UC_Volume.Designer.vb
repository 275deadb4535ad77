<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC_Volume
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UC_Volume))
            Me.PB_Ch1_Clip = New System.Windows.Forms.PictureBox()
            Me.PB_Ch2_Clip = New System.Windows.Forms.PictureBox()
            Me.PB_Ch3_Clip = New System.Windows.Forms.PictureBox()
            Me.PB_Ch4_Clip = New System.Windows.Forms.PictureBox()
            Me.PB_Limit1 = New System.Windows.Forms.PictureBox()
            Me.PB_Limit2 = New System.Windows.Forms.PictureBox()
            Me.PB_Limit3 = New System.Windows.Forms.PictureBox()
            Me.PB_Limit4 = New System.Windows.Forms.PictureBox()
            Me.PB_In1_Clip = New System.Windows.Forms.PictureBox()
            Me.PB_In2_Clip = New System.Windows.Forms.PictureBox()
            Me.PB_In3_Clip = New System.Windows.Forms.PictureBox()
            Me.PB_In4_Clip = New System.Windows.Forms.PictureBox()
            Me.PictureBox1 = New System.Windows.Forms.PictureBox()
            Me.MyLabel5 = New LANREVIO.MyLabel()
            Me.L_Volume_dB = New LANREVIO.MyLabel()
            Me.L_Cl5 = New LANREVIO.MyLabel()
            Me.L_Lev5 = New LANREVIO.MyLabel()
            Me.L_Cl3 = New LANREVIO.MyLabel()
            Me.L_Lev3 = New LANREVIO.MyLabel()
            Me.L_Cl2 = New LANREVIO.MyLabel()
            Me.L_Lev2 = New LANREVIO.MyLabel()
            Me.L_Cl1 = New LANREVIO.MyLabel()
            Me.L_Lev1 = New LANREVIO.MyLabel()
            Me.L_Ch4_Nr = New LANREVIO.MyLabel()
            Me.L_In4_Nr = New LANREVIO.MyLabel()
            Me.L_Limit = New LANREVIO.MyLabel()
            Me.L_InClip = New LANREVIO.MyLabel()
            Me.L_ChClip = New LANREVIO.MyLabel()
            Me.L_Ch4_Mute1 = New LANREVIO.MyLabel()
            Me.L_In4_DVol = New LANREVIO.MyLabel()
            Me.L_Ch3_Nr = New LANREVIO.MyLabel()
            Me.L_In3_Nr = New LANREVIO.MyLabel()
            Me.L_Ch3_Mute1 = New LANREVIO.MyLabel()
            Me.L_In3_DVol = New LANREVIO.MyLabel()
            Me.L_Ch2_Nr = New LANREVIO.MyLabel()
            Me.L_In2_Nr = New LANREVIO.MyLabel()
            Me.L_Ch2_Mute1 = New LANREVIO.MyLabel()
            Me.L_In2_DVol = New LANREVIO.MyLabel()
            Me.L_Ch1_Nr = New LANREVIO.MyLabel()
            Me.L_Ch1_Mute1 = New LANREVIO.MyLabel()
            Me.L_In1_Nr = New LANREVIO.MyLabel()
            Me.L_In1_DVol = New LANREVIO.MyLabel()
            CType(Me.PB_Ch1_Clip, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PB_Ch2_Clip, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PB_Ch3_Clip, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PB_Ch4_Clip, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PB_Limit1, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PB_Limit2, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PB_Limit3, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PB_Limit4, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PB_In1_Clip, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PB_In2_Clip, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PB_In3_Clip, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PB_In4_Clip, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'PB_Ch1_Clip
            '
            Me.PB_Ch1_Clip.Image = CType(resources.GetObject("PB_Ch1_Clip.Image"), System.Drawing.Image)
            Me.PB_Ch1_Clip.Location = New System.Drawing.Point(17, 97)
            Me.PB_Ch1_Clip.Name = "PB_Ch1_Clip"
            Me.PB_Ch1_Clip.Size = New System.Drawing.Size(9, 9)
            Me.PB_Ch1_Clip.TabIndex = 7
            Me.PB_Ch1_Clip.TabStop = False
            Me.PB_Ch1_Clip.Visible = False
            '
            'PB_Ch2_Clip
            '
            Me.PB_Ch2_Clip.Image = CType(resources.GetObject("PB_Ch2_Clip.Image"), System.Drawing.Image)
            Me.PB_Ch2_Clip.Location = New System.Drawing.Point(42, 97)
            Me.PB_Ch2_Clip.Name = "PB_Ch2_Clip"
            Me.PB_Ch2_Clip.Size = New System.Drawing.Size(9, 9)
            Me.PB_Ch2_Clip.TabIndex = 7
            Me.PB_Ch2_Clip.TabStop = False
            Me.PB_Ch2_Clip.Visible = False
            '
            'PB_Ch3_Clip
            '
            Me.PB_Ch3_Clip.Image = CType(resources.GetObject("PB_Ch3_Clip.Image"), System.Drawing.Image)
            Me.PB_Ch3_Clip.Location = New System.Drawing.Point(67, 97)
            Me.PB_Ch3_Clip.Name = "PB_Ch3_Clip"
            Me.PB_Ch3_Clip.Size = New System.Drawing.Size(9, 9)
            Me.PB_Ch3_Clip.TabIndex = 7
            Me.PB_Ch3_Clip.TabStop = False
            Me.PB_Ch3_Clip.Visible = False
            '
            'PB_Ch4_Clip
            '
            Me.PB_Ch4_Clip.Image = CType(resources.GetObject("PB_Ch4_Clip.Image"), System.Drawing.Image)
            Me.PB_Ch4_Clip.Location = New System.Drawing.Point(92, 97)
            Me.PB_Ch4_Clip.Name = "PB_Ch4_Clip"
            Me.PB_Ch4_Clip.Size = New System.Drawing.Size(9, 9)
            Me.PB_Ch4_Clip.TabIndex = 7
            Me.PB_Ch4_Clip.TabStop = False
            Me.PB_Ch4_Clip.Visible = False
            '
            'PB_Limit1
            '
            Me.PB_Limit1.Image = CType(resources.GetObject("PB_Limit1.Image"), System.Drawing.Image)
            Me.PB_Limit1.Location = New System.Drawing.Point(17, 109)
            Me.PB_Limit1.Name = "PB_Limit1"
            Me.PB_Limit1.Size = New System.Drawing.Size(9, 9)
            Me.PB_Limit1.TabIndex = 7
            Me.PB_Limit1.TabStop = False
            Me.PB_Limit1.Visible = False
            '
            'PB_Limit2
            '
            Me.PB_Limit2.Image = CType(resources.GetObject("PB_Limit2.Image"), System.Drawing.Image)
            Me.PB_Limit2.Location = New System.Drawing.Point(42, 109)
            Me.PB_Limit2.Name = "PB_Limit2"
            Me.PB_Limit2.Size = New System.Drawing.Size(9, 9)
            Me.PB_Limit2.TabIndex = 7
            Me.PB_Limit2.TabStop = False
            Me.PB_Limit2.Visible = False
            '
            'PB_Limit3
            '
            Me.PB_Limit3.Image = CType(resources.GetObject("PB_Limit3.Image"), System.Drawing.Image)
            Me.PB_Limit3.Location = New System.Drawing.Point(67, 109)
            Me.PB_Limit3.Name = "PB_Limit3"
            Me.PB_Limit3.Size = New System.Drawing.Size(9, 9)
            Me.PB_Limit3.TabIndex = 7
            Me.PB_Limit3.TabStop = False
            Me.PB_Limit3.Visible = False
            '
            'PB_Limit4
            '
            Me.PB_Limit4.Image = CType(resources.GetObject("PB_Limit4.Image"), System.Drawing.Image)
            Me.PB_Limit4.Location = New System.Drawing.Point(92, 109)
            Me.PB_Limit4.Name = "PB_Limit4"
            Me.PB_Limit4.Size = New System.Drawing.Size(9, 9)
            Me.PB_Limit4.TabIndex = 7
            Me.PB_Limit4.TabStop = False
            Me.PB_Limit4.Visible = False
            '
            'PB_In1_Clip
            '
            Me.PB_In1_Clip.Image = CType(resources.GetObject("PB_In1_Clip.Image"), System.Drawing.Image)
            Me.PB_In1_Clip.Location = New System.Drawing.Point(17, 223)
            Me.PB_In1_Clip.Name = "PB_In1_Clip"
            Me.PB_In1_Clip.Size = New System.Drawing.Size(9, 9)
            Me.PB_In1_Clip.TabIndex = 7
            Me.PB_In1_Clip.TabStop = False
            Me.PB_In1_Clip.Visible = False
            '
            'PB_In2_Clip
            '
            Me.PB_In2_Clip.Image = CType(resources.GetObject("PB_In2_Clip.Image"), System.Drawing.Image)
            Me.PB_In2_Clip.Location = New System.Drawing.Point(42, 223)
            Me.PB_In2_Clip.Name = "PB_In2_Clip"
            Me.PB_In2_Clip.Size = New System.Drawing.Size(9, 9)
            Me.PB_In2_Clip.TabIndex = 7
            Me.PB_In2_Clip.TabStop = False
            Me.PB_In2_Clip.Visible = False
            '
            'PB_In3_Clip
            '
            Me.PB_In3_Clip.Image = CType(resources.GetObject("PB_In3_Clip.Image"), System.Drawing.Image)
            Me.PB_In3_Clip.Location = New System.Drawing.Point(67, 223)
            Me.PB_In3_Clip.Name = "PB_In3_Clip"
            Me.PB_In3_Clip.Size = New System.Drawing.Size(9, 9)
            Me.PB_In3_Clip.TabIndex = 7
            Me.PB_In3_Clip.TabStop = False
            Me.PB_In3_Clip.Visible = False
            '
            'PB_In4_Clip
            '
            Me.PB_In4_Clip.Image = CType(resources.GetObject("PB_In4_Clip.Image"), System.Drawing.Image)
            Me.PB_In4_Clip.Location = New System.Drawing.Point(92, 223)
            Me.PB_In4_Clip.Name = "PB_In4_Clip"
            Me.PB_In4_Clip.Size = New System.Drawing.Size(9, 9)
            Me.PB_In4_Clip.TabIndex = 7
            Me.PB_In4_Clip.TabStop = False
            Me.PB_In4_Clip.Visible = False
            '
            'PictureBox1
            '
            Me.PictureBox1.Image = My.Resources.Resources.PNG_Heartbeat
            Me.PictureBox1.Location = New System.Drawing.Point(4, 4)
            Me.PictureBox1.Name = "PictureBox1"
            Me.PictureBox1.Size = New System.Drawing.Size(9, 9)
            Me.PictureBox1.TabIndex = 7
            Me.PictureBox1.TabStop = False
            Me.PictureBox1.Visible = False
            '
            'MyLabel5
            '
            Me.MyLabel5.BorderColor = System.Drawing.Color.White
            Me.MyLabel5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.MyLabel5.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.MyLabel5.ForeColor = System.Drawing.Color.Black
            Me.MyLabel5.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.MyLabel5.Location = New System.Drawing.Point(22, 4)
            Me.MyLabel5.Name = "MyLabel5"
            Me.MyLabel5.Size = New System.Drawing.Size(80, 13)
            Me.MyLabel5.TabIndex = 5
            Me.MyLabel5.Text = "Channels [dB]"
            Me.MyLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Volume_dB
            '
            Me.L_Volume_dB.BorderColor = System.Drawing.Color.White
            Me.L_Volume_dB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Volume_dB.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Volume_dB.ForeColor = System.Drawing.Color.Black
            Me.L_Volume_dB.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Volume_dB.Location = New System.Drawing.Point(22, 122)
            Me.L_Volume_dB.Name = "L_Volume_dB"
            Me.L_Volume_dB.Size = New System.Drawing.Size(80, 13)
            Me.L_Volume_dB.TabIndex = 5
            Me.L_Volume_dB.Text = "Volume [dB]"
            Me.L_Volume_dB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Cl5
            '
            Me.L_Cl5.BorderColor = System.Drawing.Color.White
            Me.L_Cl5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Cl5.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Cl5.ForeColor = System.Drawing.Color.DimGray
            Me.L_Cl5.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Cl5.Location = New System.Drawing.Point(114, 82)
            Me.L_Cl5.Name = "L_Cl5"
            Me.L_Cl5.Size = New System.Drawing.Size(20, 11)
            Me.L_Cl5.TabIndex = 5
            Me.L_Cl5.Text = "-70"
            Me.L_Cl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Lev5
            '
            Me.L_Lev5.BorderColor = System.Drawing.Color.White
            Me.L_Lev5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Lev5.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Lev5.ForeColor = System.Drawing.Color.DimGray
            Me.L_Lev5.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Lev5.Location = New System.Drawing.Point(114, 199)
            Me.L_Lev5.Name = "L_Lev5"
            Me.L_Lev5.Size = New System.Drawing.Size(20, 11)
            Me.L_Lev5.TabIndex = 5
            Me.L_Lev5.Text = "off"
            Me.L_Lev5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Cl3
            '
            Me.L_Cl3.BorderColor = System.Drawing.Color.White
            Me.L_Cl3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Cl3.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Cl3.ForeColor = System.Drawing.Color.DimGray
            Me.L_Cl3.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Cl3.Location = New System.Drawing.Point(114, 62)
            Me.L_Cl3.Name = "L_Cl3"
            Me.L_Cl3.Size = New System.Drawing.Size(20, 11)
            Me.L_Cl3.TabIndex = 5
            Me.L_Cl3.Text = "-24"
            Me.L_Cl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Lev3
            '
            Me.L_Lev3.BorderColor = System.Drawing.Color.White
            Me.L_Lev3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Lev3.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Lev3.ForeColor = System.Drawing.Color.DimGray
            Me.L_Lev3.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Lev3.Location = New System.Drawing.Point(114, 180)
            Me.L_Lev3.Name = "L_Lev3"
            Me.L_Lev3.Size = New System.Drawing.Size(20, 11)
            Me.L_Lev3.TabIndex = 5
            Me.L_Lev3.Text = "-48"
            Me.L_Lev3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Cl2
            '
            Me.L_Cl2.BorderColor = System.Drawing.Color.White
            Me.L_Cl2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Cl2.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Cl2.ForeColor = System.Drawing.Color.DimGray
            Me.L_Cl2.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Cl2.Location = New System.Drawing.Point(114, 42)
            Me.L_Cl2.Name = "L_Cl2"
            Me.L_Cl2.Size = New System.Drawing.Size(20, 11)
            Me.L_Cl2.TabIndex = 5
            Me.L_Cl2.Text = "0"
            Me.L_Cl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Lev2
            '
            Me.L_Lev2.BorderColor = System.Drawing.Color.White
            Me.L_Lev2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Lev2.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Lev2.ForeColor = System.Drawing.Color.DimGray
            Me.L_Lev2.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Lev2.Location = New System.Drawing.Point(114, 160)
            Me.L_Lev2.Name = "L_Lev2"
            Me.L_Lev2.Size = New System.Drawing.Size(20, 11)
            Me.L_Lev2.TabIndex = 5
            Me.L_Lev2.Text = "-20"
            Me.L_Lev2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Cl1
            '
            Me.L_Cl1.BorderColor = System.Drawing.Color.White
            Me.L_Cl1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Cl1.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Cl1.ForeColor = System.Drawing.Color.DimGray
            Me.L_Cl1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Cl1.Location = New System.Drawing.Point(112, 24)
            Me.L_Cl1.Name = "L_Cl1"
            Me.L_Cl1.Size = New System.Drawing.Size(20, 11)
            Me.L_Cl1.TabIndex = 5
            Me.L_Cl1.Text = "+15"
            Me.L_Cl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Lev1
            '
            Me.L_Lev1.BorderColor = System.Drawing.Color.White
            Me.L_Lev1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Lev1.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Lev1.ForeColor = System.Drawing.Color.DimGray
            Me.L_Lev1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Lev1.Location = New System.Drawing.Point(114, 142)
            Me.L_Lev1.Name = "L_Lev1"
            Me.L_Lev1.Size = New System.Drawing.Size(20, 11)
            Me.L_Lev1.TabIndex = 5
            Me.L_Lev1.Text = "0"
            Me.L_Lev1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Ch4_Nr
            '
            Me.L_Ch4_Nr.BorderColor = System.Drawing.Color.White
            Me.L_Ch4_Nr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Ch4_Nr.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Ch4_Nr.ForeColor = System.Drawing.Color.DimGray
            Me.L_Ch4_Nr.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Ch4_Nr.Location = New System.Drawing.Point(85, 18)
            Me.L_Ch4_Nr.Name = "L_Ch4_Nr"
            Me.L_Ch4_Nr.Size = New System.Drawing.Size(24, 11)
            Me.L_Ch4_Nr.TabIndex = 5
            Me.L_Ch4_Nr.Text = "D"
            Me.L_Ch4_Nr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_In4_Nr
            '
            Me.L_In4_Nr.BorderColor = System.Drawing.Color.White
            Me.L_In4_Nr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_In4_Nr.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_In4_Nr.ForeColor = System.Drawing.Color.DimGray
            Me.L_In4_Nr.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_In4_Nr.Location = New System.Drawing.Point(85, 136)
            Me.L_In4_Nr.Name = "L_In4_Nr"
            Me.L_In4_Nr.Size = New System.Drawing.Size(24, 11)
            Me.L_In4_Nr.TabIndex = 5
            Me.L_In4_Nr.Text = "4"
            Me.L_In4_Nr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Limit
            '
            Me.L_Limit.BorderColor = System.Drawing.Color.White
            Me.L_Limit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Limit.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Limit.ForeColor = System.Drawing.Color.DimGray
            Me.L_Limit.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Limit.Location = New System.Drawing.Point(107, 108)
            Me.L_Limit.Name = "L_Limit"
            Me.L_Limit.Size = New System.Drawing.Size(29, 11)
            Me.L_Limit.TabIndex = 5
            Me.L_Limit.Text = "Limit"
            Me.L_Limit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_InClip
            '
            Me.L_InClip.BorderColor = System.Drawing.Color.White
            Me.L_InClip.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_InClip.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_InClip.ForeColor = System.Drawing.Color.DimGray
            Me.L_InClip.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_InClip.Location = New System.Drawing.Point(105, 221)
            Me.L_InClip.Name = "L_InClip"
            Me.L_InClip.Size = New System.Drawing.Size(32, 13)
            Me.L_InClip.TabIndex = 5
            Me.L_InClip.Text = "InClip"
            Me.L_InClip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
            '
            'L_ChClip
            '
            Me.L_ChClip.BorderColor = System.Drawing.Color.White
            Me.L_ChClip.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_ChClip.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_ChClip.ForeColor = System.Drawing.Color.DimGray
            Me.L_ChClip.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_ChClip.Location = New System.Drawing.Point(110, 95)
            Me.L_ChClip.Name = "L_ChClip"
            Me.L_ChClip.Size = New System.Drawing.Size(22, 13)
            Me.L_ChClip.TabIndex = 5
            Me.L_ChClip.Text = "Clip"
            Me.L_ChClip.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Ch4_Mute1
            '
            Me.L_Ch4_Mute1.BorderColor = System.Drawing.Color.White
            Me.L_Ch4_Mute1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Ch4_Mute1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.L_Ch4_Mute1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(35, Byte), Integer))
            Me.L_Ch4_Mute1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Ch4_Mute1.Location = New System.Drawing.Point(86, 96)
            Me.L_Ch4_Mute1.Name = "L_Ch4_Mute1"
            Me.L_Ch4_Mute1.Size = New System.Drawing.Size(24, 11)
            Me.L_Ch4_Mute1.TabIndex = 5
            Me.L_Ch4_Mute1.Text = "M"
            Me.L_Ch4_Mute1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_In4_DVol
            '
            Me.L_In4_DVol.BorderColor = System.Drawing.Color.White
            Me.L_In4_DVol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_In4_DVol.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_In4_DVol.ForeColor = System.Drawing.Color.Black
            Me.L_In4_DVol.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_In4_DVol.Location = New System.Drawing.Point(85, 209)
            Me.L_In4_DVol.Name = "L_In4_DVol"
            Me.L_In4_DVol.Size = New System.Drawing.Size(24, 11)
            Me.L_In4_DVol.TabIndex = 5
            Me.L_In4_DVol.Text = "-90"
            Me.L_In4_DVol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Ch3_Nr
            '
            Me.L_Ch3_Nr.BorderColor = System.Drawing.Color.White
            Me.L_Ch3_Nr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Ch3_Nr.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Ch3_Nr.ForeColor = System.Drawing.Color.DimGray
            Me.L_Ch3_Nr.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Ch3_Nr.Location = New System.Drawing.Point(60, 18)
            Me.L_Ch3_Nr.Name = "L_Ch3_Nr"
            Me.L_Ch3_Nr.Size = New System.Drawing.Size(24, 11)
            Me.L_Ch3_Nr.TabIndex = 6
            Me.L_Ch3_Nr.Text = "C"
            Me.L_Ch3_Nr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_In3_Nr
            '
            Me.L_In3_Nr.BorderColor = System.Drawing.Color.White
            Me.L_In3_Nr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_In3_Nr.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_In3_Nr.ForeColor = System.Drawing.Color.DimGray
            Me.L_In3_Nr.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_In3_Nr.Location = New System.Drawing.Point(60, 136)
            Me.L_In3_Nr.Name = "L_In3_Nr"
            Me.L_In3_Nr.Size = New System.Drawing.Size(24, 11)
            Me.L_In3_Nr.TabIndex = 6
            Me.L_In3_Nr.Text = "3"
            Me.L_In3_Nr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Ch3_Mute1
            '
            Me.L_Ch3_Mute1.BorderColor = System.Drawing.Color.White
            Me.L_Ch3_Mute1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Ch3_Mute1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.L_Ch3_Mute1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(35, Byte), Integer))
            Me.L_Ch3_Mute1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Ch3_Mute1.Location = New System.Drawing.Point(61, 96)
            Me.L_Ch3_Mute1.Name = "L_Ch3_Mute1"
            Me.L_Ch3_Mute1.Size = New System.Drawing.Size(24, 11)
            Me.L_Ch3_Mute1.TabIndex = 6
            Me.L_Ch3_Mute1.Text = "M"
            Me.L_Ch3_Mute1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_In3_DVol
            '
            Me.L_In3_DVol.BorderColor = System.Drawing.Color.White
            Me.L_In3_DVol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_In3_DVol.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_In3_DVol.ForeColor = System.Drawing.Color.Black
            Me.L_In3_DVol.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_In3_DVol.Location = New System.Drawing.Point(60, 209)
            Me.L_In3_DVol.Name = "L_In3_DVol"
            Me.L_In3_DVol.Size = New System.Drawing.Size(24, 11)
            Me.L_In3_DVol.TabIndex = 6
            Me.L_In3_DVol.Text = "-90"
            Me.L_In3_DVol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Ch2_Nr
            '
            Me.L_Ch2_Nr.BorderColor = System.Drawing.Color.White
            Me.L_Ch2_Nr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Ch2_Nr.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Ch2_Nr.ForeColor = System.Drawing.Color.DimGray
            Me.L_Ch2_Nr.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Ch2_Nr.Location = New System.Drawing.Point(35, 18)
            Me.L_Ch2_Nr.Name = "L_Ch2_Nr"
            Me.L_Ch2_Nr.Size = New System.Drawing.Size(24, 11)
            Me.L_Ch2_Nr.TabIndex = 3
            Me.L_Ch2_Nr.Text = "B"
            Me.L_Ch2_Nr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_In2_Nr
            '
            Me.L_In2_Nr.BorderColor = System.Drawing.Color.White
            Me.L_In2_Nr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_In2_Nr.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_In2_Nr.ForeColor = System.Drawing.Color.DimGray
            Me.L_In2_Nr.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_In2_Nr.Location = New System.Drawing.Point(35, 136)
            Me.L_In2_Nr.Name = "L_In2_Nr"
            Me.L_In2_Nr.Size = New System.Drawing.Size(24, 11)
            Me.L_In2_Nr.TabIndex = 3
            Me.L_In2_Nr.Text = "2"
            Me.L_In2_Nr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Ch2_Mute1
            '
            Me.L_Ch2_Mute1.BorderColor = System.Drawing.Color.White
            Me.L_Ch2_Mute1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Ch2_Mute1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.L_Ch2_Mute1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(35, Byte), Integer))
            Me.L_Ch2_Mute1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Ch2_Mute1.Location = New System.Drawing.Point(36, 96)
            Me.L_Ch2_Mute1.Name = "L_Ch2_Mute1"
            Me.L_Ch2_Mute1.Size = New System.Drawing.Size(24, 11)
            Me.L_Ch2_Mute1.TabIndex = 3
            Me.L_Ch2_Mute1.Text = "M"
            Me.L_Ch2_Mute1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_In2_DVol
            '
            Me.L_In2_DVol.BorderColor = System.Drawing.Color.White
            Me.L_In2_DVol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_In2_DVol.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_In2_DVol.ForeColor = System.Drawing.Color.Black
            Me.L_In2_DVol.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_In2_DVol.Location = New System.Drawing.Point(35, 209)
            Me.L_In2_DVol.Name = "L_In2_DVol"
            Me.L_In2_DVol.Size = New System.Drawing.Size(24, 11)
            Me.L_In2_DVol.TabIndex = 3
            Me.L_In2_DVol.Text = "-90"
            Me.L_In2_DVol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_Ch1_Nr
            '
            Me.L_Ch1_Nr.BorderColor = System.Drawing.Color.White
            Me.L_Ch1_Nr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Ch1_Nr.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_Ch1_Nr.ForeColor = System.Drawing.Color.DimGray
            Me.L_Ch1_Nr.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Ch1_Nr.Location = New System.Drawing.Point(10, 18)
            Me.L_Ch1_Nr.Name = "L_Ch1_Nr"
            Me.L_Ch1_Nr.Size = New System.Drawing.Size(24, 11)
            Me.L_Ch1_Nr.TabIndex = 4
            Me.L_Ch1_Nr.Text = "A"
            Me.L_Ch1_Nr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            '
            'L_Ch1_Mute1
            '
            Me.L_Ch1_Mute1.BorderColor = System.Drawing.Color.White
            Me.L_Ch1_Mute1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_Ch1_Mute1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.L_Ch1_Mute1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(209, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(35, Byte), Integer))
            Me.L_Ch1_Mute1.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_Ch1_Mute1.Location = New System.Drawing.Point(11, 96)
            Me.L_Ch1_Mute1.Name = "L_Ch1_Mute1"
            Me.L_Ch1_Mute1.Size = New System.Drawing.Size(24, 11)
            Me.L_Ch1_Mute1.TabIndex = 4
            Me.L_Ch1_Mute1.Text = "M"
            Me.L_Ch1_Mute1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_In1_Nr
            '
            Me.L_In1_Nr.BorderColor = System.Drawing.Color.White
            Me.L_In1_Nr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_In1_Nr.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_In1_Nr.ForeColor = System.Drawing.Color.DimGray
            Me.L_In1_Nr.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_In1_Nr.Location = New System.Drawing.Point(10, 136)
            Me.L_In1_Nr.Name = "L_In1_Nr"
            Me.L_In1_Nr.Size = New System.Drawing.Size(24, 11)
            Me.L_In1_Nr.TabIndex = 4
            Me.L_In1_Nr.Text = "1"
            Me.L_In1_Nr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'L_In1_DVol
            '
            Me.L_In1_DVol.BorderColor = System.Drawing.Color.White
            Me.L_In1_DVol.FlatStyle = System.Windows.Forms.FlatStyle.Flat
            Me.L_In1_DVol.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.L_In1_DVol.ForeColor = System.Drawing.Color.Black
            Me.L_In1_DVol.ImeMode = System.Windows.Forms.ImeMode.NoControl
            Me.L_In1_DVol.Location = New System.Drawing.Point(10, 209)
            Me.L_In1_DVol.Name = "L_In1_DVol"
            Me.L_In1_DVol.Size = New System.Drawing.Size(24, 11)
            Me.L_In1_DVol.TabIndex = 4
            Me.L_In1_DVol.Text = "-90"
            Me.L_In1_DVol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            '
            'UC_Volume
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.PB_Limit4)
            Me.Controls.Add(Me.PB_In4_Clip)
            Me.Controls.Add(Me.PB_Ch4_Clip)
            Me.Controls.Add(Me.PB_Limit3)
            Me.Controls.Add(Me.PB_In3_Clip)
            Me.Controls.Add(Me.PB_Ch3_Clip)
            Me.Controls.Add(Me.PB_Limit2)
            Me.Controls.Add(Me.PB_Limit1)
            Me.Controls.Add(Me.PB_In2_Clip)
            Me.Controls.Add(Me.PB_Ch2_Clip)
            Me.Controls.Add(Me.PictureBox1)
            Me.Controls.Add(Me.PB_In1_Clip)
            Me.Controls.Add(Me.PB_Ch1_Clip)
            Me.Controls.Add(Me.MyLabel5)
            Me.Controls.Add(Me.L_Volume_dB)
            Me.Controls.Add(Me.L_Cl5)
            Me.Controls.Add(Me.L_Lev5)
            Me.Controls.Add(Me.L_Cl3)
            Me.Controls.Add(Me.L_Lev3)
            Me.Controls.Add(Me.L_Cl2)
            Me.Controls.Add(Me.L_Lev2)
            Me.Controls.Add(Me.L_Cl1)
            Me.Controls.Add(Me.L_Lev1)
            Me.Controls.Add(Me.L_Ch4_Nr)
            Me.Controls.Add(Me.L_In4_Nr)
            Me.Controls.Add(Me.L_Limit)
            Me.Controls.Add(Me.L_InClip)
            Me.Controls.Add(Me.L_ChClip)
            Me.Controls.Add(Me.L_Ch4_Mute1)
            Me.Controls.Add(Me.L_In4_DVol)
            Me.Controls.Add(Me.L_Ch3_Nr)
            Me.Controls.Add(Me.L_In3_Nr)
            Me.Controls.Add(Me.L_Ch3_Mute1)
            Me.Controls.Add(Me.L_In3_DVol)
            Me.Controls.Add(Me.L_Ch2_Nr)
            Me.Controls.Add(Me.L_In2_Nr)
            Me.Controls.Add(Me.L_Ch2_Mute1)
            Me.Controls.Add(Me.L_In2_DVol)
            Me.Controls.Add(Me.L_Ch1_Nr)
            Me.Controls.Add(Me.L_Ch1_Mute1)
            Me.Controls.Add(Me.L_In1_Nr)
            Me.Controls.Add(Me.L_In1_DVol)
            Me.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
            Me.Name = "UC_Volume"
            Me.Size = New System.Drawing.Size(139, 236)
            CType(Me.PB_Ch1_Clip, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PB_Ch2_Clip, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PB_Ch3_Clip, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PB_Ch4_Clip, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PB_Limit1, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PB_Limit2, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PB_Limit3, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PB_Limit4, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PB_In1_Clip, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PB_In2_Clip, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PB_In3_Clip, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PB_In4_Clip, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

    End Sub

    Friend WithEvents L_In4_DVol As LANREVIO.MyLabel
    Friend WithEvents L_In3_DVol As LANREVIO.MyLabel
    Friend WithEvents L_In2_DVol As LANREVIO.MyLabel
    Friend WithEvents L_In1_DVol As LANREVIO.MyLabel
    Friend WithEvents L_Lev1 As LANREVIO.MyLabel
    Friend WithEvents L_Volume_dB As LANREVIO.MyLabel
    Friend WithEvents L_Lev2 As LANREVIO.MyLabel
    Friend WithEvents L_Lev3 As LANREVIO.MyLabel
    Friend WithEvents L_Lev5 As LANREVIO.MyLabel
    Friend WithEvents L_In1_Nr As LANREVIO.MyLabel
    Friend WithEvents L_In2_Nr As LANREVIO.MyLabel
    Friend WithEvents L_In3_Nr As LANREVIO.MyLabel
    Friend WithEvents L_In4_Nr As LANREVIO.MyLabel
    Friend WithEvents L_ChClip As LANREVIO.MyLabel
    Friend WithEvents L_Limit As LANREVIO.MyLabel
    Friend WithEvents MyLabel5 As LANREVIO.MyLabel
    Friend WithEvents L_Ch1_Nr As LANREVIO.MyLabel
    Friend WithEvents L_Ch2_Nr As LANREVIO.MyLabel
    Friend WithEvents L_Ch3_Nr As LANREVIO.MyLabel
    Friend WithEvents L_Ch4_Nr As LANREVIO.MyLabel
    Friend WithEvents L_Cl1 As LANREVIO.MyLabel
    Friend WithEvents L_Cl2 As LANREVIO.MyLabel
    Friend WithEvents L_Cl3 As LANREVIO.MyLabel
    Friend WithEvents L_Cl5 As LANREVIO.MyLabel
    Friend WithEvents PB_Ch1_Clip As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Ch2_Clip As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Ch3_Clip As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Ch4_Clip As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Limit1 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Limit2 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Limit3 As System.Windows.Forms.PictureBox
    Friend WithEvents PB_Limit4 As System.Windows.Forms.PictureBox
    Friend WithEvents L_InClip As LANREVIO.MyLabel
    Friend WithEvents PB_In1_Clip As System.Windows.Forms.PictureBox
    Friend WithEvents PB_In2_Clip As System.Windows.Forms.PictureBox
    Friend WithEvents PB_In3_Clip As System.Windows.Forms.PictureBox
    Friend WithEvents PB_In4_Clip As System.Windows.Forms.PictureBox
    Friend WithEvents L_Ch1_Mute1 As LANREVIO.MyLabel
    Friend WithEvents L_Ch2_Mute1 As LANREVIO.MyLabel
    Friend WithEvents L_Ch3_Mute1 As LANREVIO.MyLabel
    Friend WithEvents L_Ch4_Mute1 As LANREVIO.MyLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
