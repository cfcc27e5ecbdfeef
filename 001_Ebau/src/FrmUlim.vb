' Shows one wall's thermal values next to their limits. The constructor sets fixed text, colour
' and font on the legend labels. Each time the form is activated, Carica reads the climate data in
' Prog.Clima and the values of parete, and shows U, Yie and surface mass against their limits.
' Each comparison gets the symbol and colour that SetComparisonResult returns for a 0/1 code.
' CaricaDetr adds a further U panel when Prog.Bdetr is 1, and parete must be assigned before the
' form is first activated.
Option Explicit On
Public Class FrmUlim
    Public parete As ClsParetePan
    Public IDpar As Integer

    Sub New()
        MyBase.New
        'Legge le dimensioni inziali del form
        ' (sono contenute nella prima riga ":-" della stringa di testo del tag dell'oggetto)
        'e trasferisce le informazioni riguardanti le dimensioni iniziali di tutti i controlli presenti sul form
        'nelle stringhe dei tag dei rispettivi controlli. La riga inserita in coda contiene le informazioi di
        'dimensione, posizione e proprietà font.
        '
        InitializeComponent()
        Inizializza(Me)
        ' Only labels whose names start with "Lbl" (case-sensitive) are styled. The name's last
        ' character must be a digit: a name ending in "2" passes code 2, and any other ending
        ' makes Convert.ToByte throw.
        For Each lbl As Label In grpLegenda.Controls.OfType(Of Label).Union(pnlUlim.Controls.OfType(Of Label)).Union(grpYie.Controls.OfType(Of Label)).Where(Function(x) x.Name.StartsWith("Lbl"))
            lbl.Text = SetComparisonResult(Convert.ToByte(lbl.Name.Last.ToString)).Item1
            lbl.ForeColor = SetComparisonResult(Convert.ToByte(lbl.Name.Last.ToString)).Item2
            lbl.Font = SetComparisonResult(Convert.ToByte(lbl.Name.Last.ToString)).Item3
        Next
    End Sub

    'Gestione eventi
    Private Sub FrmUlim_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Reloading on every activation shows values changed elsewhere when the user returns to
        ' the form.
        Carica()
    End Sub

    Private Sub Carica()
        lblLoc.Text = Prog.Clima.Comune & " (" & Prog.Clima.Sigla & ")"
        lblGG.Text = Prog.Clima.GG.ToString
        lblZC.Text = Prog.Clima.Zc
        lblIrrMax.Text = Prog.Clima.Ims.ToString("0.0")
        If Prog.Clima.Ims < 290 Then lblConfrIrr.Text = "<" Else lblConfrIrr.Text = "≥"
        '
        lblU.Text = parete.UConfr.ToString("0.000")
        lblNota.Visible = False
        'caricamento trasmittanza termica fisso per le pareti
        '
        pnlUdetr.Visible = False
        '
        Dim ris As Tuple(Of Char, Color, Font)
        ' TipoInterv 0 or 1 compares UConfr with Urif, and 2 compares it with Ulim and shows the
        ' note. Values of 3 or more hide the U panel and skip CaricaDetr, so pnlUdetr stays
        ' hidden.
        If Prog.TipoInterv < 3 Then
            pnlUlim.Visible = True
            If Prog.TipoInterv <= 1 Then
                lblUlim.Text = parete.Urif.ToString("0.00")
                ' Convert.ToByte turns True into 1 and False into 0, so UConfr 0.28 against Urif
                ' 0.30 passes code 1.
                ris = SetComparisonResult(Convert.ToByte(parete.UConfr <= parete.Urif))
            Else
                lblNota.Visible = True
                lblUlim.Text = parete.Ulim.ToString("0.00")
                ris = SetComparisonResult(Convert.ToByte(parete.UConfr <= parete.Ulim))
            End If
            lblConfrUlim1.Text = ris.Item1
            lblConfrUlim1.ForeColor = ris.Item2
            If Prog.Bdetr = 1 Then CaricaDetr()
        Else
            pnlUlim.Visible = False
        End If

        lblYie.Text = parete.Yie.ToString("0.000")
        lblYlim.Text = parete.Ylim.ToString("0.000")
        ris = SetComparisonResult(Convert.ToByte(parete.Yie < parete.Ylim))
        lblConfrYie1.Text = ris.Item1
        lblConfrYie1.ForeColor = ris.Item2
        lblMsInt.Text = parete.MassaSupInt.ToString("0.0")
        ris = SetComparisonResult(Convert.ToByte(parete.MassaSupInt > 230))
        lblConfrMs1.Text = ris.Item1
        lblConfrMs1.ForeColor = ris.Item2
        ' The second-row labels are hidden only when Ims is at least 290 and both the Yie and mass
        ' symbols got ColVerde. Otherwise, with Ims 300 and Orient 0, the mass label still shows
        ' because Orient is below 1.
        If (Prog.Clima.Ims >= 290 AndAlso lblConfrYie1.ForeColor = ColVerde) And lblConfrMs1.ForeColor = ColVerde Then
            LblConfrYie2.Visible = False
            LblConfrMs2.Visible = False
        Else
            LblConfrYie2.Visible = Prog.Clima.Ims < 290 Or parete.Ylim = 0 Or (parete.Orient > 0 And parete.MassaSupInt > 230)
            LblConfrMs2.Visible = Prog.Clima.Ims < 290 Or parete.Orient < 1
        End If
    End Sub

    Private Sub CaricaDetr()
        pnlUdetr.Visible = True
        lblUdetr.Text = parete.Udetr.ToString("0.00")
        ' Uses the same 0/1 encoding as Carica, with Udetr as the limit.
        Dim risult As Tuple(Of Char, Color, Font) = SetComparisonResult(Convert.ToByte(parete.UConfr <= parete.Udetr))
        lblConfrUdetr.Text = risult.Item1
        lblConfrUdetr.ForeColor = risult.Item2
    End Sub
End Class
