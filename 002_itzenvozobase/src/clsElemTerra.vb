' Holds one element's values and saves them to or loads them from a terraElem table, with matching
' overloads for OleDb and SQLite connections that send the same SQL. Salva replaces a row by
' deleting matching rows and then inserting a new one, and it creates the table when the delete
' fails. Apri reads one row back into the fields. Clone and FromPar copy values in memory only.
' Descr is the only value sent as a parameter; the numbers go into the SQL text after passing
' through ZenvozoUtil.VirgPunto.
Imports OleDb
Imports System.Data.SQLite

Public Class ClsElemTerra
    Public Descr As String
    Public U As Double
    Public Area As Double
    Public Spess As Double
    Public P As Double
    Public Z As Double
    Public H As Double
    Public Chi, Alpha As Double
    ''' <summary>
    ''' D, Ub, Rc, Rg and ChiG are not written, read or cloned by any method here.
    ''' </summary>
    Public D As Double
    Public Ub As Double
    Public Rc As Double
    Public Rg As Double
    Public ChiG As Double
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The row key is ID, IDterr and tipoPar. P, Z and H are written only by the later UPDATE, so
    ''' with tipoPar 0 those columns keep their default of 0.
    ''' </summary>
    Public Sub Salva(ByRef cnn As OleDbConnection, ByVal ID As Integer, ByVal IDterr As Integer, ByVal tipoPar As Integer)
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("", cnn)
        cmd.CommandText = "DELETE FROM terraElem WHERE ID=" & ID & " AND tipoPar=" & tipoPar
        ' With IDterr 0 the delete ignores IDterr. For example, ID 5 with tipoPar 1 removes the
        ' rows for every IDterr.
        If IDterr > 0 Then cmd.CommandText &= " AND IDterr=" & IDterr
        Try
            cmd.ExecuteNonQuery()
        Catch
            ' Any failure of the DELETE leads here. Control then goes on to the INSERT, so a first
            ' save on an empty database both creates the table and fills it.
            CreaTabella(cnn)
        End Try
        cmd.CommandText = "INSERT INTO terraElem (ID,IDterr,tipoPar,descr,spess,chi,U,area,alpha) VALUES (" & ID & "," & IDterr & "," & tipoPar & ",?," & ZenvozoUtil.VirgPunto(Spess.ToString()) & "," & ZenvozoUtil.VirgPunto(Chi.ToString) & "," & ZenvozoUtil.VirgPunto(U.ToString()) & "," & ZenvozoUtil.VirgPunto(Area.ToString()) & "," & ZenvozoUtil.VirgPunto(Alpha.ToString()) & ")"
        ' OleDb binds "?" placeholders by position, so this one parameter fills the descr slot. A
        ' Nothing Descr is stored as an empty string.
        cmd.Parameters.AddWithValue("?", If(Descr, String.Empty))
        cmd.ExecuteNonQuery()
        ' The UPDATE below has no placeholders, so the descr parameter is removed before the
        ' command is reused.
        cmd.Parameters.Clear()
        If tipoPar > 0 Then
            cmd.CommandText = "UPDATE terraElem SET P=" & ZenvozoUtil.VirgPunto(P.ToString()) & ",Z=" & ZenvozoUtil.VirgPunto(Z.ToString()) & ",H=" & ZenvozoUtil.VirgPunto(H.ToString) & " WHERE ID=" & ID & " AND IDterr=" & IDterr & " AND tipoPar=" & tipoPar
            cmd.ExecuteNonQuery()
        End If
    End Sub
    Public Sub Salva(ByRef cnn As SQLiteConnection, ByVal ID As Integer, ByVal IDterr As Integer, ByVal tipoPar As Integer)
        Dim cmd As SQLiteCommand
        cmd = New SQLiteCommand("", cnn)
        cmd.CommandText = "DELETE FROM terraElem WHERE ID=" & ID & " AND tipoPar=" & tipoPar
        If IDterr > 0 Then cmd.CommandText &= " AND IDterr=" & IDterr
        Try
            cmd.ExecuteNonQuery()
        Catch
            CreaTabella(cnn)
        End Try
        cmd.CommandText = "INSERT INTO terraElem (ID,IDterr,tipoPar,descr,spess,chi,U,area,alpha) VALUES (" & ID & "," & IDterr & "," & tipoPar & ",@descr," & ZenvozoUtil.VirgPunto(Spess.ToString()) & "," & ZenvozoUtil.VirgPunto(Chi.ToString) & "," & ZenvozoUtil.VirgPunto(U.ToString()) & "," & ZenvozoUtil.VirgPunto(Area.ToString()) & "," & ZenvozoUtil.VirgPunto(Alpha.ToString()) & ")"
        cmd.Parameters.AddWithValue("@descr", If(Descr, String.Empty))
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        If tipoPar > 0 Then
            cmd.CommandText = "UPDATE terraElem SET P=" & ZenvozoUtil.VirgPunto(P.ToString()) & ",Z=" & ZenvozoUtil.VirgPunto(Z.ToString()) & ",H=" & ZenvozoUtil.VirgPunto(H.ToString) & " WHERE ID=" & ID & " AND IDterr=" & IDterr & " AND tipoPar=" & tipoPar
            cmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Only U is reset first. If no row matches, Read returns False, the first field access throws,
    ''' and the empty Catch leaves U at 0 while the other fields keep their earlier values.
    ''' </summary>
    Public Sub Apri(ByRef cnn As OleDbConnection, ByVal ID As Integer, ByVal IDterr As Integer, ByVal tipoPar As Integer)
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader = Nothing
        cmd = New OleDbCommand("SELECT * FROM terraElem WHERE ID=" & ID & " AND IDterr=" & IDterr & " AND tipoPar=" & tipoPar, cnn)
        U = 0
        Try
            dr = cmd.ExecuteReader()
            dr.Read()
            Descr = dr!descr.ToString()
            ' Fields are assigned in this order. A null or non-numeric column stops the sequence,
            ' so earlier fields get new values and later ones do not.
            Spess = CDbl(dr!spess)
            Chi = CDbl(dr!chi)
            U = CDbl(dr!U)
            Area = CDbl(dr!area)
            P = CDbl(dr!P)
            Z = CDbl(dr!Z)
            H = CDbl(dr!H)
            Alpha = CDbl(dr!Alpha)
        Catch
        Finally
            ' The Finally block closes the reader on success and on the swallowed failure alike.
            If dr IsNot Nothing Then dr.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Behaves like the OleDb Apri, using SQLite types.
    ''' </summary>
    Public Sub Apri(ByRef cnn As SQLiteConnection, ByVal ID As Integer, ByVal IDterr As Integer, ByVal tipoPar As Integer)
        Dim cmd As SQLiteCommand
        Dim dr As SQLiteDataReader = Nothing
        cmd = New SQLiteCommand("SELECT * FROM terraElem WHERE ID=" & ID & " AND IDterr=" & IDterr & " AND tipoPar=" & tipoPar, cnn)
        U = 0
        Try
            dr = cmd.ExecuteReader()
            dr.Read()
            Descr = dr!descr.ToString()
            Spess = CDbl(dr!spess)
            Chi = CDbl(dr!chi)
            U = CDbl(dr!U)
            Area = CDbl(dr!area)
            P = CDbl(dr!P)
            Z = CDbl(dr!Z)
            H = CDbl(dr!H)
            Alpha = CDbl(dr!Alpha)
        Catch
        Finally
            If dr IsNot Nothing Then dr.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs only from Salva's Catch. A second call on an existing table would throw, because the
    ''' statement has no existence check.
    ''' </summary>
    Private Sub CreaTabella(ByRef cnn As OleDbConnection)
        Dim strSQL As String
        Dim cmd As OleDbCommand

        strSQL = "CREATE TABLE terraElem ("
        strSQL &= "ID Integer Default 0,"
        strSQL &= "IDterr Integer Default 0,"
        strSQL &= "tipoPar Integer Default 0,"
        strSQL &= "descr TEXT,"
        strSQL &= "spess Double Default 0,"
        strSQL &= "chi Double Default 0,"
        strSQL &= "U Double Default 0,"
        strSQL &= "area	Double Default 0,"
        strSQL &= "P Double Default 0,"
        strSQL &= "Z Double Default 0,"
        strSQL &= "H Double Default 0,"
        ' Alpha is the only column with a non-zero default.
        strSQL &= "Alpha Double Default 0.6)"

        cmd = New OleDbCommand(strSQL, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    Private Sub CreaTabella(ByRef cnn As SQLiteConnection)
        Dim strSQL As String
        Dim cmd As SQLiteCommand

        strSQL = "CREATE TABLE terraElem ("
        strSQL &= "ID Integer Default 0,"
        strSQL &= "IDterr Integer Default 0,"
        strSQL &= "tipoPar Integer Default 0,"
        strSQL &= "descr TEXT,"
        strSQL &= "spess Double Default 0,"
        strSQL &= "chi Double Default 0,"
        strSQL &= "U Double Default 0,"
        strSQL &= "area	Double Default 0,"
        strSQL &= "P Double Default 0,"
        strSQL &= "Z Double Default 0,"
        strSQL &= "H Double Default 0,"
        strSQL &= "Alpha Double Default 0.6)"

        cmd = New SQLiteCommand(strSQL, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' The copy gets the nine persisted fields; the other five stay at 0.
    ''' </summary>
    Public Function Clone() As ClsElemTerra
        Dim a As ClsElemTerra = New ClsElemTerra
        With a
            .Descr = Descr
            .U = U
            .Area = Area
            .Spess = Spess
            .P = P
            .Z = Z
            .H = H
            .Chi = Chi
            .Alpha = Alpha
            Return a
        End With
    End Function
    ''' <summary>
    ''' Sets five fields. Chi comes from ChiInt and Alpha from the SupEst part, while Area, P, Z and
    ''' H keep their current values.
    ''' </summary>
    Public Sub FromPar(ByVal par As ClsPareteTermica)
        Descr = par.descr
        U = par.U
        Spess = par.Spess
        Chi = par.ChiInt
        Alpha = par.SupEst.Alpha
    End Sub
End Class
