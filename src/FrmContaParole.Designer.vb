<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContaParole
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContaParole))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.txtFileSorgente = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnFileSorgente = New System.Windows.Forms.Button()
        Me.btnGeneraFile = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.txtFileDestinazione = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnFileDestinazione = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnInterrompi = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = " File di testo (*.txt)|*.txt|Tutti i file (*.*)|*.*"
        '
        'txtFileSorgente
        '
        Me.txtFileSorgente.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtFileSorgente.Enabled = False
        Me.txtFileSorgente.Location = New System.Drawing.Point(12, 25)
        Me.txtFileSorgente.Name = "txtFileSorgente"
        Me.txtFileSorgente.Size = New System.Drawing.Size(411, 20)
        Me.txtFileSorgente.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "File di testo sorgente"
        '
        'btnFileSorgente
        '
        Me.btnFileSorgente.Location = New System.Drawing.Point(429, 22)
        Me.btnFileSorgente.Name = "btnFileSorgente"
        Me.btnFileSorgente.Size = New System.Drawing.Size(75, 23)
        Me.btnFileSorgente.TabIndex = 2
        Me.btnFileSorgente.Text = "Seleziona....."
        Me.btnFileSorgente.UseVisualStyleBackColor = True
        '
        'btnGeneraFile
        '
        Me.btnGeneraFile.Enabled = False
        Me.btnGeneraFile.Location = New System.Drawing.Point(12, 139)
        Me.btnGeneraFile.Name = "btnGeneraFile"
        Me.btnGeneraFile.Size = New System.Drawing.Size(104, 40)
        Me.btnGeneraFile.TabIndex = 3
        Me.btnGeneraFile.Text = "Genera file conteggio parole"
        Me.btnGeneraFile.UseVisualStyleBackColor = True
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = " File di testo (*.txt)|*.txt|Tutti i file (*.*)|*.*"
        '
        'txtFileDestinazione
        '
        Me.txtFileDestinazione.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.txtFileDestinazione.Enabled = False
        Me.txtFileDestinazione.Location = New System.Drawing.Point(12, 88)
        Me.txtFileDestinazione.Name = "txtFileDestinazione"
        Me.txtFileDestinazione.Size = New System.Drawing.Size(411, 20)
        Me.txtFileDestinazione.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "File di testo destinazione"
        '
        'btnFileDestinazione
        '
        Me.btnFileDestinazione.Location = New System.Drawing.Point(429, 85)
        Me.btnFileDestinazione.Name = "btnFileDestinazione"
        Me.btnFileDestinazione.Size = New System.Drawing.Size(75, 23)
        Me.btnFileDestinazione.TabIndex = 6
        Me.btnFileDestinazione.Text = "Seleziona....."
        Me.btnFileDestinazione.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(122, 156)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(301, 23)
        Me.ProgressBar1.TabIndex = 7
        '
        'btnInterrompi
        '
        Me.btnInterrompi.Enabled = False
        Me.btnInterrompi.Location = New System.Drawing.Point(429, 156)
        Me.btnInterrompi.Name = "btnInterrompi"
        Me.btnInterrompi.Size = New System.Drawing.Size(75, 23)
        Me.btnInterrompi.TabIndex = 8
        Me.btnInterrompi.Text = "Interrompi"
        Me.btnInterrompi.UseVisualStyleBackColor = True
        '
        'frmContaParole
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 190)
        Me.Controls.Add(Me.btnInterrompi)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnFileDestinazione)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtFileDestinazione)
        Me.Controls.Add(Me.btnGeneraFile)
        Me.Controls.Add(Me.btnFileSorgente)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFileSorgente)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmContaParole"
        Me.Text = "CONTA PAROLE"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtFileSorgente As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnFileSorgente As System.Windows.Forms.Button
    Friend WithEvents btnGeneraFile As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txtFileDestinazione As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnFileDestinazione As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnInterrompi As System.Windows.Forms.Button

End Class
