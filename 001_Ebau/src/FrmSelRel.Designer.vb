<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSelRel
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
        Me.btnRel = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ChkSelL10 = New System.Windows.Forms.CheckBox()
        Me.ChkSelAll = New System.Windows.Forms.CheckBox()
        Me.chkLegenda = New System.Windows.Forms.CheckBox()
        Me.chkAsciug = New System.Windows.Forms.CheckBox()
        Me.chkElencoPar = New System.Windows.Forms.CheckBox()
        Me.chkTempest = New System.Windows.Forms.CheckBox()
        Me.chkClimaInt = New System.Windows.Forms.CheckBox()
        Me.chkCond = New System.Windows.Forms.CheckBox()
        Me.chkClima = New System.Windows.Forms.CheckBox()
        Me.chkMuffa = New System.Windows.Forms.CheckBox()
        Me.chkUlim = New System.Windows.Forms.CheckBox()
        Me.chkDatiEdif = New System.Windows.Forms.CheckBox()
        Me.chkDettaglioPar = New System.Windows.Forms.CheckBox()
        Me.chkDatiProg = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRel
        '
        Me.btnRel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRel.Location = New System.Drawing.Point(281, 15)
        Me.btnRel.Name = "btnRel"
        Me.btnRel.Size = New System.Drawing.Size(80, 40)
        Me.btnRel.TabIndex = 13
        Me.btnRel.Text = "Vedi relazione"
        Me.btnRel.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAnnulla.Location = New System.Drawing.Point(367, 15)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(80, 40)
        Me.btnAnnulla.TabIndex = 14
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ChkSelL10)
        Me.Panel1.Controls.Add(Me.ChkSelAll)
        Me.Panel1.Controls.Add(Me.chkLegenda)
        Me.Panel1.Controls.Add(Me.chkAsciug)
        Me.Panel1.Controls.Add(Me.chkElencoPar)
        Me.Panel1.Controls.Add(Me.chkTempest)
        Me.Panel1.Controls.Add(Me.chkClimaInt)
        Me.Panel1.Controls.Add(Me.chkCond)
        Me.Panel1.Controls.Add(Me.chkClima)
        Me.Panel1.Controls.Add(Me.chkMuffa)
        Me.Panel1.Controls.Add(Me.btnRel)
        Me.Panel1.Controls.Add(Me.chkUlim)
        Me.Panel1.Controls.Add(Me.chkDatiEdif)
        Me.Panel1.Controls.Add(Me.chkDettaglioPar)
        Me.Panel1.Controls.Add(Me.btnAnnulla)
        Me.Panel1.Controls.Add(Me.chkDatiProg)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(472, 538)
        Me.Panel1.TabIndex = 0
        '
        'ChkSelL10
        '
        Me.ChkSelL10.AutoSize = True
        Me.ChkSelL10.Checked = True
        Me.ChkSelL10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkSelL10.Location = New System.Drawing.Point(39, 27)
        Me.ChkSelL10.Name = "ChkSelL10"
        Me.ChkSelL10.Size = New System.Drawing.Size(85, 17)
        Me.ChkSelL10.TabIndex = 16
        Me.ChkSelL10.Tag = "L10"
        Me.ChkSelL10.Text = "Allegato L10"
        Me.ChkSelL10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSelL10.UseVisualStyleBackColor = True
        '
        'ChkSelAll
        '
        Me.ChkSelAll.AutoSize = True
        Me.ChkSelAll.Location = New System.Drawing.Point(130, 27)
        Me.ChkSelAll.Name = "ChkSelAll"
        Me.ChkSelAll.Size = New System.Drawing.Size(47, 17)
        Me.ChkSelAll.TabIndex = 15
        Me.ChkSelAll.Text = "Tutti"
        Me.ChkSelAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ChkSelAll.UseVisualStyleBackColor = True
        '
        'chkLegenda
        '
        Me.chkLegenda.AutoSize = True
        Me.chkLegenda.Checked = True
        Me.chkLegenda.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLegenda.Location = New System.Drawing.Point(39, 109)
        Me.chkLegenda.Name = "chkLegenda"
        Me.chkLegenda.Size = New System.Drawing.Size(110, 17)
        Me.chkLegenda.TabIndex = 1
        Me.chkLegenda.Tag = "L10"
        Me.chkLegenda.Text = "Elenco dei simboli"
        Me.chkLegenda.UseVisualStyleBackColor = True
        '
        'chkAsciug
        '
        Me.chkAsciug.AutoSize = True
        Me.chkAsciug.Location = New System.Drawing.Point(39, 433)
        Me.chkAsciug.Name = "chkAsciug"
        Me.chkAsciug.Size = New System.Drawing.Size(128, 17)
        Me.chkAsciug.TabIndex = 10
        Me.chkAsciug.Text = "Tempo di asciugatura"
        Me.chkAsciug.UseVisualStyleBackColor = True
        '
        'chkElencoPar
        '
        Me.chkElencoPar.AutoSize = True
        Me.chkElencoPar.Checked = True
        Me.chkElencoPar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkElencoPar.Location = New System.Drawing.Point(39, 253)
        Me.chkElencoPar.Name = "chkElencoPar"
        Me.chkElencoPar.Size = New System.Drawing.Size(100, 17)
        Me.chkElencoPar.TabIndex = 5
        Me.chkElencoPar.Tag = "L10"
        Me.chkElencoPar.Text = "Elenco strutture"
        Me.chkElencoPar.UseVisualStyleBackColor = True
        '
        'chkTempest
        '
        Me.chkTempest.AutoSize = True
        Me.chkTempest.Location = New System.Drawing.Point(39, 469)
        Me.chkTempest.Name = "chkTempest"
        Me.chkTempest.Size = New System.Drawing.Size(155, 17)
        Me.chkTempest.TabIndex = 11
        Me.chkTempest.Text = "Sfasamento e attenuazione"
        Me.chkTempest.UseVisualStyleBackColor = True
        '
        'chkClimaInt
        '
        Me.chkClimaInt.AutoSize = True
        Me.chkClimaInt.Location = New System.Drawing.Point(39, 181)
        Me.chkClimaInt.Name = "chkClimaInt"
        Me.chkClimaInt.Size = New System.Drawing.Size(116, 17)
        Me.chkClimaInt.TabIndex = 3
        Me.chkClimaInt.Text = "Dati climatici interni"
        Me.chkClimaInt.UseVisualStyleBackColor = True
        '
        'chkCond
        '
        Me.chkCond.AutoSize = True
        Me.chkCond.Checked = True
        Me.chkCond.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCond.Location = New System.Drawing.Point(39, 397)
        Me.chkCond.Name = "chkCond"
        Me.chkCond.Size = New System.Drawing.Size(128, 17)
        Me.chkCond.TabIndex = 9
        Me.chkCond.Tag = "L10"
        Me.chkCond.Text = "Condensa interstiziale"
        Me.chkCond.UseVisualStyleBackColor = True
        '
        'chkClima
        '
        Me.chkClima.AutoSize = True
        Me.chkClima.Location = New System.Drawing.Point(39, 145)
        Me.chkClima.Name = "chkClima"
        Me.chkClima.Size = New System.Drawing.Size(119, 17)
        Me.chkClima.TabIndex = 2
        Me.chkClima.Text = "Dati climatici esterni"
        Me.chkClima.UseVisualStyleBackColor = True
        '
        'chkMuffa
        '
        Me.chkMuffa.AutoSize = True
        Me.chkMuffa.Checked = True
        Me.chkMuffa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMuffa.Location = New System.Drawing.Point(39, 361)
        Me.chkMuffa.Name = "chkMuffa"
        Me.chkMuffa.Size = New System.Drawing.Size(90, 17)
        Me.chkMuffa.TabIndex = 8
        Me.chkMuffa.Tag = "L10"
        Me.chkMuffa.Text = "Rischio muffa"
        Me.chkMuffa.UseVisualStyleBackColor = True
        '
        'chkUlim
        '
        Me.chkUlim.AutoSize = True
        Me.chkUlim.Checked = True
        Me.chkUlim.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUlim.Location = New System.Drawing.Point(39, 325)
        Me.chkUlim.Name = "chkUlim"
        Me.chkUlim.Size = New System.Drawing.Size(86, 17)
        Me.chkUlim.TabIndex = 7
        Me.chkUlim.Tag = "L10"
        Me.chkUlim.Text = "Trasmittanze"
        Me.chkUlim.UseVisualStyleBackColor = True
        '
        'chkDatiEdif
        '
        Me.chkDatiEdif.AutoSize = True
        Me.chkDatiEdif.Checked = True
        Me.chkDatiEdif.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDatiEdif.Location = New System.Drawing.Point(39, 73)
        Me.chkDatiEdif.Name = "chkDatiEdif"
        Me.chkDatiEdif.Size = New System.Drawing.Size(100, 17)
        Me.chkDatiEdif.TabIndex = 0
        Me.chkDatiEdif.Tag = "L10"
        Me.chkDatiEdif.Text = "Dati dell’edificio"
        Me.chkDatiEdif.UseVisualStyleBackColor = True
        '
        'chkDettaglioPar
        '
        Me.chkDettaglioPar.AutoSize = True
        Me.chkDettaglioPar.Checked = True
        Me.chkDettaglioPar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDettaglioPar.Location = New System.Drawing.Point(39, 289)
        Me.chkDettaglioPar.Name = "chkDettaglioPar"
        Me.chkDettaglioPar.Size = New System.Drawing.Size(122, 17)
        Me.chkDettaglioPar.TabIndex = 6
        Me.chkDettaglioPar.Tag = "L10"
        Me.chkDettaglioPar.Text = "Descrizione struttura"
        Me.chkDettaglioPar.UseVisualStyleBackColor = True
        '
        'chkDatiProg
        '
        Me.chkDatiProg.AutoSize = True
        Me.chkDatiProg.Checked = True
        Me.chkDatiProg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDatiProg.Location = New System.Drawing.Point(39, 217)
        Me.chkDatiProg.Name = "chkDatiProg"
        Me.chkDatiProg.Size = New System.Drawing.Size(104, 17)
        Me.chkDatiProg.TabIndex = 4
        Me.chkDatiProg.Tag = "L10"
        Me.chkDatiProg.Text = "Dati del progetto"
        Me.chkDatiProg.UseVisualStyleBackColor = True
        '
        'FrmSelRel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(472, 538)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmSelRel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Argomenti da inserire in relazione"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnRel As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkDatiProg As System.Windows.Forms.CheckBox
    Friend WithEvents chkAsciug As System.Windows.Forms.CheckBox
    Friend WithEvents chkTempest As System.Windows.Forms.CheckBox
    Friend WithEvents chkCond As System.Windows.Forms.CheckBox
    Friend WithEvents chkMuffa As System.Windows.Forms.CheckBox
    Friend WithEvents chkUlim As System.Windows.Forms.CheckBox
    Friend WithEvents chkDettaglioPar As System.Windows.Forms.CheckBox
    Friend WithEvents chkElencoPar As System.Windows.Forms.CheckBox
    Friend WithEvents chkClimaInt As System.Windows.Forms.CheckBox
    Friend WithEvents chkClima As System.Windows.Forms.CheckBox
    Friend WithEvents chkDatiEdif As System.Windows.Forms.CheckBox
    Friend WithEvents chkLegenda As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSelAll As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSelL10 As CheckBox
End Class
