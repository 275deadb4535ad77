<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class myDialog_FWUpdate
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
        Me.components = New System.ComponentModel.Container
        Me.B_OK = New System.Windows.Forms.Button
        Me.L_Info = New System.Windows.Forms.Label
        Me.Progressbar = New System.Windows.Forms.ProgressBar
        Me.L_Progress = New System.Windows.Forms.Label
        Me.L_SerialNumber = New System.Windows.Forms.Label
        Me.L_Product = New System.Windows.Forms.Label
        Me.L_Manufacturer = New System.Windows.Forms.Label
        Me.TB_SerialNumber = New System.Windows.Forms.TextBox
        Me.TB_Product = New System.Windows.Forms.TextBox
        Me.TB_Manufacturer = New System.Windows.Forms.TextBox
        Me.TB_FW_Info = New System.Windows.Forms.RichTextBox
        Me.TB_Status = New System.Windows.Forms.TextBox
        Me.B_Program = New System.Windows.Forms.Button
        Me.TB_Bootloader = New System.Windows.Forms.TextBox
        Me.L_Bootloader = New System.Windows.Forms.Label
        Me.TB_Actual_Firmware = New System.Windows.Forms.TextBox
        Me.L_Firmware = New System.Windows.Forms.Label
        Me.L_New_FW = New System.Windows.Forms.Label
        Me.TB_New_Firmware = New System.Windows.Forms.TextBox
        Me.T_ReconnectTimer = New System.Windows.Forms.Timer(Me.components)
        Me.L_ID = New System.Windows.Forms.Label
        Me.TB_ID = New System.Windows.Forms.TextBox
        Me.L_Name = New System.Windows.Forms.Label
        Me.TB_Name = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'B_OK
        '
        Me.B_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.B_OK.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.B_OK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_OK.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.B_OK.Location = New System.Drawing.Point(302, 377)
        Me.B_OK.Name = "B_OK"
        Me.B_OK.Size = New System.Drawing.Size(100, 37)
        Me.B_OK.TabIndex = 2
        Me.B_OK.Text = "Cancel"
        Me.B_OK.UseVisualStyleBackColor = True
        '
        'L_Info
        '
        Me.L_Info.AutoSize = True
        Me.L_Info.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Info.Location = New System.Drawing.Point(10, 40)
        Me.L_Info.Name = "L_Info"
        Me.L_Info.Size = New System.Drawing.Size(28, 15)
        Me.L_Info.TabIndex = 29
        Me.L_Info.Text = "Info"
        '
        'Progressbar
        '
        Me.Progressbar.Location = New System.Drawing.Point(102, 351)
        Me.Progressbar.Name = "Progressbar"
        Me.Progressbar.Size = New System.Drawing.Size(300, 15)
        Me.Progressbar.TabIndex = 30
        '
        'L_Progress
        '
        Me.L_Progress.AutoSize = True
        Me.L_Progress.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Progress.Location = New System.Drawing.Point(10, 351)
        Me.L_Progress.Name = "L_Progress"
        Me.L_Progress.Size = New System.Drawing.Size(52, 15)
        Me.L_Progress.TabIndex = 29
        Me.L_Progress.Text = "Progress"
        '
        'L_SerialNumber
        '
        Me.L_SerialNumber.AutoSize = True
        Me.L_SerialNumber.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_SerialNumber.Location = New System.Drawing.Point(10, 268)
        Me.L_SerialNumber.Name = "L_SerialNumber"
        Me.L_SerialNumber.Size = New System.Drawing.Size(82, 15)
        Me.L_SerialNumber.TabIndex = 37
        Me.L_SerialNumber.Text = "Serial Number"
        '
        'L_Product
        '
        Me.L_Product.AutoSize = True
        Me.L_Product.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Product.Location = New System.Drawing.Point(10, 249)
        Me.L_Product.Name = "L_Product"
        Me.L_Product.Size = New System.Drawing.Size(49, 15)
        Me.L_Product.TabIndex = 36
        Me.L_Product.Text = "Product"
        '
        'L_Manufacturer
        '
        Me.L_Manufacturer.AutoSize = True
        Me.L_Manufacturer.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Manufacturer.Location = New System.Drawing.Point(10, 230)
        Me.L_Manufacturer.Name = "L_Manufacturer"
        Me.L_Manufacturer.Size = New System.Drawing.Size(79, 15)
        Me.L_Manufacturer.TabIndex = 38
        Me.L_Manufacturer.Text = "Manufacturer"
        '
        'TB_SerialNumber
        '
        Me.TB_SerialNumber.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_SerialNumber.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.TB_SerialNumber.Location = New System.Drawing.Point(102, 268)
        Me.TB_SerialNumber.Name = "TB_SerialNumber"
        Me.TB_SerialNumber.Size = New System.Drawing.Size(300, 16)
        Me.TB_SerialNumber.TabIndex = 33
        '
        'TB_Product
        '
        Me.TB_Product.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Product.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.TB_Product.Location = New System.Drawing.Point(102, 249)
        Me.TB_Product.Name = "TB_Product"
        Me.TB_Product.Size = New System.Drawing.Size(300, 16)
        Me.TB_Product.TabIndex = 34
        '
        'TB_Manufacturer
        '
        Me.TB_Manufacturer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Manufacturer.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.TB_Manufacturer.Location = New System.Drawing.Point(102, 230)
        Me.TB_Manufacturer.Name = "TB_Manufacturer"
        Me.TB_Manufacturer.Size = New System.Drawing.Size(300, 16)
        Me.TB_Manufacturer.TabIndex = 35
        '
        'TB_FW_Info
        '
        Me.TB_FW_Info.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_FW_Info.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.TB_FW_Info.Location = New System.Drawing.Point(102, 40)
        Me.TB_FW_Info.Name = "TB_FW_Info"
        Me.TB_FW_Info.Size = New System.Drawing.Size(288, 90)
        Me.TB_FW_Info.TabIndex = 39
        Me.TB_FW_Info.Text = "Attention!" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "After Firmware Update all user presets will be " & Global.Microsoft.VisualBasic.ChrW(10) & "erased and the ds" & _
            "c will be restart with default " & Global.Microsoft.VisualBasic.ChrW(10) & "settings." & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TB_FW_Info.WordWrap = False
        '
        'TB_Status
        '
        Me.TB_Status.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Status.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.TB_Status.Location = New System.Drawing.Point(75, 93)
        Me.TB_Status.Name = "TB_Status"
        Me.TB_Status.Size = New System.Drawing.Size(300, 16)
        Me.TB_Status.TabIndex = 35
        Me.TB_Status.Visible = False
        '
        'B_Program
        '
        Me.B_Program.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.B_Program.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Program.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.B_Program.Location = New System.Drawing.Point(13, 377)
        Me.B_Program.Name = "B_Program"
        Me.B_Program.Size = New System.Drawing.Size(283, 37)
        Me.B_Program.TabIndex = 2
        Me.B_Program.Text = "Start Firmware Update"
        Me.B_Program.UseVisualStyleBackColor = True
        '
        'TB_Bootloader
        '
        Me.TB_Bootloader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Bootloader.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.TB_Bootloader.Location = New System.Drawing.Point(102, 211)
        Me.TB_Bootloader.Name = "TB_Bootloader"
        Me.TB_Bootloader.Size = New System.Drawing.Size(300, 16)
        Me.TB_Bootloader.TabIndex = 35
        '
        'L_Bootloader
        '
        Me.L_Bootloader.AutoSize = True
        Me.L_Bootloader.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Bootloader.Location = New System.Drawing.Point(10, 211)
        Me.L_Bootloader.Name = "L_Bootloader"
        Me.L_Bootloader.Size = New System.Drawing.Size(65, 15)
        Me.L_Bootloader.TabIndex = 38
        Me.L_Bootloader.Text = "Bootloader"
        '
        'TB_Actual_Firmware
        '
        Me.TB_Actual_Firmware.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Actual_Firmware.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.TB_Actual_Firmware.Location = New System.Drawing.Point(102, 287)
        Me.TB_Actual_Firmware.Name = "TB_Actual_Firmware"
        Me.TB_Actual_Firmware.Size = New System.Drawing.Size(141, 16)
        Me.TB_Actual_Firmware.TabIndex = 35
        '
        'L_Firmware
        '
        Me.L_Firmware.AutoSize = True
        Me.L_Firmware.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Firmware.Location = New System.Drawing.Point(10, 287)
        Me.L_Firmware.Name = "L_Firmware"
        Me.L_Firmware.Size = New System.Drawing.Size(56, 15)
        Me.L_Firmware.TabIndex = 38
        Me.L_Firmware.Text = "Firmware"
        '
        'L_New_FW
        '
        Me.L_New_FW.AutoSize = True
        Me.L_New_FW.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_New_FW.Location = New System.Drawing.Point(10, 306)
        Me.L_New_FW.Name = "L_New_FW"
        Me.L_New_FW.Size = New System.Drawing.Size(89, 15)
        Me.L_New_FW.TabIndex = 38
        Me.L_New_FW.Text = "New Firmware"
        '
        'TB_New_Firmware
        '
        Me.TB_New_Firmware.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_New_Firmware.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.TB_New_Firmware.Location = New System.Drawing.Point(102, 306)
        Me.TB_New_Firmware.Name = "TB_New_Firmware"
        Me.TB_New_Firmware.Size = New System.Drawing.Size(141, 16)
        Me.TB_New_Firmware.TabIndex = 35
        '
        'T_ReconnectTimer
        '
        Me.T_ReconnectTimer.Interval = 2000
        '
        'L_ID
        '
        Me.L_ID.AutoSize = True
        Me.L_ID.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_ID.Location = New System.Drawing.Point(8, 136)
        Me.L_ID.Name = "L_ID"
        Me.L_ID.Size = New System.Drawing.Size(32, 25)
        Me.L_ID.TabIndex = 29
        Me.L_ID.Text = "ID"
        '
        'TB_ID
        '
        Me.TB_ID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_ID.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_ID.Location = New System.Drawing.Point(101, 136)
        Me.TB_ID.Name = "TB_ID"
        Me.TB_ID.Size = New System.Drawing.Size(43, 26)
        Me.TB_ID.TabIndex = 35
        '
        'L_Name
        '
        Me.L_Name.AutoSize = True
        Me.L_Name.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_Name.Location = New System.Drawing.Point(5, 161)
        Me.L_Name.Name = "L_Name"
        Me.L_Name.Size = New System.Drawing.Size(64, 25)
        Me.L_Name.TabIndex = 29
        Me.L_Name.Text = "Name"
        '
        'TB_Name
        '
        Me.TB_Name.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TB_Name.Font = New System.Drawing.Font("Segoe UI Semibold", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TB_Name.Location = New System.Drawing.Point(102, 161)
        Me.TB_Name.Name = "TB_Name"
        Me.TB_Name.Size = New System.Drawing.Size(300, 26)
        Me.TB_Name.TabIndex = 35
        '
        'myDialog_FWUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(414, 427)
        Me.Controls.Add(Me.TB_FW_Info)
        Me.Controls.Add(Me.L_SerialNumber)
        Me.Controls.Add(Me.L_Product)
        Me.Controls.Add(Me.L_New_FW)
        Me.Controls.Add(Me.L_Firmware)
        Me.Controls.Add(Me.L_Bootloader)
        Me.Controls.Add(Me.L_Manufacturer)
        Me.Controls.Add(Me.TB_SerialNumber)
        Me.Controls.Add(Me.TB_New_Firmware)
        Me.Controls.Add(Me.TB_Name)
        Me.Controls.Add(Me.TB_ID)
        Me.Controls.Add(Me.TB_Actual_Firmware)
        Me.Controls.Add(Me.TB_Product)
        Me.Controls.Add(Me.TB_Bootloader)
        Me.Controls.Add(Me.TB_Status)
        Me.Controls.Add(Me.TB_Manufacturer)
        Me.Controls.Add(Me.Progressbar)
        Me.Controls.Add(Me.L_Progress)
        Me.Controls.Add(Me.L_Name)
        Me.Controls.Add(Me.L_ID)
        Me.Controls.Add(Me.L_Info)
        Me.Controls.Add(Me.B_Program)
        Me.Controls.Add(Me.B_OK)
        Me.Name = "myDialog_FWUpdate"
        Me.Controls.SetChildIndex(Me.B_OK, 0)
        Me.Controls.SetChildIndex(Me.B_Program, 0)
        Me.Controls.SetChildIndex(Me.L_Info, 0)
        Me.Controls.SetChildIndex(Me.L_ID, 0)
        Me.Controls.SetChildIndex(Me.L_Name, 0)
        Me.Controls.SetChildIndex(Me.L_Progress, 0)
        Me.Controls.SetChildIndex(Me.Progressbar, 0)
        Me.Controls.SetChildIndex(Me.TB_Manufacturer, 0)
        Me.Controls.SetChildIndex(Me.TB_Status, 0)
        Me.Controls.SetChildIndex(Me.TB_Bootloader, 0)
        Me.Controls.SetChildIndex(Me.TB_Product, 0)
        Me.Controls.SetChildIndex(Me.TB_Actual_Firmware, 0)
        Me.Controls.SetChildIndex(Me.TB_ID, 0)
        Me.Controls.SetChildIndex(Me.TB_Name, 0)
        Me.Controls.SetChildIndex(Me.TB_New_Firmware, 0)
        Me.Controls.SetChildIndex(Me.TB_SerialNumber, 0)
        Me.Controls.SetChildIndex(Me.L_Manufacturer, 0)
        Me.Controls.SetChildIndex(Me.L_Bootloader, 0)
        Me.Controls.SetChildIndex(Me.L_Firmware, 0)
        Me.Controls.SetChildIndex(Me.L_New_FW, 0)
        Me.Controls.SetChildIndex(Me.L_Product, 0)
        Me.Controls.SetChildIndex(Me.L_SerialNumber, 0)
        Me.Controls.SetChildIndex(Me.TB_FW_Info, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents B_OK As System.Windows.Forms.Button
    Friend WithEvents L_Info As System.Windows.Forms.Label
    Friend WithEvents Progressbar As System.Windows.Forms.ProgressBar
    Friend WithEvents L_Progress As System.Windows.Forms.Label
    Friend WithEvents L_SerialNumber As System.Windows.Forms.Label
    Friend WithEvents L_Product As System.Windows.Forms.Label
    Friend WithEvents L_Manufacturer As System.Windows.Forms.Label
    Friend WithEvents TB_SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents TB_Product As System.Windows.Forms.TextBox
    Friend WithEvents TB_Manufacturer As System.Windows.Forms.TextBox
    Friend WithEvents TB_FW_Info As System.Windows.Forms.RichTextBox
    Friend WithEvents TB_Status As System.Windows.Forms.TextBox
    Friend WithEvents B_Program As System.Windows.Forms.Button
    Friend WithEvents TB_Bootloader As System.Windows.Forms.TextBox
    Friend WithEvents L_Bootloader As System.Windows.Forms.Label
    Friend WithEvents TB_Actual_Firmware As System.Windows.Forms.TextBox
    Friend WithEvents L_Firmware As System.Windows.Forms.Label
    Friend WithEvents L_New_FW As System.Windows.Forms.Label
    Friend WithEvents TB_New_Firmware As System.Windows.Forms.TextBox
    Friend WithEvents T_ReconnectTimer As System.Windows.Forms.Timer
    Friend WithEvents L_ID As System.Windows.Forms.Label
    Friend WithEvents TB_ID As System.Windows.Forms.TextBox
    Friend WithEvents L_Name As System.Windows.Forms.Label
    Friend WithEvents TB_Name As System.Windows.Forms.TextBox

End Class
