<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProg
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
        Me.grpProg = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDescr = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCommittente = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtIndirizzo = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTelefono = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtEsecutore = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtCommento = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.grpProg.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpProg)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(983, 651)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'grpProg
        '
        Me.grpProg.Controls.Add(Me.Label1)
        Me.grpProg.Controls.Add(Me.txtDescr)
        Me.grpProg.Controls.Add(Me.Label2)
        Me.grpProg.Controls.Add(Me.txtCommittente)
        Me.grpProg.Controls.Add(Me.Label3)
        Me.grpProg.Controls.Add(Me.txtIndirizzo)
        Me.grpProg.Controls.Add(Me.Label4)
        Me.grpProg.Controls.Add(Me.txtTelefono)
        Me.grpProg.Controls.Add(Me.Label5)
        Me.grpProg.Controls.Add(Me.txtEmail)
        Me.grpProg.Controls.Add(Me.Label6)
        Me.grpProg.Controls.Add(Me.txtEsecutore)
        Me.grpProg.Controls.Add(Me.Label7)
        Me.grpProg.Controls.Add(Me.txtCommento)
        Me.grpProg.Location = New System.Drawing.Point(15, 16)
        Me.grpProg.Size = New System.Drawing.Size(646, 330)
        Me.grpProg.TabStop = False
        Me.grpProg.Text = "Dati del progetto"
        Me.grpProg.TabIndex = 1
        Me.grpProg.Name = "grpProg"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 33)
        Me.Label1.Text = "Nome del progetto"
        Me.Label1.TabIndex = 2
        Me.Label1.Name = "Label1"
        '
        'txtDescr
        '
        Me.txtDescr.Location = New System.Drawing.Point(160, 30)
        Me.txtDescr.Size = New System.Drawing.Size(460, 20)
        Me.txtDescr.TabIndex = 3
        Me.txtDescr.Name = "txtDescr"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 63)
        Me.Label2.Text = "Committente"
        Me.Label2.TabIndex = 4
        Me.Label2.Name = "Label2"
        '
        'txtCommittente
        '
        Me.txtCommittente.Location = New System.Drawing.Point(160, 60)
        Me.txtCommittente.Size = New System.Drawing.Size(460, 20)
        Me.txtCommittente.TabIndex = 5
        Me.txtCommittente.Name = "txtCommittente"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 93)
        Me.Label3.Text = "Indirizzo"
        Me.Label3.TabIndex = 6
        Me.Label3.Name = "Label3"
        '
        'txtIndirizzo
        '
        Me.txtIndirizzo.Location = New System.Drawing.Point(160, 90)
        Me.txtIndirizzo.Size = New System.Drawing.Size(460, 20)
        Me.txtIndirizzo.TabIndex = 7
        Me.txtIndirizzo.Name = "txtIndirizzo"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 123)
        Me.Label4.Text = "Telefono"
        Me.Label4.TabIndex = 8
        Me.Label4.Name = "Label4"
        '
        'txtTelefono
        '
        Me.txtTelefono.Location = New System.Drawing.Point(160, 120)
        Me.txtTelefono.Size = New System.Drawing.Size(460, 20)
        Me.txtTelefono.TabIndex = 9
        Me.txtTelefono.Name = "txtTelefono"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 153)
        Me.Label5.Text = "E-mail"
        Me.Label5.TabIndex = 10
        Me.Label5.Name = "Label5"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(160, 150)
        Me.txtEmail.Size = New System.Drawing.Size(460, 20)
        Me.txtEmail.TabIndex = 11
        Me.txtEmail.Name = "txtEmail"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 183)
        Me.Label6.Text = "Calcolo eseguito da"
        Me.Label6.TabIndex = 12
        Me.Label6.Name = "Label6"
        '
        'txtEsecutore
        '
        Me.txtEsecutore.Location = New System.Drawing.Point(160, 180)
        Me.txtEsecutore.Size = New System.Drawing.Size(460, 20)
        Me.txtEsecutore.TabIndex = 13
        Me.txtEsecutore.Name = "txtEsecutore"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 213)
        Me.Label7.Text = "Commento"
        Me.Label7.TabIndex = 14
        Me.Label7.Name = "Label7"
        '
        'txtCommento
        '
        Me.txtCommento.Location = New System.Drawing.Point(160, 210)
        Me.txtCommento.Size = New System.Drawing.Size(460, 100)
        Me.txtCommento.Multiline = True
        Me.txtCommento.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCommento.TabIndex = 15
        Me.txtCommento.Name = "txtCommento"
        '
        'FrmProg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(983, 651)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Icon = Global.Ebau.My.Resources.Resources.RW
        Me.Name = "FrmProg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dati del progetto"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.grpProg.ResumeLayout(False)
        Me.grpProg.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpProg As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDescr As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCommittente As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtIndirizzo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTelefono As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEsecutore As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCommento As System.Windows.Forms.TextBox
End Class
