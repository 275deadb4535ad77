<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PU_ChEQ
    Inherits MyForm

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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.UC_EQ2 = New LANREVIO.UC_SingleEQ()
        Me.UC_EQ1 = New LANREVIO.UC_SingleEQ()
        Me.UC_EQ3 = New LANREVIO.UC_SingleEQ()
        Me.UC_EQ4 = New LANREVIO.UC_SingleEQ()
        Me.UC_EQ5 = New LANREVIO.UC_SingleEQ()
        Me.L_Header = New System.Windows.Forms.Label()
        Me.B_Pin = New System.Windows.Forms.PictureBox()
        CType(Me.B_Pin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UC_EQ2
        '
        Me.UC_EQ2.BackColor = System.Drawing.Color.White
        Me.UC_EQ2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.UC_EQ2.Location = New System.Drawing.Point(83, 27)
        Me.UC_EQ2.Name = "UC_EQ2"
        Me.UC_EQ2.Size = New System.Drawing.Size(70, 114)
        Me.UC_EQ2.TabIndex = 0
        '
        'UC_EQ1
        '
        Me.UC_EQ1.BackColor = System.Drawing.Color.White
        Me.UC_EQ1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.UC_EQ1.Location = New System.Drawing.Point(7, 27)
        Me.UC_EQ1.Name = "UC_EQ1"
        Me.UC_EQ1.Size = New System.Drawing.Size(70, 114)
        Me.UC_EQ1.TabIndex = 0
        '
        'UC_EQ3
        '
        Me.UC_EQ3.BackColor = System.Drawing.Color.White
        Me.UC_EQ3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.UC_EQ3.Location = New System.Drawing.Point(159, 27)
        Me.UC_EQ3.Name = "UC_EQ3"
        Me.UC_EQ3.Size = New System.Drawing.Size(70, 114)
        Me.UC_EQ3.TabIndex = 0
        '
        'UC_EQ4
        '
        Me.UC_EQ4.BackColor = System.Drawing.Color.White
        Me.UC_EQ4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.UC_EQ4.Location = New System.Drawing.Point(235, 27)
        Me.UC_EQ4.Name = "UC_EQ4"
        Me.UC_EQ4.Size = New System.Drawing.Size(70, 114)
        Me.UC_EQ4.TabIndex = 0
        '
        'UC_EQ5
        '
        Me.UC_EQ5.BackColor = System.Drawing.Color.White
        Me.UC_EQ5.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.UC_EQ5.Location = New System.Drawing.Point(311, 27)
        Me.UC_EQ5.Name = "UC_EQ5"
        Me.UC_EQ5.Size = New System.Drawing.Size(70, 114)
        Me.UC_EQ5.TabIndex = 0
        '
        'L_Header
        '
        Me.L_Header.BackColor = System.Drawing.Color.Gray
        Me.L_Header.ForeColor = System.Drawing.Color.White
        Me.L_Header.Location = New System.Drawing.Point(3, 4)
        Me.L_Header.Name = "L_Header"
        Me.L_Header.Size = New System.Drawing.Size(366, 17)
        Me.L_Header.TabIndex = 18
        Me.L_Header.Text = "Channel A - PEQ"
        '
        'B_Pin
        '
        Me.B_Pin.Image = Global.LANREVIO.My.Resources.Resources.PinnedUn2
        Me.B_Pin.Location = New System.Drawing.Point(368, 4)
        Me.B_Pin.Name = "B_Pin"
        Me.B_Pin.Size = New System.Drawing.Size(17, 17)
        Me.B_Pin.TabIndex = 19
        Me.B_Pin.TabStop = False
        '
        'PU_ChEQ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(388, 148)
        Me.Controls.Add(Me.B_Pin)
        Me.Controls.Add(Me.L_Header)
        Me.Controls.Add(Me.UC_EQ5)
        Me.Controls.Add(Me.UC_EQ4)
        Me.Controls.Add(Me.UC_EQ3)
        Me.Controls.Add(Me.UC_EQ2)
        Me.Controls.Add(Me.UC_EQ1)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PU_ChEQ"
        Me.Text = "ChEQ"
        Me.TopMost = True
        CType(Me.B_Pin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UC_EQ1 As UC_SingleEQ
    Friend WithEvents UC_EQ2 As UC_SingleEQ
    Friend WithEvents UC_EQ3 As UC_SingleEQ
    Friend WithEvents UC_EQ4 As UC_SingleEQ
    Friend WithEvents UC_EQ5 As UC_SingleEQ
    Friend WithEvents L_Header As System.Windows.Forms.Label
    Friend WithEvents B_Pin As System.Windows.Forms.PictureBox
End Class
