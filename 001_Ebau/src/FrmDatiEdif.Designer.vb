<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDatiEdif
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
        Me.grpEdif = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboTipoInterv = New System.Windows.Forms.ComboBox()
        Me.chkDetr = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboDestUso = New System.Windows.Forms.ComboBox()
        Me.lblAnnoLim = New System.Windows.Forms.Label()
        Me.cboAnnoLim = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblZc = New System.Windows.Forms.Label()
        Me.grpLim = New System.Windows.Forms.GroupBox()
        Me.grdLim = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        Me.grpEdif.SuspendLayout()
        Me.grpLim.SuspendLayout()
        CType(Me.grdLim, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpEdif)
        Me.Panel1.Controls.Add(Me.grpLim)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(983, 651)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'grpEdif
        '
        Me.grpEdif.Controls.Add(Me.Label1)
        Me.grpEdif.Controls.Add(Me.cboTipoInterv)
        Me.grpEdif.Controls.Add(Me.chkDetr)
        Me.grpEdif.Controls.Add(Me.Label2)
        Me.grpEdif.Controls.Add(Me.cboDestUso)
        Me.grpEdif.Controls.Add(Me.lblAnnoLim)
        Me.grpEdif.Controls.Add(Me.cboAnnoLim)
        Me.grpEdif.Controls.Add(Me.Label3)
        Me.grpEdif.Controls.Add(Me.lblZc)
        Me.grpEdif.Location = New System.Drawing.Point(15, 16)
        Me.grpEdif.Size = New System.Drawing.Size(646, 190)
        Me.grpEdif.TabStop = False
        Me.grpEdif.Text = "Dati dell'edificio"
        Me.grpEdif.TabIndex = 1
        Me.grpEdif.Name = "grpEdif"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 33)
        Me.Label1.Text = "Tipologia di intervento"
        Me.Label1.TabIndex = 2
        Me.Label1.Name = "Label1"
        '
        'cboTipoInterv
        '
        Me.cboTipoInterv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoInterv.FormattingEnabled = True
        Me.cboTipoInterv.Location = New System.Drawing.Point(210, 30)
        Me.cboTipoInterv.Size = New System.Drawing.Size(420, 21)
        Me.cboTipoInterv.TabIndex = 3
        Me.cboTipoInterv.Name = "cboTipoInterv"
        '
        'chkDetr
        '
        Me.chkDetr.AutoSize = True
        Me.chkDetr.Location = New System.Drawing.Point(210, 60)
        Me.chkDetr.Text = "Detrazioni fiscali"
        Me.chkDetr.UseVisualStyleBackColor = True
        Me.chkDetr.TabIndex = 4
        Me.chkDetr.Name = "chkDetr"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 93)
        Me.Label2.Text = "Destinazione d'uso"
        Me.Label2.TabIndex = 5
        Me.Label2.Name = "Label2"
        '
        'cboDestUso
        '
        Me.cboDestUso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDestUso.FormattingEnabled = True
        Me.cboDestUso.Location = New System.Drawing.Point(210, 90)
        Me.cboDestUso.Size = New System.Drawing.Size(150, 21)
        Me.cboDestUso.TabIndex = 6
        Me.cboDestUso.Name = "cboDestUso"
        '
        'lblAnnoLim
        '
        Me.lblAnnoLim.AutoSize = True
        Me.lblAnnoLim.Location = New System.Drawing.Point(15, 123)
        Me.lblAnnoLim.Text = "Data di richiesta titolo abilitativo"
        Me.lblAnnoLim.TabIndex = 7
        Me.lblAnnoLim.Name = "lblAnnoLim"
        '
        'cboAnnoLim
        '
        Me.cboAnnoLim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAnnoLim.FormattingEnabled = True
        Me.cboAnnoLim.Location = New System.Drawing.Point(210, 120)
        Me.cboAnnoLim.Size = New System.Drawing.Size(300, 21)
        Me.cboAnnoLim.TabIndex = 8
        Me.cboAnnoLim.Name = "cboAnnoLim"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 155)
        Me.Label3.Text = "Zona climatica"
        Me.Label3.TabIndex = 9
        Me.Label3.Name = "Label3"
        '
        'lblZc
        '
        Me.lblZc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZc.Location = New System.Drawing.Point(210, 151)
        Me.lblZc.Size = New System.Drawing.Size(50, 21)
        Me.lblZc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblZc.TabIndex = 10
        Me.lblZc.Name = "lblZc"
        '
        'grpLim
        '
        Me.grpLim.Controls.Add(Me.grdLim)
        Me.grpLim.Location = New System.Drawing.Point(15, 220)
        Me.grpLim.Size = New System.Drawing.Size(646, 130)
        Me.grpLim.TabStop = False
        Me.grpLim.Text = "Trasmittanze limite"
        Me.grpLim.TabIndex = 11
        Me.grpLim.Name = "grpLim"
        '
        'grdLim
        '
        Me.grdLim.AllowUserToAddRows = False
        Me.grdLim.AllowUserToDeleteRows = False
        Me.grdLim.AllowUserToResizeRows = False
        Me.grdLim.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdLim.Location = New System.Drawing.Point(15, 25)
        Me.grdLim.MultiSelect = False
        Me.grdLim.ReadOnly = True
        Me.grdLim.RowHeadersWidth = 340
        Me.grdLim.Size = New System.Drawing.Size(616, 90)
        Me.grdLim.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.grdLim.TabIndex = 12
        Me.grdLim.Name = "grdLim"
        '
        'FrmDatiEdif
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(983, 651)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Icon = Global.Ebau.My.Resources.Resources.RW
        Me.Name = "FrmDatiEdif"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dati dell'edificio"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grdLim, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLim.ResumeLayout(False)
        Me.grpLim.PerformLayout()
        Me.grpEdif.ResumeLayout(False)
        Me.grpEdif.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpEdif As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTipoInterv As System.Windows.Forms.ComboBox
    Friend WithEvents chkDetr As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboDestUso As System.Windows.Forms.ComboBox
    Friend WithEvents lblAnnoLim As System.Windows.Forms.Label
    Friend WithEvents cboAnnoLim As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblZc As System.Windows.Forms.Label
    Friend WithEvents grpLim As System.Windows.Forms.GroupBox
    Friend WithEvents grdLim As System.Windows.Forms.DataGridView
End Class
