' Stand-in for System.Data.OleDb.OleDbConnection: Mono has no OLE DB, so the ".mdb" named in the
' Jet connection string is a SQLite file, opened through Mono.Data.Sqlite.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private _Sqlite As SqliteConnection

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetFormat))
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>As given, e.g. Provider=Microsoft.Jet.OLEDB.4.0;Data Source="C:\Datos\a.mdb".</summary>
        Public Property ConnectionString As String

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(_Sqlite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                If _Sqlite Is Nothing Then Throw New InvalidOperationException("The connection's current state is closed.")
                Return _Sqlite
            End Get
        End Property

        ''' <summary>Like OLE DB, opening an open connection throws, and so does a missing file.</summary>
        Public Sub Open()
            If _Sqlite IsNot Nothing Then Throw New InvalidOperationException("The connection is already Open (state=Open).")
            Dim Cadena As New DbConnectionStringBuilder With {.ConnectionString = ConnectionString}
            ' Only the Data Source key is read. Provider and any other keys, such as a database
            ' password, are ignored, whereas OLE DB loads the named provider and passes the rest
            ' of the string to it.
            Dim Archivo As String = CStr(Cadena("Data Source"))
            If IO.Path.DirectorySeparatorChar = "/"c Then Archivo = Archivo.Replace("\", "/")
            ' This stub throws FileNotFoundException for a missing file, where OLE DB throws an
            ' OleDbException.
            If Not IO.File.Exists(Archivo) Then Throw New IO.FileNotFoundException("Could not find file '" & Archivo & "'.", Archivo)
            Dim Con As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = Archivo, .FailIfMissing = True}.ToString())
            Con.Open()
            _Sqlite = Con
        End Sub

        Public Sub Close()
            If _Sqlite IsNot Nothing Then
                _Sqlite.Dispose()
                _Sqlite = Nothing
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ''' <summary>SQLite's transaction spans the whole connection; closing it uncommitted rolls it back.</summary>
        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Sqlite.BeginTransaction())
        End Function

        ''' <summary>Only the "Tables" collection: one row per table or view, with TABLE_NAME and TABLE_TYPE.</summary>
        Public Function GetSchema(collectionName As String) As DataTable
            If Not String.Equals(collectionName, "Tables", StringComparison.OrdinalIgnoreCase) Then Throw New ArgumentException("The requested collection (" & collectionName & ") is not defined.")
            Dim Tabla As New DataTable("Tables")
            Tabla.Columns.Add("TABLE_NAME", GetType(String))
            Tabla.Columns.Add("TABLE_TYPE", GetType(String))
            Using Cmd As New SqliteCommand("SELECT name, upper(type) FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite_%'", Sqlite)
                Using Dr = Cmd.ExecuteReader()
                    While Dr.Read()
                        Tabla.Rows.Add(Dr.GetString(0), Dr.GetString(1))
                    End While
                End Using
            End Using
            Return Tabla
        End Function

    End Class

    ''' <summary>
    ''' This class has only Commit: unlike the public OleDbTransaction, there is no Rollback and no
    ''' Dispose.
    ''' </summary>
    Public Class OleDbTransaction
        Private ReadOnly _Transaccion As SqliteTransaction

        Friend Sub New(Transaccion As SqliteTransaction)
            _Transaccion = Transaccion
        End Sub

        Public Sub Commit()
            _Transaccion.Commit()
        End Sub
    End Class

End Namespace
