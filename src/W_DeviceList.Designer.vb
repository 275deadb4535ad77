<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class W_DeviceList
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(W_DeviceList))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DG_DeviceList = New System.Windows.Forms.DataGridView()
        Me.MS_DeviceList = New System.Windows.Forms.MenuStrip()
        Me.MS_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.MS_File_Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.MS_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.L_Header = New System.Windows.Forms.Label()
        Me.B_Pin = New System.Windows.Forms.PictureBox()
        Me.B_Mute_and_Volume = New System.Windows.Forms.PictureBox()
        Me.C_select = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.C_Mute1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.C_Mute2 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.C_Mute3 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.C_Mute4 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.C_Volume1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C_Volume2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C_Volume3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C_Volume4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C_Model = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C_Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DG_DeviceList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MS_DeviceList.SuspendLayout()
        CType(Me.B_Pin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B_Mute_and_Volume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DG_DeviceList
        '
        Me.DG_DeviceList.AllowUserToAddRows = False
        Me.DG_DeviceList.AllowUserToDeleteRows = False
        Me.DG_DeviceList.AllowUserToResizeRows = False
        Me.DG_DeviceList.BackgroundColor = System.Drawing.Color.White
        Me.DG_DeviceList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DG_DeviceList.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.DG_DeviceList.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.DarkGray
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DG_DeviceList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DG_DeviceList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG_DeviceList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.C_select, Me.C_Mute1, Me.C_Mute2, Me.C_Mute3, Me.C_Mute4, Me.C_Volume1, Me.C_Volume2, Me.C_Volume3, Me.C_Volume4, Me.C_ID, Me.C_Name, Me.C_Model, Me.C_Status})
        Me.DG_DeviceList.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.DG_DeviceList.EnableHeadersVisualStyles = False
        Me.DG_DeviceList.GridColor = System.Drawing.Color.White
        Me.DG_DeviceList.Location = New System.Drawing.Point(5, 24)
        Me.DG_DeviceList.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.DG_DeviceList.Name = "DG_DeviceList"
        Me.DG_DeviceList.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DG_DeviceList.RowHeadersVisible = False
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        Me.DG_DeviceList.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DG_DeviceList.Size = New System.Drawing.Size(726, 50)
        Me.DG_DeviceList.TabIndex = 0
        '
        'MS_DeviceList
        '
        Me.MS_DeviceList.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MS_DeviceList.AutoSize = False
        Me.MS_DeviceList.BackColor = System.Drawing.Color.Transparent
        Me.MS_DeviceList.Dock = System.Windows.Forms.DockStyle.None
        Me.MS_DeviceList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MS_File})
        Me.MS_DeviceList.Location = New System.Drawing.Point(-222, 9)
        Me.MS_DeviceList.Name = "MS_DeviceList"
        Me.MS_DeviceList.Size = New System.Drawing.Size(45, 24)
        Me.MS_DeviceList.Stretch = False
        Me.MS_DeviceList.TabIndex = 26
        Me.MS_DeviceList.Text = "MenuStrip1"
        Me.MS_DeviceList.Visible = False
        '
        'MS_File
        '
        Me.MS_File.BackColor = System.Drawing.Color.White
        Me.MS_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MS_File_Open, Me.MS_File_Save})
        Me.MS_File.Name = "MS_File"
        Me.MS_File.Size = New System.Drawing.Size(37, 20)
        Me.MS_File.Text = "File"
        '
        'MS_File_Open
        '
        Me.MS_File_Open.Name = "MS_File_Open"
        Me.MS_File_Open.Size = New System.Drawing.Size(103, 22)
        Me.MS_File_Open.Text = "Open"
        '
        'MS_File_Save
        '
        Me.MS_File_Save.Name = "MS_File_Save"
        Me.MS_File_Save.Size = New System.Drawing.Size(103, 22)
        Me.MS_File_Save.Text = "Save"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'L_Header
        '
        Me.L_Header.BackColor = System.Drawing.Color.Gray
        Me.L_Header.ForeColor = System.Drawing.Color.White
        Me.L_Header.Location = New System.Drawing.Point(21, 3)
        Me.L_Header.Name = "L_Header"
        Me.L_Header.Size = New System.Drawing.Size(452, 17)
        Me.L_Header.TabIndex = 27
        Me.L_Header.Text = "Network"
        '
        'B_Pin
        '
        Me.B_Pin.Image = My.Resources.PinnedUn2
        Me.B_Pin.Location = New System.Drawing.Point(473, 3)
        Me.B_Pin.Name = "B_Pin"
        Me.B_Pin.Size = New System.Drawing.Size(17, 17)
        Me.B_Pin.TabIndex = 28
        Me.B_Pin.TabStop = False
        '
        'B_Mute_and_Volume
        '
        Me.B_Mute_and_Volume.Image = My.Resources.Arrow_Left
        Me.B_Mute_and_Volume.Location = New System.Drawing.Point(5, 3)
        Me.B_Mute_and_Volume.Name = "B_Mute_and_Volume"
        Me.B_Mute_and_Volume.Size = New System.Drawing.Size(17, 17)
        Me.B_Mute_and_Volume.TabIndex = 29
        Me.B_Mute_and_Volume.TabStop = False
        '
        'C_select
        '
        Me.C_select.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.C_select.DefaultCellStyle = DataGridViewCellStyle11
        Me.C_select.Frozen = True
        Me.C_select.HeaderText = "select"
        Me.C_select.Name = "C_select"
        Me.C_select.ReadOnly = True
        Me.C_select.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_select.Visible = False
        Me.C_select.Width = 60
        '
        'C_Mute1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.NullValue = CType(resources.GetObject("DataGridViewCellStyle3.NullValue"), Object)
        Me.C_Mute1.DefaultCellStyle = DataGridViewCellStyle1
        Me.C_Mute1.Frozen = True
        Me.C_Mute1.HeaderText = "M1"
        Me.C_Mute1.Name = "C_Mute1"
        Me.C_Mute1.ReadOnly = True
        Me.C_Mute1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_Mute1.ToolTipText = "click to toggle mute"
        Me.C_Mute1.Width = 25
        '
        'C_Mute2
        '
        Me.C_Mute2.Frozen = True
        Me.C_Mute2.HeaderText = "M2"
        Me.C_Mute2.Name = "C_Mute2"
        Me.C_Mute2.ReadOnly = True
        Me.C_Mute2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_Mute2.ToolTipText = "click to toggle mute"
        Me.C_Mute2.Width = 25
        '
        'C_Mute3
        '
        Me.C_Mute3.Frozen = True
        Me.C_Mute3.HeaderText = "M3"
        Me.C_Mute3.Name = "C_Mute3"
        Me.C_Mute3.ReadOnly = True
        Me.C_Mute3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_Mute3.ToolTipText = "click to toggle mute"
        Me.C_Mute3.Width = 25
        '
        'C_Mute4
        '
        Me.C_Mute4.Frozen = True
        Me.C_Mute4.HeaderText = "M4"
        Me.C_Mute4.Name = "C_Mute4"
        Me.C_Mute4.ReadOnly = True
        Me.C_Mute4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_Mute4.ToolTipText = "click to toggle mute"
        Me.C_Mute4.Width = 25
        '
        'C_Volume1
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.C_Volume1.DefaultCellStyle = DataGridViewCellStyle4
        Me.C_Volume1.Frozen = True
        Me.C_Volume1.HeaderText = "Vol.1"
        Me.C_Volume1.Name = "C_Volume1"
        Me.C_Volume1.ReadOnly = True
        Me.C_Volume1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_Volume1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C_Volume1.Width = 40
        '
        'C_Volume2
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.C_Volume2.DefaultCellStyle = DataGridViewCellStyle5
        Me.C_Volume2.Frozen = True
        Me.C_Volume2.HeaderText = "Vol.2"
        Me.C_Volume2.Name = "C_Volume2"
        Me.C_Volume2.ReadOnly = True
        Me.C_Volume2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_Volume2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C_Volume2.Width = 40
        '
        'C_Volume3
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.C_Volume3.DefaultCellStyle = DataGridViewCellStyle6
        Me.C_Volume3.Frozen = True
        Me.C_Volume3.HeaderText = "Vol.3"
        Me.C_Volume3.Name = "C_Volume3"
        Me.C_Volume3.ReadOnly = True
        Me.C_Volume3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_Volume3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C_Volume3.Width = 40
        '
        'C_Volume4
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.C_Volume4.DefaultCellStyle = DataGridViewCellStyle7
        Me.C_Volume4.Frozen = True
        Me.C_Volume4.HeaderText = "Vol.4"
        Me.C_Volume4.Name = "C_Volume4"
        Me.C_Volume4.ReadOnly = True
        Me.C_Volume4.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_Volume4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C_Volume4.Width = 40
        '
        'C_ID
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.C_ID.DefaultCellStyle = DataGridViewCellStyle8
        Me.C_ID.Frozen = True
        Me.C_ID.HeaderText = "ID"
        Me.C_ID.MaxInputLength = 3
        Me.C_ID.Name = "C_ID"
        Me.C_ID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_ID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C_ID.ToolTipText = "Click to show ID on LCD"
        Me.C_ID.Width = 40
        '
        'C_Name
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.C_Name.DefaultCellStyle = DataGridViewCellStyle9
        Me.C_Name.Frozen = True
        Me.C_Name.HeaderText = "Name"
        Me.C_Name.MaxInputLength = 16
        Me.C_Name.Name = "C_Name"
        Me.C_Name.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_Name.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C_Name.ToolTipText = "Click to show Name on LCD"
        Me.C_Name.Width = 215
        '
        'C_Model
        '
        Me.C_Model.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.C_Model.DefaultCellStyle = DataGridViewCellStyle10
        Me.C_Model.Frozen = True
        Me.C_Model.HeaderText = "Model"
        Me.C_Model.MaxInputLength = 255
        Me.C_Model.Name = "C_Model"
        Me.C_Model.ReadOnly = True
        Me.C_Model.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_Model.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C_Model.Width = 80
        '
        'C_Status
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.C_Status.DefaultCellStyle = DataGridViewCellStyle12
        Me.C_Status.Frozen = True
        Me.C_Status.HeaderText = "Status"
        Me.C_Status.Name = "C_Status"
        Me.C_Status.ReadOnly = True
        Me.C_Status.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.C_Status.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.C_Status.Width = 150
        '
        'W_DeviceList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(743, 154)
        Me.Controls.Add(Me.B_Mute_and_Volume)
        Me.Controls.Add(Me.B_Pin)
        Me.Controls.Add(Me.L_Header)
        Me.Controls.Add(Me.DG_DeviceList)
        Me.Controls.Add(Me.MS_DeviceList)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MainMenuStrip = Me.MS_DeviceList
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "W_DeviceList"
        Me.Text = "DeviceList"
        CType(Me.DG_DeviceList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MS_DeviceList.ResumeLayout(False)
        Me.MS_DeviceList.PerformLayout()
        CType(Me.B_Pin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B_Mute_and_Volume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DG_DeviceList As System.Windows.Forms.DataGridView
    Friend WithEvents MS_DeviceList As System.Windows.Forms.MenuStrip
    Friend WithEvents MS_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MS_File_Open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MS_File_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents B_Pin As System.Windows.Forms.PictureBox
    Friend WithEvents L_Header As System.Windows.Forms.Label
    Friend WithEvents B_Mute_and_Volume As System.Windows.Forms.PictureBox
    Friend WithEvents C_select As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents C_Mute1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents C_Mute2 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents C_Mute3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents C_Mute4 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents C_Volume1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C_Volume2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C_Volume3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C_Volume4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C_Model As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C_Status As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
