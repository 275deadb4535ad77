<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Data
    Inherits System.Windows.Forms.Form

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
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.FcNew = New System.Windows.Forms.TextBox()
        Me.GainNew = New System.Windows.Forms.TextBox()
        Me.FcSent = New System.Windows.Forms.TextBox()
        Me.GainSent = New System.Windows.Forms.TextBox()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(12, 12)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(260, 320)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Location = New System.Drawing.Point(280, 12)
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.Size = New System.Drawing.Size(260, 320)
        Me.RichTextBox2.TabIndex = 1
        Me.RichTextBox2.Text = ""
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(12, 340)
        Me.TrackBar1.Maximum = 1000
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(528, 45)
        Me.TrackBar1.TabIndex = 2
        Me.TrackBar1.TickFrequency = 100
        '
        'FcNew
        '
        Me.FcNew.Location = New System.Drawing.Point(12, 392)
        Me.FcNew.Name = "FcNew"
        Me.FcNew.Size = New System.Drawing.Size(125, 20)
        Me.FcNew.TabIndex = 3
        '
        'GainNew
        '
        Me.GainNew.Location = New System.Drawing.Point(147, 392)
        Me.GainNew.Name = "GainNew"
        Me.GainNew.Size = New System.Drawing.Size(125, 20)
        Me.GainNew.TabIndex = 4
        '
        'FcSent
        '
        Me.FcSent.Location = New System.Drawing.Point(280, 392)
        Me.FcSent.Name = "FcSent"
        Me.FcSent.Size = New System.Drawing.Size(125, 20)
        Me.FcSent.TabIndex = 5
        '
        'GainSent
        '
        Me.GainSent.Location = New System.Drawing.Point(415, 392)
        Me.GainSent.Name = "GainSent"
        Me.GainSent.Size = New System.Drawing.Size(125, 20)
        Me.GainSent.TabIndex = 6
        '
        'Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(552, 424)
        Me.Controls.Add(Me.GainSent)
        Me.Controls.Add(Me.FcSent)
        Me.Controls.Add(Me.GainNew)
        Me.Controls.Add(Me.FcNew)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.RichTextBox2)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Name = "Data"
        Me.Text = "Data"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents FcNew As System.Windows.Forms.TextBox
    Friend WithEvents GainNew As System.Windows.Forms.TextBox
    Friend WithEvents FcSent As System.Windows.Forms.TextBox
    Friend WithEvents GainSent As System.Windows.Forms.TextBox
End Class
