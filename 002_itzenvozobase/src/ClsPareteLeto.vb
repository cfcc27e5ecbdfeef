' Models an opaque building element on top of ClsPareteTermica, adding nine orientation area slots
' whose sum is kept as the element's total area, a ClsOmbre shading object, and a set of byte,
' double and string attributes stored in the same table row as the base data. Each Apri overload
' lets the base class load first and then reads the extra columns from the same row, while
' ApriOrient fills the slots and the shading from table parOrient. Salva and SalvaOrient mirror
' these through either SQLite or OleDb, adding a missing column on the fly before writing. Asol
' and AsolRif combine surface absorptance, one slot's area, a transmittance and Rse.
Imports OleDb
Imports System.Data.SQLite

Public Class ClsPareteLeto
    Inherits ClsPareteTermica
    ''' <summary>
    ''' Each of these is read in Apri and written in Salva to a column of the same name; the byte
    ''' fields become TINYINT columns and the doubles DOUBLE columns, both with default 0, when
    ''' Salva has to create them.
    ''' </summary>
    Public tipoDato, bChius, bDivInt, tipoInv, posIso As Byte, spessIso, UanteOp As Double
    ''' <summary>
    ''' Salva writes this through a query parameter and passes an empty string when it is Nothing.
    ''' </summary>
    Public isolante As String = ""
    ''' <summary>
    ''' Read from column "indDb" and written to column "indDB"; the integer is concatenated into the
    ''' SQL text.
    ''' </summary>
    Public indDB As Integer
    ''' <summary>
    ''' Nine slots, indices 0 to 8. The OleDb loaders use the row's orient value as the slot index,
    ''' and the indexer setter keeps mArea equal to the sum of all nine.
    ''' </summary>
    Protected mAreeOrient(8) As Double
    ''' <summary>
    ''' Every constructor creates this from the climate with second argument 0, and Clone gives the
    ''' copy its own clone of it.
    ''' </summary>
    Public Ombre As ClsOmbre
    Protected Clima As ClsClima
    ''' <summary>
    ''' Thirteen elements each (indices 0 to 12). Clone does not copy them, so a cloned wall starts
    ''' with these at zero.
    ''' </summary>
    Public phiSol(12), phiEx(12), phiSolRif(12) As Double


#Region " Costruttori "

    ''' <summary>
    ''' Builds an empty wall with no materials, zero areas and a fresh shading object for the given
    ''' climate.
    ''' </summary>
    Public Sub New(ByRef cli As ClsClima)
        MyBase.New()
        Clima = cli
        Ombre = New ClsOmbre(Clima, 0)
    End Sub

    ''' <summary>
    ''' Copies a plain ClsPareteTermica. Materials are cloned one by one so the two walls do not
    ''' share layer objects, while orientation areas and total area are not taken from the source.
    ''' </summary>
    Public Sub New(ByRef cli As ClsClima, ByRef parTerm As ClsPareteTermica)
        MyBase.New()
        Clima = cli
        Ombre = New ClsOmbre(Clima, 0)
        With parTerm
            descr = .descr
            mOrient = .Orient
            For Each m In .materiali
                Dim mm As ClsMateriale = m.Clone
                materiali.Add(mm)
            Next
            If materiali.Count > 0 Then CalcMassaSup()
            ' CalcMassaSup and CalcU ran on the cloned layers just above, but Spess, MassaSup,
            ' Rse, Rsi, U, Yie and ChiInt are then overwritten with the source's stored values, so
            ' the copy keeps those figures even where the layers would give different ones.
            mSpess = .Spess
            mMassaSup = .MassaSup
            If materiali.Count > 0 Then CalcU()
            mRse = .Rse : mRsi = .Rsi
            mU = .U : mYie = .Yie : mChiInt = .ChiInt
        End With
    End Sub

    ''' <summary>
    ''' Builds a wall with no material layers from a ClsElemTerra. The parameterless base
    ''' constructor still runs implicitly, and the element's chi value goes into mChiInt.
    ''' </summary>
    Public Sub New(ByRef cli As ClsClima, ByRef et As ClsElemTerra)
        Clima = cli
        Ombre = New ClsOmbre(Clima, 0)
        With et
            descr = .Descr : mSpess = .spess
            mArea = .Area
            mU = .U
            mChiInt = .chi
        End With
    End Sub

#End Region

#Region " Funzione clone "

    ''' <summary>
    ''' Returns an independent copy sharing the same climate. It follows the same order as the copy
    ''' constructor: layers are cloned, mass and U are recomputed and then overwritten by this
    ''' wall's stored values, and surface and shading objects are cloned rather than shared.
    ''' </summary>
    Public Function Clone() As ClsPareteLeto
        Dim pt As New ClsPareteLeto(Clima)
        pt.descr = Me.descr : pt.Orient = Me.mOrient
        For Each m In materiali
            Dim mm As ClsMateriale = m.Clone
            pt.materiali.Add(mm)
        Next
        If materiali.Count > 0 Then pt.CalcMassaSup()
        pt.Spess = Me.mSpess : pt.MassaSup = Me.mMassaSup
        pt.Area = Me.mArea
        If materiali.Count > 0 Then pt.CalcU()
        pt.Bint = Me.mBint : pt.Rse = Me.mRse : pt.Rsi = Me.mRsi
        pt.U = Me.mU : pt.Yie = Me.mYie : pt.ChiInt = Me.mChiInt
        ' SupEst is cloned so changing the copy's surface properties leaves this wall's untouched.
        pt.SupEst = Me.SupEst.Clone : pt.ChiEst = Me.mChiEst
        pt.tipoDato = tipoDato : pt.bChius = bChius : pt.tipoInv = tipoInv : pt.posIso = posIso
        pt.bDivInt = bDivInt
        pt.spessIso = spessIso : pt.UanteOp = UanteOp : pt.isolante = isolante : pt.indDB = indDB
        ' The slots are copied past the indexer, so pt.Area keeps the value assigned from mArea.
        For i As Integer = 0 To 8 : pt.mAreeOrient(i) = mAreeOrient(i) : Next
        pt.Ombre = Ombre.Clone
        Return pt
    End Function

#End Region

#Region " Proprietà e metodi "

    ''' <summary>
    ''' Default property, so wall(3) = 7 writes slot 3. Each set recomputes mArea from all nine
    ''' slots: with slot 0 = 10 and slot 3 = 5, setting slot 3 to 7 gives mArea = 17. An index
    ''' outside 0 to 8 throws IndexOutOfRangeException.
    ''' </summary>
    Default Public Property AreeOrient(ByVal Index As Integer) As Double
        Get
            Return mAreeOrient(Index)
        End Get
        Set(ByVal value As Double)
            mAreeOrient(Index) = value
            ' Starting from slot 0 and adding slots 1 to 8 discards any total assigned to mArea by
            ' other means.
            mArea = mAreeOrient(0)
            For i As Integer = 1 To 8
                mArea += mAreeOrient(i)
            Next
        End Set
    End Property

    ''' <summary> Calcola l'apporto di calore massimo + dovuto ai carichi solari normalizzati per la specifica area </summary>
    Public Function Asol(ByVal Index As Integer) As Double
        ' Product of surface absorptance, the slot's area, the wall's own U and Rse: for Alpha
        ' 0.6, area 10, U 0.5 and Rse 0.04 the result is 0.6 × 10 × 0.5 × 0.04 = 0.12.
        Return SupEst.Alpha * mAreeOrient(Index) * mU * mRse
    End Function

    ''' <summary> Calcola l'apporto di calore massimo dovuto ai carichi solari di riferimento normalizzati per la specifica area </summary>
    Public Function AsolRif(ByVal Index As Integer, ByVal bAnno As Byte) As Double
        ' Same product as Asol, but U comes from ZenvozoRif.Urif for the given bAnno rather than
        ' from this wall.
        Dim U As Double
        ' The Urif column is chosen by mOrient: -1 selects column 2, 0 selects column 0, and any
        ' other value, for example 4, selects column 1.
        Select Case mOrient
            Case -1 : U = ZenvozoRif.Urif(bAnno, 2)
            Case 0 : U = ZenvozoRif.Urif(bAnno, 0)
            Case Else : U = ZenvozoRif.Urif(bAnno, 1)
        End Select
        Return SupEst.Alpha * mAreeOrient(Index) * U * mRse
    End Function

    ''' <summary>
    ''' Runs after the base load on the same table. The row is found by ID, plus cat when cat is not
    ''' empty, and only the first matching row is read.
    ''' </summary>
    Public Overloads Overrides Sub Apri(ByRef cnn As SQLiteConnection, ByVal tabella As String, ByVal tabellaMat As String, _
                                        ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer, ByVal cat As String)
        MyBase.Apri(cnn, tabella, tabellaMat, IDtab, ID, IDtab1, ID1, cat)
        ' ID is an integer concatenated into the text, while cat is bound as the named parameter
        ' @cat.
        Dim sql As String = "SELECT * FROM " & tabella & " WHERE " & IDtab & "=" & ID
        If cat <> "" Then sql &= " AND cat=@cat"
        Dim comm As New SQLiteCommand(sql, cnn)
        If cat <> "" Then comm.Parameters.AddWithValue("@cat", cat)
        Dim dr As SQLiteDataReader
        dr = comm.ExecuteReader
        If dr IsNot Nothing Then
            If dr.HasRows Then
                dr.Read()
                Try
                    ' Each Try groups several columns: if one is missing or will not convert, the
                    ' fields before it in the group keep the new values and those after it keep
                    ' their previous ones.
                    tipoDato = CByte(dr("tipoDato")) : bChius = CByte(dr("bChius"))
                Catch ex As Exception
                End Try
                Try
                    tipoInv = CByte(dr("tipoInv")) : posIso = CByte(dr("posIso"))
                    spessIso = CDbl(dr("spessIso")) : UanteOp = CDbl(dr("UanteOp")) : isolante = CStr(dr("isolante").ToString) : indDB = dr("indDb")
                Catch ex As Exception
                End Try
            End If
            Try
                ' The single-line If governs both assignments, so chi values are read only for a
                ' wall without layers. This runs even when no row matched; the read then throws
                ' and the existing values stay.
                If materiali.Count = 0 Then mChiInt = CDbl(dr("chiInt")) : mChiEst = dr("chiEst")
            Catch ex As Exception
            End Try
            dr.Close()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the SQLite overload, but on OleDb, which also disposes the command at the end.
    ''' </summary>
    Public Overloads Overrides Sub Apri(ByRef cnn As OleDbConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal IDtab As String, _
                                        ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer, ByVal cat As String)
        MyBase.Apri(cnn, tabella, tabellaMat, IDtab, ID, IDtab1, ID1, cat)
        Dim sql As String = "SELECT * FROM " & tabella & " WHERE " & IDtab & "=" & ID
        ' OleDb binds parameters by position, so the single ? takes the one added parameter
        ' whatever its name.
        If cat <> "" Then sql &= " AND cat=?"
        Dim comm As New OleDbCommand(sql, cnn)
        If cat <> "" Then comm.Parameters.AddWithValue("@cat", cat)
        Dim dr As OleDbDataReader
        dr = comm.ExecuteReader
        If dr IsNot Nothing Then
            If dr.HasRows Then
                dr.Read()
                Try
                    tipoDato = CByte(dr("tipoDato")) : bChius = CByte(dr("bChius"))
                Catch ex As Exception
                End Try
                Try
                    tipoInv = CByte(dr("tipoInv")) : posIso = CByte(dr("posIso"))
                    spessIso = CDbl(dr("spessIso")) : UanteOp = CDbl(dr("UanteOp")) : isolante = CStr(dr("isolante").ToString) : indDB = dr("indDb")
                Catch
                End Try
            End If
            Try
                If materiali.Count = 0 Then mChiInt = CDbl(dr("chiInt")) : mChiEst = dr("chiEst")
            Catch
            End Try
            dr.Close()
        End If
        comm.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the extra fields from a reader the caller has already positioned on the row. No query
    ''' is issued, and the same partial-update rules apply when a column is missing.
    ''' </summary>
    Public Overrides Sub Apri(ByVal DR As IDataReader)
        MyBase.Apri(DR)
        Try
            tipoDato = CByte(DR("tipoDato"))
            bChius = CByte(DR("bChius"))
        Catch
        End Try
        Try
            tipoInv = CByte(DR("tipoInv")) : posIso = CByte(DR("posIso"))
            spessIso = CDbl(DR("spessIso")) : UanteOp = CDbl(DR("UanteOp")) : isolante = CStr(DR("isolante").ToString) : indDB = DR("indDb")
        Catch
        End Try
        Try
            If materiali.Count = 0 Then mChiInt = CDbl(DR("chiInt")) : mChiEst = DR("chiEst")
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Resets mArea and reads every parOrient row for the wall in orient order. Each row's orient
    ''' value picks the slot for its area and the shading column for its L, H and angle data. Slots
    ''' with no row keep their earlier values but are left out of the new total: rows with orient 2
    ''' area 4 and orient 5 area 6 give mArea = 10.
    ''' </summary>
    Public Sub ApriOrient(ByRef cnn As OleDbConnection, ByVal ID As Integer)
        Dim comm As New OleDbCommand("SELECT * FROM parOrient WHERE IDpar=" & ID & " ORDER BY orient", cnn)
        Try
            Dim dr As OleDbDataReader = comm.ExecuteReader()
            If dr IsNot Nothing Then
                Dim indO As Integer

                mArea = 0
                While dr.Read()
                    Try
                        ' An orient outside 0 to 8 makes the slot access throw, and the inner
                        ' Catch skips that row without adding to mArea.
                        indO = dr("orient")
                        mAreeOrient(indO) = dr("area") : mArea += mAreeOrient(indO)
                        With Ombre
                            For i As Integer = 0 To 2
                                Try
                                    ' Each L/H pair is guarded on its own, so a missing L2 or H2
                                    ' column leaves only that pair unset.
                                    .L(i, indO) = CDbl(dr("L" & i.ToString)) : .H(i, indO) = CDbl(dr("H" & i.ToString))
                                Catch
                                End Try
                            Next
                            ' The three angles are not guarded individually: a failure here ends
                            ' work on this row, but its area has already been stored and added to
                            ' mArea.
                            .Ang(0, indO) = CDbl(dr("angOstrEst")) : .Ang(1, indO) = CDbl(dr("angAggOrizz")) : .Ang(2, indO) = CDbl(dr("angAggVert"))
                        End With
                    Catch ex As Exception
                    End Try
                End While
            End If
            ' If ExecuteReader throws, this Close is skipped by the outer Catch and the command is
            ' still disposed.
            dr.Close()
        Catch
        End Try
        comm.Dispose()
    End Sub

    ''' <summary>
    ''' Processes one parOrient row for a reader the caller advances. mArea is not reset here, so
    ''' the caller sets the starting total, and passing the same row twice counts its area twice.
    ''' </summary>
    Public Sub ApriOrient(ByRef dr As OleDbDataReader)
        Try
            Dim indO As Integer
            indO = dr("orient")
            mAreeOrient(indO) = dr("area") : mArea += mAreeOrient(indO)
            With Ombre
                For i As Integer = 0 To 2
                    Try
                        .L(i, indO) = CDbl(dr("L" & i.ToString)) : .H(i, indO) = CDbl(dr("H" & i.ToString))
                    Catch
                    End Try
                Next
                .Ang(0, indO) = CDbl(dr("angOstrEst")) : .Ang(1, indO) = CDbl(dr("angAggOrizz")) : .Ang(2, indO) = CDbl(dr("angAggVert"))
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shading is loaded separately through Ombre.Apri, and only areas are read here. Slots follow
    ''' row order rather than the orient value: with rows for orient 0, 1 and 3, the third area goes
    ''' into slot 2. A tenth row throws inside the per-row Try and is skipped.
    ''' </summary>
    Public Sub ApriOrient(ByRef cnn As SQLiteConnection, ByVal ID As Integer)
        Ombre.Apri(cnn, ID)
        Dim comm As New SQLiteCommand("SELECT * FROM parOrient WHERE IDpar=" & ID & " ORDER BY orient", cnn)
        Try
            Dim dr As SQLiteDataReader = comm.ExecuteReader()
            If dr IsNot Nothing Then
                Dim indO As Integer = 0

                mArea = 0

                While dr.Read()
                    Try
                        mAreeOrient(indO) = dr("area") : mArea += mAreeOrient(indO)
                    Catch ex As Exception
                    End Try
                    indO += 1
                End While
                dr.Close()

            End If
        Catch
        End Try
        comm.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the base save first, then writes each extra field with its own UPDATE on the row chosen
    ''' by ID.
    ''' </summary>
    Public Overloads Overrides Sub Salva(ByRef cnn As SQLiteConnection, ByVal tabella As String, ByVal tabellaMat As String, _
                                         ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer)
        MyBase.Salva(cnn, tabella, tabellaMat, IDtab, ID, IDtab1, ID1)
        Dim comm As New SQLiteCommand(cnn)
        Try
            ' If the UPDATE fails, the column is assumed to be missing. It is then added with
            ' DEFAULT 0, every row is set to 0, and this row is written again. Numbers go into the
            ' SQL text through ToString in the current culture and then ZenvozoUtil.VirgPunto.
            comm.CommandText = "UPDATE " & tabella & " SET ChiInt=" & ZenvozoUtil.VirgPunto(mChiInt.ToString) & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch ex As Exception
            Try
                comm.CommandText = "ALTER TABLE " & tabella & " ADD ChiInt DOUBLE DEFAULT 0"
                comm.ExecuteNonQuery()
                comm.CommandText = "UPDATE " & tabella & " SET ChiInt=0"
                comm.ExecuteNonQuery()
                comm.CommandText = "UPDATE " & tabella & " SET ChiInt=" & ZenvozoUtil.VirgPunto(mChiInt.ToString) & " WHERE " & IDtab & "=" & ID
                comm.ExecuteNonQuery()
            Catch
            End Try
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET ChiEst=" & ZenvozoUtil.VirgPunto(mChiEst.ToString) & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch ex As Exception
            Try
                comm.CommandText = "ALTER TABLE " & tabella & " ADD ChiEst DOUBLE DEFAULT 0"
                comm.ExecuteNonQuery()
                comm.CommandText = "UPDATE " & tabella & " SET ChiEst=0"
                comm.ExecuteNonQuery()
                comm.CommandText = "UPDATE " & tabella & " SET ChiEst=" & ZenvozoUtil.VirgPunto(mChiEst.ToString) & " WHERE " & IDtab & "=" & ID
                comm.ExecuteNonQuery()
            Catch
            End Try
        End Try
        ' From here on, the fallback steps have no inner Try, so a failing ALTER or UPDATE leaves
        ' Salva by exception and the later fields are not written.
        Try
            comm.CommandText = "UPDATE " & tabella & " SET tipoDato=" & tipoDato & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch ex As Exception
            comm.CommandText = "ALTER TABLE " & tabella & " ADD tipoDato TINYINT DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET tipoDato=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET tipoDato=" & tipoDato & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET bChius=" & bChius & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = "ALTER TABLE " & tabella & " ADD bChius TINYINT DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET bChius=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET bChius=" & bChius & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET tipoInv=" & tipoInv & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = "ALTER TABLE " & tabella & " ADD tipoInv TINYINT DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET tipoInv=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET tipoInv=" & tipoInv & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET posIso=" & posIso & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = "ALTER TABLE " & tabella & " ADD posIso TINYINT DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET posIso=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET posIso=" & posIso & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET spessIso=" & ZenvozoUtil.VirgPunto(spessIso.ToString) & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = "ALTER TABLE " & tabella & " ADD spessIso DOUBLE DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET spessIso=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET spessIso=" & ZenvozoUtil.VirgPunto(spessIso.ToString) & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET UanteOp=" & ZenvozoUtil.VirgPunto(UanteOp.ToString) & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = "ALTER TABLE " & tabella & " ADD UanteOp DOUBLE DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET UanteOp=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET UanteOp=" & ZenvozoUtil.VirgPunto(UanteOp.ToString) & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
        Try
            ' The text goes in as a parameter, with Nothing replaced by an empty string.
            comm.CommandText = "UPDATE " & tabella & " SET isolante=@isolante WHERE " & IDtab & "=" & ID
            comm.Parameters.AddWithValue("@isolante", If(isolante, ""))
            comm.ExecuteNonQuery()
        Catch
            ' The failed attempt has already added @isolante, so it is removed before the retry
            ' adds it again. Unlike the other fields, the column is added without a default and
            ' existing rows are not reset.
            comm.Parameters.Clear()
            comm.CommandText = "ALTER TABLE " & tabella & " ADD isolante TEXT"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET isolante=@isolante WHERE " & IDtab & "=" & ID
            comm.Parameters.AddWithValue("@isolante", If(isolante, ""))
            comm.ExecuteNonQuery()
        End Try
        ' Cleared so the remaining statements, which concatenate their values, run without a
        ' leftover parameter.
        comm.Parameters.Clear()
        Try
            comm.CommandText = "UPDATE " & tabella & " SET indDB=" & indDB & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = "ALTER TABLE " & tabella & " ADD indDB INT DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET indDB=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET indDB=" & indDB & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
    End Sub

    ''' <summary>
    ''' OleDb mirror of the SQLite Salva, with the same order of fields and the same fallback steps
    ''' for each.
    ''' </summary>
    Public Overloads Overrides Sub Salva(ByRef cnn As OleDbConnection, ByVal tabella As String, ByVal tabellaMat As String, _
                                         ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer)
        MyBase.Salva(cnn, tabella, tabellaMat, IDtab, ID, IDtab1, ID1)
        Dim comm As New OleDbCommand("", cnn)
        Try
            comm.CommandText = "UPDATE " & tabella & " SET ChiInt=" & ZenvozoUtil.VirgPunto(mChiInt.ToString) & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch ex As Exception
            Try
                comm.CommandText = "ALTER TABLE " & tabella & " ADD ChiInt DOUBLE DEFAULT 0"
                comm.ExecuteNonQuery()
                comm.CommandText = "UPDATE " & tabella & " SET ChiInt=0"
                comm.ExecuteNonQuery()
                comm.CommandText = "UPDATE " & tabella & " SET ChiInt=" & ZenvozoUtil.VirgPunto(mChiInt.ToString) & " WHERE " & IDtab & "=" & ID
                comm.ExecuteNonQuery()
            Catch
            End Try
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET ChiEst=" & ZenvozoUtil.VirgPunto(mChiEst.ToString) & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch ex As Exception
            Try
                comm.CommandText = "ALTER TABLE " & tabella & " ADD ChiEst DOUBLE DEFAULT 0"
                comm.ExecuteNonQuery()
                comm.CommandText = "UPDATE " & tabella & " SET ChiEst=0"
                comm.ExecuteNonQuery()
                comm.CommandText = "UPDATE " & tabella & " SET ChiEst=" & ZenvozoUtil.VirgPunto(mChiEst.ToString) & " WHERE " & IDtab & "=" & ID
                comm.ExecuteNonQuery()
            Catch
            End Try
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET tipoDato=" & tipoDato & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch ex As Exception
            comm.CommandText = "ALTER TABLE " & tabella & " ADD tipoDato TINYINT DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET tipoDato=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET tipoDato=" & tipoDato & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET bChius=" & bChius & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = "ALTER TABLE " & tabella & " ADD bChius TINYINT DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET bChius=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET bChius=" & bChius & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET tipoInv=" & tipoInv & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = "ALTER TABLE " & tabella & " ADD tipoInv TINYINT DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET tipoInv=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET tipoInv=" & tipoInv & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET posIso=" & posIso & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = "ALTER TABLE " & tabella & " ADD posIso TINYINT DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET posIso=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET posIso=" & posIso & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET spessIso=" & ZenvozoUtil.VirgPunto(spessIso.ToString) & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = "ALTER TABLE " & tabella & " ADD spessIso DOUBLE DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET spessIso=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET spessIso=" & ZenvozoUtil.VirgPunto(spessIso.ToString) & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
        Try
            comm.CommandText = "UPDATE " & tabella & " SET UanteOp=" & ZenvozoUtil.VirgPunto(UanteOp.ToString) & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = "ALTER TABLE " & tabella & " ADD UanteOp DOUBLE DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET UanteOp=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET UanteOp=" & ZenvozoUtil.VirgPunto(UanteOp.ToString) & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
        Try
            ' Positional ? placeholder; the name "@isolante" only labels the parameter for OleDb.
            comm.CommandText = "UPDATE " & tabella & " SET isolante=? WHERE " & IDtab & "=" & ID
            comm.Parameters.AddWithValue("@isolante", If(isolante, ""))
            comm.ExecuteNonQuery()
        Catch
            comm.Parameters.Clear()
            comm.CommandText = "ALTER TABLE " & tabella & " ADD isolante TEXT"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET isolante=? WHERE " & IDtab & "=" & ID
            comm.Parameters.AddWithValue("@isolante", If(isolante, ""))
            comm.ExecuteNonQuery()
        End Try
        comm.Parameters.Clear()
        Try
            comm.CommandText = "UPDATE " & tabella & " SET indDB=" & indDB & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        Catch
            comm.CommandText = "ALTER TABLE " & tabella & " ADD indDB INT DEFAULT 0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET indDB=0"
            comm.ExecuteNonQuery()
            comm.CommandText = "UPDATE " & tabella & " SET indDB=" & indDB & " WHERE " & IDtab & "=" & ID
            comm.ExecuteNonQuery()
        End Try
    End Sub

    ''' <summary>
    ''' Saves shading once for the whole wall, then updates the area of all nine slots. Only UPDATE
    ''' is used, so a parOrient row that does not exist is not created, and zero affected rows raise
    ''' no error.
    ''' </summary>
    Public Sub SalvaOrient(ByRef cnn As SQLiteConnection, ByVal ID As Integer)
        Ombre.Salva(cnn, ID)
        Dim comm As New SQLiteCommand(cnn)
        For i As Integer = 0 To 8
            comm.CommandText = "UPDATE parOrient SET area=" & ZenvozoUtil.VirgPunto(mAreeOrient(i).ToString) & " WHERE IDpar=" & ID & " AND orient=" & i
            comm.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' Unlike the SQLite overload, shading is saved per slot, together with its area and just
    ''' before it. As there, only existing parOrient rows are updated.
    ''' </summary>
    Public Sub SalvaOrient(ByRef cnn As OleDbConnection, ByVal ID As Integer)
        Dim comm As New OleDbCommand("", cnn)
        For i As Integer = 0 To 8
            ' Only slots with an area of zero or above are written, and that includes their
            ' shading. A slot set back to zero is written as zero in the database.
            If mAreeOrient(i) >= 0 Then
                Ombre.Salva(cnn, ID, i)
                comm.CommandText = "UPDATE parOrient SET area=" & ZenvozoUtil.VirgPunto(mAreeOrient(i).ToString) & " WHERE IDpar=" & ID & " AND orient=" & i
                comm.ExecuteNonQuery()
            End If
        Next
    End Sub

#End Region

End Class
