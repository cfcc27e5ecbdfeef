Public Class FrmProg
    ''' <summary>
    ''' True while Load fills the boxes, so their change handler does not write half-filled boxes
    ''' back into Prog.
    ''' </summary>
    Private bLoading As Boolean

    Sub New()
        InitializeComponent()
        Inizializza(Me)
        ColForm(Me, My.Resources.RW, applCol)
    End Sub

    Private Sub FrmProg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bLoading = True
        txtDescr.Text = Prog.Descr
        With Prog.Anagr
            txtCommittente.Text = .committente
            txtIndirizzo.Text = .indirizzo
            txtTelefono.Text = .telefono
            txtEmail.Text = .email
            txtEsecutore.Text = .esecutore
            txtCommento.Text = .commento
        End With
        bLoading = False
    End Sub

    ''' <summary>
    ''' Every box writes straight into the project: the rows of the report's "Dati del progetto".
    ''' </summary>
    Private Sub Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescr.TextChanged, txtCommittente.TextChanged, txtIndirizzo.TextChanged, txtTelefono.TextChanged, txtEmail.TextChanged, txtEsecutore.TextChanged, txtCommento.TextChanged
        If bLoading Then Exit Sub
        Prog.Descr = txtDescr.Text
        With Prog.Anagr
            .committente = txtCommittente.Text
            .indirizzo = txtIndirizzo.Text
            .telefono = txtTelefono.Text
            .email = txtEmail.Text
            .esecutore = txtEsecutore.Text
            .commento = txtCommento.Text
        End With
    End Sub
End Class
