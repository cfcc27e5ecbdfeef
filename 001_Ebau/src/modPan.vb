' Holds state shared across the panel program and helpers for showing it: one project instance,
' two constants, Italian label tables with bounds-checked lookups, an MDI form initializer and a
' routine that writes Glaser condensation results into a grid. ScriviCond reads a ClsGlaser's
' interface list and each interface's monthly Gc and Ma arrays, and lays them out as three columns
' per interface that accumulates condensate. In drying mode it also adds one row per extra year.
' The lookup functions turn 0-based codes into labels, and MyEnum names some of the same codes.
Imports it.zenvozo.base.ZenvozoUtil

Module modPan
    ''' <summary>
    ''' Created when the module loads and reachable from anywhere through the module, so every form
    ''' that uses Prog sees the same project object.
    ''' </summary>
    Public Prog As New ClsProgPan
    Public MaLim As Double = 0.5
    ''' <summary>
    ''' Hours in a 365-day year: 24 * 365 = 8760.
    ''' </summary>
    Public Nt As Integer = 24 * 365
    ''' <summary>
    ''' Set by FrmSplash from the access code entered: 1 for the RW code, 0 for the user code.
    ''' </summary>
    Public config As Byte
    ''' <summary>
    ''' Project type labels by 0-based code; TipoProgDescr returns an empty string for any code
    ''' outside 0 to 3.
    ''' </summary>
    Private ReadOnly mTipoProgDescr As String() = New String() {"Nuova costruzione",
                                                                "Ristrutturazione importante di 1° livello",
                                                                "Ristrutturazione importante di 2° livello o Riqualificazione energetica",
                                                                "Edificio esistente senza necessità di confronto con i limiti"}
    ''' <summary>
    ''' Labels for the space beyond a boundary, codes 0 to 4; MyEnum.BordoEdificio uses 2 and 3 for
    ''' the Terreno and Vespaio aerato entries.
    ''' </summary>
    Private ReadOnly mTipoAmbDescr As String() = New String() {"Riscaldato",
                                                               "Non riscaldato",
                                                               "Terreno",
                                                               "Vespaio aerato",
                                                               "Esterno"}
    ''' <summary>
    ''' Eleven labels for configurations of an unheated space, codes 0 to 10, read through
    ''' TipoAmbConfDescr.
    ''' </summary>
    Private ReadOnly mTipoAmbConfDescr As String() = New String() {"Sottotetto con tasso di ventilazione elevato senza rivestimento con feltro o assito",
                                                                   "Sottotetto con tetto non isolato",
                                                                   "Sottotetto con tetto isolato",
                                                                   "Ambiente con una parete esterna",
                                                                   "Ambiente senza serramenti esterni e con almeno due pareti esterne",
                                                                   "Ambiente con serramenti esterni e con almeno due pareti esterne (per esempio autorimesse)",
                                                                   "Ambiente con tre pareti esterne (per esempio vani scala esterni)",
                                                                   "Piano interrato o seminterrato senza finestre e serramenti esterni",
                                                                   "Piano interrato o seminterrato con finestre e serramenti esterni",
                                                                   "Aree interne di circolazione (senza muri esterni e con ricambio d'aria minore di 0.5 Vol/h)",
                                                                   "Aree interne di ventilazione liberamente ventilate"}
    ''' <summary>
    ''' Code 0 is horizontal and codes 1 to 8 go round the compass starting from south;
    ''' MyEnum.Orientamento.Nord = 5 matches the Nord entry.
    ''' </summary>
    Private ReadOnly mOrientDescr As String() = New String() {"Orizzontale",
                                                              "Sud",
                                                              "Sud-Est",
                                                              "Est",
                                                              "Nord-Est",
                                                              "Nord",
                                                              "Nord-Ovest",
                                                              "Ovest",
                                                              "Sud-Ovest"}

    ''' <summary>
    ''' Rebuilds grd from VAP. Rows 0 to 11 must already exist, one per month, and the grid keeps
    ''' them. Gc and Ma are read from index 1 up, while index 0 is only read as the month before the
    ''' first. With bAsciug the arrays must also reach index NrMesi, or 120 when NrMesi is 0.
    ''' </summary>
    Public Sub ScriviCond(ByRef grd As DataGridView, ByRef VAP As ClsGlaser, Optional ByVal bAsciug As Boolean = False)
        With grd
            ' Steps down from the last column to index 1, so only the first column survives and
            ' the interface columns from a previous call are gone.
            For i As Integer = .Columns.Count To 2 Step -1
                .Columns.RemoveAt(i - 1)
            Next

            Dim index, imesefine, nmesi, i1, i2 As Integer
            If bAsciug Then
                ' Drops the year rows left by an earlier drying run, keeping the twelve month
                ' rows.
                For i1 = .RowCount - 1 To 12 Step -1
                    .Rows.RemoveAt(i1)
                Next
                imesefine = 0
                ' NrMesi of 0 falls back to ten year rows with no leftover row. Below 12, nmesi is
                ' 0, so no year rows or leftover row are added.
                If VAP.NrMesi = 0 Then
                    nmesi = 10
                Else
                    ' Integer division into whole years and leftover months, e.g. NrMesi = 29
                    ' gives nmesi = 2 and imesefine = 5.
                    nmesi = VAP.NrMesi \ 12
                    If nmesi > 0 Then imesefine = VAP.NrMesi - nmesi * 12
                End If
                ' Rows.Add appends after the twelve month rows, so year i1 lands at row i1 + 10.
                ' For example, year 2 goes at row 12.
                For i1 = 2 To nmesi
                    .Rows.Add()
                    .Rows(i1 + 10).HeaderCell.Value = "Settembre " & i1.ToString
                Next
                ' With NrMesi = 29 the leftover 5 becomes index 2, and the last row is headed
                ' Mese(2) & " 3".
                If imesefine > 0 Then
                    index = imesefine
                    ' Maps the leftover month count to a Mese index: 1 to 3 become 10 to 12, 4
                    ' and above drop by 3 (5 gives 2).
                    If index < 4 Then
                        index += 9
                    Else
                        index -= 3
                    End If
                    .Rows.Add()
                    .Rows(.Rows.Count - 1).HeaderCell.Value = Mese(index) & " " & (nmesi + 1).ToString
                End If
            End If

            Dim Iface As ClsInterfaccia
            ' The first interface is taken as the outer surface and the last as the inner one.
            ' Interfaces with MaMax of 0 or less get no columns, so the column count depends on
            ' how many accumulate condensate.
            For i1 = 1 To VAP.interfacce.Count
                Iface = VAP.interfacce(i1 - 1)
                If Iface.MaMax > 0 Then
                    If i1 = 1 Then
                        .Columns.Add("Interfaccia" & i1, "Sup.est." & vbCrLf & "g [g/m²s]")
                    ElseIf i1 = VAP.interfacce.Count Then
                        .Columns.Add("Interfaccia" & i1, "Sup.int." & vbCrLf & "g [g/m²s]")
                    Else
                        .Columns.Add("Interfaccia" & i1, "Interf." & i1 - 1 & vbCrLf & "g [g/m²s]")
                    End If
                    .Columns.Add("CondAcc" & i1, vbCrLf & "Ma [g/m²]")
                    .Columns.Add("Giorni" & i1, vbCrLf & "Giorni [-]")

                    For i2 = 0 To 11
                        ' Values are multiplied by 1000 before formatting with one decimal, so a
                        ' Gc of 0.0012 shows as 1.2.
                        .Rows(i2).Cells("Interfaccia" & i1).Value = (1000 * Iface.Gc(i2 + 1)).ToString("0.0")
                        ' A positive flux is shaded grey and a negative one light blue, both with
                        ' white text. A zero flux resets the cell to black on white, clearing
                        ' colours left from an earlier call.
                        If Iface.Gc(i2 + 1) <> 0 Then
                            If Iface.Gc(i2 + 1) > 0 Then
                                .Rows(i2).Cells("Interfaccia" & i1).Style.BackColor = ColGrigio
                            Else
                                .Rows(i2).Cells("Interfaccia" & i1).Style.BackColor = ColAzzurro
                            End If
                            .Rows(i2).Cells("Interfaccia" & i1).Style.ForeColor = Color.White
                        Else
                            .Rows(i2).Cells("Interfaccia" & i1).Style.BackColor = Color.White
                            .Rows(i2).Cells("Interfaccia" & i1).Style.ForeColor = Color.Black
                        End If

                        .Rows(i2).Cells("CondAcc" & i1).Value = (1000 * Iface.Ma(i2 + 1)).ToString("0.0")
                        ' The test is on the unscaled value. An Ma of 0.6 shows as 600.0 on red,
                        ' while 0.3 shows as 300.0 on grey.
                        If Iface.Ma(i2 + 1) > 0 Then
                            If Iface.Ma(i2 + 1) > 0.5 Then
                                .Rows(i2).Cells("CondAcc" & i1).Style.BackColor = ColRosso
                            Else
                                .Rows(i2).Cells("CondAcc" & i1).Style.BackColor = ColGrigio
                            End If
                            .Rows(i2).Cells("CondAcc" & i1).Style.ForeColor = Color.White
                        Else
                            .Rows(i2).Cells("CondAcc" & i1).Style.BackColor = Color.White
                            .Rows(i2).Cells("CondAcc" & i1).Style.ForeColor = Color.Black
                        End If
                        ' Giorni is filled only in the month where the accumulation has just
                        ' returned to zero after a positive previous month. For the first row that
                        ' previous month is Ma(0).
                        If Iface.Ma(i2 + 1) = 0 And Iface.Ma(i2) > 0 Then
                            .Rows(i2).Cells("Giorni" & i1).Value = Iface.t1
                        Else
                            .Rows(i2).Cells("Giorni" & i1).Value = ""
                        End If
                    Next

                    ' Each extra year row shows the end-of-year entry, index i2 * 12. For year 2
                    ' that is index 24, compared with index 23 for the Giorni test.
                    If bAsciug Then
                        For i2 = 2 To nmesi
                            .Rows(i2 + 10).Cells("Interfaccia" & i1).Value = (1000 * Iface.Gc(i2 * 12)).ToString("0.0")
                            If Iface.Gc(i2 * 12) <> 0 Then
                                If Iface.Gc(i2 * 12) > 0 Then
                                    .Rows(i2 + 10).Cells("Interfaccia" & i1).Style.BackColor = ColGrigio
                                Else
                                    .Rows(i2 + 10).Cells("Interfaccia" & i1).Style.BackColor = ColAzzurro
                                End If
                                .Rows(i2 + 10).Cells("Interfaccia" & i1).Style.ForeColor = Color.White
                            Else
                                .Rows(i2 + 10).Cells("Interfaccia" & i1).Style.BackColor = Color.White
                                .Rows(i2 + 10).Cells("Interfaccia" & i1).Style.ForeColor = Color.Black
                            End If

                            .Rows(i2 + 10).Cells("CondAcc" & i1).Value = (1000 * Iface.Ma(i2 * 12)).ToString("0.0")
                            If Iface.Ma(i2 * 12) > 0 Then
                                If Iface.Ma(i2 * 12) > 0.5 Then
                                    .Rows(i2 + 10).Cells("CondAcc" & i1).Style.BackColor = ColRosso
                                Else
                                    .Rows(i2 + 10).Cells("CondAcc" & i1).Style.BackColor = ColGrigio
                                End If
                                .Rows(i2 + 10).Cells("CondAcc" & i1).Style.ForeColor = Color.White
                            Else
                                .Rows(i2 + 10).Cells("CondAcc" & i1).Style.BackColor = Color.White
                                .Rows(i2 + 10).Cells("CondAcc" & i1).Style.ForeColor = Color.Black
                            End If
                            If Iface.Ma(i2 * 12) = 0 And Iface.Ma(i2 * 12 - 1) > 0 Then
                                .Rows(i2 + 10).Cells("Giorni" & i1).Value = Iface.t1
                            Else
                                .Rows(i2 + 10).Cells("Giorni" & i1).Value = ""
                            End If
                        Next
                        ' The leftover row shows the final entry, index NrMesi. Here positive
                        ' values use ColGrigio50 instead of ColGrigio.
                        If imesefine > 0 Then
                            .Rows(.RowCount - 1).Cells("Interfaccia" & i1).Value = (1000 * Iface.Gc(VAP.NrMesi)).ToString("0.0")
                            If Iface.Gc(VAP.NrMesi) <> 0 Then
                                If Iface.Gc(VAP.NrMesi) > 0 Then
                                    .Rows(.RowCount - 1).Cells("Interfaccia" & i1).Style.BackColor = ColGrigio50
                                Else
                                    .Rows(.RowCount - 1).Cells("Interfaccia" & i1).Style.BackColor = ColAzzurro
                                End If
                                .Rows(.RowCount - 1).Cells("Interfaccia" & i1).Style.ForeColor = Color.White
                            Else
                                .Rows(.RowCount - 1).Cells("Interfaccia" & i1).Style.BackColor = Color.White
                                .Rows(.RowCount - 1).Cells("Interfaccia" & i1).Style.ForeColor = Color.Black
                            End If

                            .Rows(.RowCount - 1).Cells("CondAcc" & i1).Value = (1000 * Iface.Ma(VAP.NrMesi)).ToString("0.0")
                            If Iface.Ma(VAP.NrMesi) > 0 Then
                                If Iface.Ma(VAP.NrMesi) > 0.5 Then
                                    .Rows(.RowCount - 1).Cells("CondAcc" & i1).Style.BackColor = ColRosso
                                Else
                                    .Rows(.RowCount - 1).Cells("CondAcc" & i1).Style.BackColor = ColGrigio50
                                End If
                                .Rows(.RowCount - 1).Cells("CondAcc" & i1).Style.ForeColor = Color.White
                            Else
                                .Rows(.RowCount - 1).Cells("CondAcc" & i1).Style.BackColor = Color.White
                                .Rows(.RowCount - 1).Cells("CondAcc" & i1).Style.ForeColor = Color.Black
                            End If
                            If Iface.Ma(VAP.NrMesi) = 0 And Iface.Ma(VAP.NrMesi - 1) > 0 Then
                                .Rows(.RowCount - 1).Cells("Giorni" & i1).Value = Iface.t1
                            Else
                                .Rows(.RowCount - 1).Cells("Giorni" & i1).Value = ""
                            End If
                        End If
                    Else
                        ' In a single-year run, any condensate still present at month 12 turns the
                        ' last month's Ma cell red, even below the 0.5 threshold used above.
                        If Iface.Ma(12) > 0 Then
                            .Rows(11).Cells("CondAcc" & i1).Style.BackColor = ColRosso
                            .Rows(11).Cells("CondAcc" & i1).Style.ForeColor = Color.White
                        Else
                            .Rows(11).Cells("CondAcc" & i1).Style.ForeColor = Color.Black
                        End If
                    End If
                End If
            Next
            ' Starts at 1 so the kept first column keeps its own layout.
            For i1 = 1 To .Columns.Count - 1
                .Columns(i1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(i1).Width = 60
            Next
        End With

    End Sub

    ''' <summary>
    ''' Each of the four lookups returns an empty string for a negative code or one past the end of
    ''' its table, instead of throwing.
    ''' </summary>
    Public Function TipoProgDescr(ByVal index As Integer) As String
        If index < 0 OrElse index > mTipoProgDescr.Count - 1 Then
            Return ""
        Else
            Return mTipoProgDescr(index)
        End If
    End Function

    Public Function TipoAmbDescr(ByVal index As Integer) As String
        If index < 0 OrElse index > mTipoAmbDescr.Count - 1 Then
            Return ""
        Else
            Return mTipoAmbDescr(index)
        End If
    End Function

    Public Function TipoAmbConfDescr(ByVal index As Integer) As String
        If index < 0 OrElse index > mTipoAmbConfDescr.Count - 1 Then
            Return ""
        Else
            Return mTipoAmbConfDescr(index)
        End If
    End Function

    Public Function OrientDescr(ByVal index As Integer) As String
        If index < 0 OrElse index > mOrientDescr.Count - 1 Then
            Return ""
        Else
            Return mOrientDescr(index)
        End If
    End Function

    ''' <summary>
    ''' Opens frm inside the main window, as an MDI child sized to its child area (MisuraInt).
    ''' </summary>
    Public Sub Inizializza(ByRef frm As Form)
        frm.MdiParent = My.Forms.FrmMainPan
        frm.Size = My.Forms.FrmMainPan.MisuraInt
    End Sub

    ''' <summary>
    ''' Codes compared by FrmControTerra: BsupE as in mTipoAmbDescr, Orient as in mOrientDescr, and
    ''' ClsTerra.TipoScherm (0 sheltered, 1 medium, 2 exposed).
    ''' </summary>
    Public Class MyEnum
        ''' <summary>
        ''' These values are positions in mTipoAmbDescr: 2 is Terreno and 3 is Vespaio aerato.
        ''' </summary>
        Public Enum BordoEdificio
            TERRA = 2
            VESPAIO = 3
        End Enum
        Public Enum Orientamento
            Nord = 5
        End Enum
        Public Enum TipoScherm
            PROTETTO = 0
            MEDIO = 1
            ESPOSTO = 2
        End Enum
    End Class

End Module
