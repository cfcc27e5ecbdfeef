' Models a transparent element of up to three panes with gaps between them, computes its thermal
' transmittance and solar factor, and stores it in a finTrasp table through either OleDb or
' SQLite. CalcU iterates the gap resistances until their sum settles, adds the surface and pane
' resistances, and then always calls CalcG, which combines pane transmittance and reflectance into
' direct and secondary gains. Setting Incl triggers both calculations, while loading only copies
' stored values. The bCalcU and bCalcG flags decide whether computed results overwrite assigned or
' loaded U and G. Saving writes the parent row first, then each pane and gap through its own Salva
' with the same ID and index.
Imports OleDb
Imports System.Data.SQLite

Public Class ClsTrasp
    Public descr As String = ""
    ''' <summary>
    ''' Pane count. Loops use panes 1..mNrVetri and gaps 1..mNrVetri-1, so the value must stay
    ''' between 1 and 3.
    ''' </summary>
    Private mNrVetri As Byte = 1
    Private mArea As Double
    Private mU As Double
    Private mTau As Double
    Private mq As Double
    Private mg As Double
    Private mIncl As Double
    ''' <summary>
    ''' When a flag is 1, CalcU or CalcG writes its result into mU or mg. Any other value keeps the
    ''' assigned or loaded figure.
    ''' </summary>
    Public bCalcU As Byte = 1
    Public bCalcG As Byte = 1
    ''' <summary>
    ''' Upper bounds of 3 and 2 give slots 0..3 and 0..2. Only 1..3 and 1..2 are used, and slot 0
    ''' stays Nothing.
    ''' </summary>
    Private mVetro(3) As ClsVetro

    Private mIntGas(2) As ClsIntercGas
#Region "vetro e intercapedine"
    ''' <summary>
    ''' mRsi is replaced by the Vetro setter and replaced again by CalcU.
    ''' </summary>
    Private mRse As Double = 0.04
    Private mRsi As Double = 0.13

    ''' <summary>
    ''' Track the outer-face emissivity of pane 1 and the inner-face emissivity of the last pane.
    ''' </summary>
    Private mEpsEst As Double = 0.837
    Private mEpsInt As Double = 0.837


#End Region

#Region "salvataggio"
    Public Sub Salva(ByRef cnn As OleDbConnection, ID As Integer)
        ' Deleting first makes repeated saves replace the row. Any failure here is treated as a
        ' missing table, which is then created.
        Dim aCMD As New OleDbCommand("DELETE FROM finTrasp WHERE IDfin = " & ID,
                                     cnn)
        Try
            aCMD.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn)
        End Try

        ' Core columns go in one INSERT. descr, g and the flags follow as UPDATEs on the same
        ' IDfin.
        aCMD.CommandText = "INSERT INTO finTrasp (IDfin,nrVetri,incl,Ag,Ug) VALUES (" & ID & "," & mNrVetri & "," & VirgPunto(mIncl.ToString) & "," & VirgPunto(mArea.ToString) & "," & VirgPunto(mU.ToString) & ")"
        aCMD.ExecuteNonQuery()
        ' descr is the only text value and is bound as a positional OleDb parameter. The
        ' parameters are cleared afterwards because the later commands have no placeholders.
        aCMD.CommandText = "UPDATE finTrasp SET descr=? WHERE IDfin=" & ID
        aCMD.Parameters.AddWithValue("@descr", If(descr, ""))
        aCMD.ExecuteNonQuery()
        aCMD.Parameters.Clear()

        aCMD.CommandText = "UPDATE finTrasp SET g=" & VirgPunto(mg.ToString) & " WHERE IDfin=" & ID
        aCMD.ExecuteNonQuery()
        aCMD.CommandText = "UPDATE finTrasp SET bCalcU=" & bCalcU.ToString & ", bCalcG=" & bCalcG.ToString & " WHERE IDfin=" & ID
        aCMD.ExecuteNonQuery()
        ' Gaps run one short of the pane count, so a single pane saves no gap.
        For i As Integer = 1 To mNrVetri
            Me(i).Salva(cnn, ID, i)
        Next
        For i As Integer = 1 To NrVetri - 1
            IntGas(i).Salva(cnn, ID, i)
        Next
    End Sub
    ''' <summary>
    ''' Same sequence as the OleDb overload, but each later UPDATE has its own Try. Older tables
    ''' lacking descr or the flag columns get them added on the fly.
    ''' </summary>
    Public Sub Salva(ByRef cnn As SQLiteConnection, ID As Integer)
        Dim aCMD As New SQLiteCommand("DELETE FROM finTrasp WHERE IDfin = " & ID,
                                     cnn)
        Try
            aCMD.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn)
        End Try

        aCMD.CommandText = "INSERT INTO finTrasp (IDfin,nrVetri,incl,Ag,Ug) VALUES (" & ID & "," & mNrVetri & "," & VirgPunto(mIncl.ToString) & "," & VirgPunto(mArea.ToString) & "," & VirgPunto(mU.ToString) & ")"
        aCMD.ExecuteNonQuery()
        Try
            aCMD.CommandText = "UPDATE finTrasp SET descr=@descr WHERE IDfin=" & ID
            aCMD.Parameters.AddWithValue("@descr", If(descr, ""))
            aCMD.ExecuteNonQuery()
        Catch ex As Exception
            ' A failure here is treated as a missing descr column: the column is added and the
            ' same update is retried.
            aCMD.Parameters.Clear()
            aCMD.CommandText = "ALTER TABLE finTrasp ADD descr TEXT"
            aCMD.ExecuteNonQuery()
            aCMD.CommandText = "UPDATE finTrasp SET descr=@descr WHERE IDfin=" & ID
            aCMD.Parameters.AddWithValue("@descr", If(descr, ""))
            aCMD.ExecuteNonQuery()
        End Try
        aCMD.Parameters.Clear()
        ' A failed g update is ignored, and the row keeps the column default.
        Try
            aCMD.CommandText = "UPDATE finTrasp SET g=" & VirgPunto(mg.ToString) & " WHERE IDfin=" & ID
            aCMD.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            aCMD.CommandText = "UPDATE finTrasp SET bCalcU=" & bCalcU & ", bCalcG=" & bCalcG & " WHERE IDfin=" & ID
            aCMD.ExecuteNonQuery()
        Catch ex As Exception
            ' Adds both flag columns and sets every existing row to 1, so older records keep
            ' calculating. Then this row's own flags are written.
            aCMD.CommandText = "ALTER TABLE finTrasp ADD bCalcU TINYINT DEFAULT 1"
            aCMD.ExecuteNonQuery()
            aCMD.CommandText = "ALTER TABLE finTrasp ADD bCalcG TINYINT DEFAULT 1"
            aCMD.ExecuteNonQuery()
            aCMD.CommandText = "UPDATE finTrasp SET bCalcU=1, bCalcG=1"
            aCMD.ExecuteNonQuery()
            aCMD.CommandText = "UPDATE finTrasp SET bCalcU=" & bCalcU & ", bCalcG=" & bCalcG & " WHERE IDfin=" & ID
            aCMD.ExecuteNonQuery()
        End Try
        For i As Integer = 1 To mNrVetri
            Me(i).Salva(cnn, ID, i)
        Next
        For i As Integer = 1 To NrVetri - 1
            IntGas(i).Salva(cnn, ID, i)
        Next

    End Sub
    ''' <summary>
    ''' Reads from a reader the caller has already placed on a finTrasp row, and does not load panes
    ''' or gaps. Optional columns sit in Try blocks, so if they are absent the current values stay.
    ''' Fields are set directly, so CalcU does not run.
    ''' </summary>
    Public Sub Apri(ByRef DR As OleDbDataReader)

        Try
            descr = DR("descr").ToString
        Catch ex As Exception

        End Try
        Try
            bCalcG = DR("bCalcG")
            bCalcU = DR("bCalcU")
        Catch ex As Exception

        End Try
        mNrVetri = DR("nrVetri")
        mIncl = DR("incl")
        mg = DR("g")
        mU = DR("Ug")
        ' Ag is applied only when positive, so a stored zero keeps the current area.
        If DR("Ag") > 0 Then mArea = DR("Ag")

    End Sub

    ''' <summary>
    ''' Panes and gaps are loaded before the parent row. Each query has its own Try, so a failure
    ''' ends only that query. A missing table, or an nr outside the array bounds, is such a failure.
    ''' </summary>
    Public Sub Apri(ByRef cnn As OleDbConnection, ID As Integer)

        Dim aCMD As New OleDbCommand("", cnn)
        Try
            aCMD.CommandText = "SELECT * FROM finVetri WHERE IDfin=" & ID & " ORDER BY nr"
            Dim DR As OleDbDataReader = aCMD.ExecuteReader
            Do While DR.Read
                ' The indexer getter returns the existing pane object, so the Vetro setter's
                ' emissivity and mRsi updates do not run during loading.
                Me(DR("nr")).Apri(cnn, ID, DR("nr"))
            Loop
            DR.Close()
        Catch ex As Exception

        End Try
        Try
            aCMD.CommandText = "SELECT * FROM finInterc WHERE IDfin=" & ID & " ORDER BY nr"
            Dim DR As OleDbDataReader = aCMD.ExecuteReader
            Do While DR.Read
                IntGas(DR("nr")).Apri(cnn, ID, DR("nr"))
            Loop
            DR.Close()
        Catch ex As Exception

        End Try

        Try
            aCMD.CommandText = "SELECT * FROM finTrasp WHERE IDfin=" & ID
            Dim DR As OleDbDataReader = aCMD.ExecuteReader
            If DR.HasRows Then
                DR.Read()
                Try
                    descr = DR("descr").ToString
                Catch ex As Exception

                End Try

                Try
                    bCalcG = DR("bCalcG")
                    bCalcU = DR("bCalcU")
                Catch ex As Exception

                End Try
                ' mNrVetri is read after the panes, so every stored pane row has already been
                ' loaded whatever the count.
                mNrVetri = DR("nrVetri")
                mIncl = DR("incl")
                mg = DR("g")
                mU = DR("Ug")
                If DR("Ag") > 0 Then mArea = DR("Ag")

            End If
            DR.Close()
        Catch ex As Exception

        End Try

        aCMD.Dispose()




    End Sub

    ''' <summary>
    ''' Mirrors the OleDb overload step for step against SQLite.
    ''' </summary>
    Public Sub Apri(ByRef cnn As SQLiteConnection, ID As Integer)

        Dim aCMD As New SQLiteCommand("", cnn)
        Try
            aCMD.CommandText = "SELECT * FROM finVetri WHERE IDfin=" & ID & " ORDER BY nr"
            Dim DR As SQLiteDataReader = aCMD.ExecuteReader
            Do While DR.Read
                Me(DR("nr")).Apri(cnn, ID, DR("nr"))
            Loop
            DR.Close()
        Catch ex As Exception

        End Try
        Try
            aCMD.CommandText = "SELECT * FROM finInterc WHERE IDfin=" & ID & " ORDER BY nr"
            Dim DR As SQLiteDataReader = aCMD.ExecuteReader
            Do While DR.Read
                IntGas(DR("nr")).Apri(cnn, ID, DR("nr"))
            Loop
            DR.Close()
        Catch ex As Exception

        End Try

        Try
            aCMD.CommandText = "SELECT * FROM finTrasp WHERE IDfin = " & ID
            Dim DR As SQLiteDataReader = aCMD.ExecuteReader
            If DR.HasRows Then
                DR.Read()

                Try
                    descr = DR("descr").ToString
                Catch ex As Exception

                End Try

                Try
                    bCalcG = DR("bCalcG")
                    bCalcU = DR("bCalcU")
                Catch ex As Exception

                End Try
                mNrVetri = DR("nrVetri")
                mIncl = DR("incl")
                mg = DR("g")
                mU = DR("Ug")
                If DR("Ag") > 0 Then mArea = DR("Ag")


            End If
            DR.Close()
        Catch ex As Exception

        End Try

        aCMD.Dispose()


    End Sub


    ''' <summary>
    ''' Columns match those Salva writes. The flags default to 1, so calculation is on unless stored
    ''' otherwise.
    ''' </summary>
    Private Sub CreaTabella(ByRef cnn As OleDbConnection)
        Dim aSql As String = "CREATE TABLE finTrasp (
        descr TEXT,
        IDfin INTEGER DEFAULT 0,
        nrVetri BYTE DEFAULT 0,
        Incl DOUBLE DEFAULT 0,
        g DOUBLE DEFAULT 0,
        Ag DOUBLE DEFAULT 0,
        Ug DOUBLE DEFAULT 0,
        bCalcU BYTE DEFAULT 1,
        bCalcG BYTE DEFAULT 1)"

        Dim aCMD As New OleDbCommand(aSql, cnn)
        aCMD.ExecuteNonQuery()

    End Sub

    Private Sub CreaTabella(ByRef cnn As SQLiteConnection)
        Dim aSql As String = "CREATE TABLE finTrasp (
        descr TEXT,
        IDfin INTEGER DEFAULT 0,
        nrVetri BYTE DEFAULT 0,
        Incl DOUBLE DEFAULT 0,
        g DOUBLE DEFAULT 0,
        Ag DOUBLE DEFAULT 0,
        Ug DOUBLE DEFAULT 0,
        bCalcU BYTE DEFAULT 1,
        bCalcG BYTE DEFAULT 1)"

        Dim aCMD As New SQLiteCommand(aSql, cnn)
        aCMD.ExecuteNonQuery()

    End Sub
#End Region

    ''' <summary>
    ''' All three panes and both gaps are deep-copied through their own Clone, whatever NrVetri is.
    ''' </summary>
    Public Function Clone() As ClsTrasp
        Clone = New ClsTrasp
        With Clone
            .descr = descr
            .Area = mArea
            .bCalcU = bCalcU
            .bCalcG = bCalcG
            ' NrVetri must be set before the panes are copied, because the Vetro setter takes the
            ' inner emissivity and Rsi only when the index equals NrVetri. Setting Incl runs CalcU
            ' on the new object's default panes and gaps. G, U, Tau and Q are therefore assigned
            ' last, so the copy keeps this object's results.
            .NrVetri = mNrVetri
            .Incl = mIncl
            For i = 1 To 3
                .Vetro(i) = mVetro(i).Clone
            Next
            For i = 1 To 2
                .IntGas(i) = mIntGas(i).Clone
            Next
            ' The Vetro(1) setter has already copied pane 1's epsEst. This line restores the
            ' source value, which differs if EpsEst was set directly.
            .EpsEst = mEpsEst
            .G = mg
            .U = mU
            .mTau = mTau
            .mq = mq
        End With
    End Function
    Public Property Area As Double
        Get
            Return mArea
        End Get
        Set(value As Double)
            mArea = value
        End Set
    End Property
    Public Property U As Double
        Get
            Return mU
        End Get
        Set(value As Double)
            mU = value
        End Set
    End Property

    Public Property NrVetri As Byte
        Get
            Return mNrVetri
        End Get
        Set(value As Byte)
            mNrVetri = value
        End Set
    End Property

    Default Public Property Vetro(Index As Integer) As ClsVetro
        Get
            Return mVetro(Index)
        End Get
        Set(value As ClsVetro)
            ' Worked example: an inner emissivity of 0.837 gives mRsi = 1/(3.6+4.4) = 0.125, and
            ' 0.1 gives about 1/4.126 ≈ 0.242. With one pane, index 1 triggers both branches.
            mVetro(Index) = value
            If Index = 1 Then
                mEpsEst = mVetro(1).epsEst
            End If
            If Index = NrVetri Then
                mEpsInt = mVetro(Index).epsInt
                mRsi = 1 / (3.6 + 4.4 * mEpsInt / 0.837)
            End If

        End Set
    End Property

    Public Property IntGas(Index As Integer) As ClsIntercGas
        Get
            Return mIntGas(Index)
        End Get
        Set(value As ClsIntercGas)
            mIntGas(Index) = value

        End Set
    End Property

    Public Sub CalcU()
        ' The local U holds a summed resistance and shadows the U property until the final
        ' inversion.
        Dim U As Double
        Dim Uold As Double
        Dim n As Integer
        Dim dVetro(2) As Double
        Dim Pr(2) As Double
        Dim kEff(2) As Double
        Dim R(3) As Double
        Dim Ra As Double
        Dim Nu As Double
        Dim kConv As Double
        Dim ee As Double
        ' A fixed mean temperature in kelvin and a fixed 15 K total difference across all gaps
        ' drive the buoyancy term Ra.
        Dim ThetaINT As Double = 283.15
        Dim deltaTvetro As Double = 15
        Dim Accuracy As Double = 0.0001
        Dim C1 As Double
        Dim C2 As Double
        ' C1 and C2 are linear in inclination and continuous at 45: 0° gives 0.16/0.28, 45° gives
        ' 0.10/0.31, and 90° gives 0.035/0.38.
        If mIncl < 45 Then
            C1 = -0.06 * mIncl / 45 + 0.16
            C2 = 0.03 * mIncl / 45 + 0.28
        Else
            C1 = -0.065 * mIncl / 45 + 0.165
            C2 = 0.07 * mIncl / 45 + 0.24
        End If
        If mNrVetri > 1 Then
            For n = 1 To mNrVetri - 1
                ' Radiative conductance between pane n's inner face and pane n+1's outer face.
                ' With both emissivities at 0.837 the divisor is about 1.389. The 15 K starts
                ' evenly split, 7.5 K per gap with three panes.
                Pr(n) = 4 * ZenvozoCostanti.sigma * ThetaINT ^ 3 / (1 / mVetro(n).epsInt + 1 / mVetro(n + 1).epsEst - 1)
                dVetro(n) = deltaTvetro / (mNrVetri - 1)
            Next

            Uold = 0
            ee = 1
            ' Gap resistance depends on each gap's share of the 15 K, and the share is then
            ' redistributed by resistance. The loop repeats until the summed resistance moves by
            ' less than 1e-4, and the first pass always compares against 0.
            Do While ee > Accuracy
                'devo calolare le resistenze termiche
                For n = 1 To mNrVetri - 1
                    ' Gaps with IDgas of 0 or less keep their existing R. If no gap qualifies, the
                    ' second pass finds no change and stops.
                    If mIntGas(n).IDgas > 0 Then
                        Ra = 9.81 * mIntGas(n).Spess ^ 3 * dVetro(n) * mIntGas(n).Rho ^ 2 / (ThetaINT * mIntGas(n).Mu ^ 2)
                        Nu = mIntGas(n).mu * mIntGas(n).C / mIntGas(n).Lambda
                        ' Ra times the product Mu*C/Lambda feeds the power law. Clamping at 1
                        ' keeps the gap conductance from dropping below plain conduction through
                        ' the gas layer.
                        kConv = C1 * (Ra * Nu) ^ C2
                        If kConv < 1 Then kConv = 1
                        kEff(n) = kConv * mIntGas(n).Lambda / mIntGas(n).Spess
                        mIntGas(n).R = 1 / (Pr(n) + kEff(n))
                    End If
                Next
                U = 0
                For n = 1 To mNrVetri - 1
                    U += mIntGas(n).R
                Next
                ee = Math.Abs(U - Uold)
                Uold = U
                For n = 1 To mNrVetri - 1
                    ' Worked example: gap resistances of 0.1 and 0.3 (sum 0.4) give 3.75 K and
                    ' 11.25 K on the next pass.
                    dVetro(n) = deltaTvetro * mIntGas(n).R / U
                Next
            Loop
            U = 0
            For n = 1 To mNrVetri - 1
                U += mIntGas(n).R
            Next
        End If

        ' This inclination-based value replaces whatever the Vetro setter derived from emissivity.
        If mIncl < 45 Then
            mRsi = 0.1
        Else
            mRsi = 0.13
        End If

        ' With one pane the gap sum is 0. Worked example: Rse 0.04, Rsi 0.13 and pane R 0.01 give
        ' 0.18, so mU ≈ 5.56.
        U = U + mRse + mRsi
        For n = 1 To mNrVetri
            U += mVetro(n).R
        Next
        If bCalcU = 1 Then mU = 1 / U
        ' CalcG runs even when bCalcU is not 1, and it uses the gap R values and mRsi just set.
        CalcG()

    End Sub

    Private Sub CalcG()
        Dim i As Integer
        Dim den As Double
        Dim Num As Double
        Dim rho(3) As Double
        Dim tau(3) As Double
        Dim alfa(3) As Double
        Dim w(3) As Double
        Dim a(3) As Double

        ' Unused slots act as fully transmitting, non-reflecting panes that absorb nothing, so one
        ' formula serves 1 to 3 panes.
        For i = 1 To 3
            rho(i) = 0
            tau(i) = 1
            a(i) = 0
        Next
        ' Resistances between absorbing panes; with three panes the middle pane's R is split in
        ' half. With one pane both stay 0.
        If mNrVetri = 2 Then
            a(1) = mIntGas(1).R + mVetro(1).R + mVetro(2).R
        End If
        If mNrVetri = 3 Then
            a(1) = mIntGas(1).R + mVetro(1).R + 0.5 * mVetro(2).R
            a(2) = mIntGas(2).R + mVetro(3).R + 0.5 * mVetro(2).R
        End If
        For i = 1 To mNrVetri
            tau(i) = mVetro(i).tau
            rho(i) = mVetro(i).rho
        Next
        ' Inter-reflection denominator. With one pane it is 1, so mTau equals that pane's tau.
        den = (1 - rho(1) * rho(2)) * (1 - rho(2) * rho(3))
        den -= rho(1) * rho(3) * tau(2) ^ 2

        mTau = tau(1) * tau(2) * tau(3) / den
        Num = 1 - rho(2) * rho(3)
        For i = 1 To 3
            alfa(i) = 1 - tau(i) - rho(i)
        Next
        ' w(i) is the fraction absorbed in pane i, including reflections back from the panes
        ' behind it.
        w(1) = alfa(1) + tau(1) * alfa(1) * (rho(2) * Num + tau(2) ^ 2 * rho(3)) / den
        w(2) = tau(1) * alfa(2) * (Num + tau(2) * rho(3)) / den
        w(3) = tau(1) * tau(2) * alfa(3) / den

        ' Each absorbed share is weighted by the resistance on its outer side and divided by the
        ' total. Worked example: one pane with tau 0.8 and rho 0.1 gives w1 0.1 and q =
        ' 0.1*0.04/0.17 ≈ 0.0235, so g ≈ 0.8235.
        mq = (w(1) + w(2) + w(3)) * mRse
        mq += (w(2) + w(3)) * a(1)
        mq += w(3) * a(2)
        mq /= mRse + a(1) + a(2) + mRsi

        ' mTau and mq are always refreshed; only mg depends on the flag.
        If bCalcG = 1 Then
            mg = mTau + mq
        End If
    End Sub

    Public Property G As Double
        Get
            Return mg
        End Get
        Set(value As Double)
            mg = value
        End Set
    End Property

    ReadOnly Property Rsi As Double
        Get
            Return mRsi
        End Get

    End Property
    ReadOnly Property Rse As Double
        Get
            Return mRse
        End Get

    End Property
    ''' <summary>
    ''' mIncl is set as a field, so no calculation runs. Every pane and gap slot in use is filled,
    ''' so the indexers never return Nothing.
    ''' </summary>
    Public Sub New()
        mIncl = 90
        mEpsInt = 0.837
        mEpsEst = 0.837
        For i = 1 To 3
            mVetro(i) = New ClsVetro With {.descr = "Vetro " & i.ToString}
        Next
        For i = 1 To 2
            mIntGas(i) = New ClsIntercGas With {.descr = "Intercapedine"}
        Next
    End Sub

    Public Property EpsEst As Double
        Get
            Return mEpsEst
        End Get
        Set(value As Double)
            mEpsEst = value
        End Set
    End Property

    Public Property Incl As Double
        Get
            Return mIncl
        End Get
        Set(value As Double)
            ' Every assignment recomputes U and G through CalcU and CalcG.
            mIncl = value
            CalcU()
        End Set

    End Property


    ''' <summary>
    ''' Tau and Q return the last CalcG results or the values Clone copied.
    ''' </summary>
    Public ReadOnly Property Tau As Double
        Get
            Return mTau
        End Get
    End Property
    Public ReadOnly Property Q() As Double
        Get
            Return mq
        End Get
    End Property

End Class
