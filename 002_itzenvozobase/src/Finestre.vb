''' <summary>
''' Two classes that keep per-window data, keyed by IDfin, and persist it through either an OleDb or
''' a SQLite connection. ClsOscur looks up DeltaR from a table indexed by TipoTapp and Perm.
''' ClsScherm derives Fshut, or Tau and Rho, from Tipo, Btrasm and Besterna, according to TipoCalc,
''' and keeps Alpha as 1 - Tau - Rho. Each Salva deletes the IDfin row and inserts a fresh one. If
''' the delete fails, the table is created first. The SQLite Apri overloads fall back to the
''' finestre table when their own table cannot be queried.
''' </summary>
Public Class ClsOscur
    ''' <summary>
    ''' Set by CalcDeltaR when TipoTapp or Perm changes. It can also be overwritten through DeltaR
    ''' or when loading.
    ''' </summary>
    Private mDeltaR As Double
    Private mTipoTapp As Byte
    Private mPerm As Byte

    Public Sub Salva(ByRef cnn As OleDb.OleDbConnection, ByVal IDfin As Integer)
        ' Delete-then-insert keeps at most one row per IDfin for rows written here. Any failure of
        ' the delete is treated as a missing table.
        Dim comm As New OleDb.OleDbCommand("DELETE FROM finOsc WHERE IDfin=" & IDfin, cnn)
        Try
            comm.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn)
        End Try
        ' Doubles go through ZenvozoUtil.VirgPunto before being concatenated into the SQL text.
        comm.CommandText = "INSERT INTO finOsc (IDfin, tipoTapp, perm, deltaR) VALUES (" & IDfin & "," & mTipoTapp & "," & mPerm & "," & ZenvozoUtil.VirgPunto(mDeltaR.ToString) & ")"
        comm.ExecuteNonQuery()
    End Sub

    Public Sub Salva(ByRef cnn As SQLite.SQLiteConnection, ByVal IDfin As Integer)
        Dim comm As New SQLite.SQLiteCommand("DELETE FROM finOsc WHERE IDfin=" & IDfin, cnn)
        Try
            comm.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn)
        End Try
        comm.CommandText = "INSERT INTO finOsc (IDfin, tipoTapp, perm, deltaR) VALUES (" & IDfin & "," & mTipoTapp & "," & mPerm & "," & ZenvozoUtil.VirgPunto(mDeltaR.ToString) & ")"
        comm.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' The caller must already have positioned the reader on a row. Fields are assigned directly,
    ''' so the stored DeltaR is kept rather than recalculated.
    ''' </summary>
    Public Sub Apri(ByRef DR As OleDb.OleDbDataReader)
        mTipoTapp = DR("tipotapp")
        mPerm = DR("perm")
        mDeltaR = DR("deltaR")
    End Sub

    Public Sub Apri(ByRef cnn As OleDb.OleDbConnection, ByVal IDfin As Integer)
        Dim comm As New OleDb.OleDbCommand("SELECT * FROM finOsc WHERE IDfin=" & IDfin, cnn)
        Dim DR As OleDb.OleDbDataReader = Nothing
        Try
            DR = comm.ExecuteReader
            ' If no row exists, reading a column throws, and the fields keep their previous
            ' values.
            DR.Read()
            mTipoTapp = DR("tipotapp")
            mPerm = DR("perm")
            mDeltaR = DR("deltaR")
        Catch ex As Exception
        Finally
            If DR IsNot Nothing Then DR.Close()
            comm.Dispose()
        End Try
    End Sub
    Public Sub Apri(ByRef cnn As SQLite.SQLiteConnection, ByVal IDfin As Integer)
        Dim comm As New SQLite.SQLiteCommand("SELECT * FROM finOsc WHERE IDfin=" & IDfin, cnn)
        Dim DR As SQLite.SQLiteDataReader
        Try
            ' If finOsc cannot be queried, the same IDfin is looked up in finestre. If that also
            ' fails, the object is left unchanged.
            DR = comm.ExecuteReader()
        Catch exp As Exception
            Try
                comm.CommandText = "SELECT * FROM finestre WHERE IDfin=" & IDfin
                DR = comm.ExecuteReader
            Catch
                Exit Sub
            End Try
        End Try

        Try
            ' A failure while reading columns ends loading silently, leaving any fields already
            ' assigned.
            DR.Read()
            mTipoTapp = DR("tipotapp")
            mPerm = DR("perm")
            mDeltaR = DR("deltaR")
        Catch ex As Exception
        Finally
            DR.Close()
            comm.Dispose()
        End Try
    End Sub

    Private Sub CreaTabella(ByRef cnn As OleDb.OleDbConnection)
        Dim COMANDO As String
        COMANDO = "CREATE TABLE finOsc (
        IDfin INTEGER DEFAULT 0,
        tipoTapp BYTE DEFAULT 0,
        perm BYTE DEFAULT 0,
        deltaR DOUBLE DEFAULT 0)"
        Dim comm As New OleDb.OleDbCommand(COMANDO, cnn)
        comm.ExecuteNonQuery()
    End Sub
    Private Sub CreaTabella(ByRef cnn As SQLite.SQLiteConnection)
        Dim COMANDO As String
        COMANDO = "CREATE TABLE finOsc (
        IDfin INTEGER DEFAULT 0,
        tipoTapp BYTE DEFAULT 0,
        perm BYTE DEFAULT 0,
        deltaR DOUBLE DEFAULT 0)"
        Dim comm As New SQLite.SQLiteCommand(COMANDO, cnn)
        comm.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' TipoTapp and Perm are assigned first and trigger CalcDeltaR. DeltaR is assigned last, so the
    ''' copy keeps the source's DeltaR even when it differs from the table value.
    ''' </summary>
    Public Function Clone() As ClsOscur
        Clone = New ClsOscur
        With Clone
            .TipoTapp = mTipoTapp
            .Perm = mPerm
            .DeltaR = mDeltaR
        End With
    End Function

    Public Property Perm() As Byte
        Get
            Return mPerm
        End Get
        Set(ByVal Value As Byte)
            mPerm = Value
            ' Each change of Perm recomputes DeltaR against the current TipoTapp.
            CalcDeltaR()
        End Set
    End Property
    Public Property TipoTapp() As Byte
        Get
            Return mTipoTapp
        End Get
        Set(ByVal Value As Byte)
            mTipoTapp = Value
            CalcDeltaR()
        End Set
    End Property

    ''' <summary>
    ''' For TipoTapp 0, DeltaR is 0. For TipoTapp 1-4, DeltaR grows with Perm 1-3. For example,
    ''' TipoTapp=2 with Perm=3 gives 0.22. A Perm outside 1-3, or a TipoTapp above 4, leaves DeltaR
    ''' unchanged. So setting TipoTapp=2 while Perm is still 0 keeps the old value until Perm is
    ''' set.
    ''' </summary>
    Private Sub CalcDeltaR()
        Select Case mTipoTapp
            Case 0
                mDeltaR = 0
            Case 1
                Select Case mPerm
                    Case 1
                        mDeltaR = 0.09
                    Case 2
                        mDeltaR = 0.12
                    Case 3
                        mDeltaR = 0.15
                End Select
            Case 2
                Select Case mPerm
                    Case 1
                        mDeltaR = 0.12
                    Case 2
                        mDeltaR = 0.16
                    Case 3
                        mDeltaR = 0.22
                End Select
            Case 3
                Select Case mPerm
                    Case 1
                        mDeltaR = 0.13
                    Case 2
                        mDeltaR = 0.19
                    Case 3
                        mDeltaR = 0.26
                End Select
            Case 4
                Select Case mPerm
                    Case 1
                        mDeltaR = 0.14
                    Case 2
                        mDeltaR = 0.22
                    Case 3
                        mDeltaR = 0.3
                End Select
        End Select
    End Sub

    Public Property DeltaR() As Double
        Get
            Return mDeltaR
        End Get
        Set(ByVal Value As Double)
            mDeltaR = Value
        End Set
    End Property
End Class

Public Class ClsScherm
    Private mTipoCalc As Byte
    Private mTipo As Byte
    Private mBtrasm As Byte
    Private mBesterna As Byte
    ''' <summary>
    ''' Defaults to 1, the value CalcRid also starts from. A factor of 1 is also restored when
    ''' TipoCalc becomes 0.
    ''' </summary>
    Private mFshut As Double = 1
    Private mFshutRif As Double = 1
    Private mTau As Double
    Private mRho As Double
    Private mAlpha As Double

    Public Sub Salva(ByRef cnn As OleDb.OleDbConnection, ByVal IDfin As Integer)
        Dim comm As New OleDb.OleDbCommand("DELETE FROM finScherm WHERE IDfin=" & IDfin, cnn)
        Try
            comm.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn)
        End Try
        ' Only the columns up to Fshut are inserted. Tau and Rho are written by the following
        ' UPDATE on the same IDfin.
        comm.CommandText = "INSERT INTO finScherm (IDfin, tipoCalc, tipo, bTrasm, bEsterna, Fshut) VALUES (" & IDfin & "," & TipoCalc & "," & mTipo & "," & mBtrasm & "," & mBesterna & "," & ZenvozoUtil.VirgPunto(mFshut.ToString) & ")"
        comm.ExecuteNonQuery()
        comm.CommandText = "UPDATE finScherm SET tau=" & ZenvozoUtil.VirgPunto(mTau.ToString) & ", rho=" & ZenvozoUtil.VirgPunto(mRho.ToString) & " WHERE IDfin=" & IDfin
        comm.ExecuteNonQuery()
    End Sub

    Public Sub Salva(ByRef cnn As SQLite.SQLiteConnection, ByVal IDfin As Integer)
        Dim comm As New SQLite.SQLiteCommand("DELETE FROM finScherm WHERE IDfin=" & IDfin, cnn)
        Try
            comm.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn)
        End Try
        comm.CommandText = "INSERT INTO finScherm (IDfin, tipoCalc, tipo, bTrasm, bEsterna, Fshut) VALUES (" & IDfin & "," & TipoCalc & "," & mTipo & "," & mBtrasm & "," & mBesterna & "," & ZenvozoUtil.VirgPunto(mFshut.ToString) & ")"
        comm.ExecuteNonQuery()
        comm.CommandText = "UPDATE finScherm SET  tau=" & ZenvozoUtil.VirgPunto(mTau.ToString) & ", rho=" & ZenvozoUtil.VirgPunto(mRho.ToString) & " WHERE IDfin=" & IDfin
        comm.ExecuteNonQuery()
    End Sub

    Public Sub Apri(ByRef DR As OleDb.OleDbDataReader)
        mTipoCalc = DR("tipoCalc")
        mTipo = DR("tipo")
        mBtrasm = DR("bTrasm")
        mBesterna = DR("bEsterna")
        mFshut = DR("Fshut")
        mTau = DR("tau")
        ' Rho goes through its property so Alpha is recomputed. This uses the Tau just loaded,
        ' which is why Tau is read first.
        Rho = DR("rho")
        ' A stored Fshut of 0 with Tipo 0 is replaced by 1.
        If mTipo = 0 And mFshut = 0 Then mFshut = 1
    End Sub

    Public Sub Apri(ByRef cnn As OleDb.OleDbConnection, ByVal IDfin As Integer)
        Dim comm As New OleDb.OleDbCommand("SELECT * FROM finScherm WHERE IDfin=" & IDfin, cnn)
        Dim DR As OleDb.OleDbDataReader = Nothing
        Try
            DR = comm.ExecuteReader
            DR.Read()
            mTipoCalc = DR("tipoCalc")
            mTipo = DR("tipo")
            mBtrasm = DR("bTrasm")
            mBesterna = DR("bEsterna")
            mFshut = DR("Fshut")
            mTau = DR("tau")
            Rho = DR("rho")
            If mTipo = 0 And mFshut = 0 Then mFshut = 1
        Catch ex As Exception
        Finally
            If DR IsNot Nothing Then DR.Close()
            comm.Dispose()
        End Try
    End Sub

    Public Sub Apri(ByRef cnn As SQLite.SQLiteConnection, ByVal IDfin As Integer)
        Dim comm As New SQLite.SQLiteCommand("SELECT * FROM finScherm WHERE IDfin=" & IDfin, cnn)
        Dim DR As SQLite.SQLiteDataReader
        Try
            ' If finScherm cannot be queried, the row is read from finestre instead, where several
            ' columns have different names.
            DR = comm.ExecuteReader()
        Catch exp As Exception
            Try
                comm.CommandText = "SELECT * FROM finestre WHERE IDfin=" & IDfin
                DR = comm.ExecuteReader
            Catch
                Exit Sub
            End Try
        End Try
        Try
            DR.Read()
            Try
                ' Each column with a finestre counterpart tries the finScherm name first. It then
                ' falls back to the alternate name: tipoCalcScherm, tipoTapp, trasm, rid.
                mTipoCalc = DR("tipoCalc")
            Catch ex As Exception
                mTipoCalc = DR("tipoCalcScherm")
            End Try
            Try
                mTipo = DR("tipo")
            Catch ex As Exception
                mTipo = DR("tipoTapp")

            End Try
            Try
                mBtrasm = DR("bTrasm")
            Catch ex As Exception
                mBtrasm = DR("trasm")
            End Try
            mBesterna = DR("bEsterna")
            Try
                mFshut = DR("Fshut")
            Catch exp As Exception
                mFshut = DR("rid")
            End Try
            mTau = DR("tau")
            Rho = DR("rho")
            If mTipo = 0 And mFshut = 0 Then mFshut = 1
        Catch
        Finally
            DR.Close()
            comm.Dispose()
        End Try
    End Sub

    Private Sub CreaTabella(ByRef cnn As SQLite.SQLiteConnection)
        Dim COMANDO As String
        ' Fshut defaults to 1 in the schema, matching the field's in-memory default.
        COMANDO = "CREATE TABLE finScherm (
        IDfin INTEGER DEFAULT 0,
        tipoCalc BYTE DEFAULT 0,
        tipo BYTE DEFAULT 0,
        bTrasm BYTE DEFAULT 0,
        bEsterna BYTE DEFAULT 0,
        Fshut DOUBLE DEFAULT 1,
        tau DOUBLE DEFAULT 0,
        rho DOUBLE DEFAULT 0)"
        Dim comm As New SQLite.SQLiteCommand(COMANDO, cnn)
        comm.ExecuteNonQuery()
    End Sub

    Private Sub CreaTabella(ByRef cnn As OleDb.OleDbConnection)
        Dim COMANDO As String
        COMANDO = "CREATE TABLE finScherm (
        IDfin INTEGER DEFAULT 0,
        tipoCalc BYTE DEFAULT 0,
        tipo BYTE DEFAULT 0,
        bTrasm BYTE DEFAULT 0,
        bEsterna BYTE DEFAULT 0,
        Fshut DOUBLE DEFAULT 1,
        tau DOUBLE DEFAULT 0,
        rho DOUBLE DEFAULT 0)"
        Dim comm As New OleDb.OleDbCommand(COMANDO, cnn)
        comm.ExecuteNonQuery()
    End Sub
    Public Property Tau() As Double
        Get
            Return mTau
        End Get
        Set(ByVal Value As Double)
            mTau = Value
            ' Alpha is kept as the remainder 1 - Tau - Rho. For example, Tau 0.2 and Rho 0.4 give
            ' 0.4.
            mAlpha = 1 - mTau - mRho
        End Set
    End Property

    Public Property Rho() As Double
        Get
            Return mRho
        End Get
        Set(ByVal Value As Double)
            mRho = Value
            mAlpha = 1 - mTau - mRho
        End Set
    End Property

    ReadOnly Property Alpha() As Double
        Get
            Return mAlpha
        End Get
    End Property
    ''' <summary>
    ''' TipoCalc is copied first so that the later Tipo, Btrasm and Besterna setters recalculate
    ''' under the right mode. Tau, Rho and Fshut are assigned last and overwrite anything those
    ''' recalculations produced.
    ''' </summary>
    Public Function Clone() As ClsScherm
        Clone = New ClsScherm
        With Clone
            .TipoCalc = mTipoCalc
            .Tipo = mTipo
            .Btrasm = mBtrasm
            .Besterna = mBesterna
            .Tau = mTau
            .Rho = mRho
            .Fshut = mFshut
        End With

    End Function
    Public Property Tipo() As Byte
        Get
            Return mTipo
        End Get
        Set(ByVal Value As Byte)
            mTipo = Value
            ' A nonzero Tipo moves TipoCalc from 0 to mode 1, so a type chosen with no mode still
            ' gets an Fshut. Mode 1 recomputes Fshut, and mode 2 recomputes Tau and Rho.
            If mTipo > 0 And mTipoCalc = 0 Then mTipoCalc = 1
            If mTipoCalc = 1 Then
                CalcRid()
            ElseIf mTipoCalc = 2 Then
                CalcFattori()
            End If
        End Set
    End Property
    Public Property Btrasm() As Byte
        Get
            Return mBtrasm
        End Get
        Set(ByVal Value As Byte)
            mBtrasm = Value
            If mTipoCalc = 1 Then
                CalcRid()
            ElseIf mTipoCalc = 2 Then
                CalcFattori()
            End If
        End Set
    End Property
    Public Property TipoCalc() As Byte
        Get
            Return mTipoCalc
        End Get
        Set(ByVal Value As Byte)
            mTipoCalc = Value
            ' Mode 0 resets Fshut to 1. Mode 1 recalculates it at once. Mode 2 recomputes nothing
            ' here; Tau and Rho change only when Tipo or Btrasm is next set.
            If mTipoCalc = 0 Then mFshut = 1
            If mTipoCalc = 1 Then
                CalcRid()
            End If
        End Set
    End Property

    Public Property Besterna() As Byte
        Get
            Return mBesterna
        End Get
        Set(ByVal Value As Byte)
            mBesterna = Value
            ' Besterna only feeds CalcRid, so it has no effect outside mode 1.
            If mTipoCalc = 1 Then
                CalcRid()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Btrasm 1-3 sets Tau to 0, 0.2 or 0.4, and Tipo 0-3 then picks Rho from that row. For
    ''' example, Btrasm=2 with Tipo=1 gives Tau 0.2 and Rho 0.4. Other Btrasm values leave both
    ''' unchanged. A Tipo outside 0-3 changes only Tau.
    ''' </summary>
    Private Sub CalcFattori()
        Select Case mBtrasm
            Case 1
                mTau = 0
                Select Case mTipo
                    Case 0
                        mRho = 0.7
                    Case 1
                        mRho = 0.5
                    Case 2
                        mRho = 0.3
                    Case 3
                        mRho = 0.1
                End Select
            Case 2
                mTau = 0.2
                Select Case mTipo
                    Case 0
                        mRho = 0.6
                    Case 1
                        mRho = 0.4
                    Case 2
                        mRho = 0.2
                    Case 3
                        mRho = 0.1
                End Select
            Case 3
                mTau = 0.4

                Select Case mTipo
                    Case 0
                        mRho = 0.4
                    Case 1
                        mRho = 0.3
                    Case 2
                        mRho = 0.2
                    Case 3
                        mRho = 0.1
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Fshut is reset to 1 first, so any Tipo or Btrasm outside the table yields 1. Besterna=1
    ''' selects the first value of each pair. For example, Tipo=3, Btrasm=2, Besterna=0 gives 0.57.
    ''' Tipo 4 ignores Btrasm and gives 0.08 or 0.2.
    ''' </summary>
    Private Sub CalcRid()
        mFshut = 1
        Select Case mTipo
            Case 1
                Select Case mBtrasm
                    Case 1
                        If mBesterna = 1 Then
                            mFshut = 0.1
                        Else
                            mFshut = 0.25
                        End If
                    Case 2
                        If mBesterna = 1 Then
                            mFshut = 0.15
                        Else
                            mFshut = 0.3
                        End If
                    Case 3
                        If mBesterna = 1 Then
                            mFshut = 0.35
                        Else
                            mFshut = 0.45
                        End If
                End Select
            Case 2
                Select Case mBtrasm
                    Case 1
                        If mBesterna = 1 Then
                            mFshut = 0.55
                        Else
                            mFshut = 0.65
                        End If
                    Case 2
                        If mBesterna = 1 Then
                            mFshut = 0.75
                        Else
                            mFshut = 0.8
                        End If
                    Case 3
                        If mBesterna = 1 Then
                            mFshut = 0.95
                        Else
                            mFshut = 0.95
                        End If
                End Select
            Case 3
                Select Case mBtrasm
                    Case 1
                        If mBesterna = 1 Then
                            mFshut = 0.17
                        Else
                            mFshut = 0.42
                        End If
                    Case 2
                        If mBesterna = 1 Then
                            mFshut = 0.37
                        Else
                            mFshut = 0.57
                        End If
                    Case 3
                        If mBesterna = 1 Then
                            mFshut = 0.57
                        Else
                            mFshut = 0.77
                        End If
                End Select
            Case 4
                If mBesterna = 1 Then
                    mFshut = 0.08
                Else
                    mFshut = 0.2
                End If
        End Select
    End Sub

    Public Property Fshut() As Double
        Get
            Return mFshut
        End Get
        Set(ByVal Value As Double)
            mFshut = Value
        End Set
    End Property
    ''' <summary>
    ''' FshutRif is not read or written by Salva, Apri or Clone, so it lives only in memory.
    ''' </summary>
    Public Property FshutRif() As Double
        Get
            Return mFshutRif
        End Get
        Set(ByVal Value As Double)
            mFshutRif = Value
        End Set
    End Property
End Class
