<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchMat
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
        Me.rbtArchUte = New System.Windows.Forms.RadioButton()
        Me.rbtArchDB = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFiltro = New System.Windows.Forms.TextBox()
        Me.grdMat = New System.Windows.Forms.DataGridView()
        Me.colCat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colDescr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSpess = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRho = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLambda = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grpMat = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboCatMat = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAzienda = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSpess = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtRho = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtLambda = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtC = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtMu = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRigDin = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtEpsE = New System.Windows.Forms.TextBox()
        Me.txtEpsI = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.grdSd = New System.Windows.Forms.DataGridView()
        Me.colUr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnCarDina = New System.Windows.Forms.Button()
        Me.btnCp = New System.Windows.Forms.Button()
        Me.btnNuovo = New System.Windows.Forms.Button()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.btnElim = New System.Windows.Forms.Button()
        Me.btnChiudi = New System.Windows.Forms.Button()
        CType(Me.grdMat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMat.SuspendLayout()
        CType(Me.grdSd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rbtArchUte
        '
        Me.rbtArchUte.AutoSize = True
        Me.rbtArchUte.Location = New System.Drawing.Point(12, 12)
        Me.rbtArchUte.Name = "rbtArchUte"
        Me.rbtArchUte.Size = New System.Drawing.Size(100, 17)
        Me.rbtArchUte.TabIndex = 0
        Me.rbtArchUte.Tag = "1"
        Me.rbtArchUte.Text = "Archivio utente"
        Me.rbtArchUte.UseVisualStyleBackColor = True
        '
        'rbtArchDB
        '
        Me.rbtArchDB.AutoSize = True
        Me.rbtArchDB.Location = New System.Drawing.Point(150, 12)
        Me.rbtArchDB.Name = "rbtArchDB"
        Me.rbtArchDB.Size = New System.Drawing.Size(125, 17)
        Me.rbtArchDB.TabIndex = 1
        Me.rbtArchDB.Tag = "0"
        Me.rbtArchDB.Text = "Archivio predefinito"
        Me.rbtArchDB.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Cerca"
        '
        'txtFiltro
        '
        Me.txtFiltro.Location = New System.Drawing.Point(60, 39)
        Me.txtFiltro.Name = "txtFiltro"
        Me.txtFiltro.Size = New System.Drawing.Size(300, 20)
        Me.txtFiltro.TabIndex = 3
        '
        'grdMat
        '
        Me.grdMat.AllowUserToAddRows = False
        Me.grdMat.AllowUserToDeleteRows = False
        Me.grdMat.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdMat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMat.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCat, Me.colDescr, Me.colSpess, Me.colRho, Me.colLambda, Me.colC, Me.colMu})
        Me.grdMat.Location = New System.Drawing.Point(12, 68)
        Me.grdMat.MultiSelect = False
        Me.grdMat.Name = "grdMat"
        Me.grdMat.ReadOnly = True
        Me.grdMat.RowHeadersWidth = 50
        Me.grdMat.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdMat.Size = New System.Drawing.Size(560, 480)
        Me.grdMat.TabIndex = 4
        '
        'colCat
        '
        Me.colCat.HeaderText = "Cat."
        Me.colCat.Name = "colCat"
        Me.colCat.ReadOnly = True
        Me.colCat.Width = 40
        '
        'colDescr
        '
        Me.colDescr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDescr.HeaderText = "Descrizione"
        Me.colDescr.Name = "colDescr"
        Me.colDescr.ReadOnly = True
        '
        'colSpess
        '
        Me.colSpess.HeaderText = "s [m]"
        Me.colSpess.Name = "colSpess"
        Me.colSpess.ReadOnly = True
        Me.colSpess.Width = 50
        '
        'colRho
        '
        Me.colRho.HeaderText = "ρ [kg/m³]"
        Me.colRho.Name = "colRho"
        Me.colRho.ReadOnly = True
        Me.colRho.Width = 60
        '
        'colLambda
        '
        Me.colLambda.HeaderText = "λ [W/mK]"
        Me.colLambda.Name = "colLambda"
        Me.colLambda.ReadOnly = True
        Me.colLambda.Width = 60
        '
        'colC
        '
        Me.colC.HeaderText = "c [J/kgK]"
        Me.colC.Name = "colC"
        Me.colC.ReadOnly = True
        Me.colC.Width = 60
        '
        'colMu
        '
        Me.colMu.HeaderText = "μ"
        Me.colMu.Name = "colMu"
        Me.colMu.ReadOnly = True
        Me.colMu.Width = 55
        '
        'grpMat
        '
        Me.grpMat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpMat.Controls.Add(Me.Label2)
        Me.grpMat.Controls.Add(Me.cboCatMat)
        Me.grpMat.Controls.Add(Me.Label3)
        Me.grpMat.Controls.Add(Me.txtDescr)
        Me.grpMat.Controls.Add(Me.Label4)
        Me.grpMat.Controls.Add(Me.txtAzienda)
        Me.grpMat.Controls.Add(Me.Label5)
        Me.grpMat.Controls.Add(Me.txtSpess)
        Me.grpMat.Controls.Add(Me.Label6)
        Me.grpMat.Controls.Add(Me.txtRho)
        Me.grpMat.Controls.Add(Me.Label7)
        Me.grpMat.Controls.Add(Me.txtLambda)
        Me.grpMat.Controls.Add(Me.Label8)
        Me.grpMat.Controls.Add(Me.txtC)
        Me.grpMat.Controls.Add(Me.Label9)
        Me.grpMat.Controls.Add(Me.txtMu)
        Me.grpMat.Controls.Add(Me.Label10)
        Me.grpMat.Controls.Add(Me.txtRigDin)
        Me.grpMat.Controls.Add(Me.Label11)
        Me.grpMat.Controls.Add(Me.txtEpsE)
        Me.grpMat.Controls.Add(Me.txtEpsI)
        Me.grpMat.Controls.Add(Me.Label12)
        Me.grpMat.Controls.Add(Me.grdSd)
        Me.grpMat.Controls.Add(Me.btnCarDina)
        Me.grpMat.Controls.Add(Me.btnCp)
        Me.grpMat.Controls.Add(Me.btnNuovo)
        Me.grpMat.Controls.Add(Me.btnSalva)
        Me.grpMat.Controls.Add(Me.btnElim)
        Me.grpMat.Location = New System.Drawing.Point(585, 8)
        Me.grpMat.Name = "grpMat"
        Me.grpMat.Size = New System.Drawing.Size(310, 540)
        Me.grpMat.TabIndex = 5
        Me.grpMat.TabStop = False
        Me.grpMat.Text = "Materiale"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Categoria"
        '
        'cboCatMat
        '
        Me.cboCatMat.Items.AddRange(New Object() {"CLS", "GOM", "IMP", "INA", "INT", "ISO", "LEG", "MET", "MUR", "PAV", "PCM", "PLA", "RES", "ROC", "SIG", "SOL", "UTE", "VAR"})
        Me.cboCatMat.Location = New System.Drawing.Point(175, 22)
        Me.cboCatMat.MaxLength = 3
        Me.cboCatMat.Name = "cboCatMat"
        Me.cboCatMat.Size = New System.Drawing.Size(125, 21)
        Me.cboCatMat.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Descrizione"
        '
        'txtDescr
        '
        Me.txtDescr.Location = New System.Drawing.Point(10, 67)
        Me.txtDescr.Name = "txtDescr"
        Me.txtDescr.Size = New System.Drawing.Size(290, 20)
        Me.txtDescr.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Azienda"
        '
        'txtAzienda
        '
        Me.txtAzienda.Location = New System.Drawing.Point(175, 93)
        Me.txtAzienda.Name = "txtAzienda"
        Me.txtAzienda.Size = New System.Drawing.Size(125, 20)
        Me.txtAzienda.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 122)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Spessore [m]"
        '
        'txtSpess
        '
        Me.txtSpess.Location = New System.Drawing.Point(175, 119)
        Me.txtSpess.Name = "txtSpess"
        Me.txtSpess.Size = New System.Drawing.Size(125, 20)
        Me.txtSpess.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Densità ρ [kg/m³]"
        '
        'txtRho
        '
        Me.txtRho.Location = New System.Drawing.Point(175, 145)
        Me.txtRho.Name = "txtRho"
        Me.txtRho.Size = New System.Drawing.Size(125, 20)
        Me.txtRho.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 174)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Conduttività λ [W/mK]"
        '
        'txtLambda
        '
        Me.txtLambda.Location = New System.Drawing.Point(175, 171)
        Me.txtLambda.Name = "txtLambda"
        Me.txtLambda.Size = New System.Drawing.Size(125, 20)
        Me.txtLambda.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 200)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Calore specifico c [J/kgK]"
        '
        'txtC
        '
        Me.txtC.Location = New System.Drawing.Point(175, 197)
        Me.txtC.Name = "txtC"
        Me.txtC.Size = New System.Drawing.Size(125, 20)
        Me.txtC.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 226)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "Fattore μ (-1: sd variabile)"
        '
        'txtMu
        '
        Me.txtMu.Location = New System.Drawing.Point(175, 223)
        Me.txtMu.Name = "txtMu"
        Me.txtMu.Size = New System.Drawing.Size(125, 20)
        Me.txtMu.TabIndex = 7
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(10, 252)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = "Rigidità dinamica"
        '
        'txtRigDin
        '
        Me.txtRigDin.Location = New System.Drawing.Point(175, 249)
        Me.txtRigDin.Name = "txtRigDin"
        Me.txtRigDin.Size = New System.Drawing.Size(125, 20)
        Me.txtRigDin.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 278)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = "Emissività est. / int. (INA)"
        '
        'txtEpsE
        '
        Me.txtEpsE.Location = New System.Drawing.Point(175, 275)
        Me.txtEpsE.Name = "txtEpsE"
        Me.txtEpsE.Size = New System.Drawing.Size(60, 20)
        Me.txtEpsE.TabIndex = 9
        '
        'txtEpsI
        '
        Me.txtEpsI.Location = New System.Drawing.Point(240, 275)
        Me.txtEpsI.Name = "txtEpsI"
        Me.txtEpsI.Size = New System.Drawing.Size(60, 20)
        Me.txtEpsI.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 304)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = "Spessore d'aria equivalente (μ = -1)"
        '
        'grdSd
        '
        Me.grdSd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSd.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colUr, Me.colSd})
        Me.grdSd.Location = New System.Drawing.Point(10, 320)
        Me.grdSd.Name = "grdSd"
        Me.grdSd.RowHeadersWidth = 30
        Me.grdSd.Size = New System.Drawing.Size(290, 120)
        Me.grdSd.TabIndex = 11
        '
        'colUr
        '
        Me.colUr.HeaderText = "UR [%]"
        Me.colUr.Name = "colUr"
        Me.colUr.Width = 120
        '
        'colSd
        '
        Me.colSd.HeaderText = "sd [m]"
        Me.colSd.Name = "colSd"
        Me.colSd.Width = 120
        '
        'btnCarDina
        '
        Me.btnCarDina.Location = New System.Drawing.Point(10, 450)
        Me.btnCarDina.Name = "btnCarDina"
        Me.btnCarDina.Size = New System.Drawing.Size(140, 25)
        Me.btnCarDina.TabIndex = 12
        Me.btnCarDina.Text = "Lambda di progetto"
        Me.btnCarDina.UseVisualStyleBackColor = True
        '
        'btnCp
        '
        Me.btnCp.Enabled = False
        Me.btnCp.Location = New System.Drawing.Point(160, 450)
        Me.btnCp.Name = "btnCp"
        Me.btnCp.Size = New System.Drawing.Size(140, 25)
        Me.btnCp.TabIndex = 13
        Me.btnCp.Text = "Calore specifico PCM"
        Me.btnCp.UseVisualStyleBackColor = True
        '
        'btnNuovo
        '
        Me.btnNuovo.Location = New System.Drawing.Point(10, 500)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(70, 25)
        Me.btnNuovo.TabIndex = 14
        Me.btnNuovo.Text = "Nuovo"
        Me.btnNuovo.UseVisualStyleBackColor = True
        '
        'btnSalva
        '
        Me.btnSalva.Location = New System.Drawing.Point(85, 500)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(140, 25)
        Me.btnSalva.TabIndex = 15
        Me.btnSalva.Text = "Salva in archivio utente"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'btnElim
        '
        Me.btnElim.Enabled = False
        Me.btnElim.Location = New System.Drawing.Point(230, 500)
        Me.btnElim.Name = "btnElim"
        Me.btnElim.Size = New System.Drawing.Size(70, 25)
        Me.btnElim.TabIndex = 16
        Me.btnElim.Text = "Elimina"
        Me.btnElim.UseVisualStyleBackColor = True
        '
        'btnChiudi
        '
        Me.btnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnChiudi.Location = New System.Drawing.Point(815, 558)
        Me.btnChiudi.Name = "btnChiudi"
        Me.btnChiudi.Size = New System.Drawing.Size(80, 25)
        Me.btnChiudi.TabIndex = 6
        Me.btnChiudi.Text = "Chiudi"
        Me.btnChiudi.UseVisualStyleBackColor = True
        '
        'frmArchMat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnChiudi
        Me.ClientSize = New System.Drawing.Size(907, 593)
        Me.Controls.Add(Me.rbtArchUte)
        Me.Controls.Add(Me.rbtArchDB)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtFiltro)
        Me.Controls.Add(Me.grdMat)
        Me.Controls.Add(Me.grpMat)
        Me.Controls.Add(Me.btnChiudi)
        Me.MinimizeBox = False
        ' FrmCp makes its grid editable only when its owner has this name.
        Me.Name = "frmArch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Archivio materiali"
        CType(Me.grdMat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMat.ResumeLayout(False)
        Me.grpMat.PerformLayout()
        CType(Me.grdSd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbtArchUte As System.Windows.Forms.RadioButton
    Friend WithEvents rbtArchDB As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFiltro As System.Windows.Forms.TextBox
    Friend WithEvents grdMat As System.Windows.Forms.DataGridView
    Friend WithEvents colCat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colDescr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSpess As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRho As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLambda As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grpMat As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCatMat As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtAzienda As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSpess As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRho As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtLambda As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtC As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtMu As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtRigDin As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtEpsE As System.Windows.Forms.TextBox
    Friend WithEvents txtEpsI As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents grdSd As System.Windows.Forms.DataGridView
    Friend WithEvents colUr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnCarDina As System.Windows.Forms.Button
    Friend WithEvents btnCp As System.Windows.Forms.Button
    Friend WithEvents btnNuovo As System.Windows.Forms.Button
    Friend WithEvents btnSalva As System.Windows.Forms.Button
    Friend WithEvents btnElim As System.Windows.Forms.Button
    Friend WithEvents btnChiudi As System.Windows.Forms.Button
End Class
