''' <summary>
''' A dialog for choosing which report sections to generate for one wall, or for the whole project.
''' On activation it enables or disables section boxes depending on whether the wall is in
''' Prog.Pareti and on its BsupE/BsupI values, then reapplies the L10 preset. Confirming collects
''' the enabled, checked boxes into FrmRtfRep.bSelRel, hands over the wall and builds the document.
''' Cancelling clears the project tree selection.
''' </summary>
Public Class FrmSelRel
    Public parete As ClsParetePan

    Private Sub BtnAnnulla_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnulla.Click
        Me.Close()
        FrmMainPan.TrvProg.SelectedNode = Nothing
    End Sub

    Private Sub BtnRel_Click(sender As System.Object, e As System.EventArgs) Handles btnRel.Click

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        FrmRtfRep.bSelRel = New List(Of String)
        ' Boxes are taken in TabIndex order, so sections follow the on-screen layout. A disabled
        ' box is skipped even if it is still checked.
        For Each ctr As CheckBox In Panel1.Controls _
                .OfType(Of CheckBox).Except({ChkSelAll, ChkSelL10}).OrderBy(Function(x) x.TabIndex) _
                .Where(Function(x) x.Enabled AndAlso x.Checked)
            ' The stored key is the control name without "chk", e.g. chkCond gives "Cond".
            FrmRtfRep.bSelRel.Add(ctr.Name.Replace("chk", ""))
        Next
        Me.Close()
        ' The wall is assigned and the form shown before CreaDocProg runs.
        FrmRtfRep.parete = parete
        FrmRtfRep.Show()
        FrmRtfRep.CreaDocProg()

        Cursor.Current = Cursors.Default
        Application.DoEvents()
    End Sub

    Sub New()
        InitializeComponent()
        ColForm(Me, My.Resources.RW, applCol)
    End Sub

    Private Sub FrmSelRel_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Prog.Pareti.IndexOf(parete) < 0 Then
            ' The instance is kept after a single-structure run, which disabled these boxes.
            For Each chk In {chkDatiProg, chkElencoPar, chkCond, chkTempest} : chk.Enabled = True : Next
            ' Toggling off and then on raises CheckedChanged even when the box was already
            ' checked. This reapplies the preset to the newly enabled boxes.
            Me.ChkSelL10.Checked = False : Me.ChkSelL10.Checked = True
        Else
            'inserendo la verifica della prima struttura solo chp deve essere con elenco e Dati di progetto
            Me.chkDatiProg.Enabled = False
            Me.chkDatiProg.Checked = False

            Me.chkElencoPar.Enabled = False
            Me.chkElencoPar.Checked = False
            'verifichiamo se nella stratigrafia il bSuoE e bSupI
            If Not (parete.BsupE = 1 And parete.BsupI = 0) Then
                Me.chkCond.Enabled = True
            Else
                Me.chkCond.Enabled = False
                Me.chkCond.Checked = False
            End If
            'verifichiamo il tipo di bSupE
            If parete.BsupE = 4 Then
                Me.chkTempest.Enabled = True
            Else
                Me.chkTempest.Enabled = False
                Me.chkTempest.Checked = False
            End If
            Me.ChkSelL10.Checked = False : Me.ChkSelL10.Checked = True
        End If
    End Sub

    Private Sub ChkSel_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSelAll.CheckedChanged
        Dim bChk As Boolean = ChkSelAll.Checked
        ' Clearing L10 runs its handler, which also unchecks ChkSelAll.
        ChkSelL10.Checked = False
        For Each ctr As CheckBox In Panel1.Controls.OfType(Of CheckBox).Except({ChkSelAll, ChkSelL10}).Where(Function(x) x.Enabled)
            ctr.Checked = bChk
        Next
        ' This restores the state that the nested L10 handler cleared.
        ChkSelAll.Checked = bChk
    End Sub

    Private Sub ChkSelL10_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSelL10.CheckedChanged
        Dim bChk As Boolean = ChkSelL10.Checked
        ChkSelAll.Checked = False
        ' A non-null Tag marks a box as part of the L10 preset.
        For Each ctr As CheckBox In Panel1.Controls.OfType(Of CheckBox).Except({ChkSelAll, ChkSelL10}).Where(Function(x) x.Tag IsNot Nothing AndAlso x.Enabled)
            ctr.Checked = bChk
        Next
        ChkSelL10.Checked = bChk
    End Sub
End Class
