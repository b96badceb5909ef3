<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FlashKart
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtKlasor = New System.Windows.Forms.TextBox()
        Me.Gozat = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DosyaListe = New System.Windows.Forms.ListBox()
        Me.Aktar = New System.Windows.Forms.Button()
        Me.LblDurum = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Flash kart klasörü:"
        '
        'TxtKlasor
        '
        Me.TxtKlasor.Location = New System.Drawing.Point(15, 34)
        Me.TxtKlasor.Name = "TxtKlasor"
        Me.TxtKlasor.Size = New System.Drawing.Size(283, 20)
        Me.TxtKlasor.TabIndex = 1
        '
        'Gozat
        '
        Me.Gozat.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Gozat.Location = New System.Drawing.Point(304, 32)
        Me.Gozat.Name = "Gozat"
        Me.Gozat.Size = New System.Drawing.Size(75, 23)
        Me.Gozat.TabIndex = 2
        Me.Gozat.Text = "Gözat"
        Me.Gozat.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Limnigraf veri dosyaları:"
        '
        'DosyaListe
        '
        Me.DosyaListe.FormattingEnabled = True
        Me.DosyaListe.Location = New System.Drawing.Point(15, 85)
        Me.DosyaListe.Name = "DosyaListe"
        Me.DosyaListe.Size = New System.Drawing.Size(364, 199)
        Me.DosyaListe.TabIndex = 4
        '
        'Aktar
        '
        Me.Aktar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Aktar.Font = New System.Drawing.Font("Bookman Old Style", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Aktar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Aktar.Location = New System.Drawing.Point(282, 295)
        Me.Aktar.Name = "Aktar"
        Me.Aktar.Size = New System.Drawing.Size(97, 40)
        Me.Aktar.TabIndex = 5
        Me.Aktar.Text = "Aktar"
        Me.Aktar.UseVisualStyleBackColor = True
        '
        'LblDurum
        '
        Me.LblDurum.ForeColor = System.Drawing.Color.Red
        Me.LblDurum.Location = New System.Drawing.Point(12, 295)
        Me.LblDurum.Name = "LblDurum"
        Me.LblDurum.Size = New System.Drawing.Size(264, 40)
        Me.LblDurum.TabIndex = 6
        Me.LblDurum.Text = "Flash kartın klasörünü seçin."
        '
        'FolderBrowserDialog1
        '
        Me.FolderBrowserDialog1.Description = "Flash kartın klasörünü seçin"
        Me.FolderBrowserDialog1.ShowNewFolderButton = False
        '
        'FlashKart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(394, 347)
        Me.Controls.Add(Me.LblDurum)
        Me.Controls.Add(Me.Aktar)
        Me.Controls.Add(Me.DosyaListe)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Gozat)
        Me.Controls.Add(Me.TxtKlasor)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FlashKart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Flash Kart Data Aktarım"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtKlasor As System.Windows.Forms.TextBox
    Friend WithEvents Gozat As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DosyaListe As System.Windows.Forms.ListBox
    Friend WithEvents Aktar As System.Windows.Forms.Button
    Friend WithEvents LblDurum As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
