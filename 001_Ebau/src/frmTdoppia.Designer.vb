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
        Me.SuspendLayout()
        '
        'lblT
        '
        Me.lblT.AutoSize = True
        Me.lblT.Location = New System.Drawing.Point(12, 20)
        Me.lblT.Name = "lblT"
        Me.lblT.Size = New System.Drawing.Size(0, 13)
        Me.lblT.TabIndex = 0
        '
        'lblCp0
        '
        Me.lblCp0.AutoSize = True
        Me.lblCp0.Location = New System.Drawing.Point(132, 20)
        Me.lblCp0.Name = "lblCp0"
        Me.lblCp0.Size = New System.Drawing.Size(0, 13)
        Me.lblCp0.TabIndex = 1
        '
        'lblCpDec0
        '
        Me.lblCpDec0.AutoSize = True
        Me.lblCpDec0.Location = New System.Drawing.Point(252, 20)
        Me.lblCpDec0.Name = "lblCpDec0"
        Me.lblCpDec0.Size = New System.Drawing.Size(0, 13)
        Me.lblCpDec0.TabIndex = 2
        '
        'lblCP1
        '
        Me.lblCP1.AutoSize = True
        Me.lblCP1.Location = New System.Drawing.Point(12, 60)
        Me.lblCP1.Name = "lblCP1"
        Me.lblCP1.Size = New System.Drawing.Size(0, 13)
        Me.lblCP1.TabIndex = 3
        '
        'lblCpDec1
        '
        Me.lblCpDec1.AutoSize = True
        Me.lblCpDec1.Location = New System.Drawing.Point(132, 60)
        Me.lblCpDec1.Name = "lblCpDec1"
        Me.lblCpDec1.Size = New System.Drawing.Size(0, 13)
        Me.lblCpDec1.TabIndex = 4
        '
        'frmTdoppia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 160)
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
End Class
