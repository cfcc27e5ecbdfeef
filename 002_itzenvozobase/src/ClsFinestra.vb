' Models one window-type building element: a frame, glazing, an optional opaque panel and the
' joints around glass and panel. It derives their areas from the overall and leaf dimensions, then
' an area-weighted transmittance, a shutter-corrected value and solar-gain factors per orientation
' and month. A change to geometry runs Tipo or BOpa to SetAnte or CalcArea, then to CalcU,
' CalcUcorr and mHpl. A change to the glazing indices runs CalcUg, which looks up the Ug table
' through the connection conn, and then CalcU. Salva and Apri persist the element and its
' sub-objects to OleDb or SQLite, keyed by IDfin. The sub-objects are created in the constructors
' and must exist before any setter runs, because CalcArea writes their areas.
Imports it.zenvozo.elem
Imports it.zenvozo.util
Imports OleDb
Imports System.Data.SQLite
Imports System.Windows.Forms

Public Class ClsFinestra
    Public descr As String
    ''' <summary>
    ''' When the value is 1, the NrVetri setter reruns the Ug lookup. Any value of 1 or more makes
    ''' the Area and Ff setters recompute U.
    ''' </summary>
    Private mTipoDato As Byte ' 0 = default; 1 = dati secondari (calcolo U in base a spesore, eps e gas)

    ' dati principali del componente trasparente
    Private mArea As Double
    ''' <summary>
    ''' There are nine orientation slots, 0 to 8. In the hourly constructor, slot 0 is the
    ''' horizontal surface and slots 1 to 8 are vertical, with azimuths a quarter turn of pi/4
    ''' apart.
    ''' </summary>
    Private mNr(8) As Integer 'Numero di ripetizioni del componente per orientamento
    ''' <summary>
    ''' Only the Nr setter recomputes this total of repetitions over all orientations.
    ''' </summary>
    Private mNrTot As Integer
    ''' <summary>
    ''' Sum of mArea times the repetitions for each orientation. The Nr and Area setters rebuild it,
    ''' and ApriOrient accumulates it as rows are read.
    ''' </summary>
    Private mAreaTot As Double
    Private mFf As Double = 0.2 'Fattore di forma = rapporto area telaio / area finestra
    ''' <summary>
    ''' Set either by CalcU from the component areas or directly through the U property. Apri reads
    ''' it last, so a stored value overrides the value computed while loading.
    ''' </summary>
    Private mU As Double 'Coeff termico convettivo
    ''' <summary>
    ''' Index 0 holds 1/(1/U - 0.17) computed from mU, and index 1 holds the same expression
    ''' computed from mUshut.
    ''' </summary>
    Private mHpl(1) As Double     '. Aggiunto dall'introduzione del D.M.63/2020
    Private mIndEps As Byte     '. Aggiunto dall'introduzione del D.M.63/2020
    Private mIndSpess As Byte     '. Aggiunto dall'introduzione del D.M.63/2020
    Private mIndGas As Byte     '. Aggiunto dall'introduzione del D.M.63/2020
    Public ombre As ClsOmbre
    ''' <summary>
    ''' Indexed by orientation (0 to 8) and month (1 to 12). The constructors set every cell to 1,
    ''' and CaricaFw overwrites the cells from the Fw table.
    ''' </summary>
    Private mFw(8, 12) As Double
    ''' <summary>
    ''' Filled only by the ClsClimaOra constructor. The ClsClima constructor erases the array, so it
    ''' is Nothing, and Clone uses that to pick which constructor to call.
    ''' </summary>
    Public ombreOra(8) As ClsOmbreOra

    ''' <summary>
    ''' mUshut is U with the shutter's extra resistance added. mUcorr blends mUshut and mU using the
    ''' weight mFshut.
    ''' </summary>
    Private mUshut, mUcorr As Double
    ''' <summary>
    ''' Weight of the shuttered state in mUcorr. No code in this class assigns it after this
    ''' initializer.
    ''' </summary>
    Private mFshut As Double = 0.6
    Public phiSol(12), phiEx(12), phiSolRif(12) As Double
    Public oscur As New ClsOscur
    Public scherm As New ClsScherm
    ''' <summary>
    ''' Result of CalcGglSh, exposed read-only through GglSh.
    ''' </summary>
    Private mGglSh As Double
    ''' <summary>
    ''' The IndQ setter maps an index to this value, and the Q setter can then override it. The
    ''' default of 1 matches the column default in CreaTabella.
    ''' </summary>
    Private mQ As Double = 1
    Private mIndQ As Byte
    Public telaio As ClsTelaio
    Public trasp As ClsTrasp
    Public pann As ClsPareteTermica 'Pannello presente in gueste tipologie di finestra: Sch,Tar,Luc
    Public giuntoTrasp As ClsGiunto 'per Sch,Tar,Luc
    Public giuntoPann As ClsGiunto 'per Sch,Tar,Luc
    ''' <summary>
    ''' mTipo ranges 0-4, 5-8 and 9 and up, which SetAnte maps to a leaf count. mBopa is 0 for
    ''' glazing only, 1 for glass plus a panel, and 2 for a fully opaque panel.
    ''' </summary>
    Private mTipo, mBopa, mNrAnte As Byte
    ''' <summary>
    ''' mLw and mHw are the overall width and height. mLg and mHg are the size of one leaf's infill.
    ''' mHg2 is a second infill height, used only for types 5 to 8.
    ''' </summary>
    Private mLw, mHw, mLg, mHg, mHg2 As Double

    ''' <summary>
    ''' Writes the element under a known ID. It first deletes the row, then inserts the core
    ''' columns, then fills the other columns with separate UPDATE statements, and finally hands the
    ''' same ID to each sub-object.
    ''' </summary>
    Public Sub Salva(ByRef cnn As OleDbConnection, ID As Integer)
        ' The finestre table has no key constraint, so deleting first is what keeps the following
        ' INSERT from producing a second row with the same IDfin.
        Dim cmd As New OleDbCommand("DELETE FROM finestre WHERE IDfin=" & ID, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' A failed delete is taken to mean the table does not exist. CreaTabella then builds
            ' both finestre and finOrient, and the INSERT below runs against the new table.
            CreaTabella(cnn)
        End Try

        ' Only the description goes in as a positional OleDb parameter. Numbers are turned into
        ' text and passed through VirgPunto before being placed in the SQL.
        cmd.CommandText = "INSERT INTO finestre (IDfin,descr,area,Ff,U,eps,g) VALUES (" & ID & ",?," & VirgPunto(mArea.ToString) & "," & VirgPunto(mFf.ToString) & "," & VirgPunto(mU.ToString) & "," & VirgPunto(Eps.ToString) & "," & VirgPunto(trasp.G.ToString) & ")"
        cmd.Parameters.AddWithValue("@descr", If(descr, ""))
        cmd.ExecuteNonQuery()
        ' The command object is reused for statements that have no placeholder, so the parameter
        ' from the INSERT must not stay attached to it.
        cmd.Parameters.Clear()

        cmd.CommandText = "UPDATE finestre SET tipoDato=" & mTipoDato & " WHERE IDfin=" & ID
        cmd.ExecuteNonQuery()

        cmd.CommandText = "UPDATE finestre SET indSpess=" & mIndSpess & ", indEps=" & mIndEps & ", indGas=" & mIndGas & " WHERE IDfin=" & ID
        cmd.ExecuteNonQuery()

        cmd.CommandText = "UPDATE finestre SET indQ=" & mIndQ & ", Q=" & VirgPunto(mQ.ToString) & " WHERE IDfin=" & ID
        cmd.ExecuteNonQuery()

        cmd.CommandText = "UPDATE finestre SET tipo=" & mTipo & ",opa=" & mBopa & ",Lw=" & VirgPunto(mLw.ToString) & ",Hw=" & VirgPunto(mHw.ToString) & ",Lg=" & VirgPunto(mLg.ToString) & ",Hg=" & VirgPunto(mHg.ToString) & ",Hg2=" & VirgPunto(mHg2.ToString) & " WHERE IDfin=" & ID
        cmd.ExecuteNonQuery()

        ' Each sub-object writes its own rows under the same ID. They have to be saved after the
        ' main row so that every table shares one IDfin.
        scherm.Salva(cnn, ID)
        oscur.Salva(cnn, ID)
        telaio.Salva(cnn, ID)
        trasp.Salva(cnn, ID)
        ' The glazing joint is saved unless the element is fully opaque (mBopa 2). The panel joint
        ' is saved only when a panel exists (mBopa 1 or 2). Each joint's Salva replaces only its
        ' own tipo, so the element's joint rows are cleared here first.
        cmd.CommandText = "DELETE FROM finGiunti WHERE IDfin=" & ID
        Try : cmd.ExecuteNonQuery() : Catch ex As Exception : End Try
        If mBopa < 2 Then giuntoTrasp.Salva(cnn, ID, 1)
        If mBopa > 0 Then giuntoPann.Salva(cnn, ID, 2)
        ' The panel reuses the generic wall-saving routine, with the table names and key column
        ' passed in for it.
        pann.Salva(cnn, "pannelli", "pannMat", "IDfin", ID, "", 0)
    End Sub

    ''' <summary>
    ''' Saves by description. It looks for a row whose descr matches the trimmed description, asks
    ''' the user before overwriting, and otherwise takes the next free ID. It then calls the ID
    ''' overload.
    ''' </summary>
    Public Sub Salva(ByRef cnn As OleDbConnection)
        Dim ID As Integer
        Dim dr As OleDbDataReader
        Dim cmd As New OleDbCommand("SELECT * FROM finestre WHERE descr LIKE ?", cnn)
        cmd.Parameters.AddWithValue("@descr", Trim(descr))
        Try
            ' If the first query fails, the tables are created and the same query is run again. A
            ' second failure propagates to the caller.
            dr = cmd.ExecuteReader()
        Catch ex As Exception
            CreaTabella(cnn)
            dr = cmd.ExecuteReader()
        End Try
        cmd.Parameters.Clear()
        ' A matching row triggers a Yes/No prompt. Answering No closes the reader and leaves the
        ' database untouched.
        If dr.HasRows Then
            Dim res As DialogResult = MessageBox.Show("Elemento " & descr & " già presente, sovrascrivere?", "Salva", MessageBoxButtons.YesNo)
            If res = Windows.Forms.DialogResult.No Then
                dr.Close()
                Exit Sub
            End If
            dr.Read()
            ' Reuses the ID of the first matching row, so the overwritten element keeps its
            ' identity in the other tables.
            ID = dr.Item("IDfin")
            dr.Close()
            cmd.CommandText = "DELETE FROM finestre WHERE IDfin = " & ID
            cmd.ExecuteNonQuery()
        Else
            dr.Close()
            cmd.CommandText = "SELECT MAX(IDfin) FROM finestre"
            Try
                ' MAX plus one gives the new ID, so existing IDs 1 to 4 give 5. On an empty table
                ' MAX returns NULL, CInt throws, and the catch starts numbering at 1.
                ID = CInt(cmd.ExecuteScalar) + 1
            Catch ex As Exception
                ID = 1
            End Try
        End If
        Salva(cnn, ID)
    End Sub

    Public Sub Salva(ByRef cnn As SQLiteConnection)
        Dim ID As Integer
        Dim dr As SQLiteDataReader
        Dim cmd As New SQLiteCommand("SELECT * FROM finestre WHERE descr LIKE @descr", cnn)
        cmd.Parameters.AddWithValue("@descr", Trim(descr))
        Try
            dr = cmd.ExecuteReader()
        Catch ex As Exception
            CreaTabella(cnn)
            dr = cmd.ExecuteReader()
        End Try
        cmd.Parameters.Clear()
        If dr.HasRows Then
            Dim res As DialogResult = MessageBox.Show("Elemento " & descr & " già presente, sovrascrivere?", "Salva", MessageBoxButtons.YesNo)
            If res = Windows.Forms.DialogResult.No Then
                dr.Close()
                Exit Sub
            End If
            dr.Read()
            ID = dr.Item("IDfin")
            dr.Close()
            cmd.CommandText = "DELETE FROM finestre WHERE IDfin = " & ID
            cmd.ExecuteNonQuery()
        Else
            dr.Close()
            cmd.CommandText = "SELECT MAX(IDfin) FROM finestre"
            Try
                ID = CInt(cmd.ExecuteScalar) + 1
            Catch ex As Exception
                ID = 1
            End Try
        End If
        Salva(cnn, ID)
    End Sub

    ''' <summary>
    ''' SQLite version of the ID overload. The tipoDato update tolerates failure, and a failed
    ''' indQ/Q update adds those two columns to an existing table before trying again.
    ''' </summary>
    Public Sub Salva(ByRef cnn As SQLiteConnection, ID As Integer)
        Dim cmd As New SQLiteCommand("DELETE FROM finestre WHERE IDfin=" & ID, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn)
        End Try

        cmd.CommandText = "INSERT INTO finestre (IDfin,descr,area,Ff,U,eps,g) VALUES (" & ID & ",@descr," & VirgPunto(mArea.ToString) & "," & VirgPunto(mFf.ToString) & "," & VirgPunto(mU.ToString) & "," & VirgPunto(Eps.ToString) & "," & VirgPunto(trasp.G.ToString) & ")"
        cmd.Parameters.AddWithValue("@descr", If(descr, ""))
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()

        Try
            cmd.CommandText = "UPDATE finestre SET tipoDato=" & mTipoDato & " WHERE IDfin=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        cmd.CommandText = "UPDATE finestre SET indSpess=" & mIndSpess & ", indEps=" & mIndEps & ", indGas=" & mIndGas & " WHERE IDfin=" & ID
        cmd.ExecuteNonQuery()

        Try
            cmd.CommandText = "UPDATE finestre SET indQ=" & mIndQ & ", Q=" & VirgPunto(mQ.ToString) & " WHERE IDfin=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' This path runs when the table was created without the indQ and Q columns. Both
            ' columns are added here, so that the retry at the end of the catch can succeed.
            cmd.CommandText = "ALTER TABLE finestre ADD indQ INTEGER DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE finestre ADD Q DOUBLE DEFAULT 1"
            cmd.ExecuteNonQuery()
            ' Rows that existed before the columns were added get indQ=0 and Q=1, the same default
            ' Q of 1 used in CreaTabella.
            cmd.CommandText = "UPDATE finestre SET indQ=0, Q=1"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE finestre SET indQ=" & mIndQ & ", Q=" & VirgPunto(mQ.ToString) & " WHERE IDfin=" & ID
            cmd.ExecuteNonQuery()
        End Try

        cmd.CommandText = "UPDATE finestre SET tipo=" & mTipo & ",opa=" & mBopa & ",Lw=" & VirgPunto(mLw.ToString) & ",Hw=" & VirgPunto(mHw.ToString) & ",Lg=" & VirgPunto(mLg.ToString) & ",Hg=" & VirgPunto(mHg.ToString) & ",Hg2=" & VirgPunto(mHg2.ToString) & " WHERE IDfin=" & ID
        cmd.ExecuteNonQuery()

        scherm.Salva(cnn, ID)
        oscur.Salva(cnn, ID)
        telaio.Salva(cnn, ID)
        trasp.Salva(cnn, ID)
        cmd.CommandText = "DELETE FROM finGiunti WHERE IDfin=" & ID
        Try : cmd.ExecuteNonQuery() : Catch ex As Exception : End Try
        If mBopa < 2 Then giuntoTrasp.Salva(cnn, ID, 1)
        If mBopa > 0 Then giuntoPann.Salva(cnn, ID, 2)
        pann.Salva(cnn, "pannelli", "pannMat", "IDfin", ID, "", 0)
    End Sub

    ''' <summary>
    ''' Loads the main fields from a reader that the caller has already moved onto a row. No
    ''' sub-object is loaded here.
    ''' </summary>
    Public Sub Apri(ByRef DR As OleDbDataReader)
        descr = DR("descr").ToString
        ' The geometry columns may be missing. If any of them is, that column and the ones after
        ' it in this block keep their previous values.
        Try
            mTipo = DR.Item("tipo")
            mBopa = DR.Item("opa")
            mLw = DR.Item("Lw")
            mHw = DR.Item("Hw")
            mLg = DR.Item("Lg")
            mHg = DR.Item("Hg")
            mHg2 = DR.Item("Hg2")
        Catch ex As Exception

        End Try
        ' SetAnte runs CalcArea with the geometry just read. The area, Ff and U read after it then
        ' overwrite the computed values, so the stored figures take priority.
        SetAnte()
        mArea = DR.Item("area")
        Try
            mTipoDato = DR.Item("tipoDato")
        Catch ex As Exception

        End Try
        mIndSpess = DR.Item("indSpess")
        mIndEps = DR.Item("indEps")
        mIndGas = DR.Item("indGas")
        mFf = DR.Item("Ff")
        mU = DR.Item("U")
        ' Eps writes straight into trasp.EpsEst, so the glazing object has to exist already.
        Eps = DR.Item("eps")
        ' indQ and Q are optional columns. If they are absent, the current index and Q are kept.
        Try
            mIndQ = DR.Item("indQ")
            mQ = DR.Item("Q")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the element by ID. If no row exists, the main fields stay unchanged, but each
    ''' sub-object is still opened with the same ID.
    ''' </summary>
    Public Sub Apri(ByRef cnn As OleDbConnection, ID As Integer)
        Dim cmd As New OleDbCommand("SELECT * FROM finestre WHERE IDfin=" & ID, cnn)
        Dim DR As OleDbDataReader = cmd.ExecuteReader
        If DR.HasRows Then
            DR.Read()

            descr = DR("descr").ToString
            Try
                mTipo = DR.Item("tipo")
                mBopa = DR.Item("opa")
                mLw = DR.Item("Lw")
                mHw = DR.Item("Hw")
                mLg = DR.Item("Lg")
                mHg = DR.Item("Hg")
                mHg2 = DR.Item("Hg2")
            Catch ex As Exception

            End Try
            SetAnte()
            mArea = DR.Item("area")
            Try
                mTipoDato = DR.Item("tipoDato")
            Catch ex As Exception

            End Try
            mIndSpess = DR.Item("indSpess")
            mIndEps = DR.Item("indEps")
            mIndGas = DR.Item("indGas")
            mFf = DR.Item("Ff")
            mU = DR.Item("U")
            Eps = DR.Item("eps")
            Try
                mIndQ = DR.Item("indQ")
                mQ = DR.Item("Q")
            Catch ex As Exception

            End Try
        End If
        DR.Close()
        cmd.Dispose()

        ' The sub-objects load in a fixed order. CaricaFw needs trasp.NrVetri, so it must come
        ' after trasp.Apri. CalcUcorr needs both oscur.DeltaR and the stored mU, so it comes last.
        oscur.Apri(cnn, ID)
        'Ricerca della tenda interna associata si può fare prima del caricamento dell'ombre via codOscur
        scherm.Apri(cnn, ID)
        telaio.Apri(cnn, ID)
        trasp.Apri(cnn, ID)
        CaricaFw()
        giuntoTrasp.Apri(cnn, ID, 1)
        giuntoPann.Apri(cnn, ID, 2)
        pann.Apri(cnn, "pannelli", "pannMat", "IDfin", ID, "", 0, "")
        ' Only Ucorr is refreshed here. mHpl keeps whatever was last computed, until CalcU or the
        ' U setter runs.
        CalcUcorr()
    End Sub

    ''' <summary>
    ''' Same sequence as the OleDb overload, run against an SQLite connection.
    ''' </summary>
    Public Sub Apri(ByRef cnn As SQLiteConnection, ID As Integer)
        Dim cmd As New SQLiteCommand("SELECT * FROM finestre WHERE IDfin = " & ID, cnn)
        Dim DR As SQLiteDataReader = cmd.ExecuteReader
        If DR.HasRows Then
            DR.Read()

            descr = DR("descr").ToString
            Try
                mTipo = DR.Item("tipo")
                mBopa = DR.Item("opa")
                mLw = DR.Item("Lw")
                mHw = DR.Item("Hw")
                mLg = DR.Item("Lg")
                mHg = DR.Item("Hg")
                mHg2 = DR.Item("Hg2")
            Catch ex As Exception

            End Try
            SetAnte()
            mArea = DR.Item("area")
            Try
                mTipoDato = DR.Item("tipoDato")
            Catch ex As Exception

            End Try
            mIndSpess = DR.Item("indSpess")
            mIndEps = DR.Item("indEps")
            mIndGas = DR.Item("indGas")
            mFf = DR.Item("Ff")
            mU = DR.Item("U")
            Eps = DR.Item("eps")
            Try
                mIndQ = DR.Item("indQ")
                mQ = DR.Item("Q")
            Catch ex As Exception

            End Try
        End If
        DR.Close()
        cmd.Dispose()

        oscur.Apri(cnn, ID)
        'Ricerca della tenda interna associata si può fare prima del caricamento dell'ombre via codOscur
        scherm.Apri(cnn, ID)
        telaio.Apri(cnn, ID)
        trasp.Apri(cnn, ID)
        CaricaFw()
        giuntoTrasp.Apri(cnn, ID, 1)
        giuntoPann.Apri(cnn, ID, 2)
        pann.Apri(cnn, "pannelli", "pannMat", "IDfin", ID, "", 0, "")
        CalcUcorr()
    End Sub
    ''' <summary>
    ''' Reads one finOrient row that the caller has already positioned. mArea must be loaded
    ''' beforehand, and mAreaTot is added to without being reset, so the caller has to clear it
    ''' before the first row.
    ''' </summary>
    Public Sub ApriOrient(ByRef dr As OleDbDataReader)
        ' The orient value is used directly as an index into mNr and the shading arrays, so it
        ' must be between 0 and 8.
        Dim kOrient As Integer = dr.Item("orient")
        mNr(kOrient) = dr.Item("nr")
        mAreaTot += mArea * mNr(kOrient)
        With ombre
            ' The L0..L2 and H0..H2 columns are optional. A missing pair leaves that obstruction
            ' size unchanged, while the three angle columns below are required.
            For i As Integer = 0 To 2
                Try
                    .L(i, kOrient) = dr.Item("L" & i)
                    .H(i, kOrient) = dr.Item("H" & i)
                Catch ex As Exception

                End Try
            Next i
            .Ang(0, kOrient) = dr.Item("angOstrEst")
            .Ang(1, kOrient) = dr.Item("angAggOrizz")
            .Ang(2, kOrient) = dr.Item("angAggVert")
        End With
    End Sub
    ''' <summary>
    ''' Resets mAreaTot and then rebuilds it from every finOrient row for this element. mNrTot is
    ''' not recomputed here; only the Nr setter does that.
    ''' </summary>
    Public Sub ApriOrient(ByRef cnn As OleDbConnection, ID As Integer)
        Dim kOrient As Integer
        Dim cmd As New OleDbCommand("Select * FROM finOrient WHERE IDfin = " & ID & " ORDER BY orient", cnn)
        Dim DR As OleDbDataReader = cmd.ExecuteReader
        mAreaTot = 0
        Do While DR.Read
            kOrient = DR.Item("orient")
            mNr(kOrient) = DR.Item("nr")
            ' Example: with mArea 1.8 and rows giving nr 2 and nr 1, mAreaTot ends at 5.4.
            mAreaTot += mArea * mNr(DR.Item("orient"))
            With ombre
                For i As Integer = 0 To 2
                    Try
                        .L(i, kOrient) = DR.Item("L" & i)
                        .H(i, kOrient) = DR.Item("H" & i)
                    Catch ex As Exception

                    End Try
                Next i
                .Ang(0, kOrient) = DR.Item("angOstrEst")
                .Ang(1, kOrient) = DR.Item("angAggOrizz")
                .Ang(2, kOrient) = DR.Item("angAggVert")
            End With
        Loop
        DR.Close()
        cmd.Dispose()
    End Sub

#Region "creazione tabella"

   ''' <summary>
   ''' Creates both the element table and the per-orientation table. Neither has a key. finOrient
   ''' gets no L/H columns, which is why ApriOrient reads those columns inside Try.
   ''' </summary>
   Private Sub CreaTabella(ByRef cnn As OleDbConnection)
      Dim query = "CREATE TABLE finestre (
        IDfin INT DEFAULT 0,
        descr VARCHAR(255),
        area DOUBLE DEFAULT 0,
        Ff DOUBLE DEFAULT 0,
        per DOUBLE DEFAULT 0,
        U DOUBLE DEFAULT 0,
        g DOUBLE DEFAULT 0,
        eps DOUBLE DEFAULT 0,

        tipoDato TINYINT DEFAULT 0,
        indSpess TINYINT DEFAULT 0,
        indEps TINYINT DEFAULT 0,
        indGas TINYINT DEFAULT 0,

        tipo TINYINT DEFAULT 0,
        opa  TINYINT DEFAULT 0,
        Lw DOUBLE DEFAULT 0,
        Hw DOUBLE DEFAULT 0,
        Lg DOUBLE DEFAULT 0,
        Hg DOUBLE DEFAULT 0,
        Hg2 DOUBLE DEFAULT 0,

        indQ TINYINT DEFAULT 0,
        Q DOUBLE DEFAULT 1)"
      Dim cmd As New OleDb.OleDbCommand(query, cnn)
      cmd.ExecuteNonQuery()
      query = "CREATE TABLE finOrient (
        IDfin INT DEFAULT 0,
        orient INT DEFAULT 0,
        Nr INT DEFAULT 0,
        angOstrEst DOUBLE DEFAULT 0,
        angAggOrizz DOUBLE DEFAULT 0,
        angAggVert DOUBLE DEFAULT 0)"
      cmd.CommandText = query
      cmd.ExecuteNonQuery()
   End Sub

   ''' <summary>
   ''' SQLite counterpart, with the same column set and the same defaults.
   ''' </summary>
   Private Sub CreaTabella(ByRef cnn As SQLiteConnection)
      Dim query = "CREATE TABLE finestre (
        IDfin INT DEFAULT 0,
        descr VARCHAR(255),
        area DOUBLE DEFAULT 0,
        Ff DOUBLE DEFAULT 0,
        per DOUBLE DEFAULT 0,
        U DOUBLE DEFAULT 0,
        g DOUBLE DEFAULT 0,
        eps DOUBLE DEFAULT 0,

        tipoDato TINYINT DEFAULT 0,
        indSpess TINYINT DEFAULT 0,
        indEps TINYINT DEFAULT 0,
        indGas TINYINT DEFAULT 0,

        tipo TINYINT DEFAULT 0,
        opa  TINYINT DEFAULT 0,
        Lw DOUBLE DEFAULT 0,
        Hw DOUBLE DEFAULT 0,
        Lg DOUBLE DEFAULT 0,
        Hg DOUBLE DEFAULT 0,
        Hg2 DOUBLE DEFAULT 0,

        indQ TINYINT DEFAULT 0,
        Q DOUBLE DEFAULT 1)"
        Dim cmd As New SQLiteCommand(query, cnn)
        cmd.ExecuteNonQuery()
        query = "CREATE TABLE finOrient (
        IDfin INT DEFAULT 0,
        orient INT DEFAULT 0,
        Nr INT DEFAULT 0,
        angOstrEst DOUBLE DEFAULT 0,
        angAggOrizz DOUBLE DEFAULT 0,
        angAggVert DOUBLE DEFAULT 0)"
        cmd.CommandText = query
        cmd.ExecuteNonQuery()
    End Sub
#End Region

#Region "Dati cronologici (v.2.2)"
    ''' <summary>
    ''' The width is copied to every hourly shading object. The Try absorbs the case where ombreOra
    ''' is Nothing after the ClsClima constructor, so that CalcArea still runs.
    ''' </summary>
    Public Property Lw() As Double
        Get
            Return mLw
        End Get
        Set(ByVal value As Double)
            mLw = value
            Try
                For i As Integer = 0 To 8
                    ombreOra(i).Lw = Lw
                Next
            Catch ex As Exception

            End Try
            CalcArea()
        End Set
    End Property
    ''' <summary>
    ''' The height is handled in the same way as the width: it is copied into the hourly shading
    ''' objects and then the areas are recomputed.
    ''' </summary>
    Public Property Hw() As Double
        Get
            Return mHw
        End Get
        Set(ByVal value As Double)
            mHw = value
            Try
                For i As Integer = 0 To 8
                    ombreOra(i).Hw = Hw
                Next
            Catch ex As Exception

            End Try
            CalcArea()
        End Set
    End Property
    ''' <summary>
    ''' Each infill dimension feeds CalcArea. Setting them in any order gives the same result once
    ''' the last one is set.
    ''' </summary>
    Public Property Lg() As Double
        Get
            Return mLg
        End Get
        Set(ByVal value As Double)
            mLg = value
            CalcArea()
        End Set
    End Property
    Public Property Hg() As Double
        Get
            Return mHg
        End Get
        Set(ByVal value As Double)
            mHg = value
            CalcArea()
        End Set
    End Property
    Public Property Hg2() As Double
        Get
            Return mHg2
        End Get
        Set(ByVal value As Double)
            mHg2 = value
            CalcArea()
        End Set
    End Property
    Public ReadOnly Property NrAnte As Integer
        Get
            Return mNrAnte
        End Get
    End Property

    ''' <summary>
    ''' Changing the type changes the leaf count and therefore every area.
    ''' </summary>
    Public Property Tipo() As Byte
        Get
            Return mTipo
        End Get
        Set(ByVal value As Byte)
            mTipo = value
            SetAnte()
        End Set
    End Property
    ''' <summary>
    ''' Example: type 3 gives 3 leaves, type 6 gives 2, and type 10 gives 2. Type 0 gives no leaves,
    ''' so for types below 5 the infill area becomes zero and the frame takes the whole opening.
    ''' </summary>
    Private Sub SetAnte()
        If mTipo < 5 Then
            mNrAnte = mTipo 'Sup
        ElseIf mTipo < 9 Then
            mNrAnte = mTipo - 4 'Tar
        Else
            mNrAnte = mTipo - 8 'Luc
        End If
        CalcArea()
    End Sub
    Public Property BOpa() As Byte
        Get
            Return mBopa
        End Get
        Set(ByVal value As Byte)
            mBopa = value
            CalcArea()
        End Set
    End Property
    ''' <summary>
    ''' Splits the opening into glazing, panel and frame, and sets the joint lengths for glass and
    ''' panel. For types 9 and up, the overall area and the component areas are kept as they are.
    ''' After the split, Ff and U are updated.
    ''' </summary>
    Public Sub CalcArea()
        If mTipo < 9 Then
            ' All four derived quantities are zeroed first, so a part that the chosen layout does
            ' not use is left at zero.
            trasp.Area = 0
            pann.Area = 0
            giuntoTrasp.LunghTot = 0
            giuntoPann.LunghTot = 0
            mArea = mLw * mHw
            If mTipo < 5 Then
                'finestra o porta-finestra
                If mBopa = 0 Then
                    ' Example: Lw 1.2, Hw 1.5, two leaves of 0.5 by 1.3. The area is 1.8, the
                    ' glazing 1.3, the frame 0.5, and the glass joint 2*(0.5+1.3)*2 = 7.2.
                    trasp.Area = mLg * mHg * mNrAnte
                    telaio.Area = mArea - trasp.Area
                    giuntoTrasp.LunghTot = 2 * (mLg + mHg) * mNrAnte
                Else
                    pann.Area = mLg * mHg * mNrAnte
                    telaio.Area = mArea - pann.Area
                    giuntoPann.LunghTot = 2 * (mLg + mHg) * mNrAnte
                End If
            Else
                Select Case mBopa
                    Case 0 'trasparente
                        ' With no panel, the glass covers both heights. The joint perimeter counts
                        ' the width twice per height section, so with Lg 0.5, Hg 1 and Hg2 0.8 on
                        ' one leaf it is 2*(1+1.8) = 5.6.
                        trasp.Area = mLg * (mHg + mHg2) * mNrAnte
                        giuntoTrasp.LunghTot = 2 * (2 * mLg + mHg + mHg2) * mNrAnte
                        telaio.Area = mArea - trasp.Area
                    Case 1 'tutti tipi
                        trasp.Area = mLg * mHg * mNrAnte
                        giuntoTrasp.LunghTot = 2 * (mLg + mHg) * mNrAnte
                        ' In the mixed layout, mHg is the glass height and mHg2 the panel height.
                        ' Each gets its own joint perimeter.
                        pann.Area = mLg * mHg2 * mNrAnte
                        giuntoPann.LunghTot = 2 * (mLg + mHg2) * mNrAnte
                        telaio.Area = mArea - trasp.Area - pann.Area
                    Case 2 'opaco
                        pann.Area = mLg * (mHg + Hg2) * mNrAnte
                        giuntoPann.LunghTot = 2 * (2 * mLg + mHg + mHg2) * mNrAnte
                        telaio.Area = mArea - pann.Area
                End Select
            End If
        Else
            ' For types 9 and up, only the part that the opacity excludes is zeroed. The frame
            ' takes whatever is left of the existing area.
            If mBopa = 2 Then trasp.Area = 0
            If mBopa = 0 Then pann.Area = 0
            telaio.Area = mArea - trasp.Area - pann.Area
        End If
        If mArea > 0 Then
            ' Ff is re-derived only for an opaque element, when there is glass, or when Ff equals
            ' 1. Otherwise it keeps its value. In the 1.8 and 0.5 example above it becomes about
            ' 0.278.
            If mBopa = 2 Or trasp.Area > 0 Or mFf = 1 Then mFf = telaio.Area / mArea
        End If
        CalcU()
    End Sub
    ''' <summary>
    ''' Computes the solar factor with the screen in place. The screen's calculation mode picks one
    ''' of three things: plain glass, glass scaled by the screen factor, or a detailed model that
    ''' depends on screen position.
    ''' </summary>
    Public Sub CalcGglSh()
        Dim Untr, Usch, Ush As Double
        Select Case scherm.TipoCalc
            Case 0
                mGglSh = trasp.G
            Case 1
                mGglSh = trasp.G * scherm.Fshut
            Case 2
                Select Case scherm.Besterna
                    ' For these positions the conductances are fixed numbers. When the glass U is
                    ' 0, its resistance term is dropped, and Untr is built from the screen and air
                    ' terms alone.
                    Case 1 'bianca
                        Usch = 5
                        Ush = 10
                        If trasp.U = 0 Then
                            Untr = 1 / (1 / Usch + 1 / Ush)
                        Else
                            Untr = 1 / (1 / trasp.U + 1 / Usch + 1 / Ush)
                        End If
                        mGglSh = scherm.Tau * trasp.G + scherm.Alpha * Untr / Ush + scherm.Tau * (1 - trasp.G) * Untr / Usch
                    Case 0 'esterna
                        Ush = 30
                        If trasp.U = 0 Then
                            Untr = Ush
                        Else
                            Untr = 1 / (1 / trasp.U + 1 / Ush)
                        End If
                        ' Example: G 0.6, Rho 0.5, Alpha 0.1, glass U 1.4 gives Untr about 1.338.
                        ' The result is 0.6*(1 - 0.3 - 0.1*1.338/30), about 0.42.
                        mGglSh = trasp.G * (1 - trasp.G * scherm.Rho - scherm.Alpha * Untr / Ush)
                    Case 2 'interna
                        Usch = 3
                        If trasp.U = 0 Then
                            Untr = Usch
                        Else
                            Untr = 1 / (1 / trasp.U + 1 / Usch)
                        End If
                        mGglSh = trasp.G * scherm.Tau + trasp.G * (scherm.Alpha + (1 - trasp.G) * scherm.Rho) * Untr / Usch
                End Select

                ' The ratio is written back into the screen, so that AsolEst and Asol use it from
                ' now on. A G of 0 leaves the factor at 1 rather than dividing by zero.
                If trasp.G = 0 Then
                    scherm.Fshut = 1
                Else
                    scherm.Fshut = mGglSh / trasp.G
                End If
        End Select
    End Sub
    Public ReadOnly Property GglSh() As Double
        Get
            GglSh = mGglSh
        End Get
    End Property

    ''' <summary>
    ''' Blends a fixed diffuse factor of 0.8 with a direct-beam factor derived from the sun angle,
    ''' weighting each by its irradiance. Exp(a*Log(Fs)) computes Fs to the power a.
    ''' </summary>
    Public Function Fw(ByVal Idiff As Double, ByVal Idir As Double, ByVal angSole As Double) As Double
        Dim Fd As Double = 0.8, Fs, FwVar As Double

        Fs = angSole / 90

        FwVar = 1 - 0.25 / mQ * Fs * Fs
        ' Log needs a positive argument, so the power terms are added only when the angle is above
        ' 0. At 0, FwVar stays at 1.
        If Fs > 0 Then
            FwVar += -8 * Math.Exp((5.2 + 0.7 * mQ) * Math.Log(Fs)) + (7 + 0.25 / mQ) * Math.Exp((5.26 + 0.06 * NrVetri + (0.73 + 0.04 * NrVetri) * mQ) * Math.Log(Fs))
        End If
        If FwVar < 0 Then FwVar = 0

        ' Example: angle 0, Idiff 100, Idir 300 gives FwVar 1 and a result of (80+300)/400 = 0.95.
        Fw = (Fd * Idiff + FwVar * Idir) / (Idiff + Idir)
    End Function

    ''' <summary>
    ''' Maps a category index to a Q value used by Fw. An index outside 1 to 13, including 0, gives
    ''' Q 1.
    ''' </summary>
    Public Property IndQ() As Byte
        Get
            Return mIndQ
        End Get
        Set(ByVal Valore As Byte)
            mIndQ = Valore

            Select Case mIndQ
                Case 1
                    mQ = 1
                Case 2, 3
                    mQ = 2
                Case 4
                    mQ = 2.5
                Case 5, 6
                    mQ = 3.5
                Case 7
                    mQ = 4
                Case 8
                    mQ = 4.5
                Case 9
                    mQ = 6
                Case 10 To 13
                    mQ = 10
                Case Else
                    mQ = 1
            End Select
        End Set
    End Property
    ''' <summary>
    ''' Sets Q directly without changing the index. Clone uses this after IndQ, so the exact source
    ''' value survives.
    ''' </summary>
    Public Property Q() As Double
        Get
            Return mQ
        End Get
        Set(ByVal Valore As Double)
            mQ = Valore
        End Set
    End Property
#End Region

#Region "Trasparenza + ombre"
    ''' <summary>
    ''' Changing the pane count reloads the monthly factors. In secondary-data mode it also looks up
    ''' the glass U and G again.
    ''' </summary>
    Public Property NrVetri() As Byte
        Get
            Return trasp.NrVetri
        End Get
        Set(ByVal value As Byte)
            trasp.NrVetri = value
            CaricaFw()
            If mTipoDato = 1 Then CalcUg()
        End Set
    End Property
    ''' <summary>
    ''' Reads the factor table for the current pane count through conn. The mese column gives the
    ''' month index, and columns 3 onward give orientations 0 to 8 in order. If no rows are found,
    ''' the previous values are kept.
    ''' </summary>
    Public Sub CaricaFw()
        Dim cmd As New OleDbCommand("SELECT * FROM Fw WHERE vetri=" & trasp.NrVetri & " ORDER BY ID", conn)
        Dim DR As OleDbDataReader = cmd.ExecuteReader()
        Dim k As Integer
        If DR.HasRows Then
            Do While DR.Read
                For k = 0 To 8
                    mFw(k, DR.Item("mese")) = DR.Item(k + 3)
                Next
            Loop
        End If
        DR.Close()
    End Sub
    Public Function AsolEst(indOrient As Integer) As Double
        ' Uses the month-7 factor and the screen factor as it stands, with no shading-obstruction
        ' term.
        AsolEst = scherm.Fshut * trasp.G * mFw(indOrient, 7) * (1 - mFf) * mArea * mNr(indOrient)
    End Function
    ''' <summary>
    ''' Effective solar area for one orientation and month. It is the combined shading factor times
    ''' G, Fw, the glazed share (1 - Ff), the unit area and the repetition count.
    ''' </summary>
    Public Function Asol(indOrient As Integer, indMese As Integer) As Double
        ombre.CalcFshGl(scherm.Fshut, indOrient, indMese)
        ' Example: FshGl 0.8, G 0.6, Fw 0.9, Ff 0.2, area 1.8 and 2 units give about 1.244.
        Asol = ombre.FshGl(indOrient, indMese) * trasp.G * mFw(indOrient, indMese) * (1 - mFf) * mArea * mNr(indOrient)
    End Function
    ''' <summary>
    ''' Same product as Asol, but with the reference screen factor and the reference shading
    ''' results.
    ''' </summary>
    Public Function AsolRif(indOrient As Integer, indMese As Integer) As Double
        ombre.CalcFshGlRif(scherm.FshutRif, indOrient, indMese)
        AsolRif = ombre.FshGlRif(indOrient, indMese) * trasp.G * mFw(indOrient, indMese) * (1 - mFf) * mArea * mNr(indOrient)
    End Function
#End Region


#Region "Proprietà"


    Public Property Eps() As Double
        Get
            Eps = trasp.EpsEst
        End Get
        Set(ByVal v As Double)
            trasp.EpsEst = v
        End Set
    End Property
    ''' <summary>
    ''' Default property, so an element indexed by orientation reads or writes its count. Each write
    ''' recomputes both totals over all nine slots.
    ''' </summary>
    Default Public Property Nr(ByVal Index As Integer) As Integer
        Get
            Return mNr(Index)
        End Get
        Set(ByVal Value As Integer)
            mNr(Index) = Value
            mAreaTot = 0 : mNrTot = 0
            For i As Integer = 0 To 8
                mAreaTot += mArea * mNr(i)
                mNrTot += mNr(i)
            Next
        End Set
    End Property
    ''' <summary>
    ''' Setting the area distributes it according to the current Ff. When BOpa is 1, the glazing and
    ''' panel areas are left as they were. U is recomputed only when tipoDato is 1 or more.
    ''' </summary>
    Public Property Area() As Double
        Get
            Area = mArea
        End Get
        Set(ByVal value As Double)
            mArea = value
            mAreaTot = 0
            For i As Integer = 0 To 8
                mAreaTot += mArea * mNr(i)
            Next
            telaio.Area = mFf * mArea
            If mBopa = 0 Then
                trasp.Area = (1 - Ff) * Area
            ElseIf mBopa = 2 Then
                pann.Area = (1 - Ff) * Area
            End If
            If mTipoDato >= 1 Then CalcU()
        End Set
    End Property
    Public ReadOnly Property AreaTot As Double
        Get
            Return mAreaTot
        End Get
    End Property

    Public ReadOnly Property NrTot As Integer
        Get
            Return mNrTot
        End Get
    End Property

    ''' <summary>
    ''' Sets the glass-joint psi. The simplified mode picks psi from the frame material and whether
    ''' a low-emissivity index is set; a material index outside 1 to 7 leaves psi unchanged. The
    ''' detailed mode counts low-emissivity faces.
    ''' </summary>
    Public Sub CalcPsi(ByVal bSempl As Byte)
        If bSempl = 1 Then '0.04
            'sottostima collegamento telaio/vetro--> rigid edge spacer
            If trasp.NrVetri < 2 Then
                giuntoTrasp.psi = 0
            Else
                ' The simplified mode only distinguishes index 0 from any other emissivity index.
                If mIndEps = 0 Then
                    Select Case telaio.IndMat
                        Case 1 To 5
                            giuntoTrasp.psi = 0.04
                        Case 7 'pvc
                            giuntoTrasp.psi = 0.06
                        Case 6 'legno
                            giuntoTrasp.psi = 0
                    End Select
                Else
                    Select Case telaio.IndMat
                        Case 1 To 5
                            giuntoTrasp.psi = 0.06
                        Case 7 'pvc
                            giuntoTrasp.psi = 0.08
                        Case 6 'legno
                            giuntoTrasp.psi = 0.02
                    End Select
                End If
            End If
            CalcU()
        Else
            If trasp.NrVetri < 2 Then
                giuntoTrasp.psi = 0
            Else
                ' A face counts as low when its emissivity is 0.8 or less. Only the inner face of
                ' pane 1, the outer face of the last pane, and either face of the panes in between
                ' are checked, each pane being counted at most once.
                Dim NrVetriBasso = 0
                If trasp(1).epsInt <= 0.8 Then NrVetriBasso += 1
                For k As Integer = 2 To trasp.NrVetri
                    If k = trasp.NrVetri Then
                        If trasp(k).epsEst <= 0.8 Then NrVetriBasso += 1
                    Else
                        If trasp(k).epsInt <= 0.8 Or trasp(k).epsEst <= 0.8 Then NrVetriBasso += 1
                    End If
                Next
                ' Example: three panes with one low face give 3 - 1 = 2, so the "normal" table
                ' applies. The detailed branch does not call CalcU afterwards.
                If trasp.NrVetri - NrVetriBasso > 1 Then 'almeno due vetri normali
                    Select Case telaio.IndMat
                        Case 6 'legno
                            If giuntoTrasp.bMiglio = 1 Then '.015 + 0.02
                                giuntoTrasp.psi = 0.01
                            Else
                                giuntoTrasp.psi = 0.02
                            End If
                        Case 7 'pvc
                            If giuntoTrasp.bMiglio = 1 Then  '.045 + 0.02
                                giuntoTrasp.psi = 0.06
                            Else
                                giuntoTrasp.psi = 0.08
                            End If
                        Case Else
                            If giuntoTrasp.bMiglio = 1 Then  '.03 + 0.02
                                giuntoTrasp.psi = 0.05
                            Else
                                giuntoTrasp.psi = 0.06
                            End If
                    End Select
                Else ' Epsilon tutti bassi --> vetro semplice o rivestimento selettivo
                    Select Case telaio.IndMat
                        Case 6 'legno
                            If giuntoTrasp.bMiglio = 1 Then '.015 + 0.025
                                giuntoTrasp.psi = 0.04
                            Else
                                giuntoTrasp.psi = 0.05
                            End If
                        Case 7 'pvc
                            If giuntoTrasp.bMiglio = 1 Then  '.045 + 0.035
                                giuntoTrasp.psi = 0.08
                            Else
                                giuntoTrasp.psi = 0.11
                            End If
                        Case Else
                            If giuntoTrasp.bMiglio = 1 Then  '.03 + 0.03
                                giuntoTrasp.psi = 0.06
                            Else
                                giuntoTrasp.psi = 0.08
                            End If
                    End Select
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Area-weighted average of the glass, panel and frame U values, plus the joint lengths times
    ''' psi, all divided by the opening area.
    ''' </summary>
    Public Sub CalcU()
        If mArea = 0 Then
            mU = 0
        Else
            ' Example: glass 1.3 at 1.1, frame 0.5 at 1.4, joint 7.2 at 0.04 over 1.8 gives (1.43
            ' + 0.7 + 0.288)/1.8, about 1.343.
            mU = (trasp.Area * trasp.U + _
                pann.Area * pann.U + _
                telaio.Area * telaio.U + _
                giuntoTrasp.LunghTot * giuntoTrasp.psi + _
                giuntoPann.LunghTot * giuntoPann.psi) / mArea
        End If
        CalcUcorr()
        ' Taking 0.17 off the total resistance gives a surface-to-surface value, so U 1.343 yields
        ' about 1.74.
        mHpl(0) = 1 / (1 / mU - 0.17)
        mHpl(1) = 1 / (1 / mUshut - 0.17)
    End Sub
    ''' <summary>
    ''' Moves the area share between the frame and the infill. Only an opaque element gives the
    ''' share to the panel; layouts 0 and 1 give it to the glass.
    ''' </summary>
    Public Property Ff() As Double
        Get
            Ff = mFf
        End Get
        Set(ByVal value As Double)
            mFf = value
            If mBopa = 2 Then
                pann.Area = (1 - mFf) * mArea
            Else
                trasp.Area = (1 - mFf) * mArea
            End If
            telaio.Area = mFf * mArea
            If mTipoDato >= 1 Then CalcU()
        End Set
    End Property
    ''' <summary>
    ''' A directly entered U skips CalcU, but the shutter correction and both mHpl values are still
    ''' refreshed.
    ''' </summary>
    Public Property U() As Double
        Get
            U = mU
        End Get
        Set(ByVal Value As Double)
            mU = Value
            CalcUcorr()
            mHpl(0) = 1 / (1 / mU - 0.17)
            mHpl(1) = 1 / (1 / mUshut - 0.17)
        End Set
    End Property

    ''' <summary>
    ''' Pass 0 for the value without a shutter and 1 for the value with it. Any other index is out
    ''' of range.
    ''' </summary>
    ReadOnly Property Hpl(bShut As Byte) As Double '. Aggiunto nel D.M.63/2020
        Get
            Return mHpl(bShut)
        End Get
    End Property

    ''' <summary>
    ''' Maps the index to the glass's outer emissivity. An index above 4 leaves the emissivity
    ''' unchanged. The glass values and the joint psi are then recomputed in simplified mode.
    ''' </summary>
    Public Property IndEps() As Byte

        Get
            IndEps = mIndEps
        End Get
        Set(ByVal Valore As Byte)
            mIndEps = Valore

            Select Case mIndEps
                Case 0
                    trasp.EpsEst = 0.837
                Case 1
                    trasp.EpsEst = 0.2
                Case 2
                    trasp.EpsEst = 0.15
                Case 3
                    trasp.EpsEst = 0.1
                Case 4
                    trasp.EpsEst = 0.05
            End Select
            CalcUg()
            CalcPsi(1)
        End Set
    End Property
    ''' <summary>
    ''' Each glazing index triggers the table lookup again.
    ''' </summary>
    Public Property IndSpess() As Byte

        Get
            IndSpess = mIndSpess
        End Get
        Set(ByVal Valore As Byte)
            mIndSpess = Valore
            CalcUg()
        End Set
    End Property

    Public Property IndGas() As Byte
        Get
            Return mIndGas
        End Get
        Set(ByVal Valore As Byte)
            mIndGas = Valore
            CalcUg()

        End Set
    End Property
    ''' <summary>
    ''' Looks up the glass U and G for the pane count, emissivity index and thickness index. The gas
    ''' index selects a column counted after the first four. If the query fails, the method leaves
    ''' every value untouched.
    ''' </summary>
    Private Sub CalcUg()
        Dim cmd As New OleDbCommand
        Dim DR As OleDbDataReader

        Try
            cmd.Connection = conn
            cmd.CommandText = "SELECT * FROM Ug WHERE nrVetri = " & trasp.NrVetri & " AND emiss = " & mIndEps & " AND spess = " & mIndSpess
            DR = cmd.ExecuteReader()
        Catch ex As Exception
            Exit Sub
        End Try

        If DR.HasRows Then
            DR.Read()
            trasp.U = DR.Item(mIndGas + 4)
            trasp.G = DR.Item("G")
        Else
            trasp.U = 0
            trasp.G = 0
        End If
        DR.Close()
        CalcU()
    End Sub
#End Region

#Region "Oscuramento"
    ''' <summary>
    ''' Adds the shutter's extra resistance, then blends the shuttered and bare values with the
    ''' fixed weight. If mU is 0, mUcorr is set to 0 and mUshut keeps its previous value.
    ''' </summary>
    Public Sub CalcUcorr()
        If mU = 0 Then
            mUcorr = 0
        Else
            mUshut = 1 / (1 / mU + oscur.DeltaR)
            ' Example: U 2 and DeltaR 0.2 give Ushut = 1/0.7, about 1.429. Ucorr is then 0.6*1.429
            ' + 0.4*2, about 1.657.
            mUcorr = mFshut * mUshut + (1 - mFshut) * mU
        End If
    End Sub
    ''' <summary>
    ''' Applies the same correction to a U passed in by the caller, without touching any field. An
    ''' input of 0 returns 0.
    ''' </summary>
    Public Function UcorrRif(ByVal Ur As Double) As Double
        Dim uSh As Double, valCorr As Double
        If Ur = 0 Then
            UcorrRif = 0
        Else
            uSh = 1 / (1 / Ur + oscur.DeltaR)
            valCorr = mFshut * uSh + (1 - mFshut) * Ur
            Return valCorr
        End If
    End Function
    ReadOnly Property Fshut() As Double
        Get
            Return mFshut
        End Get
    End Property
    ReadOnly Property Ushut() As Double
        Get
            Ushut = mUshut
        End Get
    End Property
    ReadOnly Property Ucorr() As Double
        Get
            Ucorr = mUcorr
        End Get
    End Property

    ''' <summary>
    ''' Creates the sub-objects before anything can call CalcArea. It leaves ombreOra as Nothing,
    ''' which marks an element built for monthly climate data.
    ''' </summary>
    Public Sub New(ByRef cli As ClsClima)
        Dim k As Integer
        telaio = New ClsTelaio

        trasp = New ClsTrasp
        pann = New ClsPareteTermica
        giuntoTrasp = New ClsGiunto
        giuntoPann = New ClsGiunto

        ombre = New ClsOmbre(cli, 1)
        Erase ombreOra
        For m As Integer = 1 To 12
            For k = 0 To 8
                mFw(k, m) = 1
            Next
        Next

    End Sub
    ''' <summary>
    ''' Builds one hourly shading object per orientation. Slot 0 is horizontal. Slots 1 to 8 are
    ''' vertical, with azimuth going down in steps of pi/4 and wrapped back into range.
    ''' </summary>
    Public Sub New(ByRef cli As ClsClimaOra)
        Dim k As Integer
        telaio = New ClsTelaio

        trasp = New ClsTrasp
        pann = New ClsPareteTermica
        giuntoTrasp = New ClsGiunto
        giuntoPann = New ClsGiunto
        ombre = New ClsOmbre(cli, 1)
        For m As Integer = 1 To 12
            For k = 0 To 8
                mFw(k, m) = 1
            Next
        Next
        For k = 0 To 8
            ombreOra(k) = New ClsOmbreOra(cli)
            If k = 0 Then
                ombreOra(k).Beta = 0
            Else
                ombreOra(k).Beta = Math.PI / 2
                ombreOra(k).Gamma = -(k - 1) * Math.PI / 4
                ' Example: k 5 gives -pi, which is kept. k 6 gives -5pi/4, which wraps to 3pi/4. k
                ' 8 gives -7pi/4, which wraps to pi/4.
                If ombreOra(k).Gamma < -Math.PI Then ombreOra(k).Gamma = (9 - k) * Math.PI / 4
            End If

        Next

    End Sub

    Public Function Clone() As ClsFinestra
        ' Crea una istanza della finestra
        Dim tmpFinestra As ClsFinestra
        ' A Nothing array shows that the source was built with ClsClima. Otherwise the hourly
        ' climate is taken from slot 1.
        If ombreOra Is Nothing Then
            tmpFinestra = New ClsFinestra(ombre.Clima)
        Else
            tmpFinestra = New ClsFinestra(ombreOra(1).Clima)
        End If

        ' Copia il contenuto della finestra corrente
        tmpFinestra.descr = Me.descr
        For k As Integer = 0 To 8
            tmpFinestra.Nr(k) = Me.mNr(k)
            ' The shading object is cloned only when some count is positive, and again for each
            ' positive slot. With all counts 0, the new element keeps its own fresh shading
            ' object.
            If tmpFinestra.Nr(k) > 0 Then tmpFinestra.ombre = Me.ombre.Clone
        Next
        ' These setters run CalcArea, CalcUg and CalcPsi on the new element's own sub-objects,
        ' which are then replaced by clones below. U is copied last, so the final value matches
        ' the source.
        tmpFinestra.Tipo = mTipo
        tmpFinestra.BOpa = mBopa
        tmpFinestra.Ff = mFf
        tmpFinestra.Lw = mLw
        tmpFinestra.Hw = mHw
        tmpFinestra.Lg = mLg
        tmpFinestra.Hg = mHg
        tmpFinestra.Hg2 = mHg2
        tmpFinestra.Area = mArea
        tmpFinestra.TipoDato = mTipoDato
        tmpFinestra.IndSpess = mIndSpess
        tmpFinestra.IndEps = mIndEps
        tmpFinestra.IndGas = mIndGas
        tmpFinestra.oscur = Me.oscur.Clone()
        ' Run after oscur is cloned because it reads DeltaR. The U setter further down refreshes
        ' it again.
        tmpFinestra.CalcUcorr()
        tmpFinestra.scherm = Me.scherm.Clone()
        tmpFinestra.trasp = Me.trasp.Clone()
        ' Must follow the glass clone, because the factor lookup uses its pane count.
        tmpFinestra.CaricaFw() '. Aggiunto nel D.M.63/2020
        tmpFinestra.pann = Me.pann.Clone()
        tmpFinestra.telaio = Me.telaio.Clone()
        tmpFinestra.giuntoTrasp = Me.giuntoTrasp.Clone()
        tmpFinestra.giuntoPann = Me.giuntoPann.Clone()
        tmpFinestra.U = Me.mU

        For k As Integer = 0 To 8
            Try
                ' The Try covers elements whose hourly shading slots are Nothing.
                tmpFinestra.ombreOra(k) = Me.ombreOra(k).Clone
            Catch ex As Exception

            End Try

        Next
        ' Q is assigned after IndQ, so the source's Q value replaces the one derived from the
        ' index.
        tmpFinestra.IndQ = mIndQ
        tmpFinestra.Q = mQ
        Return tmpFinestra
    End Function


    ''' <summary>
    ''' The data mode is also pushed to the frame, so both objects use the same mode.
    ''' </summary>
    Property TipoDato() As Byte
        Get
            Return mTipoDato
        End Get
        Set(ByVal Value As Byte)
            mTipoDato = Value
            telaio.TipoDato = mTipoDato
        End Set
    End Property
#End Region

#Region "Salva / Apri"
    ''' <summary>
    ''' Saves all shading data in one call, then writes each orientation's count. An UPDATE changes
    ''' nothing unless a finOrient row for that ID and orientation already exists.
    ''' </summary>
    Public Sub SalvaOrient(ByRef cnn As SQLiteConnection, ID As Integer)
        ombre.Salva(cnn, ID)
        Dim cmd As New SQLiteCommand(cnn)
        For i As Integer = 0 To 8
            cmd.CommandText = "UPDATE finOrient SET nr=" & mNr(i) & " WHERE IDfin=" & ID & " AND orient=" & i
            cmd.ExecuteNonQuery()
        Next
    End Sub
    ''' <summary>
    ''' All nine orientations are written, zeros included.
    ''' </summary>
    Public Sub SalvaOrient(ByRef cnn As OleDbConnection, ID As Integer)
        Dim cmd As New OleDbCommand("", cnn)
        For i As Integer = 0 To 8
            ' The shading data and the count are written one orientation at a time. Only a
            ' negative count would skip a slot.
            If mNr(i) >= 0 Then
                ombre.Salva(cnn, ID, i)
                cmd.CommandText = "UPDATE finOrient SET nr=" & mNr(i) & " WHERE IDfin=" & ID & " AND orient=" & i
                cmd.ExecuteNonQuery()
            End If
        Next
    End Sub
#End Region

End Class
