Imports OleDb
Public Class ClsGiunto
    Public descr, cat As String
    ''' <summary>
    ''' Indexes 0 to 8, one slot per value of the orient column. mLunghTot caches the sum of length
    ''' times percentage over all nine slots.
    ''' </summary>
    Dim mLungh(8), mPerc(8) As Double,
        mLunghTot As Double
    Public psi As Double, bMiglio As Byte
    ''' <summary>
    ''' salvataggio giunto per pontoe
    ''' </summary>
    ''' <param name="cnn"></param>
    ''' <param name="ID">id del ponte o del finestra</param>
    ''' <param name="ti">tipo
    ''' </param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 13/02/2008  Variabile tipo tolta
    ''' </history>     
    Public Sub Salva(ByRef cnn As OleDbConnection,
                     ByVal ID As Integer, ByVal ti As Byte)
        ' Tname and sInd only ever take the two literal pairs below, so the concatenated SQL never
        ' holds caller text except ID.
        Dim cmd As New OleDbCommand("", cnn), Tname, sInd As String

        If ti = 0 Then
            Tname = "ponti" : sInd = "IDpon"
        Else
            Tname = "finGiunti" : sInd = "IDfin"
        End If
        ' Delete then insert keeps one row per ID. For windows the delete also matches tipo, so
        ' rows of other types for that window are kept. Any delete error is read as a
        ' missing table, and CreaTabella then raises if the table does exist.
        cmd.CommandText = "DELETE FROM " & Tname & " WHERE " & sInd & " = " & ID & If(ti = 0, "", " AND tipo=" & ti)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn, Tname, sInd)
        End Try
        cmd.CommandText = "INSERT INTO " & Tname & " (" & sInd &
            ",tipo,psi,lungh,bMiglio) VALUES (" & ID & "," & ti & "," &
         VirgPunto(psi.ToString) & "," & VirgPunto(mLunghTot.ToString) &
            "," & bMiglio & ")"
        cmd.ExecuteNonQuery()
        If ti = 0 Then
            ' Only ponti has a descr column, so descr and cat are written only when ti = 0.
            cmd.CommandText = "UPDATE " & Tname & " SET descr='" & Apo2(descr) &
            "' WHERE IDpon=" & ID & " AND tipo=0"
            cmd.ExecuteNonQuery()
            ' Tables made before the cat column existed reject this update, so the catch adds the
            ' column and repeats the update.
            Try
                cmd.CommandText = "UPDATE " & Tname & " SET cat=?" &
                " WHERE IDpon=" & ID & " AND tipo=0"
                ' A Nothing cat is stored as an empty string.
                cmd.Parameters.AddWithValue("@cat", If(cat, ""))
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' The failed attempt left @cat in the collection, and adding it again without
                ' clearing would bind two values.
                cmd.Parameters.Clear()
                cmd.CommandText = "ALTER TABLE " & Tname & " ADD cat TEXT"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE " & Tname & " SET cat=?" &
                " WHERE IDpon=" & ID & " AND tipo=0"
                cmd.Parameters.AddWithValue("@cat", If(cat, ""))
                cmd.ExecuteNonQuery()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' salvataggio giunto per pontoe
    ''' </summary>
    ''' <param name="cnn"></param>
    ''' <param name="ID">id del ponte o del finestra</param>
    ''' <param name="ti">tipo
    ''' </param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 13/02/2008  Variabile tipo tolta
    ''' </history>     
    Public Sub Salva(ByRef cnn As SQLite.SQLiteConnection, _
                     ByVal ID As Integer, ByVal ti As Byte)
        ' Same steps as the OLE DB overload; only the parameter marker differs.
        Dim cmd As New SQLite.SQLiteCommand("", cnn), Tname, sInd As String

        If ti = 0 Then
            Tname = "ponti" : sInd = "IDpon"
        Else
            Tname = "finGiunti" : sInd = "IDfin"
        End If
        cmd.CommandText = "DELETE FROM " & Tname & " WHERE " & sInd & " = " & ID & If(ti = 0, "", " AND tipo=" & ti)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn, Tname, sInd)
        End Try
        cmd.CommandText = "INSERT INTO " & Tname & " (" & sInd & _
        ",tipo,psi,lungh,bMiglio) VALUES (" & ID & "," & ti & "," & _
        VirgPunto(psi.ToString) & "," & VirgPunto(mLunghTot.ToString) & _
        "," & bMiglio & ")"
        cmd.ExecuteNonQuery()
        If ti = 0 Then
            cmd.CommandText = "UPDATE " & Tname & " SET descr='" & Apo2(descr) & _
            "' WHERE IDpon=" & ID & " AND tipo=0"
            cmd.ExecuteNonQuery()
            Try
                cmd.CommandText = "UPDATE " & Tname & " SET cat=@cat" & _
                " WHERE IDpon=" & ID & " AND tipo=0"
                cmd.Parameters.AddWithValue("@cat", If(cat, ""))
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                cmd.Parameters.Clear()
                cmd.CommandText = "ALTER TABLE " & Tname & " ADD cat TEXT"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE " & Tname & " SET cat=@cat" & _
                " WHERE IDpon=" & ID & " AND tipo=0"
                cmd.Parameters.AddWithValue("@cat", If(cat, ""))
                cmd.ExecuteNonQuery()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' apertura da recordset di access del giunto
    ''' </summary>
    ''' <param name="DR"></param>
    ''' <remarks></remarks>
    Public Sub Apri(ByRef DR As OleDbDataReader)
        ' bMiglio, descr and cat are not in every table, so each is read inside its own Try and a
        ' missing column keeps the previous value. psi and lungh have no guard and raise if absent
        ' or null.
        Try
            bMiglio = DR.Item("bMiglio")
        Catch ex As Exception
        End Try
        Try
            descr = DR.Item("descr").ToString
        Catch ex As Exception

        End Try
        Try
            cat = DR.Item("cat").ToString
        Catch ex As Exception

        End Try
        psi = DR.Item("psi")
        mLunghTot = DR.Item("lungh")
    End Sub
    ''' <summary>
    ''' apertura giunto per ponte e/o finestra
    ''' </summary>
    ''' <param name="cnn"></param>
    ''' <param name="ID">id di ponte e finestra</param>
    ''' <param name="ti">tipo</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 13/02/2008  Aggiunto tipo 1 su ponti
    ''' </history>        
    Public Sub Apri(ByRef cnn As OleDbConnection, ByVal ID As Integer, ByVal ti As Byte)
        Dim strSql As String = "", cmd As OleDbCommand, DR As OleDbDataReader
        ' Bridges are matched on IDpon alone, while windows also filter on tipo.
        If ti = 0 Then
            strSql = "SELECT * FROM ponti WHERE IDpon=" & ID
        Else
            strSql = "SELECT * FROM finGiunti WHERE IDfin=" & ID & " AND tipo=" & ti
        End If
        cmd = New OleDbCommand(strSql, cnn)
        DR = cmd.ExecuteReader
        ' Each row overwrites the fields, so the last row wins. With no rows every field keeps its
        ' previous value.
        While DR.Read
            ' bMiglio is read only for ti = 1. For other types it keeps its previous value.
            If ti = 1 Then
                bMiglio = DR.Item("bMiglio")
            End If
            If ti = 0 Then
                Try
                    descr = DR.Item("descr").ToString
                Catch ex As Exception

                End Try
                Try
                    cat = DR.Item("cat").ToString
                Catch ex As Exception

                End Try
            End If
            psi = DR.Item("psi")
            mLunghTot = DR.Item("lungh")
        End While
        DR.Close()
        cmd.Dispose()
    End Sub
    ''' <summary>
    ''' apertura giunto per ponte e/o finestra
    ''' </summary>
    ''' <param name="cnn"></param>
    ''' <param name="ID">id di ponte e finestra</param>
    ''' <param name="ti">tipo</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 13/02/2008  Aggiunto tipo 1 su ponti
    ''' </history>        
    Public Sub Apri(ByRef cnn As SQLite.SQLiteConnection, _
                    ByVal ID As Integer, ByVal ti As Byte)
        ' Same steps as the OLE DB overload.
        Dim strSql As String = "", cmd As SQLite.SQLiteCommand, DR As SQLite.SQLiteDataReader
        If ti = 0 Then
            strSql = "SELECT * FROM ponti WHERE IDpon=" & ID
        Else
            strSql = "SELECT * FROM finGiunti WHERE IDfin=" & ID & " AND tipo=" & ti
        End If
        cmd = New SQLite.SQLiteCommand(strSql, cnn)
        DR = cmd.ExecuteReader
        While DR.Read
            If ti = 1 Then
                bMiglio = DR.Item("bMiglio")
            End If
            If ti = 0 Then
                Try
                    descr = DR.Item("descr").ToString
                Catch ex As Exception

                End Try
                Try
                    cat = DR.Item("cat").ToString
                Catch ex As Exception

                End Try
            End If
            psi = DR.Item("psi")
            mLunghTot = DR.Item("lungh")
        End While
        DR.Close()
        cmd.Dispose()
    End Sub
    ''' <summary>
    ''' apertura colegamento lunghezza--percentuale per orientamento
    ''' </summary>
    ''' <param name="cnn"></param>
    ''' <param name="ID"></param>
    ''' <remarks></remarks>
    Public Sub ApriOrient(ByRef cnn As OleDbConnection, ByVal ID As Integer)
        Dim strSql As String, cmd As OleDbCommand = Nothing, DR As OleDbDataReader = Nothing
        Dim IndOr As Integer
        Try
            strSql = "SELECT * FROM ponOrient WHERE IDpon=" & ID & " ORDER BY orient"
            cmd = New OleDbCommand(strSql, cnn)
            DR = cmd.ExecuteReader
            ' Reset so that reopening does not add to an earlier total. Orientations with no row
            ' keep their old mLungh and mPerc but add nothing here.
            mLunghTot = 0.0
            While DR.Read
                ' orient must be 0 to 8. Any other value throws, the catch swallows it, and the
                ' total stays partial.
                IndOr = DR.Item("orient")
                mLungh(IndOr) = DR.Item("lungh")
                mPerc(IndOr) = DR.Item("perc")
                ' Example: lungh 2.0 at perc 0.5 plus lungh 3.0 at perc 1.0 gives 4.0.
                mLunghTot += mLungh(IndOr) * mPerc(IndOr)
            End While
        Catch ex As Exception
        Finally
            If DR IsNot Nothing Then DR.Close()
            If cmd IsNot Nothing Then cmd.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' apertura colegamento lunghezza--percentuale per orientamento
    ''' </summary>
    ''' <param name="dr"></param>
    ''' <remarks></remarks>
    Public Sub ApriOrient(ByRef dr As OleDbDataReader)
        ' Adds to mLunghTot without resetting it, so the caller must set LunghTot to 0 before the
        ' first row. Any error is swallowed and that row is skipped.
        Dim IndOr As Integer
        Try
            IndOr = dr.Item("orient")
            mLungh(IndOr) = dr.Item("lungh")
            mPerc(IndOr) = dr.Item("perc")
            mLunghTot += mLungh(IndOr) * mPerc(IndOr)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' creazione tabella per giunti di ponti e finestre
    ''' </summary>
    ''' <param name="cnn"></param>
    ''' <param name="tabella">Tabella dove creare lo storico</param>
    ''' <param name="sInd">stringa di indirizzamento (ponte o finestra)</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 13/02/2008   Colonna descr solo per ponti
    ''' </history> 
    Private Sub CreaTabella(ByRef cnn As OleDbConnection, ByVal tabella As String, _
            ByVal sInd As String)
        ' CREATE TABLE has no existence check and raises when the table is already there.
        Dim str As String = "CREATE TABLE " & tabella & " (" & sInd & " INTEGER DEFAULT 0,",
            cmd As OleDbCommand
        ' descr exists only for ponti, matching Salva, which writes descr only when ti = 0.
        If tabella = "ponti" Then
            str = str & "descr TEXT,"
        End If
        str = str & "tipo BYTE DEFAULT 0,
        cat TEXT,
        psi DOUBLE DEFAULT 0,
        lungh DOUBLE DEFAULT 0,
        bMiglio BYTE DEFAULT 0)"
        cmd = New OleDbCommand(str, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' creazione tabella per giunti di ponti e finestre
    ''' </summary>
    ''' <param name="cnn"></param>
    ''' <param name="tabella">Tabella dove creare lo storico</param>
    ''' <param name="sInd">stringa di indirizzamento (ponte o finestra)</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 13/02/2008   Colonna descr solo per ponti
    ''' </history>         
    Private Sub CreaTabella(ByRef cnn As SQLite.SQLiteConnection, _
        ByVal tabella As String, ByVal sInd As String)
        ' Same layout as the OLE DB overload.
        Dim str As String = "CREATE TABLE " & tabella & " (" & sInd & " INTEGER DEFAULT 0,",
            cmd As SQLite.SQLiteCommand
        If tabella = "ponti" Then
            str = str & "descr TEXT,"
        End If
        str = str & "tipo BYTE DEFAULT 0,
        cat TEXT,
        psi DOUBLE DEFAULT 0,
        lungh DOUBLE DEFAULT 0,
        bMiglio BYTE DEFAULT 0)"
        cmd = New SQLite.SQLiteCommand(str, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    Public Sub New()
        ' Percentages start at 1.0, so a length set on its own counts in full toward the total.
        For i = 0 To 8
            mPerc(i) = 1.0
        Next
    End Sub
    Public Function Clone() As ClsGiunto
        Dim tmp As New ClsGiunto
        With tmp
            .descr = descr
            .cat = cat
        End With
        ' The Lungh and Perc setters each run CalcLunghTot on the copy, so its total becomes the
        ' recomputed sum.
        For i = 0 To 8
            tmp.Lungh(i) = mLungh(i)
            tmp.Perc(i) = mPerc(i)
        Next
        ' A total loaded straight from the lungh column sits beside all-zero arrays. It is copied
        ' only when the recomputed sum is 0, and otherwise the sum replaces it.
        If tmp.LunghTot = 0 Then
            tmp.LunghTot = mLunghTot
        End If
        tmp.bMiglio = bMiglio
        tmp.psi = psi
        Return tmp
    End Function
    ''' <summary>
    ''' Default property, so g(i) reads slot i. An index outside 0 to 8 throws. Setting a slot
    ''' recomputes the total and discards any value assigned through LunghTot.
    ''' </summary>
    Default Public Property Lungh(ByVal Index As Integer) As Double
        Get
            Return mLungh(Index)
        End Get
        Set(ByVal Value As Double)
            mLungh(Index) = Value
            CalcLunghTot()
        End Set
    End Property
    Public Property Perc(ByVal Index As Integer) As Double
        Get
            Return mPerc(Index)
        End Get
        Set(ByVal Value As Double)
            mPerc(Index) = Value
            CalcLunghTot()
        End Set
    End Property
    ''' <summary>
    ''' Example: Lungh(0) = 2 with Perc(0) = 0.5 and Lungh(3) = 3 with Perc(3) = 1, all other
    ''' lengths 0, gives 4.0.
    ''' </summary>
    Public Sub CalcLunghTot()
        Dim i As Integer
        mLunghTot = mLungh(0) * mPerc(0)
        For i = 1 To 8
            mLunghTot += mLungh(i) * mPerc(i)
        Next
    End Sub
    ''' <summary>
    ''' The setter stores the value as is and leaves the arrays unchanged. The next Lungh or Perc
    ''' assignment overwrites it.
    ''' </summary>
    Public Property LunghTot() As Double
        Get
            Return mLunghTot
        End Get
        Set(ByVal Value As Double)
            mLunghTot = Value
        End Set
    End Property
End Class
