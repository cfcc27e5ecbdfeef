''' <summary>
''' Avvio del programma per le prove, dietro il codice d'accesso: le connessioni che apre modIO.ImpostaDB
''' (chiamata dal costruttore di FrmSplash) sui database costruiti accanto alle prove, poi la finestra principale creata direttamente.
''' </summary>
Public Module AppProva
    Private bAvviato As Boolean

    Public Sub Avvia()
        If bAvviato Then Return
        bAvviato = True
        modIO.ImpostaDB()
        ' Archivi utente nuovi, copiati dai modelli in una cartella propria delle prove (Mono fissa
        ' Documenti all'avvio del processo).
        Dim ute As String = IO.Path.Combine(IO.Path.GetTempPath(), "ebau_ute_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(ute)
        modIO.connUte.Close()
        ZenvozoIO.connUte.Close()
        ZenvozoIO.percorsoUte = ute
        IO.File.Copy(ZenvozoIO.percorsoAppl & "/DATI/RWU.mdb", ute & "/RWU.mdb")
        modIO.connUte = New OleDbConnection(ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.ACCESS, ute & "/RWU.mdb", ""))
        modIO.connUte.Open()
        ZenvozoIO.percorsoDb = ute
        ZenvozoIO.ApriConnUte()
    End Sub

    ''' <summary>
    ''' La finestra principale (istanza predefinita), creata senza mostrarla: il suo Load aprirebbe come progetto
    ''' la riga di comando del processo di prova.
    ''' </summary>
    Public Function Principale() As FrmMainPan
        Avvia()
        Dim frm As FrmMainPan = Global.Ebau.My.MyProject.Forms.FrmMainPan
        frm.CreateControl()
        Return frm
    End Function

    ''' <summary>
    ''' Progetto nuovo nella finestra principale, con il clima di Milano se milano.
    ''' </summary>
    Public Sub NuovoProgetto(Optional milano As Boolean = True)
        Principale()
        modPan.Prog = New ClsProgPan
        If milano Then modPan.Prog.Clima.Sigla = "MI" : modPan.Prog.Clima.IDcomune = 3
    End Sub

    ''' <summary>
    ''' Chiama un membro non pubblico (gestore d'evento, OnLoad, OnActivated, OnClick): le figlie MDI della finestra
    ''' principale non mostrata non ricevono eventi né clic.
    ''' </summary>
    Public Sub Invoca(oggetto As Object, metodo As String, ParamArray argomenti() As Object)
        oggetto.GetType.GetMethod(metodo, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(oggetto, argomenti)
    End Sub

    ''' <summary>Nodo dell'albero del progetto con il testo dato (ricerca in profondità).</summary>
    Public Function Nodo(frm As FrmMainPan, testo As String, Optional padre As TreeNodeCollection = Nothing) As TreeNode
        For Each n As TreeNode In If(padre, frm.TrvProg.Nodes)
            If n.Text = testo Then Return n
            Dim f As TreeNode = Nodo(frm, testo, n.Nodes)
            If f IsNot Nothing Then Return f
        Next
        Return Nothing
    End Function
End Module
