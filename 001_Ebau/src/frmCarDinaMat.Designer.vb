<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCarDinaMat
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
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtLambdaD = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cboMat = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTprog = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtFt = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnIns = New System.Windows.Forms.Button()
        Me.btnAnn = New System.Windows.Forms.Button()
        Me.lblLambdaP = New System.Windows.Forms.Label()
        Me.lblW50 = New System.Windows.Forms.Label()
        Me.lblUmis50 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblW80 = New System.Windows.Forms.Label()
        Me.lblUmis80 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblUmis100 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtW100 = New System.Windows.Forms.TextBox()
        Me.txtUrRif = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtWrif = New System.Windows.Forms.TextBox()
        Me.lblUmisRif = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.picUR = New System.Windows.Forms.PictureBox()
        Me.txtFw = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtUrProg = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.picT = New System.Windows.Forms.PictureBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.picW = New System.Windows.Forms.PictureBox()
        CType(Me.picUR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.picT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(464, 53)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "W/mK"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLambdaD
        '
        Me.txtLambdaD.Location = New System.Drawing.Point(410, 51)
        Me.txtLambdaD.Name = "txtLambdaD"
        Me.txtLambdaD.Size = New System.Drawing.Size(50, 20)
        Me.txtLambdaD.TabIndex = 18
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(344, 53)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(61, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "λ dichiarato"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboMat
        '
        Me.cboMat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMat.FormattingEnabled = True
        Me.cboMat.Items.AddRange(New Object() {"Lana minerale - feltri e materiale sfuso", "Lana minerale - pannelli", "Lana minerale - pannelli rigidi", "Polistirene espanso - spessore < 20mm", "Polistirene espanso - spessore 20-40mm", "Polistirene espanso - spessore 40-100mm", "Polistirene espanso - spessore >100mm", "Polistirene estruso senza pelle", "Polistirene estruso con pelle", "Polistirene estruso con copertura impermeabile", "Schiuma di poliuretano senza rivestimento", "Schiuma di poliuretano con rivestimento impermeabile", "Schiuma fenolica a cellule chiuse (>90%)", "Schiuma fenolica a cellule aperte", "Vetro cellulare", "Pannelli rigidi di perlite, fibre e leganti", "Pannelli di lana di legno", "Sughero espanso", "Fibra di cellulosa sfusa - densità < 40 kg/m³", "Fibra di cellulosa sfusa - densità > 40 kg/m³", "Calcestruzzo alleggerito", "Calcestruzzo, argilla, malta", "Calcio silicato", "Perlite espansa sfusa", "Argilla espansa sfusa", "Vermiculite sfusa"})
        Me.cboMat.Location = New System.Drawing.Point(16, 50)
        Me.cboMat.Name = "cboMat"
        Me.cboMat.Size = New System.Drawing.Size(275, 21)
        Me.cboMat.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Tipo di materiale"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(946, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "W/mK"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(820, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 13)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "λ di progetto"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(206, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(18, 13)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "°C"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTprog
        '
        Me.txtTprog.Location = New System.Drawing.Point(152, 29)
        Me.txtTprog.Name = "txtTprog"
        Me.txtTprog.Size = New System.Drawing.Size(50, 20)
        Me.txtTprog.TabIndex = 28
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(27, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 13)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Temperatura di progetto"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(205, 59)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(25, 13)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "1/K"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFt
        '
        Me.txtFt.Location = New System.Drawing.Point(149, 57)
        Me.txtFt.Name = "txtFt"
        Me.txtFt.Size = New System.Drawing.Size(50, 20)
        Me.txtFt.TabIndex = 31
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(135, 26)
        Me.Label12.TabIndex = 30
        Me.Label12.Text = "Coefficiente di conversione" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "per temperatura"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnIns
        '
        Me.btnIns.Location = New System.Drawing.Point(859, 549)
        Me.btnIns.Name = "btnIns"
        Me.btnIns.Size = New System.Drawing.Size(112, 40)
        Me.btnIns.TabIndex = 33
        Me.btnIns.Text = "Attribuisci lambda di progetto"
        Me.btnIns.UseVisualStyleBackColor = True
        '
        'btnAnn
        '
        Me.btnAnn.Location = New System.Drawing.Point(976, 549)
        Me.btnAnn.Name = "btnAnn"
        Me.btnAnn.Size = New System.Drawing.Size(80, 40)
        Me.btnAnn.TabIndex = 34
        Me.btnAnn.Text = "Annulla"
        Me.btnAnn.UseVisualStyleBackColor = True
        '
        'lblLambdaP
        '
        Me.lblLambdaP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLambdaP.Location = New System.Drawing.Point(891, 49)
        Me.lblLambdaP.Name = "lblLambdaP"
        Me.lblLambdaP.Size = New System.Drawing.Size(50, 20)
        Me.lblLambdaP.TabIndex = 35
        Me.lblLambdaP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblW50
        '
        Me.lblW50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblW50.Location = New System.Drawing.Point(121, 33)
        Me.lblW50.Name = "lblW50"
        Me.lblW50.Size = New System.Drawing.Size(50, 20)
        Me.lblW50.TabIndex = 38
        Me.lblW50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUmis50
        '
        Me.lblUmis50.AutoSize = True
        Me.lblUmis50.Location = New System.Drawing.Point(177, 37)
        Me.lblUmis50.Name = "lblUmis50"
        Me.lblUmis50.Size = New System.Drawing.Size(36, 13)
        Me.lblUmis50.TabIndex = 37
        Me.lblUmis50.Text = "kg/kg"
        Me.lblUmis50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(18, 30)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(97, 26)
        Me.Label14.TabIndex = 36
        Me.Label14.Text = "Contenuto d'acqua" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "al 50% UR"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblW80
        '
        Me.lblW80.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblW80.Location = New System.Drawing.Point(121, 80)
        Me.lblW80.Name = "lblW80"
        Me.lblW80.Size = New System.Drawing.Size(50, 20)
        Me.lblW80.TabIndex = 41
        Me.lblW80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUmis80
        '
        Me.lblUmis80.AutoSize = True
        Me.lblUmis80.Location = New System.Drawing.Point(177, 84)
        Me.lblUmis80.Name = "lblUmis80"
        Me.lblUmis80.Size = New System.Drawing.Size(36, 13)
        Me.lblUmis80.TabIndex = 40
        Me.lblUmis80.Text = "kg/kg"
        Me.lblUmis80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 26)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Contenuto d'acqua" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "all' 80% UR"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblUmis100
        '
        Me.lblUmis100.AutoSize = True
        Me.lblUmis100.Location = New System.Drawing.Point(734, 37)
        Me.lblUmis100.Name = "lblUmis100"
        Me.lblUmis100.Size = New System.Drawing.Size(36, 13)
        Me.lblUmis100.TabIndex = 44
        Me.lblUmis100.Text = "kg/kg"
        Me.lblUmis100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(534, 36)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(140, 13)
        Me.Label17.TabIndex = 43
        Me.Label17.Text = "Contenuto d'acqua massimo" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtW100
        '
        Me.txtW100.Location = New System.Drawing.Point(680, 33)
        Me.txtW100.Name = "txtW100"
        Me.txtW100.Size = New System.Drawing.Size(50, 20)
        Me.txtW100.TabIndex = 45
        '
        'txtUrRif
        '
        Me.txtUrRif.Location = New System.Drawing.Point(414, 80)
        Me.txtUrRif.Name = "txtUrRif"
        Me.txtUrRif.Size = New System.Drawing.Size(50, 20)
        Me.txtUrRif.TabIndex = 48
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(468, 84)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(15, 13)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "%"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(233, 74)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(175, 33)
        Me.Label15.TabIndex = 46
        Me.Label15.Text = "Umidità relativa di riferimento per" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "il calcolo del contenuto d'acqua"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtWrif
        '
        Me.txtWrif.Location = New System.Drawing.Point(414, 33)
        Me.txtWrif.Name = "txtWrif"
        Me.txtWrif.Size = New System.Drawing.Size(50, 20)
        Me.txtWrif.TabIndex = 51
        '
        'lblUmisRif
        '
        Me.lblUmisRif.AutoSize = True
        Me.lblUmisRif.Location = New System.Drawing.Point(468, 37)
        Me.lblUmisRif.Name = "lblUmisRif"
        Me.lblUmisRif.Size = New System.Drawing.Size(36, 13)
        Me.lblUmisRif.TabIndex = 50
        Me.lblUmisRif.Text = "kg/kg"
        Me.lblUmisRif.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(217, 27)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(191, 33)
        Me.Label18.TabIndex = 52
        Me.Label18.Text = "Contenuto d'acqua di riferimento" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "per il calcolo del contenuto d'acqua" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'picUR
        '
        Me.picUR.Location = New System.Drawing.Point(362, 269)
        Me.picUR.Name = "picUR"
        Me.picUR.Size = New System.Drawing.Size(342, 264)
        Me.picUR.TabIndex = 53
        Me.picUR.TabStop = False
        '
        'txtFw
        '
        Me.txtFw.Location = New System.Drawing.Point(680, 80)
        Me.txtFw.Name = "txtFw"
        Me.txtFw.Size = New System.Drawing.Size(50, 20)
        Me.txtFw.TabIndex = 55
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(539, 76)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(135, 26)
        Me.Label16.TabIndex = 54
        Me.Label16.Text = "Coefficiente di conversione" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "per umidità"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtFt)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 125)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(239, 131)
        Me.GroupBox1.TabIndex = 56
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Temperatura"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtFw)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.txtWrif)
        Me.GroupBox2.Controls.Add(Me.lblUmisRif)
        Me.GroupBox2.Controls.Add(Me.txtUrRif)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtW100)
        Me.GroupBox2.Controls.Add(Me.lblUmis100)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lblW80)
        Me.GroupBox2.Controls.Add(Me.lblUmis80)
        Me.GroupBox2.Controls.Add(Me.lblW50)
        Me.GroupBox2.Controls.Add(Me.lblUmis50)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Location = New System.Drawing.Point(266, 125)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(789, 131)
        Me.GroupBox2.TabIndex = 57
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Umidità"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(369, 269)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(259, 16)
        Me.Label21.TabIndex = 59
        Me.Label21.Text = "Umidità relativa - Contenuto d'acqua"
        '
        'txtUrProg
        '
        Me.txtUrProg.Location = New System.Drawing.Point(152, 55)
        Me.txtUrProg.Name = "txtUrProg"
        Me.txtUrProg.Size = New System.Drawing.Size(50, 20)
        Me.txtUrProg.TabIndex = 58
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(206, 57)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(15, 13)
        Me.Label19.TabIndex = 57
        Me.Label19.Text = "%"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(15, 57)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(132, 13)
        Me.Label20.TabIndex = 56
        Me.Label20.Text = "Umidità relativa di progetto"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtTprog)
        Me.GroupBox3.Controls.Add(Me.txtUrProg)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(534, 22)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(239, 91)
        Me.GroupBox3.TabIndex = 58
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Dati per il calcolo"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(17, 269)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(191, 16)
        Me.Label22.TabIndex = 61
        Me.Label22.Text = "Temperatura - Conduttività"
        '
        'picT
        '
        Me.picT.Location = New System.Drawing.Point(10, 269)
        Me.picT.Name = "picT"
        Me.picT.Size = New System.Drawing.Size(342, 264)
        Me.picT.TabIndex = 60
        Me.picT.TabStop = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(721, 269)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(211, 16)
        Me.Label23.TabIndex = 63
        Me.Label23.Text = "Umidità relativa - Conduttività"
        '
        'picW
        '
        Me.picW.Location = New System.Drawing.Point(714, 269)
        Me.picW.Name = "picW"
        Me.picW.Size = New System.Drawing.Size(342, 264)
        Me.picW.TabIndex = 62
        Me.picW.TabStop = False
        '
        'FrmCarDinaMat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1070, 600)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.picW)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.picT)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.picUR)
        Me.Controls.Add(Me.lblLambdaP)
        Me.Controls.Add(Me.btnAnn)
        Me.Controls.Add(Me.btnIns)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboMat)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtLambdaD)
        Me.Controls.Add(Me.Label11)
        Me.Icon = My.Resources.Resources.RW
        Me.Name = "FrmCarDinaMat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lambda di progetto"
        CType(Me.picUR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.picT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtLambdaD As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboMat As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTprog As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtFt As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnIns As System.Windows.Forms.Button
    Friend WithEvents btnAnn As System.Windows.Forms.Button
    Friend WithEvents lblLambdaP As System.Windows.Forms.Label
    Friend WithEvents lblW50 As System.Windows.Forms.Label
    Friend WithEvents lblUmis50 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblW80 As System.Windows.Forms.Label
    Friend WithEvents lblUmis80 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblUmis100 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtW100 As System.Windows.Forms.TextBox
    Friend WithEvents txtUrRif As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtWrif As System.Windows.Forms.TextBox
    Friend WithEvents lblUmisRif As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents picUR As System.Windows.Forms.PictureBox
    Friend WithEvents txtFw As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtUrProg As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents picT As System.Windows.Forms.PictureBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents picW As System.Windows.Forms.PictureBox
End Class
