<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPress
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
        Me.grpGlaser = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstMesi = New System.Windows.Forms.CheckedListBox()
        Me.picGlaser = New System.Windows.Forms.PictureBox()
        Me.grpVerifica = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblConfrCond = New System.Windows.Forms.Label()
        Me.lblCond = New System.Windows.Forms.Label()
        Me.btnCond = New System.Windows.Forms.Button()
        Me.grpInterf = New System.Windows.Forms.GroupBox()
        Me.picInterf = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        Me.grpGlaser.SuspendLayout()
        CType(Me.picGlaser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpVerifica.SuspendLayout()
        Me.grpInterf.SuspendLayout()
        CType(Me.picInterf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpGlaser)
        Me.Panel1.Controls.Add(Me.grpVerifica)
        Me.Panel1.Controls.Add(Me.grpInterf)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Size = New System.Drawing.Size(967, 690)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Name = "Panel1"
        '
        'grpGlaser
        '
        Me.grpGlaser.Controls.Add(Me.Label1)
        Me.grpGlaser.Controls.Add(Me.lstMesi)
        Me.grpGlaser.Controls.Add(Me.picGlaser)
        Me.grpGlaser.Location = New System.Drawing.Point(15, 16)
        Me.grpGlaser.Size = New System.Drawing.Size(898, 300)
        Me.grpGlaser.TabIndex = 0
        Me.grpGlaser.TabStop = False
        Me.grpGlaser.Text = "Diagramma di Glaser"
        Me.grpGlaser.Name = "grpGlaser"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Mese (spuntare i mesi da riportare in relazione)"
        Me.Label1.Name = "Label1"
        '
        'lstMesi
        '
        Me.lstMesi.FormattingEnabled = True
        Me.lstMesi.Location = New System.Drawing.Point(15, 44)
        Me.lstMesi.Size = New System.Drawing.Size(170, 240)
        Me.lstMesi.TabIndex = 1
        Me.lstMesi.Name = "lstMesi"
        '
        'picGlaser
        '
        Me.picGlaser.BackColor = System.Drawing.Color.White
        Me.picGlaser.Location = New System.Drawing.Point(200, 40)
        Me.picGlaser.Size = New System.Drawing.Size(500, 250)
        Me.picGlaser.TabIndex = 2
        Me.picGlaser.TabStop = False
        Me.picGlaser.Name = "picGlaser"
        '
        'grpVerifica
        '
        Me.grpVerifica.Controls.Add(Me.Label2)
        Me.grpVerifica.Controls.Add(Me.lblConfrCond)
        Me.grpVerifica.Controls.Add(Me.lblCond)
        Me.grpVerifica.Controls.Add(Me.btnCond)
        Me.grpVerifica.Location = New System.Drawing.Point(15, 326)
        Me.grpVerifica.Size = New System.Drawing.Size(898, 90)
        Me.grpVerifica.TabIndex = 1
        Me.grpVerifica.TabStop = False
        Me.grpVerifica.Text = "Verifica della condensa interstiziale"
        Me.grpVerifica.Name = "grpVerifica"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 40)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Rischio condensa interstiziale"
        Me.Label2.Name = "Label2"
        '
        'lblConfrCond
        '
        Me.lblConfrCond.AutoSize = True
        Me.lblConfrCond.Location = New System.Drawing.Point(200, 36)
        Me.lblConfrCond.TabIndex = 1
        Me.lblConfrCond.Font = New System.Drawing.Font("Wingdings", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblConfrCond.ForeColor = System.Drawing.Color.Black
        Me.lblConfrCond.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblConfrCond.Text = "q"
        Me.lblConfrCond.Name = "lblConfrCond"
        '
        'lblCond
        '
        Me.lblCond.AutoSize = True
        Me.lblCond.Location = New System.Drawing.Point(235, 40)
        Me.lblCond.TabIndex = 2
        Me.lblCond.Text = ""
        Me.lblCond.Name = "lblCond"
        '
        'btnCond
        '
        Me.btnCond.Location = New System.Drawing.Point(683, 20)
        Me.btnCond.Size = New System.Drawing.Size(200, 55)
        Me.btnCond.TabIndex = 3
        Me.btnCond.Text = "Calcolo della condensa" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "accumulata"
        Me.btnCond.UseVisualStyleBackColor = True
        Me.btnCond.Name = "btnCond"
        '
        'grpInterf
        '
        Me.grpInterf.Controls.Add(Me.picInterf)
        Me.grpInterf.Location = New System.Drawing.Point(15, 426)
        Me.grpInterf.Size = New System.Drawing.Size(898, 93)
        Me.grpInterf.TabIndex = 2
        Me.grpInterf.TabStop = False
        Me.grpInterf.Text = "Schema delle interfacce di controllo"
        Me.grpInterf.Name = "grpInterf"
        '
        'picInterf
        '
        Me.picInterf.Location = New System.Drawing.Point(10, 18)
        Me.picInterf.Size = New System.Drawing.Size(873, 58)
        Me.picInterf.TabIndex = 0
        Me.picInterf.TabStop = False
        Me.picInterf.Name = "picInterf"
        '
        'FrmPress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(967, 690)
        Me.ControlBox = False
        Me.Icon = My.Resources.Resources.RW
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Condensa interstiziale"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmPress"
        Me.Panel1.ResumeLayout(False)
        Me.grpGlaser.ResumeLayout(False)
        Me.grpGlaser.PerformLayout()
        CType(Me.picGlaser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpVerifica.ResumeLayout(False)
        Me.grpVerifica.PerformLayout()
        Me.grpInterf.ResumeLayout(False)
        Me.grpInterf.PerformLayout()
        CType(Me.picInterf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents grpGlaser As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lstMesi As CheckedListBox
    Public WithEvents picGlaser As PictureBox
    Friend WithEvents grpVerifica As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents lblConfrCond As Label
    Friend WithEvents lblCond As Label
    Public WithEvents btnCond As Button
    Friend WithEvents grpInterf As GroupBox
    Friend WithEvents picInterf As PictureBox
End Class
