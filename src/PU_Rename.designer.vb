<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PU_Rename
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.B_Reset_All = New LANREVIO.MyLabel2()
        Me.B_Reset_Name = New LANREVIO.MyLabel2()
        Me.B_Rename = New LANREVIO.MyLabel2()
        Me.SuspendLayout()
        '
        'B_Reset_All
        '
        Me.B_Reset_All.BackColor = System.Drawing.Color.White
        Me.B_Reset_All.BorderColor = System.Drawing.Color.Gray
        Me.B_Reset_All.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Reset_All.Location = New System.Drawing.Point(2, 46)
        Me.B_Reset_All.MyText = Nothing
        Me.B_Reset_All.Name = "B_Reset_All"
        Me.B_Reset_All.Size = New System.Drawing.Size(90, 22)
        Me.B_Reset_All.TabIndex = 6
        Me.B_Reset_All.Text = "Reset All"
        Me.B_Reset_All.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B_Reset_All.UseVisualStyleBackColor = False
        '
        'B_Reset_Name
        '
        Me.B_Reset_Name.BackColor = System.Drawing.Color.White
        Me.B_Reset_Name.BorderColor = System.Drawing.Color.Gray
        Me.B_Reset_Name.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Reset_Name.Location = New System.Drawing.Point(2, 24)
        Me.B_Reset_Name.MyText = Nothing
        Me.B_Reset_Name.Name = "B_Reset_Name"
        Me.B_Reset_Name.Size = New System.Drawing.Size(90, 22)
        Me.B_Reset_Name.TabIndex = 6
        Me.B_Reset_Name.Text = "Reset Name"
        Me.B_Reset_Name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B_Reset_Name.UseVisualStyleBackColor = False
        '
        'B_Rename
        '
        Me.B_Rename.BackColor = System.Drawing.Color.White
        Me.B_Rename.BorderColor = System.Drawing.Color.Gray
        Me.B_Rename.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.B_Rename.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_Rename.Location = New System.Drawing.Point(2, 2)
        Me.B_Rename.MyText = Nothing
        Me.B_Rename.Name = "B_Rename"
        Me.B_Rename.Size = New System.Drawing.Size(90, 22)
        Me.B_Rename.TabIndex = 6
        Me.B_Rename.Text = "Rename"
        Me.B_Rename.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.B_Rename.UseVisualStyleBackColor = False
        '
        'PU_Rename
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(91, 70)
        Me.Controls.Add(Me.B_Reset_All)
        Me.Controls.Add(Me.B_Reset_Name)
        Me.Controls.Add(Me.B_Rename)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "PU_Rename"
        Me.Text = "Volume"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents B_Rename As LANREVIO.MyLabel2
    Friend WithEvents B_Reset_Name As LANREVIO.MyLabel2
    Friend WithEvents B_Reset_All As LANREVIO.MyLabel2
End Class
