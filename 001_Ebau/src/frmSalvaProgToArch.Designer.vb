<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalvaProgToArch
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
        Me.lblSalva = New System.Windows.Forms.Label()
        Me.btnSi = New System.Windows.Forms.Button()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.btnSiTutti = New System.Windows.Forms.Button()
        Me.btnAnnulla = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblSalva
        '
        Me.lblSalva.AutoSize = True
        Me.lblSalva.Location = New System.Drawing.Point(12, 20)
        Me.lblSalva.MaximumSize = New System.Drawing.Size(376, 0)
        Me.lblSalva.Name = "lblSalva"
        Me.lblSalva.Size = New System.Drawing.Size(0, 13)
        Me.lblSalva.TabIndex = 0
        '
        'btnSi
        '
        Me.btnSi.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnSi.Location = New System.Drawing.Point(12, 80)
        Me.btnSi.Name = "btnSi"
        Me.btnSi.Size = New System.Drawing.Size(85, 25)
        Me.btnSi.TabIndex = 1
        Me.btnSi.Text = "Sì"
        Me.btnSi.UseVisualStyleBackColor = True
        '
        'btnNo
        '
        Me.btnNo.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnNo.Location = New System.Drawing.Point(107, 80)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(85, 25)
        Me.btnNo.TabIndex = 2
        Me.btnNo.Text = "No"
        Me.btnNo.UseVisualStyleBackColor = True
        '
        'btnSiTutti
        '
        Me.btnSiTutti.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSiTutti.Location = New System.Drawing.Point(202, 80)
        Me.btnSiTutti.Name = "btnSiTutti"
        Me.btnSiTutti.Size = New System.Drawing.Size(85, 25)
        Me.btnSiTutti.TabIndex = 3
        Me.btnSiTutti.Text = "Sì a tutti"
        Me.btnSiTutti.UseVisualStyleBackColor = True
        '
        'btnAnnulla
        '
        Me.btnAnnulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnulla.Location = New System.Drawing.Point(297, 80)
        Me.btnAnnulla.Name = "btnAnnulla"
        Me.btnAnnulla.Size = New System.Drawing.Size(85, 25)
        Me.btnAnnulla.TabIndex = 4
        Me.btnAnnulla.Text = "Annulla"
        Me.btnAnnulla.UseVisualStyleBackColor = True
        '
        'frmSalvaProgToArch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.btnSi
        Me.CancelButton = Me.btnAnnulla
        Me.ClientSize = New System.Drawing.Size(400, 120)
        Me.Controls.Add(Me.lblSalva)
        Me.Controls.Add(Me.btnSi)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnSiTutti)
        Me.Controls.Add(Me.btnAnnulla)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSalvaProgToArch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Salva"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSalva As System.Windows.Forms.Label
    Friend WithEvents btnSi As System.Windows.Forms.Button
    Friend WithEvents btnNo As System.Windows.Forms.Button
    Friend WithEvents btnSiTutti As System.Windows.Forms.Button
    Friend WithEvents btnAnnulla As System.Windows.Forms.Button
End Class
