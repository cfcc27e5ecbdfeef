<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmParete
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpDati = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNota = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboOrient = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboBsupI = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboBsupE = New System.Windows.Forms.ComboBox()
        Me.btnControTerra = New System.Windows.Forms.Button()
        Me.pnlNrisc = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cboNrisc = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBtr = New System.Windows.Forms.TextBox()
        Me.grpRis = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblRsi = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnRsi = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblRse = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.btnRse = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblU = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblMs = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.grpSez = New System.Windows.Forms.GroupBox()
        Me.picPar = New System.Windows.Forms.PictureBox()
        Me.grpStrati = New System.Windows.Forms.GroupBox()
        Me.rbtMatDB = New System.Windows.Forms.RadioButton()
        Me.rbtMatUte = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cboCat = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cboMat = New System.Windows.Forms.ComboBox()
        Me.btnAggMat = New System.Windows.Forms.Button()
        Me.grdMat = New System.Windows.Forms.DataGridView()
        Me.btnSu = New System.Windows.Forms.Button()
        Me.btnGiu = New System.Windows.Forms.Button()
        Me.btnElimMat = New System.Windows.Forms.Button()
        Me.btnCarDina = New System.Windows.Forms.Button()
        Me.colCat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescrMat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpess = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLambda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRho = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        Me.grpDati.SuspendLayout()
        Me.pnlNrisc.SuspendLayout()
        Me.grpRis.SuspendLayout()
        Me.grpSez.SuspendLayout()
        Me.grpStrati.SuspendLayout()
        CType(Me.grdMat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpDati)
        Me.Panel1.Controls.Add(Me.grpRis)
        Me.Panel1.Controls.Add(Me.grpSez)
        Me.Panel1.Controls.Add(Me.grpStrati)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(983, 651)
        Me.Panel1.TabIndex = 0
        '
        'grpDati
        '
        Me.grpDati.Controls.Add(Me.Label1)
        Me.grpDati.Controls.Add(Me.txtDescr)
        Me.grpDati.Controls.Add(Me.Label2)
        Me.grpDati.Controls.Add(Me.txtNota)
        Me.grpDati.Controls.Add(Me.Label3)
        Me.grpDati.Controls.Add(Me.cboOrient)
        Me.grpDati.Controls.Add(Me.Label4)
        Me.grpDati.Controls.Add(Me.cboBsupI)
        Me.grpDati.Controls.Add(Me.Label5)
        Me.grpDati.Controls.Add(Me.cboBsupE)
        Me.grpDati.Controls.Add(Me.btnControTerra)
        Me.grpDati.Controls.Add(Me.pnlNrisc)
        Me.grpDati.Location = New System.Drawing.Point(15, 16)
        Me.grpDati.Name = "grpDati"
        Me.grpDati.Size = New System.Drawing.Size(470, 310)
        Me.grpDati.TabStop = False
        Me.grpDati.Text = "Dati della struttura"
        Me.grpDati.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Descrizione"
        '
        'txtDescr
        '
        Me.txtDescr.Location = New System.Drawing.Point(120, 22)
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(335, 20)
        Me.txtDescr.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Note"
        '
        'txtNota
        '
        Me.txtNota.Multiline = True
        Me.txtNota.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNota.Location = New System.Drawing.Point(120, 52)
        Me.txtNota.Name = "txtNota"
        Me.txtNota.Size = New System.Drawing.Size(335, 50)
        Me.txtNota.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Orientamento"
        '
        'cboOrient
        '
        Me.cboOrient.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOrient.Location = New System.Drawing.Point(120, 112)
        Me.cboOrient.Name = "cboOrient"
        Me.cboOrient.Size = New System.Drawing.Size(200, 21)
        Me.cboOrient.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 145)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Ambiente interno"
        '
        'cboBsupI
        '
        Me.cboBsupI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBsupI.Location = New System.Drawing.Point(120, 142)
        Me.cboBsupI.Name = "cboBsupI"
        Me.cboBsupI.Size = New System.Drawing.Size(200, 21)
        Me.cboBsupI.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 175)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Ambiente esterno"
        '
        'cboBsupE
        '
        Me.cboBsupE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBsupE.Location = New System.Drawing.Point(120, 172)
        Me.cboBsupE.Name = "cboBsupE"
        Me.cboBsupE.Size = New System.Drawing.Size(200, 21)
        Me.cboBsupE.TabIndex = 9
        '
        'btnControTerra
        '
        Me.btnControTerra.Location = New System.Drawing.Point(330, 166)
        Me.btnControTerra.Name = "btnControTerra"
        Me.btnControTerra.Size = New System.Drawing.Size(125, 32)
        Me.btnControTerra.Text = "Dati controterra"
        Me.btnControTerra.UseVisualStyleBackColor = True
        Me.btnControTerra.TabIndex = 10
        '
        'pnlNrisc
        '
        Me.pnlNrisc.Controls.Add(Me.Label6)
        Me.pnlNrisc.Controls.Add(Me.cboNrisc)
        Me.pnlNrisc.Controls.Add(Me.Label7)
        Me.pnlNrisc.Controls.Add(Me.txtBtr)
        Me.pnlNrisc.Location = New System.Drawing.Point(5, 205)
        Me.pnlNrisc.Name = "pnlNrisc"
        Me.pnlNrisc.Size = New System.Drawing.Size(455, 95)
        Me.pnlNrisc.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(300, 13)
        Me.Label6.Text = "Ambiente non riscaldato"
        '
        'cboNrisc
        '
        Me.cboNrisc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNrisc.DropDownWidth = 600
        Me.cboNrisc.Location = New System.Drawing.Point(10, 22)
        Me.cboNrisc.Name = "cboNrisc"
        Me.cboNrisc.Size = New System.Drawing.Size(440, 21)
        Me.cboNrisc.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(140, 13)
        Me.Label7.Text = "Fattore di correzione btr"
        '
        'txtBtr
        '
        Me.txtBtr.Location = New System.Drawing.Point(155, 55)
        Me.txtBtr.Name = "txtBtr"
        Me.txtBtr.Size = New System.Drawing.Size(60, 20)
        Me.txtBtr.TabIndex = 3
        '
        'grpRis
        '
        Me.grpRis.Controls.Add(Me.Label8)
        Me.grpRis.Controls.Add(Me.lblRsi)
        Me.grpRis.Controls.Add(Me.Label14)
        Me.grpRis.Controls.Add(Me.btnRsi)
        Me.grpRis.Controls.Add(Me.Label9)
        Me.grpRis.Controls.Add(Me.lblRse)
        Me.grpRis.Controls.Add(Me.Label15)
        Me.grpRis.Controls.Add(Me.btnRse)
        Me.grpRis.Controls.Add(Me.Label10)
        Me.grpRis.Controls.Add(Me.lblU)
        Me.grpRis.Controls.Add(Me.Label16)
        Me.grpRis.Controls.Add(Me.Label11)
        Me.grpRis.Controls.Add(Me.lblMs)
        Me.grpRis.Controls.Add(Me.Label17)
        Me.grpRis.Location = New System.Drawing.Point(500, 16)
        Me.grpRis.Name = "grpRis"
        Me.grpRis.Size = New System.Drawing.Size(413, 150)
        Me.grpRis.TabStop = False
        Me.grpRis.Text = "Resistenze superficiali e risultati"
        Me.grpRis.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(15, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(220, 13)
        Me.Label8.Text = "Resistenza superficiale interna Rsi"
        '
        'lblRsi
        '
        Me.lblRsi.Location = New System.Drawing.Point(240, 28)
        Me.lblRsi.Name = "lblRsi"
        Me.lblRsi.Size = New System.Drawing.Size(60, 13)
        Me.lblRsi.Text = ""
        Me.lblRsi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(305, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "m²K/W"
        '
        'btnRsi
        '
        Me.btnRsi.Location = New System.Drawing.Point(360, 22)
        Me.btnRsi.Name = "btnRsi"
        Me.btnRsi.Size = New System.Drawing.Size(35, 25)
        Me.btnRsi.Text = "..."
        Me.btnRsi.UseVisualStyleBackColor = True
        Me.btnRsi.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(15, 58)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(220, 13)
        Me.Label9.Text = "Resistenza superficiale esterna Rse"
        '
        'lblRse
        '
        Me.lblRse.Location = New System.Drawing.Point(240, 58)
        Me.lblRse.Name = "lblRse"
        Me.lblRse.Size = New System.Drawing.Size(60, 13)
        Me.lblRse.Text = ""
        Me.lblRse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(305, 58)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "m²K/W"
        '
        'btnRse
        '
        Me.btnRse.Location = New System.Drawing.Point(360, 52)
        Me.btnRse.Name = "btnRse"
        Me.btnRse.Size = New System.Drawing.Size(35, 25)
        Me.btnRse.Text = "..."
        Me.btnRse.UseVisualStyleBackColor = True
        Me.btnRse.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(15, 93)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(220, 13)
        Me.Label10.Text = "Trasmittanza termica U"
        '
        'lblU
        '
        Me.lblU.Location = New System.Drawing.Point(240, 93)
        Me.lblU.Name = "lblU"
        Me.lblU.Size = New System.Drawing.Size(60, 13)
        Me.lblU.Text = ""
        Me.lblU.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(305, 93)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "W/m²K"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(15, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(220, 13)
        Me.Label11.Text = "Massa superficiale"
        '
        'lblMs
        '
        Me.lblMs.Location = New System.Drawing.Point(240, 120)
        Me.lblMs.Name = "lblMs"
        Me.lblMs.Size = New System.Drawing.Size(60, 13)
        Me.lblMs.Text = ""
        Me.lblMs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(305, 120)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "kg/m²"
        '
        'grpSez
        '
        Me.grpSez.Controls.Add(Me.picPar)
        Me.grpSez.Location = New System.Drawing.Point(500, 172)
        Me.grpSez.Name = "grpSez"
        Me.grpSez.Size = New System.Drawing.Size(413, 154)
        Me.grpSez.TabStop = False
        Me.grpSez.Text = "Sezione"
        Me.grpSez.TabIndex = 2
        '
        'picPar
        '
        Me.picPar.Location = New System.Drawing.Point(10, 18)
        Me.picPar.Name = "picPar"
        Me.picPar.Size = New System.Drawing.Size(393, 126)
        Me.picPar.TabStop = False
        Me.picPar.TabIndex = 0
        '
        'grpStrati
        '
        Me.grpStrati.Controls.Add(Me.rbtMatDB)
        Me.grpStrati.Controls.Add(Me.rbtMatUte)
        Me.grpStrati.Controls.Add(Me.Label12)
        Me.grpStrati.Controls.Add(Me.cboCat)
        Me.grpStrati.Controls.Add(Me.Label13)
        Me.grpStrati.Controls.Add(Me.cboMat)
        Me.grpStrati.Controls.Add(Me.btnAggMat)
        Me.grpStrati.Controls.Add(Me.grdMat)
        Me.grpStrati.Controls.Add(Me.btnSu)
        Me.grpStrati.Controls.Add(Me.btnGiu)
        Me.grpStrati.Controls.Add(Me.btnElimMat)
        Me.grpStrati.Controls.Add(Me.btnCarDina)
        Me.grpStrati.Location = New System.Drawing.Point(15, 335)
        Me.grpStrati.Name = "grpStrati"
        Me.grpStrati.Size = New System.Drawing.Size(898, 300)
        Me.grpStrati.TabStop = False
        Me.grpStrati.Text = "Stratigrafia (il primo strato è il più esterno)"
        Me.grpStrati.TabIndex = 3
        '
        'rbtMatDB
        '
        Me.rbtMatDB.Location = New System.Drawing.Point(15, 25)
        Me.rbtMatDB.Name = "rbtMatDB"
        Me.rbtMatDB.Size = New System.Drawing.Size(85, 17)
        Me.rbtMatDB.Text = "Archivio"
        Me.rbtMatDB.UseVisualStyleBackColor = True
        Me.rbtMatDB.TabIndex = 0
        '
        'rbtMatUte
        '
        Me.rbtMatUte.Location = New System.Drawing.Point(110, 25)
        Me.rbtMatUte.Name = "rbtMatUte"
        Me.rbtMatUte.Size = New System.Drawing.Size(120, 17)
        Me.rbtMatUte.Text = "Materiali utente"
        Me.rbtMatUte.UseVisualStyleBackColor = True
        Me.rbtMatUte.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(250, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Categoria"
        '
        'cboCat
        '
        Me.cboCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCat.Location = New System.Drawing.Point(310, 23)
        Me.cboCat.Name = "cboCat"
        Me.cboCat.Size = New System.Drawing.Size(70, 21)
        Me.cboCat.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(395, 27)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "Materiale"
        '
        'cboMat
        '
        Me.cboMat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMat.DropDownWidth = 450
        Me.cboMat.Location = New System.Drawing.Point(455, 23)
        Me.cboMat.Name = "cboMat"
        Me.cboMat.Size = New System.Drawing.Size(310, 21)
        Me.cboMat.TabIndex = 5
        '
        'btnAggMat
        '
        Me.btnAggMat.Location = New System.Drawing.Point(785, 18)
        Me.btnAggMat.Name = "btnAggMat"
        Me.btnAggMat.Size = New System.Drawing.Size(95, 32)
        Me.btnAggMat.Text = "Aggiungi"
        Me.btnAggMat.UseVisualStyleBackColor = True
        Me.btnAggMat.TabIndex = 6
        '
        'grdMat
        '
        Me.grdMat.AllowUserToAddRows = False
        Me.grdMat.AllowUserToDeleteRows = False
        Me.grdMat.AllowUserToResizeRows = False
        Me.grdMat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMat.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCat, Me.colDescrMat, Me.colSpess, Me.colLambda, Me.colRho, Me.colMs, Me.colR})
        Me.grdMat.Location = New System.Drawing.Point(15, 58)
        Me.grdMat.MultiSelect = False
        Me.grdMat.Name = "grdMat"
        Me.grdMat.RowHeadersWidth = 40
        Me.grdMat.Size = New System.Drawing.Size(760, 230)
        Me.grdMat.TabIndex = 7
        '
        'btnSu
        '
        Me.btnSu.Location = New System.Drawing.Point(785, 58)
        Me.btnSu.Name = "btnSu"
        Me.btnSu.Size = New System.Drawing.Size(95, 32)
        Me.btnSu.Text = "Su"
        Me.btnSu.UseVisualStyleBackColor = True
        Me.btnSu.TabIndex = 8
        '
        'btnGiu
        '
        Me.btnGiu.Location = New System.Drawing.Point(785, 94)
        Me.btnGiu.Name = "btnGiu"
        Me.btnGiu.Size = New System.Drawing.Size(95, 32)
        Me.btnGiu.Text = "Giù"
        Me.btnGiu.UseVisualStyleBackColor = True
        Me.btnGiu.TabIndex = 9
        '
        'btnElimMat
        '
        Me.btnElimMat.Location = New System.Drawing.Point(785, 130)
        Me.btnElimMat.Name = "btnElimMat"
        Me.btnElimMat.Size = New System.Drawing.Size(95, 32)
        Me.btnElimMat.Text = "Elimina"
        Me.btnElimMat.UseVisualStyleBackColor = True
        Me.btnElimMat.TabIndex = 10
        '
        'btnCarDina
        '
        Me.btnCarDina.Location = New System.Drawing.Point(785, 238)
        Me.btnCarDina.Name = "btnCarDina"
        Me.btnCarDina.Size = New System.Drawing.Size(95, 50)
        Me.btnCarDina.Text = "Caratteristiche dinamiche"
        Me.btnCarDina.UseVisualStyleBackColor = True
        Me.btnCarDina.TabIndex = 11
        '
        'colCat
        '
        Me.colCat.HeaderText = "Tipo"
        Me.colCat.Name = "colCat"
        Me.colCat.ReadOnly = True
        Me.colCat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colCat.Width = 45
        '
        'colDescrMat
        '
        Me.colDescrMat.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDescrMat.HeaderText = "Descrizione"
        Me.colDescrMat.Name = "colDescrMat"
        Me.colDescrMat.ReadOnly = True
        Me.colDescrMat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colSpess
        '
        Me.colSpess.DefaultCellStyle = DataGridViewCellStyle1
        Me.colSpess.HeaderText = "Spessore [m]"
        Me.colSpess.Name = "colSpess"
        Me.colSpess.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSpess.Width = 80
        '
        'colLambda
        '
        Me.colLambda.DefaultCellStyle = DataGridViewCellStyle1
        Me.colLambda.HeaderText = "λ [W/mK]"
        Me.colLambda.Name = "colLambda"
        Me.colLambda.ReadOnly = True
        Me.colLambda.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colLambda.Width = 75
        '
        'colRho
        '
        Me.colRho.DefaultCellStyle = DataGridViewCellStyle1
        Me.colRho.HeaderText = "ρ [kg/m³]"
        Me.colRho.Name = "colRho"
        Me.colRho.ReadOnly = True
        Me.colRho.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colRho.Width = 75
        '
        'colMs
        '
        Me.colMs.DefaultCellStyle = DataGridViewCellStyle1
        Me.colMs.HeaderText = "Massa sup. [kg/m²]"
        Me.colMs.Name = "colMs"
        Me.colMs.ReadOnly = True
        Me.colMs.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colMs.Width = 105
        '
        'colR
        '
        Me.colR.DefaultCellStyle = DataGridViewCellStyle1
        Me.colR.HeaderText = "Resistenza [m²K/W]"
        Me.colR.Name = "colR"
        Me.colR.ReadOnly = True
        Me.colR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colR.Width = 115
        '
        'FrmParete
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(983, 651)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmParete"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stratigrafia"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.grpDati.ResumeLayout(False)
        Me.grpDati.PerformLayout()
        Me.pnlNrisc.ResumeLayout(False)
        Me.pnlNrisc.PerformLayout()
        Me.grpRis.ResumeLayout(False)
        Me.grpRis.PerformLayout()
        Me.grpSez.ResumeLayout(False)
        Me.grpSez.PerformLayout()
        Me.grpStrati.ResumeLayout(False)
        Me.grpStrati.PerformLayout()
        CType(Me.grdMat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpDati As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNota As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboOrient As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboBsupI As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboBsupE As System.Windows.Forms.ComboBox
    Friend WithEvents btnControTerra As System.Windows.Forms.Button
    Friend WithEvents pnlNrisc As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboNrisc As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBtr As System.Windows.Forms.TextBox
    Friend WithEvents grpRis As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblRsi As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnRsi As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblRse As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnRse As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblU As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblMs As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents grpSez As System.Windows.Forms.GroupBox
    Friend WithEvents picPar As System.Windows.Forms.PictureBox
    Friend WithEvents grpStrati As System.Windows.Forms.GroupBox
    Friend WithEvents rbtMatDB As System.Windows.Forms.RadioButton
    Friend WithEvents rbtMatUte As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cboCat As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboMat As System.Windows.Forms.ComboBox
    Friend WithEvents btnAggMat As System.Windows.Forms.Button
    Friend WithEvents grdMat As System.Windows.Forms.DataGridView
    Friend WithEvents btnSu As System.Windows.Forms.Button
    Friend WithEvents btnGiu As System.Windows.Forms.Button
    Friend WithEvents btnElimMat As System.Windows.Forms.Button
    Friend WithEvents btnCarDina As System.Windows.Forms.Button
    Friend WithEvents colCat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescrMat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSpess As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLambda As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRho As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colR As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
