<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPareti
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpPar = New System.Windows.Forms.GroupBox()
        Me.grdPar = New System.Windows.Forms.DataGridView()
        Me.colDescr = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTipo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colVerU = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMuffa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCond = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colRel = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnNuovo = New System.Windows.Forms.Button()
        Me.btnApri = New System.Windows.Forms.Button()
        Me.btnElim = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.grpPar.SuspendLayout()
        CType(Me.grdPar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.grpPar)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(983, 651)
        Me.Panel1.TabIndex = 0
        '
        'grpPar
        '
        Me.grpPar.Controls.Add(Me.grdPar)
        Me.grpPar.Controls.Add(Me.btnNuovo)
        Me.grpPar.Controls.Add(Me.btnApri)
        Me.grpPar.Controls.Add(Me.btnElim)
        Me.grpPar.Location = New System.Drawing.Point(15, 16)
        Me.grpPar.Name = "grpPar"
        Me.grpPar.Size = New System.Drawing.Size(898, 560)
        Me.grpPar.TabIndex = 0
        Me.grpPar.TabStop = False
        Me.grpPar.Text = "Strutture del progetto"
        '
        'grdPar
        '
        Me.grdPar.AllowUserToAddRows = False
        Me.grdPar.AllowUserToDeleteRows = False
        Me.grdPar.AllowUserToResizeRows = False
        Me.grdPar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdPar.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDescr, Me.colTipo, Me.colU, Me.colVerU, Me.colMuffa, Me.colCond, Me.colRel})
        Me.grdPar.Location = New System.Drawing.Point(15, 22)
        Me.grdPar.MultiSelect = False
        Me.grdPar.Name = "grdPar"
        Me.grdPar.RowHeadersWidth = 40
        Me.grdPar.RowTemplate.Height = 30
        Me.grdPar.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPar.Size = New System.Drawing.Size(868, 470)
        Me.grdPar.TabIndex = 0
        '
        'colDescr
        '
        Me.colDescr.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDescr.HeaderText = "Descrizione"
        Me.colDescr.Name = "colDescr"
        Me.colDescr.ReadOnly = True
        Me.colDescr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colTipo
        '
        Me.colTipo.HeaderText = "Tipo"
        Me.colTipo.Name = "colTipo"
        Me.colTipo.ReadOnly = True
        Me.colTipo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colTipo.Width = 150
        '
        'colU
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.colU.DefaultCellStyle = DataGridViewCellStyle1
        Me.colU.HeaderText = "U [W/m²K]"
        Me.colU.Name = "colU"
        Me.colU.ReadOnly = True
        Me.colU.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colU.Width = 80
        '
        'colVerU
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colVerU.DefaultCellStyle = DataGridViewCellStyle2
        Me.colVerU.HeaderText = "Verifica U"
        Me.colVerU.Name = "colVerU"
        Me.colVerU.ReadOnly = True
        Me.colVerU.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colVerU.Width = 80
        '
        'colMuffa
        '
        Me.colMuffa.DefaultCellStyle = DataGridViewCellStyle2
        Me.colMuffa.HeaderText = "Muffa"
        Me.colMuffa.Name = "colMuffa"
        Me.colMuffa.ReadOnly = True
        Me.colMuffa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colMuffa.Width = 80
        '
        'colCond
        '
        Me.colCond.DefaultCellStyle = DataGridViewCellStyle2
        Me.colCond.HeaderText = "Condensa"
        Me.colCond.Name = "colCond"
        Me.colCond.ReadOnly = True
        Me.colCond.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colCond.Width = 80
        '
        'colRel
        '
        Me.colRel.HeaderText = "In relazione"
        Me.colRel.Name = "colRel"
        Me.colRel.Width = 80
        '
        'btnNuovo
        '
        Me.btnNuovo.Location = New System.Drawing.Point(15, 505)
        Me.btnNuovo.Name = "btnNuovo"
        Me.btnNuovo.Size = New System.Drawing.Size(110, 41)
        Me.btnNuovo.TabIndex = 1
        Me.btnNuovo.Text = "Nuova struttura"
        Me.btnNuovo.UseVisualStyleBackColor = True
        '
        'btnApri
        '
        Me.btnApri.Location = New System.Drawing.Point(131, 505)
        Me.btnApri.Name = "btnApri"
        Me.btnApri.Size = New System.Drawing.Size(110, 41)
        Me.btnApri.TabIndex = 2
        Me.btnApri.Text = "Importa da archivio"
        Me.btnApri.UseVisualStyleBackColor = True
        '
        'btnElim
        '
        Me.btnElim.Location = New System.Drawing.Point(773, 505)
        Me.btnElim.Name = "btnElim"
        Me.btnElim.Size = New System.Drawing.Size(110, 41)
        Me.btnElim.TabIndex = 3
        Me.btnElim.Text = "Elimina"
        Me.btnElim.UseVisualStyleBackColor = True
        '
        'FrmPareti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(983, 651)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmPareti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Elenco strutture"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.grpPar.ResumeLayout(False)
        CType(Me.grdPar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpPar As System.Windows.Forms.GroupBox
    Friend WithEvents grdPar As System.Windows.Forms.DataGridView
    Friend WithEvents colDescr As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTipo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colVerU As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMuffa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCond As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colRel As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents btnNuovo As System.Windows.Forms.Button
    Friend WithEvents btnApri As System.Windows.Forms.Button
    Friend WithEvents btnElim As System.Windows.Forms.Button
End Class
