<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MyDialog
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyDialog))
        Me.L_Title = New System.Windows.Forms.Label()
        Me.B_CloseB = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'L_Title
        '
        Me.L_Title.AutoSize = True
        Me.L_Title.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.L_Title.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.L_Title.ForeColor = System.Drawing.Color.White
        Me.L_Title.Location = New System.Drawing.Point(5, 5)
        Me.L_Title.Name = "L_Title"
        Me.L_Title.Size = New System.Drawing.Size(34, 19)
        Me.L_Title.TabIndex = 26
        Me.L_Title.Text = "Title"
        '
        'B_CloseB
        '
        Me.B_CloseB.BackColor = System.Drawing.Color.White
        Me.B_CloseB.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.B_CloseB.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Peru
        Me.B_CloseB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_CloseB.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.B_CloseB.Image = CType(resources.GetObject("B_CloseB.Image"), System.Drawing.Image)
        Me.B_CloseB.Location = New System.Drawing.Point(236, 30)
        Me.B_CloseB.Margin = New System.Windows.Forms.Padding(0)
        Me.B_CloseB.Name = "B_CloseB"
        Me.B_CloseB.Size = New System.Drawing.Size(25, 25)
        Me.B_CloseB.TabIndex = 3
        Me.B_CloseB.TabStop = False
        Me.B_CloseB.UseVisualStyleBackColor = False
        '
        'MyDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(261, 160)
        Me.Controls.Add(Me.L_Title)
        Me.Controls.Add(Me.B_CloseB)
        Me.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "MyDialog"
        Me.Text = "Eingabe"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents B_CloseB As System.Windows.Forms.Button
    Friend WithEvents L_Title As Label
End Class
