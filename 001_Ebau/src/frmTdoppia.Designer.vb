<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTdoppia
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
        Me.lblT = New System.Windows.Forms.Label()
        Me.lblCp0 = New System.Windows.Forms.Label()
        Me.lblCpDec0 = New System.Windows.Forms.Label()
        Me.lblCP1 = New System.Windows.Forms.Label()
        Me.lblCpDec1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnPunto0 = New System.Windows.Forms.Button()
        Me.btnPunto1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblT
        '
        Me.lblT.AutoSize = True
        Me.lblT.Location = New System.Drawing.Point(260, 15)
        Me.lblT.Name = "lblT"
        Me.lblT.Size = New System.Drawing.Size(0, 13)
        Me.lblT.TabIndex = 0
        '
        'lblCp0
        '
        Me.lblCp0.AutoSize = True
        Me.lblCp0.Location = New System.Drawing.Point(12, 72)
        Me.lblCp0.Name = "lblCp0"
        Me.lblCp0.Size = New System.Drawing.Size(0, 13)
        Me.lblCp0.TabIndex = 1
        '
        'lblCpDec0
        '
        Me.lblCpDec0.AutoSize = True
        Me.lblCpDec0.Location = New System.Drawing.Point(132, 72)
        Me.lblCpDec0.Name = "lblCpDec0"
        Me.lblCpDec0.Size = New System.Drawing.Size(0, 13)
        Me.lblCpDec0.TabIndex = 2
        '
        'lblCP1
        '
        Me.lblCP1.AutoSize = True
        Me.lblCP1.Location = New System.Drawing.Point(12, 104)
        Me.lblCP1.Name = "lblCP1"
        Me.lblCP1.Size = New System.Drawing.Size(0, 13)
        Me.lblCP1.TabIndex = 3
        '
        'lblCpDec1
        '
        Me.lblCpDec1.AutoSize = True
        Me.lblCpDec1.Location = New System.Drawing.Point(132, 104)
        Me.lblCpDec1.Name = "lblCpDec1"
        Me.lblCpDec1.Size = New System.Drawing.Size(0, 13)
        Me.lblCpDec1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(245, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Due punti della curva alla stessa temperatura [°C]:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Cp salita [kJ/kgK]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(132, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Cp discesa [kJ/kgK]"
        '
        'btnPunto0
        '
        Me.btnPunto0.Location = New System.Drawing.Point(260, 67)
        Me.btnPunto0.Name = "btnPunto0"
        Me.btnPunto0.Size = New System.Drawing.Size(125, 23)
        Me.btnPunto0.TabIndex = 8
        Me.btnPunto0.Text = "Mantieni questo punto"
        Me.btnPunto0.UseVisualStyleBackColor = True
        '
        'btnPunto1
        '
        Me.btnPunto1.Location = New System.Drawing.Point(260, 99)
        Me.btnPunto1.Name = "btnPunto1"
        Me.btnPunto1.Size = New System.Drawing.Size(125, 23)
        Me.btnPunto1.TabIndex = 9
        Me.btnPunto1.Text = "Mantieni questo punto"
        Me.btnPunto1.UseVisualStyleBackColor = True
        '
        'frmTdoppia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 140)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnPunto0)
        Me.Controls.Add(Me.btnPunto1)
        Me.Controls.Add(Me.lblT)
        Me.Controls.Add(Me.lblCp0)
        Me.Controls.Add(Me.lblCpDec0)
        Me.Controls.Add(Me.lblCP1)
        Me.Controls.Add(Me.lblCpDec1)
        Me.Name = "frmTdoppia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Temperatura doppia"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblT As System.Windows.Forms.Label
    Friend WithEvents lblCp0 As System.Windows.Forms.Label
    Friend WithEvents lblCpDec0 As System.Windows.Forms.Label
    Friend WithEvents lblCP1 As System.Windows.Forms.Label
    Friend WithEvents lblCpDec1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnPunto0 As System.Windows.Forms.Button
    Friend WithEvents btnPunto1 As System.Windows.Forms.Button
End Class
