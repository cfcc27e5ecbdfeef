Imports OleDb
Imports System.Data.SQLite
Imports System.Data.Common

''' <summary>
''' Parete generica: stratigrafia (materiali(0) è lo strato più esterno), spessore, massa, area.
''' </summary>
Public MustInherit Class ClsPareteBase
    Public descr As String = ""
    ''' <summary>
    ''' Layers are kept outermost first. ApriDB clears the list and refills it in nr order, and
    ''' SalvaDB writes each layer with nr equal to its position plus one.
    ''' </summary>
    Public materiali As New Collection(Of ClsMateriale)
    Protected mOrient As Integer
    ''' <summary>
    ''' Apri(DR) loads the stored values of these three fields. ApriDB then overwrites thickness and
    ''' mass with the layer sums whenever at least one layer was read.
    ''' </summary>
    Protected mSpess As Double      'm
    Protected mMassaSup As Double   'kg/m2
    Protected mArea As Double       'm2

    Public Property Orient As Integer
        Get
            Return mOrient
        End Get
        Set(ByVal value As Integer)
            mOrient = value
        End Set
    End Property
    Public Property Spess As Double
        Get
            Return mSpess
        End Get
        Set(ByVal value As Double)
            mSpess = value
        End Set
    End Property
    Public Property MassaSup As Double
        Get
            Return mMassaSup
        End Get
        Set(ByVal value As Double)
            mMassaSup = value
        End Set
    End Property
    Public Property Area As Double
        Get
            Return mArea
        End Get
        Set(ByVal value As Double)
            mArea = value
        End Set
    End Property

    ''' <summary>Spessore totale e massa superficiale come somma degli strati.</summary>
    Public Overridable Sub CalcMassaSup()
        ' Reset before summing, so repeated calls don't accumulate. An empty list gives 0 and 0.
        mSpess = 0
        mMassaSup = 0
        For Each mat As ClsMateriale In materiali
            mSpess += mat.Spess
            mMassaSup += mat.MassaSup
        Next
    End Sub

    Public Overridable Sub Apri(ByRef cnn As SQLiteConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer, ByVal cat As String)
        ' Both connection overloads lead to the same DbConnection-based code. The same holds for
        ' the two Salva overloads below.
        ApriDB(cnn, tabella, tabellaMat, IDtab, ID, IDtab1, ID1, cat)
    End Sub
    Public Overridable Sub Apri(ByRef cnn As OleDbConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer, ByVal cat As String)
        ApriDB(cnn, tabella, tabellaMat, IDtab, ID, IDtab1, ID1, cat)
    End Sub
    ''' <summary>Legge la riga della parete su cui il lettore è posizionato.</summary>
    Public Overridable Sub Apri(ByVal DR As System.Data.IDataReader)
        descr = DR("descr").ToString
        ' Columns are read in order orient, spess, massaSup. If one is missing or cannot be
        ' converted, the later ones keep their previous values. descr is read before the Try, so
        ' its failure is not caught.
        Try
            mOrient = DR("orient")
            mSpess = DR("spess")
            mMassaSup = DR("massaSup")
        Catch ex As Exception
        End Try
    End Sub
    Public Overridable Sub Salva(ByRef cnn As OleDbConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer)
        SalvaDB(cnn, tabella, tabellaMat, IDtab, ID, IDtab1, ID1)
    End Sub
    Public Overridable Sub Salva(ByRef cnn As SQLiteConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer)
        SalvaDB(cnn, tabella, tabellaMat, IDtab, ID, IDtab1, ID1)
    End Sub

    ''' <summary>
    ''' Riga della parete da tabella, poi gli strati da tabellaMat in ordine di nr (il primo è il più
    ''' esterno), ciascuno letto da ClsMateriale.Apri(DR). IDtab1/ID1 è una seconda chiave facoltativa.
    ''' </summary>
    Private Sub ApriDB(ByVal cnn As DbConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer, ByVal cat As String)
        Dim cmd As DbCommand = cnn.CreateCommand
        ' Key values must follow the order of the ? placeholders that Dove produces: ID, then ID1
        ' only when IDtab1 is not empty.
        Dim k() As Object = Chiavi(ID, IDtab1, ID1)
        Dim sql As String = "SELECT * FROM " & tabella & Dove(IDtab, IDtab1)
        ' The cat filter comes after the key conditions, so its value is appended last to keep
        ' placeholder order.
        If cat <> "" Then
            sql &= " AND cat=?"
            k = k.Concat({cat}).ToArray
        End If
        ImpostaSql(cmd, sql, k)
        Dim DR As DbDataReader = cmd.ExecuteReader
        ' MyClass forces this class's own Apri(DR), not a derived override. If no row matches, the
        ' fields keep their current values.
        If DR.Read Then MyClass.Apri(DR)
        DR.Close()

        ' The list is emptied before the layer query. If that query throws, the method returns
        ' with no layers and the row values stay in place.
        materiali.Clear()
        ImpostaSql(cmd, "SELECT * FROM " & tabellaMat & Dove(IDtab, IDtab1) & " ORDER BY nr", Chiavi(ID, IDtab1, ID1))
        Try
            DR = cmd.ExecuteReader
        Catch ex As Exception
            Exit Sub
        End Try
        While DR.Read
            Dim mat As New ClsMateriale
            mat.Apri(DR)
            ' These columns are optional. The first one that fails ends the block. For example, a
            ' missing bUte leaves areaVent, epsEst, epsInt and vent at the values
            ' ClsMateriale.Apri left.
            Try
                mat.ID = DR("IDmat")
                mat.descrMulti = DR("descrMulti").ToString
                mat.bUte = DR("bUte")
                mat.areaVent = DR("areaVent")
                mat.EpsEst = DR("epsEst")
                mat.EpsInt = DR("epsInt")
                mat.Vent = DR("vent")
            Catch ex As Exception
            End Try
            ' Mu = -1 makes the layer load its data through ApriSdVar with its ID, using the same
            ' concrete connection type.
            If mat.Mu = -1 Then
                If TypeOf cnn Is SQLiteConnection Then
                    mat.ApriSdVar(mat.ID, CType(cnn, SQLiteConnection))
                Else
                    mat.ApriSdVar(mat.ID, CType(cnn, OleDbConnection))
                End If
            End If
            materiali.Add(mat)
        End While
        DR.Close()
        ' Thickness and mass come from the layers only when some were read. Otherwise the values
        ' stored in the parete row are kept.
        If materiali.Count > 0 Then CalcMassaSup()
    End Sub

    ''' <summary>
    ''' Sostituisce la riga della parete (descr, orient, spess, massaSup) e i suoi strati (nr 1..n
    ''' nell'ordine della lista); le tabelle mancanti vengono create.
    ''' </summary>
    Private Sub SalvaDB(ByVal cnn As DbConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer)
        Dim cmd As DbCommand = cnn.CreateCommand
        Dim k() As Object = Chiavi(ID, IDtab1, ID1)
        ' With keys A and B, colK is "A,B", defK is "A INTEGER DEFAULT 0,B INTEGER DEFAULT 0," and
        ' segni is "?,?,". With only A, they are "A", "A INTEGER DEFAULT 0," and "?,".
        Dim colK As String = IDtab & If(IDtab1 <> "", "," & IDtab1, "")
        Dim defK As String = IDtab & " INTEGER DEFAULT 0," & If(IDtab1 <> "", IDtab1 & " INTEGER DEFAULT 0,", "")
        Dim segni As String = If(IDtab1 <> "", "?,?,", "?,")
        ' Saving is delete then insert, which replaces the row. The table is created only when the
        ' error message matches "no such table". Any other delete error is swallowed and the
        ' insert still runs.
        Try
            ImpostaSql(cmd, "DELETE FROM " & tabella & Dove(IDtab, IDtab1), k)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then
                ImpostaSql(cmd, "CREATE TABLE " & tabella & " (" & defK & "descr TEXT, orient INTEGER DEFAULT 0, spess DOUBLE DEFAULT 0, massaSup DOUBLE DEFAULT 0)")
                cmd.ExecuteNonQuery()
            End If
        End Try
        ' The values list is the keys followed by descr, orient, spess and massaSup, matching the
        ' column list and placeholder order.
        ImpostaSql(cmd, "INSERT INTO " & tabella & " (" & colK & ",descr,orient,spess,massaSup) VALUES (" & segni & "?,?,?,?)", k.Concat({descr, mOrient, mSpess, mMassaSup}).ToArray)
        cmd.ExecuteNonQuery()

        Try
            ' Existing layers for this key are removed before rewriting, so shortening the list
            ' leaves no stale rows.
            ImpostaSql(cmd, "DELETE FROM " & tabellaMat & Dove(IDtab, IDtab1), k)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then
                ' colonne di ZenvozoIO.CreaTabParetiMat, con la chiave di questa tabella
                ImpostaSql(cmd, "CREATE TABLE " & tabellaMat & " (" & defK & "nr INT DEFAULT 0, IDmat INT DEFAULT 0, cat VARCHAR(3), descr TEXT DEFAULT '', descrMulti TEXT DEFAULT '', " &
                           "spess DOUBLE DEFAULT 0, lambda DOUBLE DEFAULT 0, rho DOUBLE DEFAULT 0, c DOUBLE DEFAULT 0, mu DOUBLE DEFAULT 0, epsInt DOUBLE DEFAULT 0, epsEst DOUBLE DEFAULT 0, " &
                           "vent TINYINT DEFAULT 0, areaVent DOUBLE DEFAULT 0, bUte TINYINT DEFAULT 0)")
                cmd.ExecuteNonQuery()
            End If
        End Try
        ' nr runs from 1 to the number of layers, while the collection index is zero-based.
        For i As Integer = 1 To materiali.Count
            Dim mat As ClsMateriale = materiali(i - 1)
            ' c diviso CalToJ come in ClsMateriale.Salva; ClsMateriale.Apri(DR) lo rimoltiplica
            ImpostaSql(cmd, "INSERT INTO " & tabellaMat & " (" & colK & ",nr,IDmat,cat,descr,descrMulti,spess,lambda,rho,c,mu,epsInt,epsEst,vent,areaVent,bUte) VALUES (" & segni & "?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)",
                       k.Concat({i, mat.ID, mat.cat, mat.descr, mat.descrMulti, mat.Spess, mat.Lambda, mat.Rho, mat.C / ZenvozoCostanti.CalToJ, mat.Mu, mat.EpsInt, mat.EpsEst, mat.Vent, mat.areaVent, mat.bUte}).ToArray)
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' For example, Dove("A", "B") gives " WHERE A=? AND B=?" and Dove("A", "") gives " WHERE A=?".
    ''' It must stay in step with Chiavi.
    ''' </summary>
    Private Shared Function Dove(ByVal IDtab As String, ByVal IDtab1 As String) As String
        Return " WHERE " & IDtab & "=?" & If(IDtab1 <> "", " AND " & IDtab1 & "=?", "")
    End Function
    ''' <summary>
    ''' Returns one value per placeholder from Dove, so ID1 is dropped when there is no second key
    ''' column.
    ''' </summary>
    Private Shared Function Chiavi(ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer) As Object()
        If IDtab1 <> "" Then Return {ID, ID1}
        Return {ID}
    End Function
    ''' <summary>Testo del comando e valori dei segnaposto ?, nell'ordine.</summary>
    Friend Shared Sub ImpostaSql(ByVal cmd As DbCommand, ByVal sql As String, ByVal ParamArray valori() As Object)
        ' Clearing is needed because the same command object is reused. Without it, the earlier
        ' parameters would remain and the placeholder count would no longer match.
        cmd.Parameters.Clear()
        cmd.CommandText = sql
        For Each v As Object In valori
            Dim p As DbParameter = cmd.CreateParameter
            ' Parameters are positional and unnamed. A Nothing value is sent as an empty string,
            ' so a null descr or cat is stored as "".
            p.Value = If(v, "")
            cmd.Parameters.Add(p)
        Next
    End Sub
End Class
