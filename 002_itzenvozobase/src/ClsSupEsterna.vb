' Holds a record made of three text fields, a colour index with its alpha, eps, a bIrr flag and an
' RGB triple, and loads or stores it as one row of a table whose name and id column the caller
' supplies. SQLite and OleDb connections each get a matching overload. Apri reads the row with the
' given id one column at a time and keeps the current value for any column it cannot read. Salva
' writes the row in three stages: the numeric parameters, then the colour, then the text fields.
' When a stage fails, it creates the table or adds the missing columns and then retries, so an
' older table is upgraded in place. Clone copies every field into a new instance.
Imports System.Data.SQLite

Public Class ClsSupEsterna

  Private mIndCol As Byte
  ''' <summary>
  ''' These defaults stay in effect until IndCol, Alpha or Eps is set or Apri reads the matching
  ''' column.
  ''' </summary>
  Private mAlpha As Double = 0.6
  Private mEps As Double = 0.9
  Public R As Integer
  Public G As Integer
  Public B As Integer
  Public bIrr As Byte = 1

  Public azienda As String
  Public nome As String
  Public codice As String

  ''' <summary>
  ''' Returns an independent instance, so the copy's values can be edited without touching the
  ''' source.
  ''' </summary>
  Public Function Clone() As ClsSupEsterna
    Clone = New ClsSupEsterna
    With Clone
      .azienda = azienda
      .nome = nome
      .codice = codice

      ' IndCol is assigned before Alpha because the IndCol setter overwrites alpha with a preset.
      ' For example, a source with IndCol=1 and Alpha=0.45 first gets 0.3 from the setter, and the
      ' next line restores 0.45.
      .IndCol = mIndCol
      .Alpha = mAlpha
      .Eps = mEps
      .bIrr = bIrr
      .R = R
      .G = G
      .B = B
    End With
  End Function
  Public Property Alpha As Double
    Get
      Return mAlpha
    End Get
    Set(value As Double)
      mAlpha = value
    End Set
  End Property

  Public Property Eps As Double
    Get
      Return mEps
    End Get
    Set(value As Double)
      mEps = value
    End Set
  End Property


  ''' <summary>
  ''' Setting the index also picks a preset alpha: 1 gives 0.3, 2 gives 0.6, 3 gives 0.9. Any other
  ''' value, including 0, leaves alpha unchanged.
  ''' </summary>
  Public Property IndCol As Byte
    Get
      Return mIndCol
    End Get
    Set(value As Byte)
      mIndCol = value
      Select Case mIndCol
        Case 1
          mAlpha = 0.3
        Case 2
          mAlpha = 0.6
        Case 3
          mAlpha = 0.9
      End Select
    End Set

  End Property


  Public Sub Apri(ByRef cnn As SQLiteConnection, tabella As String, IDtab As String, ID As Integer)
    ' Selects the row whose id column equals ID, and only the first row returned is read.
    Dim cmd As New SQLiteCommand("SELECT * FROM " & tabella & " WHERE " & IDtab & " = " & ID, cnn)
    Dim rec As SQLiteDataReader = cmd.ExecuteReader
    ' When no row matches, every column read below throws inside its own Try, so all fields keep
    ' their previous values.
    rec.Read()

    ' Each column is read in its own Try, so a column the table lacks leaves only that field
    ' unchanged and the other reads still run.
    Try
      azienda = rec("azienda").ToString
    Catch ex As Exception

    End Try

    Try
      nome = rec("nome").ToString
    Catch ex As Exception

    End Try


    Try
      codice = rec("codice").ToString
    Catch ex As Exception

    End Try

    Try
      ' Writes the backing field directly rather than going through IndCol, so the alpha read from
      ' the table is not replaced by a preset.
      mIndCol = CByte(rec("indCol"))
    Catch ex As Exception

    End Try

    Try
      mAlpha = CDbl(rec("alpha"))
    Catch ex As Exception

    End Try

    Try
      bIrr = CByte(rec("bIrr"))
    Catch ex As Exception

    End Try

    Try
      mEps = CDbl(rec("eps"))
    Catch ex As Exception

    End Try

    ' R, G and B share one Try. If reading G fails, R is already updated while G and B keep their
    ' old values.
    Try
      R = CInt(rec("R"))
      G = CInt(rec("G"))
      B = CInt(rec("B"))
    Catch ex As Exception

    End Try


    rec.Close()

  End Sub
  ''' <summary>
  ''' Same read order and per-column fallbacks as the SQLite overload.
  ''' </summary>
  Public Sub Apri(ByRef cnn As OleDb.OleDbConnection, tabella As String, IDtab As String, ID As Integer)
    Dim cmd As New OleDb.OleDbCommand("SELECT * FROM " & tabella & " WHERE " & IDtab & " = " & ID, cnn)
    Dim rec As OleDb.OleDbDataReader = cmd.ExecuteReader
    rec.Read()

    Try
      azienda = rec("azienda").ToString
    Catch ex As Exception

    End Try

    Try
      nome = rec("nome").ToString
    Catch ex As Exception

    End Try


    Try
      codice = rec("codice").ToString
    Catch ex As Exception

    End Try

    Try
      mIndCol = CByte(rec("indCol"))
    Catch ex As Exception

    End Try

    Try
      mAlpha = CDbl(rec("alpha"))
    Catch ex As Exception

    End Try

    Try
      bIrr = CByte(rec("bIrr"))
    Catch ex As Exception

    End Try

    Try
      mEps = CDbl(rec("eps"))
    Catch ex As Exception

    End Try

    Try
      R = CInt(rec("R"))
      G = CInt(rec("G"))
      B = CInt(rec("B"))
    Catch ex As Exception

    End Try


    rec.Close()
  End Sub

  ''' <summary>
  ''' Runs three independent stages. Each later stage runs even after an earlier one recovered, so a
  ''' freshly inserted row still gets its colour and text fields.
  ''' </summary>
  Public Sub Salva(ByRef cnn As OleDb.OleDbConnection, tabella As String, IDtab As String, ID As Integer, bPar As Byte)

    ' The default statement updates the four numeric parameters for this ID. When bPar is 0, it is
    ' replaced by an INSERT of the id and those four values.
    Dim qry As String = "UPDATE " & tabella & " SET indCol=" & mIndCol & ", alpha=" & ZenvozoUtil.VirgPunto(mAlpha.ToString) & ", bIrr=" & bIrr & ", eps=" & ZenvozoUtil.VirgPunto(mEps.ToString) & " WHERE " & IDtab & "=" & ID
    If bPar = CByte(0) Then
      qry = "INSERT INTO " & tabella & " (" & IDtab & ", indCol, alpha, bIrr, eps) VALUES (" & ID & "," & mIndCol & ", " & ZenvozoUtil.VirgPunto(mAlpha.ToString) & "," & bIrr & ", " & ZenvozoUtil.VirgPunto(mEps.ToString) & ")"
    End If
    Dim cmd As New OleDb.OleDbCommand(qry, cnn)
    Try
      cmd.ExecuteNonQuery()
    Catch ex As Exception

      ' Like with asterisks matches when the message contains the text anywhere. In that case the
      ' table is created and a full row, text fields included, is inserted.
      If ex.Message Like "*no such table*" Then
        CreaTabella(cnn, tabella, IDtab)
        cmd.CommandText = "INSERT INTO " & tabella & " (" & IDtab & ", azienda, nome, codice, indCol, alpha, bIrr, eps) VALUES (" & ID & ",'" & ZenvozoUtil.Apo2(azienda) & "','" & ZenvozoUtil.Apo2(nome) & "','" & ZenvozoUtil.Apo2(codice) & "'," & mIndCol & ", " & ZenvozoUtil.VirgPunto(mAlpha.ToString) & "," & bIrr & ", " & ZenvozoUtil.VirgPunto(mEps.ToString) & ")"
        cmd.ExecuteNonQuery()

      Else

        ' Otherwise a column is assumed missing. Each ALTER has its own Try, so a column that
        ' already exists makes its ALTER fail and skips its UPDATE. A successful ALTER is followed
        ' by setting that column to its default on every row.
        Try
          cmd.CommandText = "ALTER TABLE " & tabella & " ADD indCol TINYINT DEFAULT 0"
          cmd.ExecuteNonQuery()

          cmd.CommandText = "UPDATE " & tabella & " SET indCol=0"
          cmd.ExecuteNonQuery()
        Catch ex2 As Exception
        End Try

        Try
          cmd.CommandText = "ALTER TABLE " & tabella & " ADD alpha DOUBLE DEFAULT 0.6"
          cmd.ExecuteNonQuery()

          cmd.CommandText = "UPDATE " & tabella & " SET alpha=0.6"
          cmd.ExecuteNonQuery()
        Catch ex2 As Exception
        End Try

        Try
          cmd.CommandText = "ALTER TABLE " & tabella & " ADD bIrr TINYINT DEFAULT 1"
          cmd.ExecuteNonQuery()

          cmd.CommandText = "UPDATE " & tabella & " SET bIrr=1"
          cmd.ExecuteNonQuery()
        Catch ex2 As Exception
        End Try

        Try
          cmd.CommandText = "ALTER TABLE " & tabella & " ADD eps DOUBLE DEFAULT 0.9"
          cmd.ExecuteNonQuery()

          cmd.CommandText = "UPDATE " & tabella & " SET eps=0.9"
          cmd.ExecuteNonQuery()
        Catch ex2 As Exception
        End Try

        ' Retries the numeric update for this ID once the columns exist.
        cmd.CommandText = "UPDATE " & tabella & " SET indCol=" & mIndCol & ", alpha=" & ZenvozoUtil.VirgPunto(mAlpha.ToString) & ", bIrr=" & bIrr & ", eps=" & ZenvozoUtil.VirgPunto(mEps.ToString) & " WHERE " & IDtab & "=" & ID
        cmd.ExecuteNonQuery()

      End If

    End Try

    ' The colour stage is separate, so tables that predate R, G and B are upgraded the first time
    ' they are saved.
    Try
      cmd.CommandText = "UPDATE " & tabella & " SET R=" & R & ", G=" & G & ", B=" & B & "  WHERE " & IDtab & "=" & ID
      cmd.ExecuteNonQuery()

    Catch ex As Exception

      ' Adds the three colour columns, sets them to 0 on every row, and then writes this ID's
      ' colour.
      cmd.CommandText = "ALTER TABLE " & tabella & " ADD R INTEGER DEFAULT 0"
      cmd.ExecuteNonQuery()

      cmd.CommandText = "ALTER TABLE " & tabella & " ADD G INTEGER DEFAULT 0"
      cmd.ExecuteNonQuery()

      cmd.CommandText = "ALTER TABLE " & tabella & " ADD B INTEGER DEFAULT 0"
      cmd.ExecuteNonQuery()

      cmd.CommandText = "UPDATE " & tabella & " SET R=0, G=0, B=0"
      cmd.ExecuteNonQuery()

      cmd.CommandText = "UPDATE " & tabella & " SET R=" & R & ", G=" & G & ", B=" & B & "  WHERE " & IDtab & "=" & ID
      cmd.ExecuteNonQuery()

    End Try

    ' The text stage is last. On failure, each TEXT column is added under its own guard, so only
    ' the ones that are missing get created.
    Try
      cmd.CommandText = "UPDATE " & tabella & " SET azienda='" & ZenvozoUtil.Apo2(azienda) & "', nome='" & ZenvozoUtil.Apo2(nome) & "', codice='" & ZenvozoUtil.Apo2(codice) & "'  WHERE " & IDtab & "=" & ID
      cmd.ExecuteNonQuery()

    Catch ex As Exception

      Try
        cmd.CommandText = "ALTER TABLE " & tabella & " ADD azienda TEXT"
        cmd.ExecuteNonQuery()
      Catch
      End Try

      Try
        cmd.CommandText = "ALTER TABLE " & tabella & " ADD nome TEXT"
        cmd.ExecuteNonQuery()
      Catch
      End Try

      Try
        cmd.CommandText = "ALTER TABLE " & tabella & " ADD codice TEXT"
        cmd.ExecuteNonQuery()
      Catch
      End Try

      ' Blanks the text fields on every row so existing rows hold empty strings. The next
      ' statement then writes this ID's values.
      cmd.CommandText = "UPDATE " & tabella & " SET azienda='', nome='', codice=''"
      cmd.ExecuteNonQuery()

      cmd.CommandText = "UPDATE " & tabella & " SET azienda='" & ZenvozoUtil.Apo2(azienda) & "', nome='" & ZenvozoUtil.Apo2(nome) & "', codice='" & ZenvozoUtil.Apo2(codice) & "'  WHERE " & IDtab & "=" & ID
      cmd.ExecuteNonQuery()

    End Try
  End Sub
  ''' <summary>
  ''' Follows the same three stages and recovery steps as the OleDb overload.
  ''' </summary>
  Public Sub Salva(ByRef cnn As SQLiteConnection, tabella As String, IDtab As String, ID As Integer, bPar As Byte)

    Dim qry As String = "UPDATE " & tabella & " SET indCol=" & mIndCol & ", alpha=" & ZenvozoUtil.VirgPunto(mAlpha.ToString) & ", bIrr=" & bIrr & ", eps=" & ZenvozoUtil.VirgPunto(mEps.ToString) & " WHERE " & IDtab & "=" & ID
    ' In this overload, a bPar of 1 selects the INSERT of the id and the four numeric parameters.
    If bPar = CByte(1) Then
      qry = "INSERT INTO " & tabella & " (" & IDtab & ", indCol, alpha, bIrr, eps) VALUES (" & ID & "," & mIndCol & ", " & ZenvozoUtil.VirgPunto(mAlpha.ToString) & "," & bIrr & ", " & ZenvozoUtil.VirgPunto(mEps.ToString) & ")"
    End If
    Dim cmd As New SQLiteCommand(qry, cnn)
    Try
      cmd.ExecuteNonQuery()
    Catch ex As Exception

      If ex.Message Like "*no such table*" Then
        CreaTabella(cnn, tabella, IDtab)
        cmd.CommandText = "INSERT INTO " & tabella & " (" & IDtab & ", azienda, nome, codice, indCol, alpha, bIrr, eps) VALUES (" & ID & ",'" & ZenvozoUtil.Apo2(azienda) & "','" & ZenvozoUtil.Apo2(nome) & "','" & ZenvozoUtil.Apo2(codice) & "'," & mIndCol & ", " & ZenvozoUtil.VirgPunto(mAlpha.ToString) & "," & bIrr & ", " & ZenvozoUtil.VirgPunto(mEps.ToString) & ")"
        cmd.ExecuteNonQuery()

      Else

        Try
          cmd.CommandText = "ALTER TABLE " & tabella & " ADD indCol TINYINT DEFAULT 0"
          cmd.ExecuteNonQuery()

          cmd.CommandText = "UPDATE " & tabella & " SET indCol=0"
          cmd.ExecuteNonQuery()
        Catch ex2 As Exception
        End Try

        Try
          cmd.CommandText = "ALTER TABLE " & tabella & " ADD alpha DOUBLE DEFAULT 0.6"
          cmd.ExecuteNonQuery()

          cmd.CommandText = "UPDATE " & tabella & " SET alpha=0.6"
          cmd.ExecuteNonQuery()
        Catch ex2 As Exception
        End Try

        Try
          cmd.CommandText = "ALTER TABLE " & tabella & " ADD bIrr TINYINT DEFAULT 1"
          cmd.ExecuteNonQuery()

          cmd.CommandText = "UPDATE " & tabella & " SET bIrr=1"
          cmd.ExecuteNonQuery()
        Catch ex2 As Exception
        End Try

        Try
          cmd.CommandText = "ALTER TABLE " & tabella & " ADD eps DOUBLE DEFAULT 0.9"
          cmd.ExecuteNonQuery()

          cmd.CommandText = "UPDATE " & tabella & " SET eps=0.9"
          cmd.ExecuteNonQuery()
        Catch ex2 As Exception
        End Try

        cmd.CommandText = "UPDATE " & tabella & " SET indCol=" & mIndCol & ", alpha=" & ZenvozoUtil.VirgPunto(mAlpha.ToString) & ", bIrr=" & bIrr & ", eps=" & ZenvozoUtil.VirgPunto(mEps.ToString) & " WHERE " & IDtab & "=" & ID
        cmd.ExecuteNonQuery()

      End If

    End Try

    Try
      cmd.CommandText = "UPDATE " & tabella & " SET R=" & R & ", G=" & G & ", B=" & B & "  WHERE " & IDtab & "=" & ID
      cmd.ExecuteNonQuery()

    Catch ex As Exception

      cmd.CommandText = "ALTER TABLE " & tabella & " ADD R INTEGER DEFAULT 0"
      cmd.ExecuteNonQuery()

      cmd.CommandText = "ALTER TABLE " & tabella & " ADD G INTEGER DEFAULT 0"
      cmd.ExecuteNonQuery()

      cmd.CommandText = "ALTER TABLE " & tabella & " ADD B INTEGER DEFAULT 0"
      cmd.ExecuteNonQuery()

      cmd.CommandText = "UPDATE " & tabella & " SET R=0, G=0, B=0"
      cmd.ExecuteNonQuery()

      cmd.CommandText = "UPDATE " & tabella & " SET R=" & R & ", G=" & G & ", B=" & B & "  WHERE " & IDtab & "=" & ID
      cmd.ExecuteNonQuery()

    End Try

    Try
      cmd.CommandText = "UPDATE " & tabella & " SET azienda='" & ZenvozoUtil.Apo2(azienda) & "', nome='" & ZenvozoUtil.Apo2(nome) & "', codice='" & ZenvozoUtil.Apo2(codice) & "'  WHERE " & IDtab & "=" & ID
      cmd.ExecuteNonQuery()

    Catch ex As Exception

      Try
        cmd.CommandText = "ALTER TABLE " & tabella & " ADD azienda TEXT"
        cmd.ExecuteNonQuery()
      Catch
      End Try

      Try
        cmd.CommandText = "ALTER TABLE " & tabella & " ADD nome TEXT"
        cmd.ExecuteNonQuery()
      Catch
      End Try

      Try
        cmd.CommandText = "ALTER TABLE " & tabella & " ADD codice TEXT"
        cmd.ExecuteNonQuery()
      Catch
      End Try

      cmd.CommandText = "UPDATE " & tabella & " SET azienda='', nome='', codice=''"
      cmd.ExecuteNonQuery()

      cmd.CommandText = "UPDATE " & tabella & " SET azienda='" & ZenvozoUtil.Apo2(azienda) & "', nome='" & ZenvozoUtil.Apo2(nome) & "', codice='" & ZenvozoUtil.Apo2(codice) & "'  WHERE " & IDtab & "=" & ID
      cmd.ExecuteNonQuery()

    End Try
  End Sub


  ''' <summary>
  ''' Builds a table with the caller's id column, the three text fields, the four numeric parameters
  ''' and R, G, B, all numeric columns defaulting to 0. Salva calls it only after its first
  ''' statement reports a missing table. The tabs and line breaks only lay out the SQL text.
  ''' </summary>
  Private Sub CreaTabella(ByRef cnn As SQLiteConnection, tabella As String, IDtab As String)
    Dim qry As String = "CREATE TABLE " & tabella & "(" &
            vbCrLf & vbTab & "    " & IDtab & " INTEGER DEFAULT 0," &
            vbCrLf & vbTab & "    azienda TEXT," &
            vbCrLf & vbTab & "    nome TEXT," &
            vbCrLf & "        codice TEXT," &
            vbCrLf & "        alpha DOUBLE DEFAULT 0," &
            vbCrLf & "        eps Double DEFAULT 0," &
            vbCrLf & "        indCol TINYINT DEFAULT 0," &
            vbCrLf & "        bIrr TINYINT DEFAULT 0," &
            vbCrLf & vbTab & "    R INTEGER DEFAULT 0," &
            vbCrLf & vbTab & "    G INTEGER DEFAULT 0," &
            vbCrLf & vbTab & "    B INTEGER DEFAULT 0)"


    Dim cmd2 As New SQLiteCommand(qry, cnn)
    cmd2.ExecuteNonQuery()

  End Sub

  ''' <summary>
  ''' Issues the same CREATE TABLE statement through an OleDb command.
  ''' </summary>
  Private Sub CreaTabella(ByRef cnn As OleDb.OleDbConnection, tabella As String, IDtab As String)
    Dim qry As String = "CREATE TABLE " & tabella & "(" &
            vbCrLf & vbTab & "    " & IDtab & " INTEGER DEFAULT 0," &
            vbCrLf & vbTab & "    azienda TEXT," &
            vbCrLf & vbTab & "    nome TEXT," &
            vbCrLf & "        codice TEXT," &
            vbCrLf & "        alpha DOUBLE DEFAULT 0," &
            vbCrLf & "        eps Double DEFAULT 0," &
            vbCrLf & "        indCol TINYINT DEFAULT 0," &
            vbCrLf & "        bIrr TINYINT DEFAULT 0," &
            vbCrLf & vbTab & "    R INTEGER DEFAULT 0," &
            vbCrLf & vbTab & "    G INTEGER DEFAULT 0," &
            vbCrLf & vbTab & "    B INTEGER DEFAULT 0)"


    Dim cmd2 As New OleDb.OleDbCommand(qry, cnn)
    cmd2.ExecuteNonQuery()

  End Sub

End Class
