<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmUlim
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmUlim))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblConfrIrr = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblIrrMax = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblZC = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblGG = New System.Windows.Forms.Label()
        Me.lblLoc = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.grpU = New System.Windows.Forms.GroupBox()
        Me.LblConfrUlim4 = New System.Windows.Forms.Label()
        Me.lblConfrUlim1 = New System.Windows.Forms.Label()
        Me.pnlUdetr = New System.Windows.Forms.Panel()
        Me.lblConfrUdetr = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblUdetr = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblUlim = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblNota = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblU = New System.Windows.Forms.Label()
        Me.grpLegenda = New System.Windows.Forms.GroupBox()
        Me.LblWarning4 = New System.Windows.Forms.Label()
        Me.LblBreak2 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LblNVerif0 = New System.Windows.Forms.Label()
        Me.LblVerif1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.grpYie = New System.Windows.Forms.GroupBox()
        Me.LblConfrMs2 = New System.Windows.Forms.Label()
        Me.LblConfrYie2 = New System.Windows.Forms.Label()
        Me.lblConfrMs1 = New System.Windows.Forms.Label()
        Me.lblConfrYie1 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.lblMslim = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblMsInt = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblYlim = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblYie = New System.Windows.Forms.Label()
        Me.pnlUlim = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpU.SuspendLayout()
        Me.pnlUdetr.SuspendLayout()
        Me.grpLegenda.SuspendLayout()
        Me.grpYie.SuspendLayout()
        Me.pnlUlim.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Controls.Add(Me.grpU)
        Me.Panel1.Controls.Add(Me.grpLegenda)
        Me.Panel1.Controls.Add(Me.grpYie)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(983, 651)
        Me.Panel1.TabIndex = 18
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblConfrIrr)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.lblIrrMax)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.lblZC)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.lblGG)
        Me.GroupBox3.Controls.Add(Me.lblLoc)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(15, 16)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox3.Size = New System.Drawing.Size(646, 163)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Dati dell'edificio"
        '
        'lblConfrIrr
        '
        Me.lblConfrIrr.AutoSize = True
        Me.lblConfrIrr.Location = New System.Drawing.Point(366, 125)
        Me.lblConfrIrr.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblConfrIrr.Name = "lblConfrIrr"
        Me.lblConfrIrr.Size = New System.Drawing.Size(19, 13)
        Me.lblConfrIrr.TabIndex = 16
        Me.lblConfrIrr.Text = "<≥"
        Me.lblConfrIrr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(390, 125)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 13)
        Me.Label11.TabIndex = 15
        Me.Label11.Text = "290 W/m²"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIrrMax
        '
        Me.lblIrrMax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblIrrMax.Location = New System.Drawing.Point(310, 121)
        Me.lblIrrMax.Name = "lblIrrMax"
        Me.lblIrrMax.Size = New System.Drawing.Size(50, 21)
        Me.lblIrrMax.TabIndex = 13
        Me.lblIrrMax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(230, 125)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Irradianza max"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZC
        '
        Me.lblZC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZC.Location = New System.Drawing.Point(310, 88)
        Me.lblZC.Name = "lblZC"
        Me.lblZC.Size = New System.Drawing.Size(50, 21)
        Me.lblZC.TabIndex = 6
        Me.lblZC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(261, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Località"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGG
        '
        Me.lblGG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGG.Location = New System.Drawing.Point(310, 56)
        Me.lblGG.Name = "lblGG"
        Me.lblGG.Size = New System.Drawing.Size(50, 21)
        Me.lblGG.TabIndex = 11
        Me.lblGG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLoc
        '
        Me.lblLoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLoc.Location = New System.Drawing.Point(310, 23)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(166, 21)
        Me.lblLoc.TabIndex = 4
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(241, 60)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Gradi giorno"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(229, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Zona climatica"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpU
        '
        Me.grpU.Controls.Add(Me.pnlUlim)
        Me.grpU.Controls.Add(Me.Label17)
        Me.grpU.Controls.Add(Me.Label4)
        Me.grpU.Controls.Add(Me.lblU)
        Me.grpU.Location = New System.Drawing.Point(15, 195)
        Me.grpU.Name = "grpU"
        Me.grpU.Size = New System.Drawing.Size(646, 205)
        Me.grpU.TabIndex = 18
        Me.grpU.TabStop = False
        Me.grpU.Text = "Trasmittanza termica stazionaria U"
        '
        'LblConfrUlim4
        '
        Me.LblConfrUlim4.Font = New System.Drawing.Font("Segoe UI Symbol", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblConfrUlim4.ForeColor = System.Drawing.Color.Black
        Me.LblConfrUlim4.Location = New System.Drawing.Point(442, 5)
        Me.LblConfrUlim4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblConfrUlim4.Name = "LblConfrUlim4"
        Me.LblConfrUlim4.Size = New System.Drawing.Size(22, 25)
        Me.LblConfrUlim4.TabIndex = 43
        Me.LblConfrUlim4.Text = "!"
        Me.LblConfrUlim4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblConfrUlim1
        '
        Me.lblConfrUlim1.Font = New System.Drawing.Font("Wingdings", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblConfrUlim1.ForeColor = System.Drawing.Color.Black
        Me.lblConfrUlim1.Location = New System.Drawing.Point(413, 8)
        Me.lblConfrUlim1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblConfrUlim1.Name = "lblConfrUlim1"
        Me.lblConfrUlim1.Size = New System.Drawing.Size(19, 19)
        Me.lblConfrUlim1.TabIndex = 42
        Me.lblConfrUlim1.Text = "q"
        Me.lblConfrUlim1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlUdetr
        '
        Me.pnlUdetr.Controls.Add(Me.lblConfrUdetr)
        Me.pnlUdetr.Controls.Add(Me.Label16)
        Me.pnlUdetr.Controls.Add(Me.lblUdetr)
        Me.pnlUdetr.Controls.Add(Me.Label6)
        Me.pnlUdetr.Location = New System.Drawing.Point(16, 35)
        Me.pnlUdetr.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlUdetr.Name = "pnlUdetr"
        Me.pnlUdetr.Size = New System.Drawing.Size(474, 34)
        Me.pnlUdetr.TabIndex = 24
        '
        'lblConfrUdetr
        '
        Me.lblConfrUdetr.Font = New System.Drawing.Font("Wingdings", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblConfrUdetr.ForeColor = System.Drawing.Color.Black
        Me.lblConfrUdetr.Location = New System.Drawing.Point(397, 8)
        Me.lblConfrUdetr.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblConfrUdetr.Name = "lblConfrUdetr"
        Me.lblConfrUdetr.Size = New System.Drawing.Size(19, 19)
        Me.lblConfrUdetr.TabIndex = 43
        Me.lblConfrUdetr.Text = "q"
        Me.lblConfrUdetr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(338, 11)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 13)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "W/m²K"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUdetr
        '
        Me.lblUdetr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUdetr.Location = New System.Drawing.Point(282, 7)
        Me.lblUdetr.Name = "lblUdetr"
        Me.lblUdetr.Size = New System.Drawing.Size(50, 21)
        Me.lblUdetr.TabIndex = 21
        Me.lblUdetr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(19, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(257, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Trasmittanza U limite (detrazioni)"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(354, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "W/m²K"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUlim
        '
        Me.lblUlim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUlim.Location = New System.Drawing.Point(298, 7)
        Me.lblUlim.Name = "lblUlim"
        Me.lblUlim.Size = New System.Drawing.Size(50, 21)
        Me.lblUlim.TabIndex = 17
        Me.lblUlim.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(25, 24)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(279, 13)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Trasmittanza U di progetto"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(13, 11)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(279, 13)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Trasmittanza U limite (requisiti minimi)"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNota
        '
        Me.lblNota.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNota.Location = New System.Drawing.Point(298, 79)
        Me.lblNota.Name = "lblNota"
        Me.lblNota.Size = New System.Drawing.Size(299, 63)
        Me.lblNota.TabIndex = 14
        Me.lblNota.Text = resources.GetString("lblNota.Text")
        Me.lblNota.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNota.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(366, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "W/m²K"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblU
        '
        Me.lblU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblU.Location = New System.Drawing.Point(310, 20)
        Me.lblU.Name = "lblU"
        Me.lblU.Size = New System.Drawing.Size(50, 21)
        Me.lblU.TabIndex = 8
        Me.lblU.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpLegenda
        '
        Me.grpLegenda.Controls.Add(Me.LblWarning4)
        Me.grpLegenda.Controls.Add(Me.LblBreak2)
        Me.grpLegenda.Controls.Add(Me.Label14)
        Me.grpLegenda.Controls.Add(Me.Label15)
        Me.grpLegenda.Controls.Add(Me.LblNVerif0)
        Me.grpLegenda.Controls.Add(Me.LblVerif1)
        Me.grpLegenda.Controls.Add(Me.Label12)
        Me.grpLegenda.Controls.Add(Me.Label13)
        Me.grpLegenda.Location = New System.Drawing.Point(688, 16)
        Me.grpLegenda.Margin = New System.Windows.Forms.Padding(2)
        Me.grpLegenda.Name = "grpLegenda"
        Me.grpLegenda.Padding = New System.Windows.Forms.Padding(2)
        Me.grpLegenda.Size = New System.Drawing.Size(287, 163)
        Me.grpLegenda.TabIndex = 21
        Me.grpLegenda.TabStop = False
        Me.grpLegenda.Text = "Legenda"
        '
        'LblWarning4
        '
        Me.LblWarning4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblWarning4.ForeColor = System.Drawing.Color.Black
        Me.LblWarning4.Location = New System.Drawing.Point(21, 126)
        Me.LblWarning4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblWarning4.Name = "LblWarning4"
        Me.LblWarning4.Size = New System.Drawing.Size(22, 25)
        Me.LblWarning4.TabIndex = 38
        Me.LblWarning4.Text = "x"
        Me.LblWarning4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblBreak2
        '
        Me.LblBreak2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBreak2.ForeColor = System.Drawing.Color.Black
        Me.LblBreak2.Location = New System.Drawing.Point(21, 95)
        Me.LblBreak2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblBreak2.Name = "LblBreak2"
        Me.LblBreak2.Size = New System.Drawing.Size(22, 19)
        Me.LblBreak2.TabIndex = 43
        Me.LblBreak2.Text = "x"
        Me.LblBreak2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(47, 30)
        Me.Label14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(86, 13)
        Me.Label14.TabIndex = 36
        Me.Label14.Text = "Verifica superata"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(47, 132)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(127, 13)
        Me.Label15.TabIndex = 39
        Me.Label15.Text = "Attenzione ai ponti termici"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblNVerif0
        '
        Me.LblNVerif0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNVerif0.ForeColor = System.Drawing.Color.Black
        Me.LblNVerif0.Location = New System.Drawing.Point(21, 61)
        Me.LblNVerif0.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblNVerif0.Name = "LblNVerif0"
        Me.LblNVerif0.Size = New System.Drawing.Size(22, 19)
        Me.LblNVerif0.TabIndex = 42
        Me.LblNVerif0.Text = "x"
        Me.LblNVerif0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblVerif1
        '
        Me.LblVerif1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVerif1.ForeColor = System.Drawing.Color.Black
        Me.LblVerif1.Location = New System.Drawing.Point(21, 27)
        Me.LblVerif1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblVerif1.Name = "LblVerif1"
        Me.LblVerif1.Size = New System.Drawing.Size(22, 19)
        Me.LblVerif1.TabIndex = 41
        Me.LblVerif1.Text = "x"
        Me.LblVerif1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(47, 98)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(105, 13)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "Verifica non richiesta"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(47, 64)
        Me.Label13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(107, 13)
        Me.Label13.TabIndex = 37
        Me.Label13.Text = "Verifica non superata"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpYie
        '
        Me.grpYie.Controls.Add(Me.LblConfrMs2)
        Me.grpYie.Controls.Add(Me.LblConfrYie2)
        Me.grpYie.Controls.Add(Me.lblConfrMs1)
        Me.grpYie.Controls.Add(Me.lblConfrYie1)
        Me.grpYie.Controls.Add(Me.Label26)
        Me.grpYie.Controls.Add(Me.lblMslim)
        Me.grpYie.Controls.Add(Me.Label28)
        Me.grpYie.Controls.Add(Me.Label5)
        Me.grpYie.Controls.Add(Me.Label7)
        Me.grpYie.Controls.Add(Me.lblMsInt)
        Me.grpYie.Controls.Add(Me.Label20)
        Me.grpYie.Controls.Add(Me.lblYlim)
        Me.grpYie.Controls.Add(Me.Label22)
        Me.grpYie.Controls.Add(Me.Label23)
        Me.grpYie.Controls.Add(Me.Label24)
        Me.grpYie.Controls.Add(Me.lblYie)
        Me.grpYie.Location = New System.Drawing.Point(15, 417)
        Me.grpYie.Name = "grpYie"
        Me.grpYie.Size = New System.Drawing.Size(646, 185)
        Me.grpYie.TabIndex = 19
        Me.grpYie.TabStop = False
        Me.grpYie.Text = "Trasmittanza termica periodica Yie e verifiche inerziali"
        '
        'LblConfrMs2
        '
        Me.LblConfrMs2.Font = New System.Drawing.Font("Wingdings", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.LblConfrMs2.ForeColor = System.Drawing.Color.Black
        Me.LblConfrMs2.Location = New System.Drawing.Point(454, 132)
        Me.LblConfrMs2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblConfrMs2.Name = "LblConfrMs2"
        Me.LblConfrMs2.Size = New System.Drawing.Size(22, 19)
        Me.LblConfrMs2.TabIndex = 47
        Me.LblConfrMs2.Text = "¡"
        Me.LblConfrMs2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblConfrYie2
        '
        Me.LblConfrYie2.Font = New System.Drawing.Font("Wingdings", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.LblConfrYie2.ForeColor = System.Drawing.Color.Black
        Me.LblConfrYie2.Location = New System.Drawing.Point(454, 66)
        Me.LblConfrYie2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LblConfrYie2.Name = "LblConfrYie2"
        Me.LblConfrYie2.Size = New System.Drawing.Size(22, 19)
        Me.LblConfrYie2.TabIndex = 46
        Me.LblConfrYie2.Text = "¡"
        Me.LblConfrYie2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblConfrMs1
        '
        Me.lblConfrMs1.Font = New System.Drawing.Font("Wingdings", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblConfrMs1.ForeColor = System.Drawing.Color.Black
        Me.lblConfrMs1.Location = New System.Drawing.Point(425, 132)
        Me.lblConfrMs1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblConfrMs1.Name = "lblConfrMs1"
        Me.lblConfrMs1.Size = New System.Drawing.Size(19, 19)
        Me.lblConfrMs1.TabIndex = 45
        Me.lblConfrMs1.Text = "q"
        Me.lblConfrMs1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblConfrYie1
        '
        Me.lblConfrYie1.Font = New System.Drawing.Font("Wingdings", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblConfrYie1.ForeColor = System.Drawing.Color.Black
        Me.lblConfrYie1.Location = New System.Drawing.Point(425, 66)
        Me.lblConfrYie1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblConfrYie1.Name = "lblConfrYie1"
        Me.lblConfrYie1.Size = New System.Drawing.Size(19, 19)
        Me.lblConfrYie1.TabIndex = 44
        Me.lblConfrYie1.Text = "q"
        Me.lblConfrYie1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(366, 135)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(35, 13)
        Me.Label26.TabIndex = 39
        Me.Label26.Text = "kg/m²"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMslim
        '
        Me.lblMslim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMslim.Location = New System.Drawing.Point(310, 131)
        Me.lblMslim.Name = "lblMslim"
        Me.lblMslim.Size = New System.Drawing.Size(50, 21)
        Me.lblMslim.TabIndex = 38
        Me.lblMslim.Text = "230"
        Me.lblMslim.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(25, 135)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(279, 13)
        Me.Label28.TabIndex = 37
        Me.Label28.Text = "Massa superficiale Ms limite (requisiti minimi)"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(366, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "kg/m²"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(366, 69)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "W/m²K"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMsInt
        '
        Me.lblMsInt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsInt.Location = New System.Drawing.Point(310, 98)
        Me.lblMsInt.Name = "lblMsInt"
        Me.lblMsInt.Size = New System.Drawing.Size(50, 21)
        Me.lblMsInt.TabIndex = 34
        Me.lblMsInt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(25, 102)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(279, 13)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "Massa superficiale Ms esclusi intonaci"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblYlim
        '
        Me.lblYlim.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblYlim.Location = New System.Drawing.Point(310, 65)
        Me.lblYlim.Name = "lblYlim"
        Me.lblYlim.Size = New System.Drawing.Size(50, 21)
        Me.lblYlim.TabIndex = 31
        Me.lblYlim.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(25, 37)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(279, 13)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "Trasmittanza periodica Yie di progetto"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(25, 69)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(279, 13)
        Me.Label23.TabIndex = 30
        Me.Label23.Text = "Trasmittanza periodica Yie limite (requisiti minimi)"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(366, 37)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 13)
        Me.Label24.TabIndex = 29
        Me.Label24.Text = "W/m²K"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblYie
        '
        Me.lblYie.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblYie.Location = New System.Drawing.Point(310, 33)
        Me.lblYie.Name = "lblYie"
        Me.lblYie.Size = New System.Drawing.Size(50, 21)
        Me.lblYie.TabIndex = 28
        Me.lblYie.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlUlim
        '
        Me.pnlUlim.Controls.Add(Me.LblConfrUlim4)
        Me.pnlUlim.Controls.Add(Me.lblConfrUlim1)
        Me.pnlUlim.Controls.Add(Me.pnlUdetr)
        Me.pnlUlim.Controls.Add(Me.Label3)
        Me.pnlUlim.Controls.Add(Me.lblUlim)
        Me.pnlUlim.Controls.Add(Me.Label18)
        Me.pnlUlim.Controls.Add(Me.lblNota)
        Me.pnlUlim.Location = New System.Drawing.Point(12, 46)
        Me.pnlUlim.Name = "pnlUlim"
        Me.pnlUlim.Size = New System.Drawing.Size(615, 150)
        Me.pnlUlim.TabIndex = 44
        '
        'FrmUlim
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(983, 651)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmUlim"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verifiche trasmittanze"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.grpU.ResumeLayout(False)
        Me.grpU.PerformLayout()
        Me.pnlUdetr.ResumeLayout(False)
        Me.pnlUdetr.PerformLayout()
        Me.grpLegenda.ResumeLayout(False)
        Me.grpLegenda.PerformLayout()
        Me.grpYie.ResumeLayout(False)
        Me.grpYie.PerformLayout()
        Me.pnlUlim.ResumeLayout(False)
        Me.pnlUlim.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblIrrMax As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblZC As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblGG As System.Windows.Forms.Label
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpU As System.Windows.Forms.GroupBox
    Friend WithEvents LblConfrUlim4 As System.Windows.Forms.Label
    Friend WithEvents lblConfrUlim1 As System.Windows.Forms.Label
    Friend WithEvents pnlUdetr As System.Windows.Forms.Panel
    Friend WithEvents lblConfrUdetr As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblUdetr As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblUlim As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblNota As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblU As System.Windows.Forms.Label
    Friend WithEvents grpLegenda As System.Windows.Forms.GroupBox
    Friend WithEvents LblWarning4 As System.Windows.Forms.Label
    Friend WithEvents LblBreak2 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LblNVerif0 As System.Windows.Forms.Label
    Friend WithEvents LblVerif1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents grpYie As System.Windows.Forms.GroupBox
    Friend WithEvents LblConfrMs2 As System.Windows.Forms.Label
    Friend WithEvents LblConfrYie2 As System.Windows.Forms.Label
    Friend WithEvents lblConfrMs1 As System.Windows.Forms.Label
    Friend WithEvents lblConfrYie1 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblMslim As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblMsInt As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblYlim As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblYie As System.Windows.Forms.Label
    Friend WithEvents lblConfrIrr As Label
    Friend WithEvents pnlUlim As Panel
End Class
