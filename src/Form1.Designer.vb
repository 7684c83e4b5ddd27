<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LabelDimensione = New System.Windows.Forms.Label()
        Me.LabelTempo = New System.Windows.Forms.Label()
        Me.LabelVerInstallata = New System.Windows.Forms.Label()
        Me.LabelInstallata = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.LabelDisponibile = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LabelSP = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(163, 313)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label1.Location = New System.Drawing.Point(177, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Label1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label2.Location = New System.Drawing.Point(260, 126)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Label2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label3.Location = New System.Drawing.Point(177, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Sistema operativo:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label4.Location = New System.Drawing.Point(177, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Architettura:"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(177, 270)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(101, 31)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Avvio"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label5.Font = New System.Drawing.Font("Verdana", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label5.Location = New System.Drawing.Point(177, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(254, 25)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "IATROS NETLine Setup"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(177, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(331, 42)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Sta per essere effettuato il download della versione opportuna di Iatros NETLine " & _
    "(32/64 bit)"
        '
        'LabelDimensione
        '
        Me.LabelDimensione.Location = New System.Drawing.Point(177, 205)
        Me.LabelDimensione.Name = "LabelDimensione"
        Me.LabelDimensione.Size = New System.Drawing.Size(124, 17)
        Me.LabelDimensione.TabIndex = 8
        Me.LabelDimensione.Text = "- dimensione:"
        '
        'LabelTempo
        '
        Me.LabelTempo.Location = New System.Drawing.Point(177, 222)
        Me.LabelTempo.Name = "LabelTempo"
        Me.LabelTempo.Size = New System.Drawing.Size(176, 17)
        Me.LabelTempo.TabIndex = 9
        Me.LabelTempo.Text = "- tempo di installazione:"
        '
        'LabelVerInstallata
        '
        Me.LabelVerInstallata.AutoSize = True
        Me.LabelVerInstallata.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.LabelVerInstallata.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVerInstallata.ForeColor = System.Drawing.SystemColors.Desktop
        Me.LabelVerInstallata.Location = New System.Drawing.Point(177, 150)
        Me.LabelVerInstallata.Name = "LabelVerInstallata"
        Me.LabelVerInstallata.Size = New System.Drawing.Size(144, 13)
        Me.LabelVerInstallata.TabIndex = 11
        Me.LabelVerInstallata.Text = "Versione NET installata:"
        '
        'LabelInstallata
        '
        Me.LabelInstallata.AutoSize = True
        Me.LabelInstallata.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.LabelInstallata.Location = New System.Drawing.Point(336, 150)
        Me.LabelInstallata.Name = "LabelInstallata"
        Me.LabelInstallata.Size = New System.Drawing.Size(0, 13)
        Me.LabelInstallata.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label11.Location = New System.Drawing.Point(177, 176)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(153, 13)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Versione NET disponibile:"
        '
        'LabelDisponibile
        '
        Me.LabelDisponibile.AutoSize = True
        Me.LabelDisponibile.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.LabelDisponibile.Location = New System.Drawing.Point(336, 176)
        Me.LabelDisponibile.Name = "LabelDisponibile"
        Me.LabelDisponibile.Size = New System.Drawing.Size(0, 13)
        Me.LabelDisponibile.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.Desktop
        Me.Label7.Location = New System.Drawing.Point(418, 156)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(27, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "SP:"
        Me.Label7.Visible = False
        '
        'LabelSP
        '
        Me.LabelSP.AutoSize = True
        Me.LabelSP.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.LabelSP.Location = New System.Drawing.Point(448, 156)
        Me.LabelSP.Name = "LabelSP"
        Me.LabelSP.Size = New System.Drawing.Size(47, 13)
        Me.LabelSP.TabIndex = 14
        Me.LabelSP.Text = "LabelSP"
        Me.LabelSP.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(505, 313)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.LabelSP)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.LabelDisponibile)
        Me.Controls.Add(Me.LabelVerInstallata)
        Me.Controls.Add(Me.LabelInstallata)
        Me.Controls.Add(Me.LabelTempo)
        Me.Controls.Add(Me.LabelDimensione)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0.95R
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IATROS NETLine Setup"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LabelDimensione As System.Windows.Forms.Label
    Friend WithEvents LabelTempo As System.Windows.Forms.Label
    Friend WithEvents LabelVerInstallata As System.Windows.Forms.Label
    Friend WithEvents LabelInstallata As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LabelDisponibile As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LabelSP As System.Windows.Forms.Label

End Class
