<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMuffa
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
        Me.grpAmb = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblAmbInt = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblAmbEst = New System.Windows.Forms.Label()
        Me.pnlNrisc = New System.Windows.Forms.Panel()
        Me.lblTipoNrisc = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblBtr = New System.Windows.Forms.Label()
        Me.grpMensile = New System.Windows.Forms.GroupBox()
        Me.grdMuffa = New System.Windows.Forms.DataGridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.grpVerifica = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblMese80 = New System.Windows.Forms.Label()
        Me.lblMese100 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblFrsi80 = New System.Windows.Forms.Label()
        Me.lblFrsi100 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblResMin80 = New System.Windows.Forms.Label()
        Me.lblResMin100 = New System.Windows.Forms.Label()
        Me.lblConfrMuffa = New System.Windows.Forms.Label()
        Me.lblConfrCond = New System.Windows.Forms.Label()
        Me.lblNrichCond = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblRes = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.grpAmb.SuspendLayout()
        Me.pnlNrisc.SuspendLayout()
        Me.grpMensile.SuspendLayout()
        CType(Me.grdMuffa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVerifica.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpAmb)
        Me.Panel1.Controls.Add(Me.grpMensile)
        Me.Panel1.Controls.Add(Me.grpVerifica)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(967, 690)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'grpAmb
        '
        Me.grpAmb.Controls.Add(Me.Label1)
        Me.grpAmb.Controls.Add(Me.lblAmbInt)
        Me.grpAmb.Controls.Add(Me.Label2)
        Me.grpAmb.Controls.Add(Me.lblAmbEst)
        Me.grpAmb.Controls.Add(Me.pnlNrisc)
        Me.grpAmb.Location = New System.Drawing.Point(15, 16)
        Me.grpAmb.Size = New System.Drawing.Size(898, 100)
        Me.grpAmb.TabIndex = 0
        Me.grpAmb.TabStop = False
        Me.grpAmb.Text = "Ambiente interno ed esterno"
        Me.grpAmb.Name = "grpAmb"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 27)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Ambiente interno"
        Me.Label1.Name = "Label1"
        '
        'lblAmbInt
        '
        Me.lblAmbInt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbInt.Location = New System.Drawing.Point(120, 23)
        Me.lblAmbInt.Size = New System.Drawing.Size(200, 21)
        Me.lblAmbInt.TabIndex = 1
        Me.lblAmbInt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAmbInt.Name = "lblAmbInt"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 59)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Ambiente esterno"
        Me.Label2.Name = "Label2"
        '
        'lblAmbEst
        '
        Me.lblAmbEst.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAmbEst.Location = New System.Drawing.Point(120, 55)
        Me.lblAmbEst.Size = New System.Drawing.Size(200, 21)
        Me.lblAmbEst.TabIndex = 3
        Me.lblAmbEst.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAmbEst.Name = "lblAmbEst"
        '
        'pnlNrisc
        '
        Me.pnlNrisc.Controls.Add(Me.lblTipoNrisc)
        Me.pnlNrisc.Controls.Add(Me.Label3)
        Me.pnlNrisc.Controls.Add(Me.lblBtr)
        Me.pnlNrisc.Location = New System.Drawing.Point(340, 18)
        Me.pnlNrisc.Size = New System.Drawing.Size(545, 70)
        Me.pnlNrisc.TabIndex = 4
        Me.pnlNrisc.Name = "pnlNrisc"
        '
        'lblTipoNrisc
        '
        Me.lblTipoNrisc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTipoNrisc.Location = New System.Drawing.Point(0, 5)
        Me.lblTipoNrisc.Size = New System.Drawing.Size(540, 21)
        Me.lblTipoNrisc.TabIndex = 0
        Me.lblTipoNrisc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTipoNrisc.Name = "lblTipoNrisc"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(0, 41)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "btr"
        Me.Label3.Name = "Label3"
        '
        'lblBtr
        '
        Me.lblBtr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBtr.Location = New System.Drawing.Point(30, 37)
        Me.lblBtr.Size = New System.Drawing.Size(60, 21)
        Me.lblBtr.TabIndex = 2
        Me.lblBtr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblBtr.Name = "lblBtr"
        '
        'grpMensile
        '
        Me.grpMensile.Controls.Add(Me.grdMuffa)
        Me.grpMensile.Controls.Add(Me.Label4)
        Me.grpMensile.Controls.Add(Me.Label5)
        Me.grpMensile.Controls.Add(Me.Label6)
        Me.grpMensile.Location = New System.Drawing.Point(15, 126)
        Me.grpMensile.Size = New System.Drawing.Size(898, 370)
        Me.grpMensile.TabIndex = 1
        Me.grpMensile.TabStop = False
        Me.grpMensile.Text = "Condizioni mensili e fattori di temperatura"
        Me.grpMensile.Name = "grpMensile"
        '
        'grdMuffa
        '
        Me.grdMuffa.AllowUserToAddRows = False
        Me.grdMuffa.AllowUserToDeleteRows = False
        Me.grdMuffa.AllowUserToResizeRows = False
        Me.grdMuffa.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdMuffa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMuffa.MultiSelect = False
        Me.grdMuffa.ReadOnly = True
        Me.grdMuffa.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.grdMuffa.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdMuffa.BackgroundColor = System.Drawing.Color.White
        Me.grdMuffa.Location = New System.Drawing.Point(10, 22)
        Me.grdMuffa.Size = New System.Drawing.Size(876, 292)
        Me.grdMuffa.TabIndex = 0
        Me.grdMuffa.Name = "grdMuffa"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(181, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(10, 324)
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(57, 324)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Mese critico"
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 344)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "* Fattore di temperatura maggiore o uguale a 1: il mese non entra nella ricerca del mese critico"
        Me.Label6.Name = "Label6"
        '
        'grpVerifica
        '
        Me.grpVerifica.Controls.Add(Me.Label7)
        Me.grpVerifica.Controls.Add(Me.Label8)
        Me.grpVerifica.Controls.Add(Me.Label9)
        Me.grpVerifica.Controls.Add(Me.lblMese80)
        Me.grpVerifica.Controls.Add(Me.lblMese100)
        Me.grpVerifica.Controls.Add(Me.Label10)
        Me.grpVerifica.Controls.Add(Me.lblFrsi80)
        Me.grpVerifica.Controls.Add(Me.lblFrsi100)
        Me.grpVerifica.Controls.Add(Me.Label11)
        Me.grpVerifica.Controls.Add(Me.lblResMin80)
        Me.grpVerifica.Controls.Add(Me.lblResMin100)
        Me.grpVerifica.Controls.Add(Me.lblConfrMuffa)
        Me.grpVerifica.Controls.Add(Me.lblConfrCond)
        Me.grpVerifica.Controls.Add(Me.lblNrichCond)
        Me.grpVerifica.Controls.Add(Me.Label12)
        Me.grpVerifica.Controls.Add(Me.lblRes)
        Me.grpVerifica.Location = New System.Drawing.Point(15, 506)
        Me.grpVerifica.Size = New System.Drawing.Size(898, 170)
        Me.grpVerifica.TabIndex = 2
        Me.grpVerifica.TabStop = False
        Me.grpVerifica.Text = "Verifica del rischio di formazione di muffa superficiale e di condensa superficiale"
        Me.grpVerifica.Name = "grpVerifica"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(300, 24)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Rischio formazione muffa"
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(540, 24)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Rischio condensa superficiale"
        Me.Label8.Name = "Label8"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 49)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Mese critico"
        Me.Label9.Name = "Label9"
        '
        'lblMese80
        '
        Me.lblMese80.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMese80.Location = New System.Drawing.Point(300, 45)
        Me.lblMese80.Size = New System.Drawing.Size(120, 21)
        Me.lblMese80.TabIndex = 3
        Me.lblMese80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMese80.Name = "lblMese80"
        '
        'lblMese100
        '
        Me.lblMese100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMese100.Location = New System.Drawing.Point(540, 45)
        Me.lblMese100.Size = New System.Drawing.Size(120, 21)
        Me.lblMese100.TabIndex = 4
        Me.lblMese100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMese100.Name = "lblMese100"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 79)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Fattore di temperatura"
        Me.Label10.Name = "Label10"
        '
        'lblFrsi80
        '
        Me.lblFrsi80.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFrsi80.Location = New System.Drawing.Point(300, 75)
        Me.lblFrsi80.Size = New System.Drawing.Size(120, 21)
        Me.lblFrsi80.TabIndex = 6
        Me.lblFrsi80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFrsi80.Name = "lblFrsi80"
        '
        'lblFrsi100
        '
        Me.lblFrsi100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFrsi100.Location = New System.Drawing.Point(540, 75)
        Me.lblFrsi100.Size = New System.Drawing.Size(120, 21)
        Me.lblFrsi100.TabIndex = 7
        Me.lblFrsi100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFrsi100.Name = "lblFrsi100"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 109)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Resistenza minima accettabile [m²K/W]"
        Me.Label11.Name = "Label11"
        '
        'lblResMin80
        '
        Me.lblResMin80.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResMin80.Location = New System.Drawing.Point(300, 105)
        Me.lblResMin80.Size = New System.Drawing.Size(120, 21)
        Me.lblResMin80.TabIndex = 9
        Me.lblResMin80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblResMin80.Name = "lblResMin80"
        '
        'lblResMin100
        '
        Me.lblResMin100.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResMin100.Location = New System.Drawing.Point(540, 105)
        Me.lblResMin100.Size = New System.Drawing.Size(120, 21)
        Me.lblResMin100.TabIndex = 10
        Me.lblResMin100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblResMin100.Name = "lblResMin100"
        '
        'lblConfrMuffa
        '
        Me.lblConfrMuffa.AutoSize = True
        Me.lblConfrMuffa.Location = New System.Drawing.Point(430, 106)
        Me.lblConfrMuffa.TabIndex = 11
        Me.lblConfrMuffa.Font = New System.Drawing.Font("Wingdings", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblConfrMuffa.ForeColor = System.Drawing.Color.Black
        Me.lblConfrMuffa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConfrMuffa.Text = "q"
        Me.lblConfrMuffa.Name = "lblConfrMuffa"
        '
        'lblConfrCond
        '
        Me.lblConfrCond.AutoSize = True
        Me.lblConfrCond.Location = New System.Drawing.Point(670, 106)
        Me.lblConfrCond.TabIndex = 12
        Me.lblConfrCond.Font = New System.Drawing.Font("Wingdings", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblConfrCond.ForeColor = System.Drawing.Color.Black
        Me.lblConfrCond.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConfrCond.Text = "q"
        Me.lblConfrCond.Name = "lblConfrCond"
        '
        'lblNrichCond
        '
        Me.lblNrichCond.AutoSize = True
        Me.lblNrichCond.Location = New System.Drawing.Point(694, 106)
        Me.lblNrichCond.TabIndex = 13
        Me.lblNrichCond.Font = New System.Drawing.Font("Wingdings", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblNrichCond.ForeColor = System.Drawing.Color.Black
        Me.lblNrichCond.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNrichCond.Text = "q"
        Me.lblNrichCond.Name = "lblNrichCond"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 139)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Resistenza termica dell'elemento [m²K/W]"
        Me.Label12.Name = "Label12"
        '
        'lblRes
        '
        Me.lblRes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRes.Location = New System.Drawing.Point(300, 135)
        Me.lblRes.Size = New System.Drawing.Size(120, 21)
        Me.lblRes.TabIndex = 15
        Me.lblRes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblRes.Name = "lblRes"
        '
        'FrmMuffa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(967, 690)
        Me.ControlBox = False
        Me.Icon = My.Resources.Resources.RW
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Rischio muffa"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmMuffa"
        Me.Panel1.ResumeLayout(False)
        Me.grpAmb.ResumeLayout(False)
        Me.grpAmb.PerformLayout()
        Me.pnlNrisc.ResumeLayout(False)
        Me.pnlNrisc.PerformLayout()
        Me.grpMensile.ResumeLayout(False)
        Me.grpMensile.PerformLayout()
        CType(Me.grdMuffa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVerifica.ResumeLayout(False)
        Me.grpVerifica.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents grpAmb As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lblAmbInt As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents lblAmbEst As Label
    Friend WithEvents pnlNrisc As Panel
    Friend WithEvents lblTipoNrisc As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents lblBtr As Label
    Friend WithEvents grpMensile As GroupBox
    Friend WithEvents grdMuffa As DataGridView
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents grpVerifica As GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents lblMese80 As Label
    Friend WithEvents lblMese100 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents lblFrsi80 As Label
    Friend WithEvents lblFrsi100 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents lblResMin80 As Label
    Friend WithEvents lblResMin100 As Label
    Friend WithEvents lblConfrMuffa As Label
    Friend WithEvents lblConfrCond As Label
    Friend WithEvents lblNrichCond As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents lblRes As Label
End Class
