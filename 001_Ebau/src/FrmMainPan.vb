' Drives the project tree of the main window and the forms it opens. CaricaProg rebuilds the wall
' nodes under "ndPareti" from Prog.Pareti through AggiornaNodo, and selecting a node closes every
' other open form before opening the matching editor or result form. Each wall node and its child
' nodes keep the wall's 1-based position in Tag, so AfterSelect can fetch the wall with Index - 1.
' The new, open and close commands all ask to save the current project when it has walls, then
' replace Prog and sFile and rebuild the tree.
Imports System.IO
Imports it.zenvozo.base

Public Class FrmMainPan

    ''' <summary>
    ''' Creates or refreshes the node for the wall at 1-based position Index. With 3 wall nodes,
    ''' Index 4 appends a new node and Index 2 reuses Nodes(1), so callers must pass at most the
    ''' current count plus one.
    ''' </summary>
    Public Sub AggiornaNodo(ByRef par As ClsParetePan, ByVal Index As Integer)
        Dim tmpNode As TreeNode
        Dim i As Integer

        If Me.TrvProg.Nodes(0).Nodes("ndPareti").Nodes.Count < Index Then
            tmpNode = New TreeNode(par.descr)
            Me.TrvProg.Nodes(0).Nodes("ndPareti").Nodes.Add(tmpNode)
        Else
            tmpNode = Me.TrvProg.Nodes(0).Nodes("ndPareti").Nodes(Index - 1)
            tmpNode.Text = par.descr
        End If
        tmpNode.Tag = Index
        ' Children are removed from the last one down so that each removal leaves the remaining
        ' indexes valid; afterwards Count is zero, so the check below depends only on the
        ' materials.
        If tmpNode.Nodes.Count > 0 Then
            For i = tmpNode.Nodes.Count To 1 Step -1
                tmpNode.Nodes.RemoveAt(i - 1)
            Next i
        End If

        ' Result nodes appear only for a wall that has materials; a wall without them stays a leaf
        ' and opens FrmParete when selected.
        If par.materiali.Any And tmpNode.Nodes.Count = 0 Then
            tmpNode.Nodes.Add(New TreeNode("Trasmittanze") With {.Tag = Index})
            tmpNode.Nodes.Add(New TreeNode("Rischio muffa") With {.Tag = Index})
            ' TmpInd is the position of the drying-time node (2), so the optional nodes are
            ' inserted relative to it.
            Dim TmpInd As Integer = tmpNode.Nodes.Add(New TreeNode("Tempo di asciugatura") With {.Tag = Index})
            tmpNode.Nodes.Add(New TreeNode("Relazione") With {.Tag = Index})
            ' Example with BsupE = 4 and the condensation node added: it goes in at 2, TmpInd
            ' becomes 3, and the phase-shift node goes in at 4, between drying time and Relazione.
            If Not (par.BsupE = 1 And par.BsupI = 0) Then
                tmpNode.Nodes.Insert(TmpInd, New TreeNode("Condensa interstiziale") With {.Tag = Index})
                TmpInd += 1
            End If
            If par.BsupE = 4 Then
                tmpNode.Nodes.Insert(TmpInd + 1, New TreeNode("Sfasamento e attenuazione") With {.Tag = Index})
            End If
        End If
    End Sub

    ''' <summary>
    ''' Space left for the child forms: the form width minus the left panel, and the form height
    ''' minus the menu strip and the bottom panel.
    ''' </summary>
    Public Function MisuraInt() As Size
        MisuraInt.Width = Me.Width - pnlLeft.Width
        MisuraInt.Height = Me.Height - MenuStrip.Height - pnlZenvozo.Height

    End Function

    Private Sub FrmMainPan_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Any error while closing the connections is swallowed, so closing the window never
            ' stops on a connection fault.
            If ZenvozoIO.conn.State = ConnectionState.Open Then ZenvozoIO.conn.Close()
            If connUte.State = ConnectionState.Open Then connUte.Close()
            ZenvozoIO.ChiudiConnServer()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub New()

        ' Chiamata obbligatoria dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Prog = New ClsProgPan
        ' Shows the first level of the tree as soon as the form is built.
        TrvProg.Nodes(0).Expand()

    End Sub

    Private Sub PulisciForm()
        ' Runs from the end because closing a form removes it from OpenForms; a form that fails to
        ' close is skipped.
        On Error Resume Next
        For i As Integer = My.Application.OpenForms.Count - 1 To 0 Step -1
            If Not My.Application.OpenForms(i) Is Me Then My.Application.OpenForms(i).Close()
        Next

    End Sub

    Private Sub MnuItemNuovo_Click(sender As Object, e As EventArgs) Handles mnuItemNuovo.Click
        If (Prog.Pareti.Any) Then
            Select Case MessageBox.Show("Salvare il progetto corrente?", "Salva", MessageBoxButtons.YesNoCancel)
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.Yes
                    SalvaProgEbau()
            End Select
        End If

        ' Fresh empty project with no file name; the tree is rebuilt and FrmProg is shown.
        Prog = New ClsProgPan
        sFile = ""
        Me.PulisciForm()
        CaricaProg()
    End Sub

    Private Sub MnuItemSalva_Click(sender As Object, e As EventArgs) Handles mnuItemSalva.Click
        SalvaProgEbau()
    End Sub

    Private Sub MnuItemApriOpa_Click(sender As Object, e As EventArgs) Handles mnuItemApri.Click
        If (Prog.Pareti.Any) Then
            Select Case MessageBox.Show("Salvare il progetto corrente?", "Salva", MessageBoxButtons.YesNoCancel)
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.Yes
                    SalvaProgEbau()
            End Select
        End If

        Dim OFD As New OpenFileDialog With {.Filter = "File EBAU (*.rw)|*.rw"}
        ' Cancel leaves the current project loaded; any other result loads the chosen file and
        ' then rebuilds the tree.
        Select Case OFD.ShowDialog(Me)
            Case DialogResult.Cancel
                Exit Sub
            Case Else
                sFile = OFD.FileName
                ApriProgEbau()

                Me.PulisciForm()
                CaricaProg()
        End Select


    End Sub

    Private Sub CaricaProg()
        Dim Index As Integer
        Dim i As Integer

        ' Removes the wall nodes from the end so the indexes still to be removed stay valid.
        For i = Me.TrvProg.Nodes(0).Nodes("ndPareti").Nodes.Count - 1 To 0 Step -1
            Me.TrvProg.Nodes(0).Nodes("ndPareti").Nodes.RemoveAt(i)
        Next

        For Each par As ClsParetePan In Prog.Pareti
            ' Index counts from 1 in list order, matching the Index - 1 lookup in
            ' TrvProg_AfterSelect.
            Index += 1
            AggiornaNodo(par, Index)
        Next
        Me.TrvProg.CollapseAll()
        Me.TrvProg.Nodes(0).Expand()
        Me.TrvProg.Nodes(0).Nodes("ndPareti").Expand()
        ' After a new project sFile is empty, so the title ends with the dash.
        Me.Text = "EBAU 4 - " & sFile
        FrmProg.Show()
    End Sub

    Private Sub FrmMainPan_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel keeps the window open; Yes saves before the FormClosed handler closes the
        ' connections.
        If (Prog.Pareti.Any) Then
            Select Case MsgBox("Salvare il progetto corrente?", MsgBoxStyle.YesNoCancel, "Chiusura in corso")
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                    Exit Sub
                Case MsgBoxResult.Yes
                    SalvaProgEbau()
            End Select
        End If
    End Sub

    Private Sub EsciToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EsciToolStripMenuItem.Click
        Me.Close()

    End Sub

    Private Sub MnuItemSalvaNome_Click(sender As Object, e As EventArgs) Handles mnuItemSalvaNome.Click
        Dim SFD As New SaveFileDialog With {.Filter = "File EBAU (*.rw)|*.rw"}
        ' Only OK continues; the chosen path becomes sFile, so later plain saves also write to it.
        If SFD.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        sFile = SFD.FileName
        SalvaProgEbau()
    End Sub

    Private Sub FrmMainPan_Load(sender As Object, e As EventArgs) Handles Me.Load
        'Chiudo la form di splash
        If FrmSplash IsNot Nothing Then FrmSplash.Close()


        ' The command line is taken as a single file path with its quotes removed, so a quoted
        ' path containing spaces still opens.
        If Command() <> "" Then
            sFile = Command.Replace("""", "")
            ApriProgEbau()
            CaricaProg()
        End If
    End Sub

    Private Sub ArchivioMaterialiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArchivioMaterialiToolStripMenuItem.Click
        Call frmArchMat.ShowDialog()
    End Sub

    Private Sub MnuItemSalvaArch_Click(sender As Object, e As EventArgs) Handles mnuItemSalvaArch.Click
        Dim cont As Integer

        ' With no walls nothing is archived; the confirmation appears only when SalvaArch returns
        ' a positive count.
        If Prog.Pareti.Count = 0 Then Exit Sub
        cont = SalvaArch()
        If cont > 0 Then MessageBox.Show("Salvataggio effettuato")
    End Sub

    Private Sub TrvProg_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TrvProg.AfterSelect
        Dim Index As Integer

        ' Closing all other forms first leaves only the form for the new selection open.
        Me.PulisciForm()
        ' Fixed nodes have Tag 0 or Nothing, which CInt turns into 0, so they are told apart by
        ' Name instead.
        Index = CInt(e.Node.Tag)

        If Index = 0 Then
            Select Case e.Node.Name
                Case "ndProg"
                    FrmProg.Show()
                    Exit Sub
                Case "ndClimaEst"
                    FrmClima.Show()
                    Exit Sub
                Case "ndClimaInt"

                    ' External climate data is required first; selecting ndClimaEst fires
                    ' AfterSelect again and opens FrmClima.
                    If Prog.Clima.Sigla = "" Then
                        MessageBox.Show("Selezionare i dati climatici esterni")
                        TrvProg.SelectedNode = (TrvProg.Nodes("ndProg").Nodes("ndClimaEst"))
                        Exit Sub
                    End If

                    FrmClimaInt.Show()
                    Exit Sub
                Case "ndEdificio"
                    If Prog.Clima.Sigla = "" Then
                        MessageBox.Show("Selezionare i dati climatici esterni")
                        TrvProg.SelectedNode = (TrvProg.Nodes("ndProg").Nodes("ndClimaEst"))
                        Exit Sub
                    End If

                    FrmDatiEdif.Show()
                    Exit Sub
                Case "ndPareti"
                    If Prog.Clima.Sigla = "" Then
                        MessageBox.Show("Selezionare i dati climatici esterni")
                        TrvProg.SelectedNode = (TrvProg.Nodes("ndProg").Nodes("ndClimaEst"))
                        Exit Sub
                    End If

                    ' Internal climate counts as missing only when both month indices and both
                    ' first temperature factors add up to zero.
                    If Prog.CondInt.IndMese100 + Prog.CondInt.IndMese80 = 0 And
                        Prog.CondInt.FattTemp100(1) + Prog.CondInt.FattTemp80(1) = 0 Then
                        MessageBox.Show("Selezionare i dati climatici interni")
                        TrvProg.SelectedNode = (TrvProg.Nodes("ndProg").Nodes("ndClimaInt"))
                        Exit Sub
                    End If

                    FrmPareti.Show()
                    Exit Sub
                Case "ndRelProg"
                    ' Nothing tells FrmSelRel that the report covers the whole project rather than
                    ' a single wall.
                    FrmSelRel.parete = Nothing
                    FrmSelRel.Show()
                    Exit Sub
                Case Else
                    Exit Sub
            End Select

        Else
            ' Wall children are matched by their text, so these strings must match the ones added
            ' in AggiornaNodo. The report opens as a modal dialog, while the other forms stay
            ' modeless.
            Select Case e.Node.Text
                Case "Trasmittanze"
                    FrmUlim.parete = Prog.Pareti(Index - 1)
                    FrmUlim.Show()
                Case "Rischio muffa"
                    FrmMuffa.parete = Prog.Pareti(Index - 1)
                    FrmMuffa.Show()

                Case "Condensa interstiziale"
                    FrmPress.parete = Prog.Pareti(Index - 1)
                    FrmPress.Show()
                Case "Tempo di asciugatura"
                    FrmAsciug.parete = Prog.Pareti(Index - 1)
                    FrmAsciug.Show()
                Case "Sfasamento e attenuazione"
                    FrmTempest.parete = Prog.Pareti(Index - 1)
                    FrmTempest.Show()
                Case "Relazione"
                    FrmSelRel.parete = Prog.Pareti(Index - 1)
                    FrmSelRel.ShowDialog()

                Case Else
                    ' The wall node itself, or a wall without result nodes, opens the wall editor.
                    FrmParete.parete = Prog.Pareti(Index - 1)
                    FrmParete.Show()
                    Exit Sub

            End Select
        End If


    End Sub

    Private Sub VideoTutorialToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VideoTutorialToolStripMenuItem.Click
        Process.Start("https://www.youtube.com/playlist?list=EXAMPLE_PLAYLIST_ID")
    End Sub

    Private Sub LicenzaDusoDeiSoftwareZENVOZOToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LicenzaDusoDeiSoftwareZENVOZOToolStripMenuItem.Click
        Process.Start("http://www.vendor.example/docs/software/LicenzaSoftware.pdf")
    End Sub

    Private Sub PnlSx_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlLeft.MouseMove
        ' Acts as a splitter: the cursor changes when the pointer is right of the tree, and
        ' dragging with the left button sets the panel width to the pointer X plus 5.
        If e.X > Me.TrvProg.Left + Me.TrvProg.Width Then
            pnlLeft.Cursor = Cursors.SizeWE
        Else
            pnlLeft.Cursor = Cursors.Default
        End If
        Me.TrvProg.Cursor = Cursors.Default

        If e.Button = MouseButtons.Left Then
            pnlLeft.Width = e.X + 5
        End If

    End Sub
End Class
