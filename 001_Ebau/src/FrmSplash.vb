' Shows a code prompt when the program starts and lets it continue only with a known code. A
' matching code sets the shared config flag, opens the main panel and closes this form. The
' constructor prepares the database first and ends the program if the connection is still closed.
' A right-click opens a menu whose item closes the form.
Imports System.ComponentModel

Public Class FrmSplash

    Private Sub BtnAcc_Click(sender As Object, e As EventArgs) Handles btnAcc.Click
        ' The read-write code is tested first, so text equal to both codes gives config 1.
        If TxtCodRW.Text = psswdUteRW Then
            config = 1
        ElseIf TxtCodRW.Text = psswdUte Then
            config = 0
        Else
            MessageBox.Show("Il codice non è corretto")
            Exit Sub
        End If

        My.Forms.FrmMainPan.Show()
        Me.Close()

    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Must run before the state check below, because End stops the whole process immediately.
        ImpostaDB()
        ' Aggiungi le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        If connUte.State = ConnectionState.Closed Then
            End
        End If

    End Sub

    Private Sub FrmSplash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblVers.Text = "Versione " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." &
            My.Application.Info.Version.Build & "." & My.Application.Info.Version.MinorRevision
        lblData.Text = My.Application.Info.Description
        TxtCodRW.Select()
    End Sub

    Private Sub FrmSplash_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick

        If e.Button = MouseButtons.Right Then
            ' MousePosition is in screen coordinates, so the menu opens at the cursor.
            MnuEsci.Show(MousePosition.X, MousePosition.Y)
        End If

    End Sub

    Private Sub EsciToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EsciToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
