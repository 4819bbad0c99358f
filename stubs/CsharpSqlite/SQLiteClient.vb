' Replacement for Community.CsharpSqlite.SQLiteClient (not the real library): its connection,
' command, reader and transaction names, handing the work on to Microsoft.Data.Sqlite (native
' SQLite through SQLitePCLRaw's e_sqlite3).
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mds = Microsoft.Data.Sqlite

Namespace Community.CsharpSqlite.SQLiteClient

  ''' <summary>A connection to one SQLite database file.</summary>
  Public Class SqliteConnection
    Implements IDisposable

    ''' <summary>
    ''' The library's SqliteConnection derives from DbConnection, but this one is only IDisposable,
    ''' so it cannot be passed where a DbConnection is expected. Inner is the Microsoft.Data.Sqlite
    ''' connection that does the work.
    ''' </summary>
    Friend ReadOnly Inner As Mds.SqliteConnection
    Friend CurTrn As SqliteTransaction = Nothing            'the open transaction, if any
    Private Shared _PrvSet As Boolean = False
    Private Shared ReadOnly _PrvLck As New Object

    ''' <summary>
    ''' Takes the old library's connection string: "Data Source=path" (also "Data Source=file:path"
    ''' or "uri=file:path,version=3"). Pooling is off unless the string asks for it.
    ''' </summary>
    Public Sub New(ByVal connectionString As String)
      SyncLock _PrvLck
        ' The provider library is named here once: there is no SQLitePCLRaw bundle to do it.
        If Not _PrvSet Then SQLitePCL.raw.SetProvider(New SQLitePCL.SQLite3Provider_e_sqlite3()) : _PrvSet = True
      End SyncLock
      Inner = New Mds.SqliteConnection(Translate(connectionString))
    End Sub

    ''' <summary>The old library's connection string in Microsoft.Data.Sqlite's form.</summary>
    Private Shared Function Translate(ByVal CnnStr As String) As String
      Dim OldBld As New DbConnectionStringBuilder With {.ConnectionString = CnnStr}
      Dim NewBld As New Mds.SqliteConnectionStringBuilder With {.Pooling = False}
      For Each KeyStr As String In OldBld.Keys
        Dim ValStr As String = CStr(OldBld(KeyStr))
        Select Case KeyStr.ToLowerInvariant()
          Case "data source", "datasource", "uri"
            ValStr = Regex.Replace(ValStr, ",\s*version\s*=\s*\d+\s*$", "", RegexOptions.IgnoreCase)
            If ValStr.StartsWith("file://", StringComparison.OrdinalIgnoreCase) Then
              ValStr = ValStr.Substring(7)
            ElseIf ValStr.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then
              ValStr = ValStr.Substring(5)
            End If
            NewBld.DataSource = ValStr
          Case "pooling"
            NewBld.Pooling = Boolean.Parse(ValStr)
          Case "password"
            NewBld.Password = ValStr
          Case "read only"
            If Boolean.Parse(ValStr) Then NewBld.Mode = Mds.SqliteOpenMode.ReadOnly
        End Select
        ' Other keys of the old library (version, new, compress, utf8encoding) have no meaning here.
      Next
      Return NewBld.ConnectionString
    End Function

    ''' <summary>Opens the database, creating the file when it does not exist.</summary>
    Public Sub Open()
      Inner.Open()
    End Sub

    Public Sub Close()
      Inner.Close()
    End Sub

    ''' <summary>
    ''' "Tables": one row a user table (the sqlite_ internal tables are left out), columns
    ''' TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME and TABLE_TYPE, in the order they were created.
    ''' </summary>
    Public Function GetSchema(ByVal collectionName As String) As DataTable
      If Not String.Equals(collectionName, "Tables", StringComparison.OrdinalIgnoreCase) Then
        Throw New ArgumentException("schema collection '" & collectionName & "' is not supported; only Tables")
      End If
      Dim TblTab As New DataTable("Tables")
      TblTab.Columns.Add("TABLE_CATALOG", GetType(String))
      TblTab.Columns.Add("TABLE_SCHEMA", GetType(String))
      TblTab.Columns.Add("TABLE_NAME", GetType(String))
      TblTab.Columns.Add("TABLE_TYPE", GetType(String))
      Using SqlCmd As New Mds.SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite\_%' ESCAPE '\' ORDER BY rowid", Inner)
        SqlCmd.Transaction = If(CurTrn Is Nothing, Nothing, CurTrn.Inner)
        Using SqlRdr As Mds.SqliteDataReader = SqlCmd.ExecuteReader()
          While SqlRdr.Read()
            TblTab.Rows.Add("main", DBNull.Value, SqlRdr.GetString(0), "table")
          End While
        End Using
      End Using
      Return TblTab
    End Function

    ''' <summary>Starts a transaction; commands on this connection run in it until it ends.</summary>
    Public Function BeginTransaction() As SqliteTransaction
      CurTrn = New SqliteTransaction(Me, Inner.BeginTransaction())
      Return CurTrn
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
      Inner.Dispose()
    End Sub
  End Class

  ''' <summary>A transaction. Disposed without Commit, it is rolled back.</summary>
  Public Class SqliteTransaction
    Implements IDisposable

    Friend ReadOnly Inner As Mds.SqliteTransaction
    Private ReadOnly _CnnObj As SqliteConnection

    Friend Sub New(ByVal CnnObj As SqliteConnection, ByVal TrnObj As Mds.SqliteTransaction)
      _CnnObj = CnnObj
      Inner = TrnObj
    End Sub

    Public Sub Commit()
      Inner.Commit()
      If _CnnObj.CurTrn Is Me Then _CnnObj.CurTrn = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      Inner.Dispose()
      If _CnnObj.CurTrn Is Me Then _CnnObj.CurTrn = Nothing
    End Sub
  End Class

  ''' <summary>An SQL statement on a connection.</summary>
  Public Class SqliteCommand
    Implements IDisposable

    ''' <summary>
    ''' The library's SqliteCommand is a DbCommand with Parameters and ExecuteScalar, but this one
    ''' offers only CommandText, ExecuteReader and ExecuteNonQuery, so any values must be written
    ''' into the SQL text.
    ''' </summary>
    Private ReadOnly _CnnObj As SqliteConnection
    Private ReadOnly _Inner As Mds.SqliteCommand

    Public Sub New(ByVal commandText As String, ByVal connection As SqliteConnection)
      _CnnObj = connection
      _Inner = New Mds.SqliteCommand(commandText, connection.Inner)
    End Sub

    Public Property CommandText As String
      Get
        Return _Inner.CommandText
      End Get
      Set(ByVal value As String)
        _Inner.CommandText = value
      End Set
    End Property

    ''' <summary>The old library ran a command in the connection's open transaction without being told.</summary>
    Private Sub JoinTransaction()
      _Inner.Transaction = If(_CnnObj.CurTrn Is Nothing, Nothing, _CnnObj.CurTrn.Inner)
    End Sub

    Public Function ExecuteReader() As SqliteDataReader
      JoinTransaction()
      Return New SqliteDataReader(_Inner.ExecuteReader())
    End Function

    ''' <summary>Runs the statement; returns the number of rows it changed.</summary>
    Public Function ExecuteNonQuery() As Integer
      JoinTransaction()
      Return _Inner.ExecuteNonQuery()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
      _Inner.Dispose()
    End Sub
  End Class

  ''' <summary>Forward-only rows of a query; a DbDataReader, so DataTable.Load takes it.</summary>
  Public Class SqliteDataReader
    Inherits DbDataReader

    Private ReadOnly _Inner As Mds.SqliteDataReader

    Friend Sub New(ByVal RdrObj As Mds.SqliteDataReader)
      _Inner = RdrObj
    End Sub

    Public Overrides ReadOnly Property Depth As Integer
      Get
        Return _Inner.Depth
      End Get
    End Property
    Public Overrides ReadOnly Property FieldCount As Integer
      Get
        Return _Inner.FieldCount
      End Get
    End Property
    Public Overrides ReadOnly Property HasRows As Boolean
      Get
        Return _Inner.HasRows
      End Get
    End Property
    Public Overrides ReadOnly Property IsClosed As Boolean
      Get
        Return _Inner.IsClosed
      End Get
    End Property
    Public Overrides ReadOnly Property RecordsAffected As Integer
      Get
        Return _Inner.RecordsAffected
      End Get
    End Property
    Default Public Overrides ReadOnly Property Item(ByVal ordinal As Integer) As Object
      Get
        Return _Inner(ordinal)
      End Get
    End Property
    Default Public Overrides ReadOnly Property Item(ByVal name As String) As Object
      Get
        Return _Inner(name)
      End Get
    End Property

    Public Overrides Function Read() As Boolean
      Return _Inner.Read()
    End Function
    Public Overrides Function NextResult() As Boolean
      Return _Inner.NextResult()
    End Function
    Public Overrides Sub Close()
      _Inner.Close()
    End Sub
    Public Overrides Function GetSchemaTable() As DataTable
      Return _Inner.GetSchemaTable()
    End Function
    Public Overrides Function GetOrdinal(ByVal name As String) As Integer
      Return _Inner.GetOrdinal(name)
    End Function
    Public Overrides Function GetName(ByVal ordinal As Integer) As String
      Return _Inner.GetName(ordinal)
    End Function
    Public Overrides Function GetDataTypeName(ByVal ordinal As Integer) As String
      Return _Inner.GetDataTypeName(ordinal)
    End Function
    Public Overrides Function GetFieldType(ByVal ordinal As Integer) As Type
      Return _Inner.GetFieldType(ordinal)
    End Function
    Public Overrides Function GetValue(ByVal ordinal As Integer) As Object
      Return _Inner.GetValue(ordinal)
    End Function
    Public Overrides Function GetValues(ByVal values As Object()) As Integer
      Return _Inner.GetValues(values)
    End Function
    Public Overrides Function IsDBNull(ByVal ordinal As Integer) As Boolean
      Return _Inner.IsDBNull(ordinal)
    End Function
    Public Overrides Function GetString(ByVal ordinal As Integer) As String
      Return _Inner.GetString(ordinal)
    End Function
    Public Overrides Function GetBoolean(ByVal ordinal As Integer) As Boolean
      Return _Inner.GetBoolean(ordinal)
    End Function
    Public Overrides Function GetByte(ByVal ordinal As Integer) As Byte
      Return _Inner.GetByte(ordinal)
    End Function
    Public Overrides Function GetBytes(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Byte(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
      Return _Inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
    End Function
    Public Overrides Function GetChar(ByVal ordinal As Integer) As Char
      Return _Inner.GetChar(ordinal)
    End Function
    Public Overrides Function GetChars(ByVal ordinal As Integer, ByVal dataOffset As Long, ByVal buffer As Char(), ByVal bufferOffset As Integer, ByVal length As Integer) As Long
      Return _Inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
    End Function
    Public Overrides Function GetDateTime(ByVal ordinal As Integer) As Date
      Return _Inner.GetDateTime(ordinal)
    End Function
    Public Overrides Function GetDecimal(ByVal ordinal As Integer) As Decimal
      Return _Inner.GetDecimal(ordinal)
    End Function
    Public Overrides Function GetDouble(ByVal ordinal As Integer) As Double
      Return _Inner.GetDouble(ordinal)
    End Function
    Public Overrides Function GetFloat(ByVal ordinal As Integer) As Single
      Return _Inner.GetFloat(ordinal)
    End Function
    Public Overrides Function GetGuid(ByVal ordinal As Integer) As Guid
      Return _Inner.GetGuid(ordinal)
    End Function
    Public Overrides Function GetInt16(ByVal ordinal As Integer) As Short
      Return _Inner.GetInt16(ordinal)
    End Function
    Public Overrides Function GetInt32(ByVal ordinal As Integer) As Integer
      Return _Inner.GetInt32(ordinal)
    End Function
    Public Overrides Function GetInt64(ByVal ordinal As Integer) As Long
      Return _Inner.GetInt64(ordinal)
    End Function
    Public Overrides Function GetEnumerator() As IEnumerator
      Return _Inner.GetEnumerator()
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then _Inner.Dispose()
      MyBase.Dispose(disposing)
    End Sub
  End Class

  ''' <summary>Builder of connection strings (declared by the callers, not used).</summary>
  Public Class SqliteConnectionStringBuilder
    Inherits DbConnectionStringBuilder
  End Class

End Namespace
