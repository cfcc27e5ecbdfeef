<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmClimaInt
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
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpMetodo = New System.Windows.Forms.GroupBox()
        Me.rbtTipo0 = New System.Windows.Forms.RadioButton()
        Me.cboClasse = New System.Windows.Forms.ComboBox()
        Me.rbtTipo1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTint = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPhiI = New System.Windows.Forms.TextBox()
        Me.rbtTipo2 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtG = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtVol = New System.Windows.Forms.TextBox()
        Me.pnlN = New System.Windows.Forms.Panel()
        Me.rbtN1 = New System.Windows.Forms.RadioButton()
        Me.txtRicAria = New System.Windows.Forms.TextBox()
        Me.rbtN0 = New System.Windows.Forms.RadioButton()
        Me.txtRicAria0 = New System.Windows.Forms.TextBox()
        Me.txtRicAria1 = New System.Windows.Forms.TextBox()
        Me.chkBcc = New System.Windows.Forms.CheckBox()
        Me.grpCrit = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblMese100 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblResMin100 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblMese80 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblResMin80 = New System.Windows.Forms.Label()
        Me.grpMesi = New System.Windows.Forms.GroupBox()
        Me.grdRis = New System.Windows.Forms.DataGridView()
        Me.pnlNota = New System.Windows.Forms.Panel()
        Me.lblNota = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.grpMetodo.SuspendLayout()
        Me.pnlN.SuspendLayout()
        Me.grpCrit.SuspendLayout()
        Me.grpMesi.SuspendLayout()
        CType(Me.grdRis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNota.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpMetodo)
        Me.Panel1.Controls.Add(Me.grpCrit)
        Me.Panel1.Controls.Add(Me.grpMesi)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(983, 651)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'grpMetodo
        '
        Me.grpMetodo.Controls.Add(Me.rbtTipo0)
        Me.grpMetodo.Controls.Add(Me.cboClasse)
        Me.grpMetodo.Controls.Add(Me.rbtTipo1)
        Me.grpMetodo.Controls.Add(Me.Label1)
        Me.grpMetodo.Controls.Add(Me.txtTint)
        Me.grpMetodo.Controls.Add(Me.Label2)
        Me.grpMetodo.Controls.Add(Me.txtPhiI)
        Me.grpMetodo.Controls.Add(Me.rbtTipo2)
        Me.grpMetodo.Controls.Add(Me.Label3)
        Me.grpMetodo.Controls.Add(Me.txtG)
        Me.grpMetodo.Controls.Add(Me.Label4)
        Me.grpMetodo.Controls.Add(Me.txtVol)
        Me.grpMetodo.Controls.Add(Me.pnlN)
        Me.grpMetodo.Controls.Add(Me.chkBcc)
        Me.grpMetodo.Location = New System.Drawing.Point(15, 16)
        Me.grpMetodo.Size = New System.Drawing.Size(560, 330)
        Me.grpMetodo.TabStop = False
        Me.grpMetodo.Text = "Condizioni interne"
        Me.grpMetodo.TabIndex = 1
        Me.grpMetodo.Name = "grpMetodo"
        '
        'rbtTipo0
        '
        Me.rbtTipo0.AutoSize = True
        Me.rbtTipo0.Location = New System.Drawing.Point(15, 25)
        Me.rbtTipo0.Tag = "0"
        Me.rbtTipo0.Text = "Classe di umidità"
        Me.rbtTipo0.UseVisualStyleBackColor = True
        Me.rbtTipo0.TabIndex = 2
        Me.rbtTipo0.Name = "rbtTipo0"
        '
        'cboClasse
        '
        Me.cboClasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClasse.FormattingEnabled = True
        Me.cboClasse.Location = New System.Drawing.Point(35, 47)
        Me.cboClasse.Size = New System.Drawing.Size(510, 21)
        Me.cboClasse.TabIndex = 3
        Me.cboClasse.Name = "cboClasse"
        '
        'rbtTipo1
        '
        Me.rbtTipo1.AutoSize = True
        Me.rbtTipo1.Location = New System.Drawing.Point(15, 80)
        Me.rbtTipo1.Tag = "1"
        Me.rbtTipo1.Text = "Temperatura e umidità relativa interne note"
        Me.rbtTipo1.UseVisualStyleBackColor = True
        Me.rbtTipo1.TabIndex = 4
        Me.rbtTipo1.Name = "rbtTipo1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 105)
        Me.Label1.Text = "Temperatura interna θi [°C]"
        Me.Label1.TabIndex = 5
        Me.Label1.Name = "Label1"
        '
        'txtTint
        '
        Me.txtTint.Location = New System.Drawing.Point(330, 102)
        Me.txtTint.Size = New System.Drawing.Size(60, 20)
        Me.txtTint.TabIndex = 6
        Me.txtTint.Name = "txtTint"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(35, 130)
        Me.Label2.Text = "Umidità relativa interna φi [%]"
        Me.Label2.TabIndex = 7
        Me.Label2.Name = "Label2"
        '
        'txtPhiI
        '
        Me.txtPhiI.Location = New System.Drawing.Point(330, 127)
        Me.txtPhiI.Size = New System.Drawing.Size(60, 20)
        Me.txtPhiI.TabIndex = 8
        Me.txtPhiI.Name = "txtPhiI"
        '
        'rbtTipo2
        '
        Me.rbtTipo2.AutoSize = True
        Me.rbtTipo2.Location = New System.Drawing.Point(15, 160)
        Me.rbtTipo2.Tag = "2"
        Me.rbtTipo2.Text = "Produzione di vapore e ricambi d'aria"
        Me.rbtTipo2.UseVisualStyleBackColor = True
        Me.rbtTipo2.TabIndex = 9
        Me.rbtTipo2.Name = "rbtTipo2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(35, 185)
        Me.Label3.Text = "Produzione di vapore G [kg/h]"
        Me.Label3.TabIndex = 10
        Me.Label3.Name = "Label3"
        '
        'txtG
        '
        Me.txtG.Location = New System.Drawing.Point(330, 182)
        Me.txtG.Size = New System.Drawing.Size(60, 20)
        Me.txtG.TabIndex = 11
        Me.txtG.Name = "txtG"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(35, 210)
        Me.Label4.Text = "Volume dell'ambiente V [m³]"
        Me.Label4.TabIndex = 12
        Me.Label4.Name = "Label4"
        '
        'txtVol
        '
        Me.txtVol.Location = New System.Drawing.Point(330, 207)
        Me.txtVol.Size = New System.Drawing.Size(60, 20)
        Me.txtVol.TabIndex = 13
        Me.txtVol.Name = "txtVol"
        '
        'pnlN
        '
        Me.pnlN.Controls.Add(Me.rbtN1)
        Me.pnlN.Controls.Add(Me.txtRicAria)
        Me.pnlN.Controls.Add(Me.rbtN0)
        Me.pnlN.Controls.Add(Me.txtRicAria0)
        Me.pnlN.Controls.Add(Me.txtRicAria1)
        Me.pnlN.Location = New System.Drawing.Point(30, 232)
        Me.pnlN.Size = New System.Drawing.Size(520, 55)
        Me.pnlN.TabIndex = 14
        Me.pnlN.Name = "pnlN"
        '
        'rbtN1
        '
        Me.rbtN1.AutoSize = True
        Me.rbtN1.Location = New System.Drawing.Point(5, 3)
        Me.rbtN1.Tag = "1"
        Me.rbtN1.Text = "Ricambio d'aria costante n [vol/h]"
        Me.rbtN1.UseVisualStyleBackColor = True
        Me.rbtN1.TabIndex = 15
        Me.rbtN1.Name = "rbtN1"
        '
        'txtRicAria
        '
        Me.txtRicAria.Location = New System.Drawing.Point(300, 2)
        Me.txtRicAria.Size = New System.Drawing.Size(60, 20)
        Me.txtRicAria.TabIndex = 16
        Me.txtRicAria.Name = "txtRicAria"
        '
        'rbtN0
        '
        Me.rbtN0.AutoSize = True
        Me.rbtN0.Location = New System.Drawing.Point(5, 30)
        Me.rbtN0.Tag = "0"
        Me.rbtN0.Text = "n = n0 + n1·θe      n0 [vol/h], n1 [vol/(h·K)]"
        Me.rbtN0.UseVisualStyleBackColor = True
        Me.rbtN0.TabIndex = 17
        Me.rbtN0.Name = "rbtN0"
        '
        'txtRicAria0
        '
        Me.txtRicAria0.Location = New System.Drawing.Point(300, 29)
        Me.txtRicAria0.Size = New System.Drawing.Size(60, 20)
        Me.txtRicAria0.TabIndex = 18
        Me.txtRicAria0.Name = "txtRicAria0"
        '
        'txtRicAria1
        '
        Me.txtRicAria1.Location = New System.Drawing.Point(370, 29)
        Me.txtRicAria1.Size = New System.Drawing.Size(60, 20)
        Me.txtRicAria1.TabIndex = 19
        Me.txtRicAria1.Name = "txtRicAria1"
        '
        'chkBcc
        '
        Me.chkBcc.AutoSize = True
        Me.chkBcc.Location = New System.Drawing.Point(15, 298)
        Me.chkBcc.Text = "Temperature superficiali minime fisse (θsi,80 = 17 °C, θsi,100 = 12,6 °C)"
        Me.chkBcc.UseVisualStyleBackColor = True
        Me.chkBcc.TabIndex = 20
        Me.chkBcc.Name = "chkBcc"
        '
        'grpCrit
        '
        Me.grpCrit.Controls.Add(Me.Label5)
        Me.grpCrit.Controls.Add(Me.lblMese100)
        Me.grpCrit.Controls.Add(Me.Label6)
        Me.grpCrit.Controls.Add(Me.lblResMin100)
        Me.grpCrit.Controls.Add(Me.Label7)
        Me.grpCrit.Controls.Add(Me.lblMese80)
        Me.grpCrit.Controls.Add(Me.Label8)
        Me.grpCrit.Controls.Add(Me.lblResMin80)
        Me.grpCrit.Location = New System.Drawing.Point(590, 16)
        Me.grpCrit.Size = New System.Drawing.Size(380, 135)
        Me.grpCrit.TabStop = False
        Me.grpCrit.Text = "Mesi critici"
        Me.grpCrit.TabIndex = 21
        Me.grpCrit.Name = "grpCrit"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 29)
        Me.Label5.Size = New System.Drawing.Size(270, 13)
        Me.Label5.Text = "Mese critico per la condensa"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label5.TabIndex = 22
        Me.Label5.Name = "Label5"
        '
        'lblMese100
        '
        Me.lblMese100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMese100.Location = New System.Drawing.Point(285, 25)
        Me.lblMese100.Size = New System.Drawing.Size(85, 21)
        Me.lblMese100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMese100.TabIndex = 23
        Me.lblMese100.Name = "lblMese100"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 55)
        Me.Label6.Size = New System.Drawing.Size(270, 13)
        Me.Label6.Text = "Resistenza minima per evitare condensa [m²K/W]"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label6.TabIndex = 24
        Me.Label6.Name = "Label6"
        '
        'lblResMin100
        '
        Me.lblResMin100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResMin100.Location = New System.Drawing.Point(285, 51)
        Me.lblResMin100.Size = New System.Drawing.Size(85, 21)
        Me.lblResMin100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblResMin100.TabIndex = 25
        Me.lblResMin100.Name = "lblResMin100"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 81)
        Me.Label7.Size = New System.Drawing.Size(270, 13)
        Me.Label7.Text = "Mese critico per il rischio muffa"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.TabIndex = 26
        Me.Label7.Name = "Label7"
        '
        'lblMese80
        '
        Me.lblMese80.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMese80.Location = New System.Drawing.Point(285, 77)
        Me.lblMese80.Size = New System.Drawing.Size(85, 21)
        Me.lblMese80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMese80.TabIndex = 27
        Me.lblMese80.Name = "lblMese80"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 107)
        Me.Label8.Size = New System.Drawing.Size(270, 13)
        Me.Label8.Text = "Resistenza minima per evitare rischio muffa [m²K/W]"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.TabIndex = 28
        Me.Label8.Name = "Label8"
        '
        'lblResMin80
        '
        Me.lblResMin80.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResMin80.Location = New System.Drawing.Point(285, 103)
        Me.lblResMin80.Size = New System.Drawing.Size(85, 21)
        Me.lblResMin80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblResMin80.TabIndex = 29
        Me.lblResMin80.Name = "lblResMin80"
        '
        'grpMesi
        '
        Me.grpMesi.Controls.Add(Me.grdRis)
        Me.grpMesi.Controls.Add(Me.pnlNota)
        Me.grpMesi.Location = New System.Drawing.Point(15, 355)
        Me.grpMesi.Size = New System.Drawing.Size(955, 400)
        Me.grpMesi.TabStop = False
        Me.grpMesi.Text = "Condizioni mensili"
        Me.grpMesi.TabIndex = 30
        Me.grpMesi.Name = "grpMesi"
        '
        'grdRis
        '
        Me.grdRis.AllowUserToAddRows = False
        Me.grdRis.AllowUserToDeleteRows = False
        Me.grdRis.AllowUserToResizeRows = False
        Me.grdRis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRis.Location = New System.Drawing.Point(10, 20)
        Me.grdRis.MultiSelect = False
        Me.grdRis.ReadOnly = True
        Me.grdRis.RowHeadersWidth = 90
        Me.grdRis.Size = New System.Drawing.Size(850, 320)
        Me.grdRis.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdRis.TabIndex = 31
        Me.grdRis.Name = "grdRis"
        '
        'pnlNota
        '
        Me.pnlNota.Controls.Add(Me.lblNota)
        Me.pnlNota.Location = New System.Drawing.Point(10, 345)
        Me.pnlNota.Size = New System.Drawing.Size(935, 50)
        Me.pnlNota.TabIndex = 32
        Me.pnlNota.Name = "pnlNota"
        '
        'lblNota
        '
        Me.lblNota.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNota.Location = New System.Drawing.Point(0, 0)
        Me.lblNota.Size = New System.Drawing.Size(935, 50)
        Me.lblNota.Text = "*La combinazione dei valori di temperatura e umidità porta ad un fattore di temperatura maggiore di 1. Il rischio di formazione di muffa può essere risolto abbinando ad una progettazione dell'isolamento termico della stratigrafia una corretta progettazione dei ricambi d'aria, agendo in questo modo sull'umidità degli ambienti interni. In questo caso il calcolo è condotto con le condizioni climatiche del secondo mese più critico (con fattore di temperatura minore di 1). Consigliamo di porre attenzione alla ventilazione dei locali interni."
        Me.lblNota.TabIndex = 33
        Me.lblNota.Name = "lblNota"
        '
        'FrmClimaInt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(983, 651)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Icon = Global.Ebau.My.Resources.Resources.RW
        Me.Name = "FrmClimaInt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dati climatici interni"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grdRis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNota.ResumeLayout(False)
        Me.grpMesi.ResumeLayout(False)
        Me.grpMesi.PerformLayout()
        Me.grpCrit.ResumeLayout(False)
        Me.grpCrit.PerformLayout()
        Me.pnlN.ResumeLayout(False)
        Me.grpMetodo.ResumeLayout(False)
        Me.grpMetodo.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpMetodo As System.Windows.Forms.GroupBox
    Friend WithEvents rbtTipo0 As System.Windows.Forms.RadioButton
    Friend WithEvents cboClasse As System.Windows.Forms.ComboBox
    Friend WithEvents rbtTipo1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTint As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPhiI As System.Windows.Forms.TextBox
    Friend WithEvents rbtTipo2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtG As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtVol As System.Windows.Forms.TextBox
    Friend WithEvents pnlN As System.Windows.Forms.Panel
    Friend WithEvents rbtN1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtRicAria As System.Windows.Forms.TextBox
    Friend WithEvents rbtN0 As System.Windows.Forms.RadioButton
    Friend WithEvents txtRicAria0 As System.Windows.Forms.TextBox
    Friend WithEvents txtRicAria1 As System.Windows.Forms.TextBox
    Friend WithEvents chkBcc As System.Windows.Forms.CheckBox
    Friend WithEvents grpCrit As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblMese100 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblResMin100 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblMese80 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblResMin80 As System.Windows.Forms.Label
    Friend WithEvents grpMesi As System.Windows.Forms.GroupBox
    Friend WithEvents grdRis As System.Windows.Forms.DataGridView
    Friend WithEvents pnlNota As System.Windows.Forms.Panel
    Friend WithEvents lblNota As System.Windows.Forms.Label
End Class
