Imports System.IO.Path
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Reflection
Imports System.Math
Imports DotNetSupp
Imports Community.CsharpSqlite.SQLiteClient
''' <summary>
''' Sql Lite Support functions
''' </summary>
''' 
Module ComSqlLite

  Sub Test()
    Dim CnnBld As Community.CsharpSqlite.SQLiteClient.SqliteConnectionStringBuilder
    ' Theres is also a Pooling attrinute for the connectionstring.

    Dim FilPath As String = "D:\Temp\TestFile.sqlite"
    Dim CnnStr As String = "Data Source=" + FilPath
  End Sub
  ''' <summary>
  ''' Doubles each embedded double quote and wraps the result in double quotes, so a name like
  ''' My"Tab becomes "My""Tab", a valid SQLite identifier even with spaces or reserved words.
  ''' </summary>
  Private Function QuoteName(ByVal Nam As String) As String
    Return """" + Nam.Replace("""", """""") + """"
  End Function
#Region "--------------------------------------------------------------- GetSqlDataSet Function"
  Public Function GetSqlDataSet(ByVal FilNam As String) As DataSet
    Dim CnnStr As String = "Data Source=" + FilNam 'The database connection string.
    Dim DatSet As DataSet = New DataSet 'The returned DataSet.
    ' The DataSet is named after the file name without its extension, so Shop.sqlite gives Shop.
    DatSet.DataSetName = System.IO.Path.GetFileNameWithoutExtension(FilNam)
    DatSet.EnforceConstraints = False 'No referential integrity constraints.
    Dim SqlCnn As Community.CsharpSqlite.SQLiteClient.SqliteConnection =
      New Community.CsharpSqlite.SQLiteClient.SqliteConnection(CnnStr)
    'Sqlite now supports the GetSChema Command
    Using (SqlCnn) 'This will ensure that the database connection is disposed.
      SqlCnn.Open()
      Dim TblTab As DataTable = SqlCnn.GetSchema("Tables") 'Gets the table information.
      For RowIdx As Integer = 0 To TblTab.Rows.Count - 1
        ' Column index 2 of each schema row is used as the table name.
        Dim TabNam As String = TblTab.Rows(RowIdx)(2).ToString
        Dim DatTab As DataTable = DatSet.Tables.Add
        DatTab.TableName = TabNam
        Dim SQLString As String = "PRAGMA table_info(" + QuoteName(TabNam) + ")"
        Using SqlRdr As SqliteDataReader = New SqliteCommand(SQLString, SqlCnn).ExecuteReader()
          ' HasRows guards the first Read, and the Do...Loop While form handles that already-read
          ' row before calling Read again, so no column is skipped.
          If SqlRdr.HasRows AndAlso SqlRdr.Read() Then
            Do ' Loop thru the returned table schema definition
              Dim FldNam As String = SqlRdr.GetString(SqlRdr.GetOrdinal("name"))
              Dim FldTyp As String = SqlRdr.GetString(SqlRdr.GetOrdinal("type")).ToUpper
              ' Matching is on the whole upper-cased declared type, so INTEGER gives Integer and
              ' CHAR(10) gives String through StartsWith, while VARCHAR(20), DECIMAL(10,2) or an
              ' empty type all fall through to Object.
              Select Case FldTyp
                Case "BIGINT" : DatTab.Columns.Add(FldNam, GetType(Long))
                Case "BLOB" : DatTab.Columns.Add(FldNam, GetType(Object))
                Case "BOOLEAN" : DatTab.Columns.Add(FldNam, GetType(Boolean))
                Case "DECIMAL"
                  DatTab.Columns.Add(FldNam, GetType(Double))
                Case "DOUBLE", "FLOAT", "NUMERIC", "REAL"
                  DatTab.Columns.Add(FldNam, GetType(Double))
                Case "INT", "INTEGER" : DatTab.Columns.Add(FldNam, GetType(Integer))
                Case "TEXT" : DatTab.Columns.Add(FldNam, GetType(String))
                Case Else
                  If FldTyp.StartsWith("CHAR") Then
                    DatTab.Columns.Add(FldNam, GetType(String))
                  Else
                    DatTab.Columns.Add(FldNam, GetType(Object))
                  End If
              End Select
            Loop While SqlRdr.Read()
          End If
        End Using
        SQLString = "SELECT * FROM " + QuoteName(TabNam) ' Setup the reading of the data
        Using SqlCmd As Community.CsharpSqlite.SQLiteClient.SqliteCommand =
         New SqliteCommand(SQLString, SqlCnn)
          Using SqlRdr As SqliteDataReader = SqlCmd.ExecuteReader()
            ' Load fills the columns created above, matching them by name.
            DatTab.Load(SqlRdr)
          End Using ' SqlRdr
        End Using ' SqlCmd
      Next
      SqlCnn.Close()
    End Using ' SqlCnn
    Return DatSet
  End Function
#End Region
#Region "--------------------------------------------------------------- PutSqlDataSet Function"
  Public Sub PutSqlDataSet(ByVal FilNam As String, ByVal DatSet As DataSet)
    ' Deleting the old file means the CREATE TABLE statements below run against an empty database,
    ' which SQLite creates when the connection opens.
    If IO.File.Exists(FilNam) Then IO.File.Delete(FilNam)
    DatSet.EnforceConstraints = False ' No referential integrity contraits.
    Dim CnnStr As String = "Data Source=" + FilNam 'The database connection string.
    Using SqlCnn As Community.CsharpSqlite.SQLiteClient.SqliteConnection =
        New Community.CsharpSqlite.SQLiteClient.SqliteConnection(CnnStr)
      SqlCnn.Open()
      For Each DatTab As DataTable In DatSet.Tables
        Dim DatColLst As String = ""
        Dim SQLString As String = ""
        Dim TabNam As String = DatTab.TableName
        SQLString += "CREATE TABLE " + QuoteName(TabNam) + " ("
        For ColIdx As Integer = 0 To DatTab.Columns.Count - 1
          SQLString &= IIf(ColIdx > 0, ", ", "")
          Dim DatCol As DataColumn = DatTab.Columns(ColIdx)
          ' This mapping is the reverse of the one in GetSqlDataSet: Double to double, Integer to
          ' integer, Long to bigint, String to char(n) and Boolean to boolean. Any other type gets
          ' no declared type and so reads back as Object.
          If DatCol.DataType Is GetType(Double) Then
            SQLString += QuoteName(DatCol.ColumnName) + " double"
          ElseIf DatCol.DataType Is GetType(Integer) Then
            SQLString += QuoteName(DatCol.ColumnName) + " integer"
          ElseIf DatCol.DataType Is GetType(Long) Then
            SQLString += QuoteName(DatCol.ColumnName) + " bigint"
          ElseIf DatCol.DataType Is GetType(String) Then
            ' The char length comes from the default value's length when it is non-empty,
            ' otherwise from the longest value in the column. For example, values "ab" and "abcd"
            ' give char(4), and a table with no rows gives char(0).
            Dim FldLen As Integer = 0
            If DatCol.DefaultValue IsNot Nothing AndAlso
                DatCol.DefaultValue.ToString.Length > 0 Then
              FldLen = DatCol.DefaultValue.ToString.Length
            End If
            If FldLen = 0 Then ' Create a fixed length character field
              For RowIdx As Integer = 0 To DatTab.Rows.Count - 1 ' Find longest length 
                FldLen = Math.Max(DatTab.Rows(RowIdx)(DatCol.ColumnName).ToString.Length, FldLen)
              Next
            End If
            SQLString += QuoteName(DatCol.ColumnName) + " char(" + FldLen.ToString() + ")"
          ElseIf DatCol.DataType Is GetType(Boolean) Then
            SQLString += QuoteName(DatCol.ColumnName) + " boolean"
          Else
            SQLString += QuoteName(DatCol.ColumnName)
          End If
          ' DatColLst collects the quoted names in column order, so each INSERT lists them in the
          ' same order as its values.
          DatColLst &= IIf(DatColLst.Length > 0, ",", "")
          DatColLst += QuoteName(DatCol.ColumnName) ' For Insert Command
        Next
        SQLString += ") "
        ' The same command first runs the CREATE TABLE and is then reused for every insert by
        ' replacing its CommandText.
        Using SqlCmd As SqliteCommand = New SqliteCommand(SQLString, SqlCnn)
          SqlCmd.ExecuteNonQuery()
          ' All inserts for one table share this transaction, which is committed only after the
          ' last row. An exception before then leaves Using to dispose it uncommitted.
          Using SqlTrans As SqliteTransaction = CType(SqlCnn.BeginTransaction(), SqliteTransaction)
            For RowIdx As Integer = 0 To DatTab.Rows.Count - 1
              SQLString = "Insert into " + QuoteName(TabNam) + " (" + DatColLst + ") values("
              For ColIdx As Integer = 0 To DatTab.Columns.Count - 1
                SQLString &= IIf(ColIdx > 0, ",", "")
                ' Every non-null value goes in as a quoted text literal with single quotes doubled, so
                ' O'Neil is written as 'O''Neil'.
                Dim ColVal As Object = DatTab.Rows(RowIdx)(ColIdx)
                If ColVal Is DBNull.Value OrElse ColVal Is Nothing Then
                  SQLString += "NULL"
                Else
                  ' InvariantCulture fixes the text form regardless of locale, so 1.5 is written
                  ' as '1.5' and True as 'True'.
                  SQLString += "'" + System.Convert.ToString(ColVal, System.Globalization.CultureInfo.InvariantCulture).Replace("'", "''") + "'"
                End If
              Next
              SQLString += ")"
              SqlCmd.CommandText = SQLString ' Send the SQLite command to the database.
              SqlCmd.ExecuteNonQuery()
            Next
            SqlTrans.Commit()
          End Using
        End Using
      Next
      SqlCnn.Close()
    End Using
  End Sub
#End Region
End Module
