<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmClima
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
        Me.grpLoc = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboProv = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboComune = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAlt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboProvRif = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlNorma = New System.Windows.Forms.Panel()
        Me.rbtNorma0 = New System.Windows.Forms.RadioButton()
        Me.rbtNorma1 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pnlGG = New System.Windows.Forms.Panel()
        Me.rbtGG0 = New System.Windows.Forms.RadioButton()
        Me.rbtGG1 = New System.Windows.Forms.RadioButton()
        Me.grpDati = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblLat = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblLong = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblTprog = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblTme = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblTmeRisc = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblGG = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblZc = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblRhoA = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblDrisc = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblIms = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblVvent = New System.Windows.Forms.Label()
        Me.grpMesi = New System.Windows.Forms.GroupBox()
        Me.grdMesi = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.grpLoc.SuspendLayout()
        Me.pnlNorma.SuspendLayout()
        Me.pnlGG.SuspendLayout()
        Me.grpDati.SuspendLayout()
        Me.grpMesi.SuspendLayout()
        CType(Me.grdMesi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpLoc)
        Me.Panel1.Controls.Add(Me.grpDati)
        Me.Panel1.Controls.Add(Me.grpMesi)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(983, 651)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'grpLoc
        '
        Me.grpLoc.Controls.Add(Me.Label1)
        Me.grpLoc.Controls.Add(Me.cboProv)
        Me.grpLoc.Controls.Add(Me.Label2)
        Me.grpLoc.Controls.Add(Me.cboComune)
        Me.grpLoc.Controls.Add(Me.Label3)
        Me.grpLoc.Controls.Add(Me.txtAlt)
        Me.grpLoc.Controls.Add(Me.Label4)
        Me.grpLoc.Controls.Add(Me.cboProvRif)
        Me.grpLoc.Controls.Add(Me.Label5)
        Me.grpLoc.Controls.Add(Me.pnlNorma)
        Me.grpLoc.Controls.Add(Me.Label6)
        Me.grpLoc.Controls.Add(Me.pnlGG)
        Me.grpLoc.Location = New System.Drawing.Point(15, 16)
        Me.grpLoc.Size = New System.Drawing.Size(560, 220)
        Me.grpLoc.TabStop = False
        Me.grpLoc.Text = "Località"
        Me.grpLoc.TabIndex = 1
        Me.grpLoc.Name = "grpLoc"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 33)
        Me.Label1.Text = "Provincia"
        Me.Label1.TabIndex = 2
        Me.Label1.Name = "Label1"
        '
        'cboProv
        '
        Me.cboProv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProv.FormattingEnabled = True
        Me.cboProv.Location = New System.Drawing.Point(320, 30)
        Me.cboProv.Size = New System.Drawing.Size(220, 21)
        Me.cboProv.TabIndex = 3
        Me.cboProv.Name = "cboProv"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 63)
        Me.Label2.Text = "Comune"
        Me.Label2.TabIndex = 4
        Me.Label2.Name = "Label2"
        '
        'cboComune
        '
        Me.cboComune.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboComune.FormattingEnabled = True
        Me.cboComune.Location = New System.Drawing.Point(320, 60)
        Me.cboComune.Size = New System.Drawing.Size(220, 21)
        Me.cboComune.TabIndex = 5
        Me.cboComune.Name = "cboComune"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 93)
        Me.Label3.Text = "Altitudine s.l.m. [m]"
        Me.Label3.TabIndex = 6
        Me.Label3.Name = "Label3"
        '
        'txtAlt
        '
        Me.txtAlt.Location = New System.Drawing.Point(320, 90)
        Me.txtAlt.Size = New System.Drawing.Size(60, 20)
        Me.txtAlt.TabIndex = 7
        Me.txtAlt.Name = "txtAlt"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 123)
        Me.Label4.Text = "Provincia di riferimento per il calcolo dei dati climatici"
        Me.Label4.TabIndex = 8
        Me.Label4.Name = "Label4"
        '
        'cboProvRif
        '
        Me.cboProvRif.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProvRif.FormattingEnabled = True
        Me.cboProvRif.Location = New System.Drawing.Point(320, 120)
        Me.cboProvRif.Size = New System.Drawing.Size(220, 21)
        Me.cboProvRif.TabIndex = 9
        Me.cboProvRif.Name = "cboProvRif"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 155)
        Me.Label5.Text = "Fonte dei dati climatici"
        Me.Label5.TabIndex = 10
        Me.Label5.Name = "Label5"
        '
        'pnlNorma
        '
        Me.pnlNorma.Controls.Add(Me.rbtNorma0)
        Me.pnlNorma.Controls.Add(Me.rbtNorma1)
        Me.pnlNorma.Location = New System.Drawing.Point(315, 150)
        Me.pnlNorma.Size = New System.Drawing.Size(240, 24)
        Me.pnlNorma.TabIndex = 11
        Me.pnlNorma.Name = "pnlNorma"
        '
        'rbtNorma0
        '
        Me.rbtNorma0.AutoSize = True
        Me.rbtNorma0.Location = New System.Drawing.Point(5, 3)
        Me.rbtNorma0.Tag = "0"
        Me.rbtNorma0.Text = "UNI 10349:1994"
        Me.rbtNorma0.UseVisualStyleBackColor = True
        Me.rbtNorma0.TabIndex = 12
        Me.rbtNorma0.Name = "rbtNorma0"
        '
        'rbtNorma1
        '
        Me.rbtNorma1.AutoSize = True
        Me.rbtNorma1.Location = New System.Drawing.Point(120, 3)
        Me.rbtNorma1.Tag = "1"
        Me.rbtNorma1.Text = "UNI 10349:2016"
        Me.rbtNorma1.UseVisualStyleBackColor = True
        Me.rbtNorma1.TabIndex = 13
        Me.rbtNorma1.Name = "rbtNorma1"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 185)
        Me.Label6.Text = "Fonte dei gradi giorno"
        Me.Label6.TabIndex = 14
        Me.Label6.Name = "Label6"
        '
        'pnlGG
        '
        Me.pnlGG.Controls.Add(Me.rbtGG0)
        Me.pnlGG.Controls.Add(Me.rbtGG1)
        Me.pnlGG.Location = New System.Drawing.Point(315, 180)
        Me.pnlGG.Size = New System.Drawing.Size(240, 24)
        Me.pnlGG.TabIndex = 15
        Me.pnlGG.Name = "pnlGG"
        '
        'rbtGG0
        '
        Me.rbtGG0.AutoSize = True
        Me.rbtGG0.Location = New System.Drawing.Point(5, 3)
        Me.rbtGG0.Tag = "0"
        Me.rbtGG0.Text = "DPR 412/93"
        Me.rbtGG0.UseVisualStyleBackColor = True
        Me.rbtGG0.TabIndex = 16
        Me.rbtGG0.Name = "rbtGG0"
        '
        'rbtGG1
        '
        Me.rbtGG1.AutoSize = True
        Me.rbtGG1.Location = New System.Drawing.Point(120, 3)
        Me.rbtGG1.Tag = "1"
        Me.rbtGG1.Text = "UNI 10349:2016"
        Me.rbtGG1.UseVisualStyleBackColor = True
        Me.rbtGG1.TabIndex = 17
        Me.rbtGG1.Name = "rbtGG1"
        '
        'grpDati
        '
        Me.grpDati.Controls.Add(Me.Label7)
        Me.grpDati.Controls.Add(Me.lblLat)
        Me.grpDati.Controls.Add(Me.Label8)
        Me.grpDati.Controls.Add(Me.lblLong)
        Me.grpDati.Controls.Add(Me.Label9)
        Me.grpDati.Controls.Add(Me.lblTprog)
        Me.grpDati.Controls.Add(Me.Label10)
        Me.grpDati.Controls.Add(Me.lblTme)
        Me.grpDati.Controls.Add(Me.Label11)
        Me.grpDati.Controls.Add(Me.lblTmeRisc)
        Me.grpDati.Controls.Add(Me.Label12)
        Me.grpDati.Controls.Add(Me.lblGG)
        Me.grpDati.Controls.Add(Me.Label13)
        Me.grpDati.Controls.Add(Me.lblZc)
        Me.grpDati.Controls.Add(Me.Label14)
        Me.grpDati.Controls.Add(Me.lblRhoA)
        Me.grpDati.Controls.Add(Me.Label15)
        Me.grpDati.Controls.Add(Me.lblDrisc)
        Me.grpDati.Controls.Add(Me.Label16)
        Me.grpDati.Controls.Add(Me.lblIms)
        Me.grpDati.Controls.Add(Me.Label17)
        Me.grpDati.Controls.Add(Me.lblVvent)
        Me.grpDati.Location = New System.Drawing.Point(590, 16)
        Me.grpDati.Size = New System.Drawing.Size(380, 320)
        Me.grpDati.TabStop = False
        Me.grpDati.Text = "Dati climatici della località"
        Me.grpDati.TabIndex = 18
        Me.grpDati.Name = "grpDati"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 29)
        Me.Label7.Size = New System.Drawing.Size(290, 13)
        Me.Label7.Text = "Latitudine"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label7.TabIndex = 19
        Me.Label7.Name = "Label7"
        '
        'lblLat
        '
        Me.lblLat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLat.Location = New System.Drawing.Point(305, 25)
        Me.lblLat.Size = New System.Drawing.Size(65, 21)
        Me.lblLat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLat.TabIndex = 20
        Me.lblLat.Name = "lblLat"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 55)
        Me.Label8.Size = New System.Drawing.Size(290, 13)
        Me.Label8.Text = "Longitudine"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label8.TabIndex = 21
        Me.Label8.Name = "Label8"
        '
        'lblLong
        '
        Me.lblLong.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLong.Location = New System.Drawing.Point(305, 51)
        Me.lblLong.Size = New System.Drawing.Size(65, 21)
        Me.lblLong.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLong.TabIndex = 22
        Me.lblLong.Name = "lblLong"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 81)
        Me.Label9.Size = New System.Drawing.Size(290, 13)
        Me.Label9.Text = "Temperatura di progetto [°C]"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label9.TabIndex = 23
        Me.Label9.Name = "Label9"
        '
        'lblTprog
        '
        Me.lblTprog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTprog.Location = New System.Drawing.Point(305, 77)
        Me.lblTprog.Size = New System.Drawing.Size(65, 21)
        Me.lblTprog.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTprog.TabIndex = 24
        Me.lblTprog.Name = "lblTprog"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 107)
        Me.Label10.Size = New System.Drawing.Size(290, 13)
        Me.Label10.Text = "Temperatura media annuale [°C]"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label10.TabIndex = 25
        Me.Label10.Name = "Label10"
        '
        'lblTme
        '
        Me.lblTme.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTme.Location = New System.Drawing.Point(305, 103)
        Me.lblTme.Size = New System.Drawing.Size(65, 21)
        Me.lblTme.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTme.TabIndex = 26
        Me.lblTme.Name = "lblTme"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(10, 133)
        Me.Label11.Size = New System.Drawing.Size(290, 13)
        Me.Label11.Text = "Temperatura media stagione di riscaldamento [°C]"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label11.TabIndex = 27
        Me.Label11.Name = "Label11"
        '
        'lblTmeRisc
        '
        Me.lblTmeRisc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTmeRisc.Location = New System.Drawing.Point(305, 129)
        Me.lblTmeRisc.Size = New System.Drawing.Size(65, 21)
        Me.lblTmeRisc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTmeRisc.TabIndex = 28
        Me.lblTmeRisc.Name = "lblTmeRisc"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(10, 159)
        Me.Label12.Size = New System.Drawing.Size(290, 13)
        Me.Label12.Text = "Gradi giorno"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label12.TabIndex = 29
        Me.Label12.Name = "Label12"
        '
        'lblGG
        '
        Me.lblGG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGG.Location = New System.Drawing.Point(305, 155)
        Me.lblGG.Size = New System.Drawing.Size(65, 21)
        Me.lblGG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGG.TabIndex = 30
        Me.lblGG.Name = "lblGG"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 185)
        Me.Label13.Size = New System.Drawing.Size(290, 13)
        Me.Label13.Text = "Zona climatica"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label13.TabIndex = 31
        Me.Label13.Name = "Label13"
        '
        'lblZc
        '
        Me.lblZc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZc.Location = New System.Drawing.Point(305, 181)
        Me.lblZc.Size = New System.Drawing.Size(65, 21)
        Me.lblZc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZc.TabIndex = 32
        Me.lblZc.Name = "lblZc"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(10, 211)
        Me.Label14.Size = New System.Drawing.Size(290, 13)
        Me.Label14.Text = "Densità dell'aria [kg/m³]"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label14.TabIndex = 33
        Me.Label14.Name = "Label14"
        '
        'lblRhoA
        '
        Me.lblRhoA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRhoA.Location = New System.Drawing.Point(305, 207)
        Me.lblRhoA.Size = New System.Drawing.Size(65, 21)
        Me.lblRhoA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRhoA.TabIndex = 34
        Me.lblRhoA.Name = "lblRhoA"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(10, 237)
        Me.Label15.Size = New System.Drawing.Size(290, 13)
        Me.Label15.Text = "Durata della stagione di riscaldamento [giorni]"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label15.TabIndex = 35
        Me.Label15.Name = "Label15"
        '
        'lblDrisc
        '
        Me.lblDrisc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDrisc.Location = New System.Drawing.Point(305, 233)
        Me.lblDrisc.Size = New System.Drawing.Size(65, 21)
        Me.lblDrisc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDrisc.TabIndex = 36
        Me.lblDrisc.Name = "lblDrisc"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(10, 263)
        Me.Label16.Size = New System.Drawing.Size(290, 13)
        Me.Label16.Text = "Irradianza media del mese di massima insolazione [W/m²]"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label16.TabIndex = 37
        Me.Label16.Name = "Label16"
        '
        'lblIms
        '
        Me.lblIms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIms.Location = New System.Drawing.Point(305, 259)
        Me.lblIms.Size = New System.Drawing.Size(65, 21)
        Me.lblIms.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblIms.TabIndex = 38
        Me.lblIms.Name = "lblIms"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(10, 289)
        Me.Label17.Size = New System.Drawing.Size(290, 13)
        Me.Label17.Text = "Velocità del vento media annuale [m/s]"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label17.TabIndex = 39
        Me.Label17.Name = "Label17"
        '
        'lblVvent
        '
        Me.lblVvent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVvent.Location = New System.Drawing.Point(305, 285)
        Me.lblVvent.Size = New System.Drawing.Size(65, 21)
        Me.lblVvent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblVvent.TabIndex = 40
        Me.lblVvent.Name = "lblVvent"
        '
        'grpMesi
        '
        Me.grpMesi.Controls.Add(Me.grdMesi)
        Me.grpMesi.Location = New System.Drawing.Point(15, 345)
        Me.grpMesi.Size = New System.Drawing.Size(955, 345)
        Me.grpMesi.TabStop = False
        Me.grpMesi.Text = "Dati mensili (irradiazione mensile sulle esposizioni in kWh/m²)"
        Me.grpMesi.TabIndex = 41
        Me.grpMesi.Name = "grpMesi"
        '
        'grdMesi
        '
        Me.grdMesi.AllowUserToAddRows = False
        Me.grdMesi.AllowUserToDeleteRows = False
        Me.grdMesi.AllowUserToResizeRows = False
        Me.grdMesi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMesi.Location = New System.Drawing.Point(10, 20)
        Me.grdMesi.MultiSelect = False
        Me.grdMesi.ReadOnly = True
        Me.grdMesi.RowHeadersWidth = 90
        Me.grdMesi.Size = New System.Drawing.Size(935, 315)
        Me.grdMesi.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdMesi.TabIndex = 42
        Me.grdMesi.Name = "grdMesi"
        '
        'FrmClima
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(983, 651)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Icon = Global.Ebau.My.Resources.Resources.RW
        Me.Name = "FrmClima"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dati climatici esterni"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grdMesi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMesi.ResumeLayout(False)
        Me.grpMesi.PerformLayout()
        Me.grpDati.ResumeLayout(False)
        Me.grpDati.PerformLayout()
        Me.pnlGG.ResumeLayout(False)
        Me.pnlNorma.ResumeLayout(False)
        Me.grpLoc.ResumeLayout(False)
        Me.grpLoc.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpLoc As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboProv As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboComune As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAlt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboProvRif As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pnlNorma As System.Windows.Forms.Panel
    Friend WithEvents rbtNorma0 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtNorma1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pnlGG As System.Windows.Forms.Panel
    Friend WithEvents rbtGG0 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtGG1 As System.Windows.Forms.RadioButton
    Friend WithEvents grpDati As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblLat As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblLong As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblTprog As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblTme As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblTmeRisc As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblGG As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblZc As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblRhoA As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblDrisc As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblIms As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblVvent As System.Windows.Forms.Label
    Friend WithEvents grpMesi As System.Windows.Forms.GroupBox
    Friend WithEvents grdMesi As System.Windows.Forms.DataGridView
End Class
