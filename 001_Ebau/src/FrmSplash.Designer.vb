<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSplash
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
        Me.components = New System.ComponentModel.Container()
        Me.lblVers = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblData = New System.Windows.Forms.Label()
        Me.btnAcc = New System.Windows.Forms.Button()
        Me.lblEdu = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GrpCodRW = New System.Windows.Forms.GroupBox()
        Me.TxtCodRW = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MnuEsci = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EsciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpCodRW.SuspendLayout()
        Me.MnuEsci.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblVers
        '
        Me.lblVers.AutoSize = True
        Me.lblVers.BackColor = System.Drawing.Color.Transparent
        Me.lblVers.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVers.ForeColor = System.Drawing.Color.White
        Me.lblVers.Location = New System.Drawing.Point(23, 565)
        Me.lblVers.Name = "lblVers"
        Me.lblVers.Size = New System.Drawing.Size(109, 18)
        Me.lblVers.TabIndex = 2
        Me.lblVers.Text = "Versione 4.0.0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(24, 589)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 17)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Ultimo aggiornamento"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.BackColor = System.Drawing.Color.Transparent
        Me.lblData.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblData.ForeColor = System.Drawing.Color.White
        Me.lblData.Location = New System.Drawing.Point(180, 589)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(79, 17)
        Me.lblData.TabIndex = 31
        Me.lblData.Text = "15/11/2023"
        Me.lblData.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAcc
        '
        Me.btnAcc.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.btnAcc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAcc.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAcc.ForeColor = System.Drawing.Color.White
        Me.btnAcc.Location = New System.Drawing.Point(202, 24)
        Me.btnAcc.Name = "btnAcc"
        Me.btnAcc.Size = New System.Drawing.Size(80, 38)
        Me.btnAcc.TabIndex = 1
        Me.btnAcc.TabStop = False
        Me.btnAcc.Text = "Inizia"
        Me.btnAcc.UseVisualStyleBackColor = False
        '
        'lblEdu
        '
        Me.lblEdu.AutoSize = True
        Me.lblEdu.BackColor = System.Drawing.Color.Transparent
        Me.lblEdu.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdu.Location = New System.Drawing.Point(410, 38)
        Me.lblEdu.Name = "lblEdu"
        Me.lblEdu.Size = New System.Drawing.Size(492, 72)
        Me.lblEdu.TabIndex = 37
        Me.lblEdu.Text = "VERSIONE TEST" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "vietata la distribuzione e la ve" &
    "ndita"
        Me.lblEdu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblEdu.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.ForeColor = System.Drawing.Color.White
        Me.Panel1.Location = New System.Drawing.Point(0, 232)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(939, 194)
        Me.Panel1.TabIndex = 38
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = My.Resources.Resources.Scritta_EBAU4
        Me.PictureBox2.Location = New System.Drawing.Point(-20, 1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(777, 190)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.logoNegTrasp
        Me.PictureBox1.Location = New System.Drawing.Point(3, 26)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(366, 99)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 39
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(23, 430)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(206, 22)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Sviluppato da Studio Esempio s.r.l."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(23, 461)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(761, 38)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "L'uso del presente software e dei relativi risultati sono di esclusiva competenza " &
    "e responsabilità dell'utente." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tutti i diritti riservati. Qualsiasi r" &
    "iproduzione non autorizzata è vietata." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(23, 512)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(465, 22)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Maggiori informazioni e contatti: www.produttore.example"
        '
        'GrpCodRW
        '
        Me.GrpCodRW.BackColor = System.Drawing.Color.Transparent
        Me.GrpCodRW.Controls.Add(Me.TxtCodRW)
        Me.GrpCodRW.Controls.Add(Me.Label7)
        Me.GrpCodRW.Controls.Add(Me.btnAcc)
        Me.GrpCodRW.Location = New System.Drawing.Point(620, 530)
        Me.GrpCodRW.Name = "GrpCodRW"
        Me.GrpCodRW.Size = New System.Drawing.Size(301, 82)
        Me.GrpCodRW.TabIndex = 0
        Me.GrpCodRW.TabStop = False
        '
        'TxtCodRW
        '
        Me.TxtCodRW.Location = New System.Drawing.Point(61, 42)
        Me.TxtCodRW.Name = "TxtCodRW"
        Me.TxtCodRW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtCodRW.Size = New System.Drawing.Size(100, 20)
        Me.TxtCodRW.TabIndex = 0
        Me.TxtCodRW.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(23, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(160, 15)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Inserire il codice per entrare"
        '
        'MnuEsci
        '
        Me.MnuEsci.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EsciToolStripMenuItem})
        Me.MnuEsci.Name = "MnuEsci"
        Me.MnuEsci.Size = New System.Drawing.Size(95, 26)
        '
        'EsciToolStripMenuItem
        '
        Me.EsciToolStripMenuItem.Name = "EsciToolStripMenuItem"
        Me.EsciToolStripMenuItem.Size = New System.Drawing.Size(94, 22)
        Me.EsciToolStripMenuItem.Text = "Esci"
        '
        'FrmSplash
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.splashRW
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ClientSize = New System.Drawing.Size(939, 627)
        Me.ControlBox = False
        Me.Controls.Add(Me.GrpCodRW)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblEdu)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblVers)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = My.Resources.Resources.RW
        Me.Name = "FrmSplash"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpCodRW.ResumeLayout(False)
        Me.GrpCodRW.PerformLayout()
        Me.MnuEsci.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblVers As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblData As Label
    Friend WithEvents btnAcc As Button
    Friend WithEvents lblEdu As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents GrpCodRW As GroupBox
    Friend WithEvents TxtCodRW As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents MnuEsci As ContextMenuStrip
    Friend WithEvents EsciToolStripMenuItem As ToolStripMenuItem
End Class
