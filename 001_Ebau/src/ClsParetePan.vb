' Extends the base thermal wall with a surface-condition object (CondSup) and external conditions,
' and keeps both in step with the wall's transmittance and orientation. Setting U or Rse, or
' calling CalcU, recomputes CondSup.Up as the wall conductance without the external surface
' resistance. For BsupE 2 or 3, CalcU and CalcF also copy the wall into the matching ground
' element of CondSup.controTerra. Reference values (Urif, Ulim, Udetr) come from lookup tables
' indexed by wall type, climate-zone letter and a period taken from Prog. Apri and Salva each
' exist for OleDb and SQLite: they call the base first, then handle the extra columns, then
' delegate to CondSup, CondEsterne and each material's CarDina.
Imports it.zenvozo.base
Imports System.Math
Imports OleDb
Imports System.Data.SQLite
Public Class ClsParetePan
    Inherits ClsPareteTermica
    ''' <summary>
    ''' Stored in the bCondInt column by Salva and read back by Apri.
    ''' </summary>
    Public bCond As Byte = 2
    ''' <summary>
    ''' VB array bound, so it holds 13 entries, indices 0 to 12.
    ''' </summary>
    Public bGrafMese(12) As Byte
    Public bSelGrafMese As Byte
    Public indBagnato As Byte
    Private mClima As ClsClima
    Public CondSup As ClsCondSup
    ''' <summary>
    ''' Starts at 1 until VerCondSup or Apri overwrites it; saved as bMuffaSup.
    ''' </summary>
    Private mBmuffaSup As Byte = 1
    Private mBcondSup As Byte
    Public CondEsterne As New ClsCondEsterne
    Private mOrientDescr As String
    Private mNota As String
    Public bRel As Boolean
    ''' <summary>
    ''' With Nothing, CondSup is built without a climate and mClima stays Nothing, so clones of this
    ''' wall are also built without one.
    ''' </summary>
    Sub New(ByRef cli As ClsClima)
        If cli Is Nothing Then
            CondSup = New ClsCondSup(Nothing)
        Else
            mClima = cli
            CondSup = New ClsCondSup(mClima)
        End If

    End Sub

    ''' <summary>
    ''' Builds a new wall on the same climate, cloning each material and the CondSup, CondEsterne
    ''' and SupEst objects rather than sharing them.
    ''' </summary>
    Public Function Clone() As ClsParetePan
        Dim p As New ClsParetePan(mClima)
        p.descr = descr
        p.Nota = mNota
        p.Orient = mOrient
        For Each m As ClsMateriale In materiali
            p.materiali.Add(m.Clone)
        Next
        ' Refreshes this wall's mass and U before they are copied; with no materials the stored
        ' values are copied as they are.
        If materiali.Count > 0 Then CalcMassaSup()
        p.Spess = mSpess
        p.MassaSup = mMassaSup
        p.mMassaSupInt = mMassaSupInt
        If materiali.Count > 0 Then CalcU()
        p.Rse = mRse
        p.Rsi = mRsi
        p.U = mU
        p.Yie = mYie
        p.SupEst = SupEst.Clone
        p.bCond = bCond
        p.mBmuffaSup = mBmuffaSup
        p.mBint = mBint
        p.CondSup = CondSup.Clone
        p.CondEsterne = CondEsterne.Clone
        Return p
    End Function
    ReadOnly Property BmuffaSup As Byte
        Get
            Return mBmuffaSup
        End Get
    End Property
    ReadOnly Property BcondSup As Byte
        Get
            Return mBcondSup
        End Get
    End Property
    ''' <summary>
    ''' After storing Rse, CondSup.Up = 1/(1/mU - mRse), e.g. mU 0.5 and Rse 0.04 give 1/(2 - 0.04)
    ''' ≈ 0.510.
    ''' </summary>
    Overrides Property Rse As Double
        Set(ByVal value As Double)
            MyBase.Rse = value
            CondSup.Up = 1 / (1 / mU - mRse)
        End Set
        Get
            Return MyBase.Rse
        End Get
    End Property
    Overrides Property U() As Double
        Get
            Return MyBase.U
        End Get
        Set(ByVal value As Double)
            MyBase.U = value
            ' A zero U leaves mRes and CondSup.Up at their previous values, avoiding the division.
            If mU > 0 Then
                mRes = 1 / mU
                CondSup.Up = 1 / (1 / mU - mRse)
            End If
        End Set
    End Property
    ReadOnly Property Urif As Double
        Get
            ' And binds tighter than Or, so the fixed 0.8 applies when both codes are 0, or when
            ' BsupE is 1 with BsupI 4.
            If BsupE = 0 And BsupI = 0 Or BsupE = 1 And BsupI = 4 Then
                Urif = 0.8
            Else
                ' Asc(Zc) - 65 turns the zone letter into a row index, so "A" gives 0 and "C"
                ' gives 2.
                Urif = ZenvozoRif.mUrif(ZenvozoRif.TipoParete(Orient))(Asc(Prog.Clima.Zc) - 65, ZenvozoRif.PeriodoUrif(Prog.DestUsoIsPublic, Prog.AnnoLim, Prog.Clima.Regione))
            End If
        End Get
    End Property

    ReadOnly Property Ulim As Double
        Get
            ' Same fixed 0.8 case as Urif; otherwise the limit table uses its own period lookup.
            If BsupE = 0 And BsupI = 0 Or BsupE = 1 And BsupI = 4 Then
                Ulim = 0.8
            Else
                Ulim = ZenvozoRif.mUlim(ZenvozoRif.TipoParete(Orient))(Asc(Prog.Clima.Zc) - 65, ZenvozoRif.PeriodoUlim(Prog.DestUsoIsPublic, Prog.AnnoLim, Prog.Clima.Regione))
            End If
        End Get
    End Property
    ReadOnly Property Udetr As Double
        Get
            ' No fixed-value case here, and the period depends only on Prog.AnnoLim.
            Udetr = ZenvozoRif.mUdetr(ZenvozoRif.TipoParete(Orient))(Asc(Prog.Clima.Zc) - 65, ZenvozoRif.PeriodoUdetr(Prog.AnnoLim))
        End Get
    End Property
    ReadOnly Property UConfr As Double
        Get
            ' Ground-contact walls are compared using the U of the ground element for this
            ' orientation, not the wall's own U.
            If BsupE = 2 Or BsupE = 3 Then
                UConfr = CondSup.controTerra.U(Orient)
            Else
                UConfr = U
            End If

        End Get
    End Property
    ''' <summary>
    ''' Orientation 0 gives 0.18, any positive orientation 0.1, and a negative one 0.
    ''' </summary>
    ReadOnly Property Ylim As Double
        Get
            If Orient = 0 Then
                Ylim = 0.18
            ElseIf Orient > 0 Then
                Ylim = 0.1
            Else
                Ylim = 0
            End If
        End Get
    End Property

    Overloads Property Orient As Integer
        Get
            ' Reads CondSup.Orient; the setter keeps it equal to mOrient.
            Return CondSup.Orient
        End Get
        Set(ByVal value As Integer)
            ' When a ground-contact wall changes orientation, all three ground elements are
            ' replaced with fresh ones, dropping data tied to the old orientation.
            If (CondSup.BsupE = 2 Or CondSup.BsupE = 3) And CondSup.Orient <> value Then
                With CondSup.controTerra
                    .Muri(0) = New ClsElemTerra
                    .Pavimento = New ClsElemTerra
                    .PavSosp = New ClsElemTerra
                End With
            End If

            mOrient = value
            CondSup.Orient = mOrient
            CalcRs()
        End Set
    End Property

    ''' <summary>
    ''' Rebuilt from mOrient and BsupE on every read, so a value set here is overwritten by the next
    ''' get.
    ''' </summary>
    Property OrientDescr As String
        Get
            Select Case mOrient
                Case -2, -1
                    mOrientDescr = "Solaio"
                Case 0
                    If BsupE = 4 Then
                        mOrientDescr = "Copertura"
                    Else
                        mOrientDescr = "Solaio"
                    End If

                Case Else
                    mOrientDescr = "Parete"
            End Select
            ' Example: mOrient 0 with BsupE 4 gives "Copertura" with no suffix, since Case Else
            ' adds text only for -1 or positive orientations; mOrient 3 with BsupE 2 gives "Parete
            ' controterra".
            Select Case BsupE
                Case 2, 3
                    mOrientDescr &= " controterra"
                Case 0, 1
                    If mOrient > 0 Then
                        mOrientDescr &= " interna"
                    Else
                        mOrientDescr &= " interno"
                    End If
                Case Else
                    If mOrient = -1 Then
                        mOrientDescr &= " esterno"
                    ElseIf mOrient > 0 Then
                        mOrientDescr &= " esterna"
                    End If

            End Select
            Return mOrientDescr
        End Get
        Set(value As String)
            mOrientDescr = value
        End Set
    End Property
    Property Nota As String
        Get
            Return mNota
        End Get
        Set(value As String)
            mNota = value
        End Set
    End Property
    Property BsupI As Byte
        Get
            Return CondSup.BsupI
        End Get
        Set(ByVal value As Byte)
            CondSup.BsupI = value
        End Set
    End Property
    ''' <summary>
    ''' Besides storing the code in CondSup, sets mBint to 0 for codes 2 and 4 and to 1 otherwise,
    ''' then calls CalcRs.
    ''' </summary>
    Property BsupE As Byte
        Get
            Return CondSup.BsupE
        End Get
        Set(ByVal value As Byte)
            CondSup.BsupE = value
            If CondSup.BsupE = 4 Or CondSup.BsupE = 2 Then
                mBint = 0
            Else
                mBint = 1
            End If
            CalcRs()
        End Set
    End Property

    Overrides Sub CalcU()
        MyBase.CalcU()
        ' CondSup may still be Nothing when this runs, so the update is guarded.
        If Not CondSup Is Nothing Then
            CondSup.Up = 1 / (1 / mU - mRse)
            If CondSup.BsupE = 2 Or CondSup.BsupE = 3 Then
                AggControterra()
            End If
        End If

    End Sub
    ''' <summary>
    ''' The ground element (BsupE 2, 3) takes the ChiInt just computed, as it takes U in CalcU.
    ''' </summary>
    Overrides Sub CalcF()
        MyBase.CalcF()
        If Not CondSup Is Nothing AndAlso (CondSup.BsupE = 2 Or CondSup.BsupE = 3) Then AggControterra()
    End Sub
    ''' <summary>
    ''' Code 2 writes the wall into Muri(0) for positive orientations and into Pavimento otherwise;
    ''' code 3 writes into PavSosp.
    ''' </summary>
    Private Sub AggControterra()
        If CondSup.BsupE = 2 Then
            With CondSup.controTerra
                If CondSup.Orient > 0 Then
                    .Muri(0).FromPar(Me)
                Else
                    .Pavimento.FromPar(Me)
                End If
            End With
        End If
        If CondSup.BsupE = 3 Then
            CondSup.controTerra.PavSosp.FromPar(Me)
        End If
    End Sub

    ''' <summary>
    ''' Convert.ToByte(True) is 1, so each flag is 1 when mRes is at or below the minimum and that
    ''' minimum is positive; e.g. mRes 2.0 with ResMin80 2.5 gives 1, while ResMin80 0 always gives
    ''' 0.
    ''' </summary>
    Sub VerCondSup()
        mBmuffaSup = Convert.ToByte(mRes <= CondSup.ResMin80 And CondSup.ResMin80 > 0)
        mBcondSup = Convert.ToByte(mRes <= CondSup.ResMin100 And CondSup.ResMin100 > 0)

    End Sub
    Overloads Sub Apri(ByRef cnn As OleDbConnection, ByVal tabella As String, tabMat As String, ByVal IDtab As String, ID As Integer, ByVal cat As String)
        ' The base load runs first; then the same row is read again for the columns this class
        ' adds.
        MyBase.Apri(cnn, tabella, tabMat, IDtab, ID, "", 0, cat)
        Dim cmd As New OleDbCommand("SELECT * FROM " & tabella & " WHERE " & IDtab & "=" & ID, cnn)
        If cat <> "" Then
            cmd.CommandText &= " AND cat=?"
            cmd.Parameters.AddWithValue("@cat", cat)
        End If
        Dim rs = cmd.ExecuteReader
        rs.Read()
        ' Each column is read in its own Try, so a missing column leaves that field at its current
        ' value.
        Try : mBmuffaSup = rs("bMuffaSup") : Catch ex As Exception : End Try
        Try : bCond = rs("bCondInt") : Catch ex As Exception : End Try
        Try : Nota = rs("nota").ToString : Catch ex As Exception : End Try
        rs.Close()

        CondSup.Apri(cnn, ID)
        ' Reapplies the wall's orientation after CondSup has loaded its own data.
        CondSup.Orient = mOrient
        CondEsterne.Apri(cnn, ID)
        ' Materials load their CarDina by 1-based position, matching the index Salva uses.
        For j = 1 To materiali.Count
            materiali(j - 1).CarDina.Apri(cnn, "", ID, j)
        Next
    End Sub
    Overloads Sub Apri(ByRef cnn As SQLiteConnection, ByVal tabella As String, tabMat As String, ByVal IDtab As String, ID As Integer, ByVal cat As String)
        MyBase.Apri(cnn, tabella, tabMat, IDtab, ID, "", 0, cat)
        ' Same flow as the OleDb overload, but it also reads bSupE and bSupI from the wall row.
        Dim cmd As New SQLiteCommand("SELECT * FROM " & tabella & " WHERE " & IDtab & "=" & ID, cnn)
        If cat <> "" Then
            cmd.CommandText &= " AND cat=@cat"
            cmd.Parameters.AddWithValue("@cat", cat)
        End If
        Dim rs = cmd.ExecuteReader
        rs.Read()
        Dim bSupE As Byte
        Dim bSupI As Byte
        Try : mBmuffaSup = rs("bMuffaSup") : Catch ex As Exception : End Try
        Try : bCond = rs("bCondInt") : Catch ex As Exception : End Try
        Try : Nota = rs("nota").ToString : Catch ex As Exception : End Try
        Try : bSupE = rs("bSupE") : Catch ex As Exception : End Try
        Try : bSupI = rs("bSupI") : Catch ex As Exception : End Try
        rs.Close()

        CondSup.Apri(cnn, ID)
        ' When CondSup loads with BsupE 10, both codes are taken from the wall row instead; if
        ' those columns are missing they stay 0.
        If CondSup.BsupE = 10 Then
            CondSup.BsupE = bSupE
            CondSup.BsupI = bSupI
        End If
        CondSup.Orient = mOrient
        CondEsterne.Apri(cnn, ID)
        For j = 1 To materiali.Count
            materiali(j - 1).CarDina.Apri(cnn, "", ID, j)
        Next
    End Sub
    Overloads Sub Salva(ByRef cnn As SQLiteConnection, ByVal tabella As String, tabMat As String, ByVal IDtab As String, ID As Integer, ByVal IDtab1 As String, ID1 As Integer)
        MyBase.Salva(cnn, tabella, tabMat, IDtab, ID, IDtab1, ID1)
        Dim cmd1 As New SQLiteCommand(cnn)
        With cmd1
            Try
                ' If the update fails, the columns are added with default 0, every row is zeroed,
                ' and the update is retried; a second failure is only shown in a message box.
                .CommandText = "UPDATE " & tabella & " SET bMuffaSup=" & mBmuffaSup & ", bCondInt=" & bCond & " WHERE " & IDtab & "=" & ID : .ExecuteNonQuery()
            Catch ex As Exception
                Try
                    .CommandText = "ALTER TABLE " & tabella & " ADD bMuffaSup TINYINT DEFAULT 0" : .ExecuteNonQuery()
                    .CommandText = "ALTER TABLE " & tabella & " ADD bCondInt TINYINT DEFAULT 0" : .ExecuteNonQuery()
                    .CommandText = "UPDATE " & tabella & " SET bMuffaSup=0, bCondInt=0" : .ExecuteNonQuery()
                    .CommandText = "UPDATE " & tabella & " SET bMuffaSup=" & mBmuffaSup & ", bCondInt=" & bCond & " WHERE " & IDtab & "=" & ID : .ExecuteNonQuery()
                Catch ex1 As Exception
                    MessageBox.Show(ex1.Message)
                End Try
            End Try
            Try
                .Parameters.Clear()
                ' A Nothing note is saved as an empty string.
                .Parameters.AddWithValue("@nota", If(Nota, ""))
                .CommandText = "UPDATE " & tabella & " SET nota=@nota WHERE " & IDtab & "=" & ID : .ExecuteNonQuery()
            Catch ex As Exception
                Try
                    .Parameters.Clear()
                    ' On failure the nota column is added and the parameterised update is run
                    ' again.
                    .CommandText = "ALTER TABLE " & tabella & " ADD nota VARCHAR(255)" : .ExecuteNonQuery()
                    .Parameters.AddWithValue("@nota", If(Nota, ""))
                    .CommandText = "UPDATE " & tabella & " SET nota=@nota WHERE " & IDtab & "=" & ID : .ExecuteNonQuery()
                Catch ex1 As Exception
                    MessageBox.Show(ex1.Message)
                End Try
            End Try
            .Parameters.Clear()

            CondSup.Salva(cnn, ID)
            CondEsterne.Salva(cnn, ID)
            ' Only materials with a positive LambdaD or Fw have their CarDina saved, indexed by
            ' 1-based position.
            For j = 1 To materiali.Count
                If materiali(j - 1).CarDina.LambdaD > 0 Or materiali(j - 1).CarDina.Fw > 0 Then
                    materiali(j - 1).CarDina.Salva(cnn, "", ID, j)
                End If
            Next
        End With


    End Sub

    Overloads Sub Salva(ByRef cnn As OleDbConnection, ByVal tabella As String, tabMat As String, ByVal IDtab As String, ID As Integer, ByVal IDtab1 As String, ID1 As Integer)
        MyBase.Salva(cnn, tabella, tabMat, IDtab, ID, IDtab1, ID1)
        Dim cmd1 As New OleDbCommand("", cnn)
        With cmd1
            Try
                .CommandText = "UPDATE " & tabella & " SET bMuffaSup=" & mBmuffaSup & ", bCondInt=" & bCond & " WHERE " & IDtab & "=" & ID : .ExecuteNonQuery()
            Catch ex As Exception
                Try
                    .CommandText = "ALTER TABLE " & tabella & " ADD bMuffaSup TINYINT DEFAULT 0" : .ExecuteNonQuery()
                    .CommandText = "ALTER TABLE " & tabella & " ADD bCondInt TINYINT DEFAULT 0" : .ExecuteNonQuery()
                    .CommandText = "UPDATE " & tabella & " SET bMuffaSup=0, bCondInt=0" : .ExecuteNonQuery()
                    .CommandText = "UPDATE " & tabella & " SET bMuffaSup=" & mBmuffaSup & ", bCondInt=" & bCond & " WHERE " & IDtab & "=" & ID : .ExecuteNonQuery()
                Catch ex1 As Exception
                    MessageBox.Show(ex1.Message)
                End Try
            End Try
            Try
                .Parameters.Clear()
                .Parameters.AddWithValue("@nota", If(Nota, ""))
                ' OleDb binds ? placeholders by position, so the parameter name is ignored and
                ' only the order matters.
                .CommandText = "UPDATE " & tabella & " SET nota=? WHERE " & IDtab & "=" & ID : .ExecuteNonQuery()
            Catch ex As Exception
                Try
                    .Parameters.Clear()
                    .CommandText = "ALTER TABLE " & tabella & " ADD nota VARCHAR(255)" : .ExecuteNonQuery()
                    .Parameters.AddWithValue("@nota", If(Nota, ""))
                    .CommandText = "UPDATE " & tabella & " SET nota=? WHERE " & IDtab & "=" & ID : .ExecuteNonQuery()
                Catch ex1 As Exception
                    MessageBox.Show(ex1.Message)
                End Try
            End Try

            ' The surface and external conditions are saved under the same ID after the wall's own
            ' columns.
            CondSup.Salva(cnn, ID)
            CondEsterne.Salva(cnn, ID)
            For j = 1 To materiali.Count
                If materiali(j - 1).CarDina.LambdaD > 0 Or materiali(j - 1).CarDina.Fw > 0 Then
                    materiali(j - 1).CarDina.Salva(cnn, "", ID, j)
                End If
            Next
        End With


    End Sub
End Class
