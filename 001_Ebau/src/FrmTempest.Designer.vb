<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTempest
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
        Me.grpSup = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblOrient = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCol = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnColore = New System.Windows.Forms.Button()
        Me.pnlColore = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAzienda = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNome = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtAlpha = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtEps = New System.Windows.Forms.TextBox()
        Me.chkIrr = New System.Windows.Forms.CheckBox()
        Me.grpScambio = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtRse = New System.Windows.Forms.TextBox()
        Me.chkCalcRse = New System.Windows.Forms.CheckBox()
        Me.lblRseM = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtVvent = New System.Windows.Forms.TextBox()
        Me.chkVventOra = New System.Windows.Forms.CheckBox()
        Me.chkPhiSky = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtDeltaTsky = New System.Windows.Forms.TextBox()
        Me.chkTskyMis = New System.Windows.Forms.CheckBox()
        Me.txtTsky = New System.Windows.Forms.TextBox()
        Me.grpClima = New System.Windows.Forms.GroupBox()
        Me.rbtGiorno = New System.Windows.Forms.RadioButton()
        Me.rbtAnno = New System.Windows.Forms.RadioButton()
        Me.rbtUte = New System.Windows.Forms.RadioButton()
        Me.pnlUte = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtNrStep = New System.Windows.Forms.TextBox()
        Me.grdMis = New System.Windows.Forms.DataGridView()
        Me.chkCalcAlpha = New System.Windows.Forms.CheckBox()
        Me.chkCalcEps = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblAlphaRegr = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblEpsRegr = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblSQregr = New System.Windows.Forms.Label()
        Me.grpRis = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblFa = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblPhi = New System.Windows.Forms.Label()
        Me.chtTe = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.dlgColore = New System.Windows.Forms.ColorDialog()
        Me.Panel1.SuspendLayout()
        Me.grpSup.SuspendLayout()
        Me.grpScambio.SuspendLayout()
        Me.grpClima.SuspendLayout()
        Me.pnlUte.SuspendLayout()
        CType(Me.grdMis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRis.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpSup)
        Me.Panel1.Controls.Add(Me.grpScambio)
        Me.Panel1.Controls.Add(Me.grpClima)
        Me.Panel1.Controls.Add(Me.grpRis)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(967, 690)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'grpSup
        '
        Me.grpSup.Controls.Add(Me.Label1)
        Me.grpSup.Controls.Add(Me.lblOrient)
        Me.grpSup.Controls.Add(Me.Label2)
        Me.grpSup.Controls.Add(Me.cboCol)
        Me.grpSup.Controls.Add(Me.Label3)
        Me.grpSup.Controls.Add(Me.btnColore)
        Me.grpSup.Controls.Add(Me.pnlColore)
        Me.grpSup.Controls.Add(Me.Label4)
        Me.grpSup.Controls.Add(Me.txtAzienda)
        Me.grpSup.Controls.Add(Me.Label5)
        Me.grpSup.Controls.Add(Me.txtNome)
        Me.grpSup.Controls.Add(Me.Label6)
        Me.grpSup.Controls.Add(Me.txtAlpha)
        Me.grpSup.Controls.Add(Me.Label7)
        Me.grpSup.Controls.Add(Me.txtEps)
        Me.grpSup.Controls.Add(Me.chkIrr)
        Me.grpSup.Location = New System.Drawing.Point(15, 16)
        Me.grpSup.Size = New System.Drawing.Size(440, 262)
        Me.grpSup.TabIndex = 0
        Me.grpSup.TabStop = False
        Me.grpSup.Text = "Superficie esterna"
        Me.grpSup.Name = "grpSup"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Orientamento"
        Me.Label1.Name = "Label1"
        '
        'lblOrient
        '
        Me.lblOrient.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOrient.Location = New System.Drawing.Point(250, 25)
        Me.lblOrient.Size = New System.Drawing.Size(175, 21)
        Me.lblOrient.TabIndex = 1
        Me.lblOrient.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOrient.Name = "lblOrient"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 59)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Colore della superficie"
        Me.Label2.Name = "Label2"
        '
        'cboCol
        '
        Me.cboCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCol.FormattingEnabled = True
        Me.cboCol.Location = New System.Drawing.Point(250, 55)
        Me.cboCol.Size = New System.Drawing.Size(175, 21)
        Me.cboCol.TabIndex = 3
        Me.cboCol.Name = "cboCol"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 89)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Colore (RGB)"
        Me.Label3.Name = "Label3"
        '
        'btnColore
        '
        Me.btnColore.Location = New System.Drawing.Point(250, 84)
        Me.btnColore.Size = New System.Drawing.Size(100, 23)
        Me.btnColore.TabIndex = 5
        Me.btnColore.Text = "Scegli..."
        Me.btnColore.UseVisualStyleBackColor = True
        Me.btnColore.Name = "btnColore"
        '
        'pnlColore
        '
        Me.pnlColore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlColore.Location = New System.Drawing.Point(360, 85)
        Me.pnlColore.Size = New System.Drawing.Size(30, 21)
        Me.pnlColore.TabIndex = 6
        Me.pnlColore.Name = "pnlColore"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 119)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Produttore"
        Me.Label4.Name = "Label4"
        '
        'txtAzienda
        '
        Me.txtAzienda.Location = New System.Drawing.Point(250, 115)
        Me.txtAzienda.Size = New System.Drawing.Size(175, 20)
        Me.txtAzienda.TabIndex = 8
        Me.txtAzienda.Name = "txtAzienda"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 149)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Nome del colore"
        Me.Label5.Name = "Label5"
        '
        'txtNome
        '
        Me.txtNome.Location = New System.Drawing.Point(250, 145)
        Me.txtNome.Size = New System.Drawing.Size(175, 20)
        Me.txtNome.TabIndex = 10
        Me.txtNome.Name = "txtNome"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 179)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Fattore di assorbimento solare α"
        Me.Label6.Name = "Label6"
        '
        'txtAlpha
        '
        Me.txtAlpha.Location = New System.Drawing.Point(250, 175)
        Me.txtAlpha.Size = New System.Drawing.Size(60, 20)
        Me.txtAlpha.TabIndex = 12
        Me.txtAlpha.Name = "txtAlpha"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 209)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Emissività ε"
        Me.Label7.Name = "Label7"
        '
        'txtEps
        '
        Me.txtEps.Location = New System.Drawing.Point(250, 205)
        Me.txtEps.Size = New System.Drawing.Size(60, 20)
        Me.txtEps.TabIndex = 14
        Me.txtEps.Name = "txtEps"
        '
        'chkIrr
        '
        Me.chkIrr.AutoSize = True
        Me.chkIrr.Location = New System.Drawing.Point(10, 236)
        Me.chkIrr.TabIndex = 15
        Me.chkIrr.Text = "Irraggiamento solare"
        Me.chkIrr.UseVisualStyleBackColor = True
        Me.chkIrr.Name = "chkIrr"
        '
        'grpScambio
        '
        Me.grpScambio.Controls.Add(Me.Label8)
        Me.grpScambio.Controls.Add(Me.txtRse)
        Me.grpScambio.Controls.Add(Me.chkCalcRse)
        Me.grpScambio.Controls.Add(Me.lblRseM)
        Me.grpScambio.Controls.Add(Me.Label9)
        Me.grpScambio.Controls.Add(Me.txtVvent)
        Me.grpScambio.Controls.Add(Me.chkVventOra)
        Me.grpScambio.Controls.Add(Me.chkPhiSky)
        Me.grpScambio.Controls.Add(Me.Label10)
        Me.grpScambio.Controls.Add(Me.txtDeltaTsky)
        Me.grpScambio.Controls.Add(Me.chkTskyMis)
        Me.grpScambio.Controls.Add(Me.txtTsky)
        Me.grpScambio.Location = New System.Drawing.Point(15, 288)
        Me.grpScambio.Size = New System.Drawing.Size(440, 215)
        Me.grpScambio.TabIndex = 1
        Me.grpScambio.TabStop = False
        Me.grpScambio.Text = "Scambio termico superficiale esterno"
        Me.grpScambio.Name = "grpScambio"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 29)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Resistenza superficiale Rse [m²K/W]"
        Me.Label8.Name = "Label8"
        '
        'txtRse
        '
        Me.txtRse.Location = New System.Drawing.Point(250, 25)
        Me.txtRse.Size = New System.Drawing.Size(60, 20)
        Me.txtRse.TabIndex = 1
        Me.txtRse.Name = "txtRse"
        '
        'chkCalcRse
        '
        Me.chkCalcRse.AutoSize = True
        Me.chkCalcRse.Location = New System.Drawing.Point(10, 53)
        Me.chkCalcRse.TabIndex = 2
        Me.chkCalcRse.Text = "Calcola Rse: valore medio [m²K/W]"
        Me.chkCalcRse.UseVisualStyleBackColor = True
        Me.chkCalcRse.Name = "chkCalcRse"
        '
        'lblRseM
        '
        Me.lblRseM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRseM.Location = New System.Drawing.Point(250, 52)
        Me.lblRseM.Size = New System.Drawing.Size(60, 21)
        Me.lblRseM.TabIndex = 3
        Me.lblRseM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRseM.Name = "lblRseM"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 84)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Velocità del vento [m/s]"
        Me.Label9.Name = "Label9"
        '
        'txtVvent
        '
        Me.txtVvent.Location = New System.Drawing.Point(250, 80)
        Me.txtVvent.Size = New System.Drawing.Size(60, 20)
        Me.txtVvent.TabIndex = 5
        Me.txtVvent.Name = "txtVvent"
        '
        'chkVventOra
        '
        Me.chkVventOra.AutoSize = True
        Me.chkVventOra.Location = New System.Drawing.Point(10, 107)
        Me.chkVventOra.TabIndex = 6
        Me.chkVventOra.Text = "Vento orario dell'anno climatico"
        Me.chkVventOra.UseVisualStyleBackColor = True
        Me.chkVventOra.Name = "chkVventOra"
        '
        'chkPhiSky
        '
        Me.chkPhiSky.AutoSize = True
        Me.chkPhiSky.Location = New System.Drawing.Point(10, 132)
        Me.chkPhiSky.TabIndex = 7
        Me.chkPhiSky.Text = "Scambio radiativo con la volta celeste"
        Me.chkPhiSky.UseVisualStyleBackColor = True
        Me.chkPhiSky.Name = "chkPhiSky"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(28, 161)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Differenza aria - cielo [K]"
        Me.Label10.Name = "Label10"
        '
        'txtDeltaTsky
        '
        Me.txtDeltaTsky.Location = New System.Drawing.Point(250, 157)
        Me.txtDeltaTsky.Size = New System.Drawing.Size(60, 20)
        Me.txtDeltaTsky.TabIndex = 9
        Me.txtDeltaTsky.Name = "txtDeltaTsky"
        '
        'chkTskyMis
        '
        Me.chkTskyMis.AutoSize = True
        Me.chkTskyMis.Location = New System.Drawing.Point(10, 186)
        Me.chkTskyMis.TabIndex = 10
        Me.chkTskyMis.Text = "Temperatura del cielo nota [°C]"
        Me.chkTskyMis.UseVisualStyleBackColor = True
        Me.chkTskyMis.Name = "chkTskyMis"
        '
        'txtTsky
        '
        Me.txtTsky.Location = New System.Drawing.Point(250, 184)
        Me.txtTsky.Size = New System.Drawing.Size(60, 20)
        Me.txtTsky.TabIndex = 11
        Me.txtTsky.Name = "txtTsky"
        '
        'grpClima
        '
        Me.grpClima.Controls.Add(Me.rbtGiorno)
        Me.grpClima.Controls.Add(Me.rbtAnno)
        Me.grpClima.Controls.Add(Me.rbtUte)
        Me.grpClima.Controls.Add(Me.pnlUte)
        Me.grpClima.Location = New System.Drawing.Point(15, 513)
        Me.grpClima.Size = New System.Drawing.Size(440, 335)
        Me.grpClima.TabIndex = 2
        Me.grpClima.TabStop = False
        Me.grpClima.Text = "Dati climatici"
        Me.grpClima.Name = "grpClima"
        '
        'rbtGiorno
        '
        Me.rbtGiorno.AutoSize = True
        Me.rbtGiorno.Location = New System.Drawing.Point(10, 22)
        Me.rbtGiorno.TabIndex = 0
        Me.rbtGiorno.TabStop = True
        Me.rbtGiorno.Text = "Giorno di progetto della località"
        Me.rbtGiorno.UseVisualStyleBackColor = True
        Me.rbtGiorno.Name = "rbtGiorno"
        '
        'rbtAnno
        '
        Me.rbtAnno.AutoSize = True
        Me.rbtAnno.Location = New System.Drawing.Point(10, 45)
        Me.rbtAnno.TabIndex = 1
        Me.rbtAnno.TabStop = True
        Me.rbtAnno.Text = "Anno climatico orario"
        Me.rbtAnno.UseVisualStyleBackColor = True
        Me.rbtAnno.Name = "rbtAnno"
        '
        'rbtUte
        '
        Me.rbtUte.AutoSize = True
        Me.rbtUte.Location = New System.Drawing.Point(10, 68)
        Me.rbtUte.TabIndex = 2
        Me.rbtUte.TabStop = True
        Me.rbtUte.Text = "Dati misurati dall'utente"
        Me.rbtUte.UseVisualStyleBackColor = True
        Me.rbtUte.Name = "rbtUte"
        '
        'pnlUte
        '
        Me.pnlUte.Controls.Add(Me.Label11)
        Me.pnlUte.Controls.Add(Me.txtNrStep)
        Me.pnlUte.Controls.Add(Me.grdMis)
        Me.pnlUte.Controls.Add(Me.chkCalcAlpha)
        Me.pnlUte.Controls.Add(Me.chkCalcEps)
        Me.pnlUte.Controls.Add(Me.Label12)
        Me.pnlUte.Controls.Add(Me.lblAlphaRegr)
        Me.pnlUte.Controls.Add(Me.Label13)
        Me.pnlUte.Controls.Add(Me.lblEpsRegr)
        Me.pnlUte.Controls.Add(Me.Label14)
        Me.pnlUte.Controls.Add(Me.lblSQregr)
        Me.pnlUte.Location = New System.Drawing.Point(10, 95)
        Me.pnlUte.Size = New System.Drawing.Size(420, 232)
        Me.pnlUte.TabIndex = 3
        Me.pnlUte.Name = "pnlUte"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(0, 4)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Numero di intervalli"
        Me.Label11.Name = "Label11"
        '
        'txtNrStep
        '
        Me.txtNrStep.Location = New System.Drawing.Point(150, 0)
        Me.txtNrStep.Size = New System.Drawing.Size(50, 20)
        Me.txtNrStep.TabIndex = 1
        Me.txtNrStep.Name = "txtNrStep"
        '
        'grdMis
        '
        Me.grdMis.AllowUserToAddRows = False
        Me.grdMis.AllowUserToDeleteRows = False
        Me.grdMis.BackgroundColor = System.Drawing.Color.White
        Me.grdMis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMis.Location = New System.Drawing.Point(0, 28)
        Me.grdMis.RowHeadersWidth = 30
        Me.grdMis.Size = New System.Drawing.Size(250, 200)
        Me.grdMis.TabIndex = 2
        Me.grdMis.Name = "grdMis"
        '
        'chkCalcAlpha
        '
        Me.chkCalcAlpha.AutoSize = True
        Me.chkCalcAlpha.Location = New System.Drawing.Point(260, 28)
        Me.chkCalcAlpha.TabIndex = 3
        Me.chkCalcAlpha.Text = "Calcola α"
        Me.chkCalcAlpha.UseVisualStyleBackColor = True
        Me.chkCalcAlpha.Name = "chkCalcAlpha"
        '
        'chkCalcEps
        '
        Me.chkCalcEps.AutoSize = True
        Me.chkCalcEps.Location = New System.Drawing.Point(260, 52)
        Me.chkCalcEps.TabIndex = 4
        Me.chkCalcEps.Text = "Calcola anche ε"
        Me.chkCalcEps.UseVisualStyleBackColor = True
        Me.chkCalcEps.Name = "chkCalcEps"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(260, 84)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "α calcolato"
        Me.Label12.Name = "Label12"
        '
        'lblAlphaRegr
        '
        Me.lblAlphaRegr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAlphaRegr.Location = New System.Drawing.Point(350, 80)
        Me.lblAlphaRegr.Size = New System.Drawing.Size(65, 21)
        Me.lblAlphaRegr.TabIndex = 6
        Me.lblAlphaRegr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAlphaRegr.Name = "lblAlphaRegr"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(260, 114)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "ε calcolata"
        Me.Label13.Name = "Label13"
        '
        'lblEpsRegr
        '
        Me.lblEpsRegr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEpsRegr.Location = New System.Drawing.Point(350, 110)
        Me.lblEpsRegr.Size = New System.Drawing.Size(65, 21)
        Me.lblEpsRegr.TabIndex = 8
        Me.lblEpsRegr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblEpsRegr.Name = "lblEpsRegr"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(260, 144)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "Scarto [°C]"
        Me.Label14.Name = "Label14"
        '
        'lblSQregr
        '
        Me.lblSQregr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSQregr.Location = New System.Drawing.Point(350, 140)
        Me.lblSQregr.Size = New System.Drawing.Size(65, 21)
        Me.lblSQregr.TabIndex = 10
        Me.lblSQregr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSQregr.Name = "lblSQregr"
        '
        'grpRis
        '
        Me.grpRis.Controls.Add(Me.Label15)
        Me.grpRis.Controls.Add(Me.lblFa)
        Me.grpRis.Controls.Add(Me.Label16)
        Me.grpRis.Controls.Add(Me.lblPhi)
        Me.grpRis.Controls.Add(Me.chtTe)
        Me.grpRis.Location = New System.Drawing.Point(465, 16)
        Me.grpRis.Size = New System.Drawing.Size(448, 540)
        Me.grpRis.TabIndex = 3
        Me.grpRis.TabStop = False
        Me.grpRis.Text = "Sfasamento e attenuazione"
        Me.grpRis.Name = "grpRis"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(10, 29)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Fattore di attenuazione"
        Me.Label15.Name = "Label15"
        '
        'lblFa
        '
        Me.lblFa.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFa.Location = New System.Drawing.Point(200, 25)
        Me.lblFa.Size = New System.Drawing.Size(80, 21)
        Me.lblFa.TabIndex = 1
        Me.lblFa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFa.Name = "lblFa"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 59)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Sfasamento"
        Me.Label16.Name = "Label16"
        '
        'lblPhi
        '
        Me.lblPhi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPhi.Location = New System.Drawing.Point(200, 55)
        Me.lblPhi.Size = New System.Drawing.Size(80, 21)
        Me.lblPhi.TabIndex = 3
        Me.lblPhi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPhi.Name = "lblPhi"
        '
        'chtTe
        '
        ChartArea1.Name = "ChartArea1"
        Me.chtTe.ChartAreas.Add(ChartArea1)
        Legend1.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
        Legend1.Name = "Legend1"
        Me.chtTe.Legends.Add(Legend1)
        Series1.BorderWidth = 2
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Color = System.Drawing.Color.Black
        Series1.Legend = "Legend1"
        Series1.LegendText = "Temperatura dell'aria esterna [°C]"
        Series1.Name = "Series1"
        Me.chtTe.Series.Add(Series1)
        Series2.BorderWidth = 2
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series2.Color = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer))
        Series2.Legend = "Legend1"
        Series2.LegendText = "Temperatura superficiale esterna [°C]"
        Series2.Name = "Series2"
        Me.chtTe.Series.Add(Series2)
        Series3.BorderWidth = 2
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series3.Color = System.Drawing.Color.FromArgb(CType(CType(148, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(0, Byte), Integer))
        Series3.Legend = "Legend1"
        Series3.LegendText = "Temperatura attenuata [°C]"
        Series3.Name = "Series3"
        Me.chtTe.Series.Add(Series3)
        Me.chtTe.Location = New System.Drawing.Point(10, 90)
        Me.chtTe.Size = New System.Drawing.Size(428, 440)
        Me.chtTe.TabIndex = 4
        Me.chtTe.Name = "chtTe"
        '
        'FrmTempest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(967, 690)
        Me.ControlBox = False
        Me.Icon = My.Resources.Resources.RW
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sfasamento e attenuazione"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmTempest"
        Me.Panel1.ResumeLayout(False)
        Me.grpSup.ResumeLayout(False)
        Me.grpSup.PerformLayout()
        Me.grpScambio.ResumeLayout(False)
        Me.grpScambio.PerformLayout()
        Me.grpClima.ResumeLayout(False)
        Me.grpClima.PerformLayout()
        Me.pnlUte.ResumeLayout(False)
        Me.pnlUte.PerformLayout()
        CType(Me.grdMis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRis.ResumeLayout(False)
        Me.grpRis.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents grpSup As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblOrient As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents cboCol As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents btnColore As Button
    Friend WithEvents pnlColore As Panel
    Friend WithEvents Label4 As Label
    Friend WithEvents txtAzienda As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents txtNome As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents txtAlpha As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txtEps As TextBox
    Friend WithEvents chkIrr As CheckBox
    Friend WithEvents grpScambio As GroupBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtRse As TextBox
    Friend WithEvents chkCalcRse As CheckBox
    Friend WithEvents lblRseM As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txtVvent As TextBox
    Friend WithEvents chkVventOra As CheckBox
    Friend WithEvents chkPhiSky As CheckBox
    Friend WithEvents Label10 As Label
    Friend WithEvents txtDeltaTsky As TextBox
    Friend WithEvents chkTskyMis As CheckBox
    Friend WithEvents txtTsky As TextBox
    Friend WithEvents grpClima As GroupBox
    Friend WithEvents rbtGiorno As RadioButton
    Friend WithEvents rbtAnno As RadioButton
    Friend WithEvents rbtUte As RadioButton
    Friend WithEvents pnlUte As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents txtNrStep As TextBox
    Friend WithEvents grdMis As DataGridView
    Friend WithEvents chkCalcAlpha As CheckBox
    Friend WithEvents chkCalcEps As CheckBox
    Friend WithEvents Label12 As Label
    Friend WithEvents lblAlphaRegr As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents lblEpsRegr As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents lblSQregr As Label
    Friend WithEvents grpRis As GroupBox
    Friend WithEvents Label15 As Label
    Friend WithEvents lblFa As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents lblPhi As Label
    Friend WithEvents chtTe As DataVisualization.Charting.Chart
    Friend WithEvents dlgColore As ColorDialog
End Class
