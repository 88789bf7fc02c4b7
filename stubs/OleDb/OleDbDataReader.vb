' Stand-in for System.Data.OleDb.OleDbDataReader: Mono has no OLE DB. It holds every row of a
' SQLite result in Jet's types (JetSql.TipoJet), so it keeps working after its command is disposed
' and its connection closed, and DataTable.Load accepts it. Column names are found case-insensitively.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly _Tabla As New DataTable
        Private ReadOnly _Lector As DataTableReader

        Friend Sub New(Dr As SqliteDataReader)
            Dim Filas As New List(Of Object())
            While Dr.Read()
                Dim Valores(Dr.FieldCount - 1) As Object
                Dr.GetValues(Valores)
                Filas.Add(Valores)
            End While
            For i As Integer = 0 To Dr.FieldCount - 1
                ' SQLite names a column of a parenthesized join "Fecha:1" when both tables have one.
                Dim Nombre As String = Text.RegularExpressions.Regex.Replace(Dr.GetName(i), ":\d+$", "")
                ' A repeated column name gets a number appended (Fecha, then Fecha1), because the
                ' DataTable that holds the rows refuses duplicate names. The public reader keeps
                ' each name as the provider gives it, so a caller that looks up the second such
                ' column by name must use the numbered one here.
                Dim n As Integer = 0
                While _Tabla.Columns.Contains(If(n = 0, Nombre, Nombre & n))
                    n += 1
                End While
                Dim Columna As Integer = i
                _Tabla.Columns.Add(If(n = 0, Nombre, Nombre & n), JetSql.TipoJet(Dr.GetDataTypeName(i), Filas.Select(Function(f) f(Columna))))
            Next
            For Each Valores In Filas
                For i As Integer = 0 To Valores.Length - 1
                    Valores(i) = JetSql.ValorJet(Valores(i), _Tabla.Columns(i).DataType)
                Next
                _Tabla.Rows.Add(Valores)
            Next
            _Tabla.AcceptChanges()
            _Lector = _Tabla.CreateDataReader()
        End Sub

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return _Lector(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return _Lector(name)
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _Tabla.Rows.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _Lector.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _Lector.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return -1
            End Get
        End Property

        Public Overrides Function Read() As Boolean
            Return _Lector.Read()
        End Function

        Public Overrides Function NextResult() As Boolean
            Return False
        End Function

        Public Overrides Sub Close()
            _Lector.Close()
        End Sub

        Public Overrides Function GetSchemaTable() As DataTable
            Return _Lector.GetSchemaTable()
        End Function

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _Lector.GetName(ordinal)
        End Function

        Public Overrides Function GetOrdinal(name As String) As Integer
            Return _Lector.GetOrdinal(name)
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return _Lector.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            ' This returns the .NET type name that DataTableReader reports for the Jet type chosen
            ' by TipoJet, such as Int32 or String. The public OleDbDataReader instead reports OLE
            ' DB names such as DBTYPE_I4 or DBTYPE_WVARCHAR.
            Return _Lector.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            Return _Lector.GetValue(ordinal)
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Return _Lector.GetValues(values)
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return _Lector.IsDBNull(ordinal)
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return _Lector.GetBoolean(ordinal)
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return _Lector.GetByte(ordinal)
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return _Lector.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return _Lector.GetChar(ordinal)
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return _Lector.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return _Lector.GetDateTime(ordinal)
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return _Lector.GetDecimal(ordinal)
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return _Lector.GetDouble(ordinal)
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return _Lector.GetFloat(ordinal)
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return _Lector.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return _Lector.GetInt16(ordinal)
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return _Lector.GetInt32(ordinal)
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return _Lector.GetInt64(ordinal)
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return _Lector.GetString(ordinal)
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

    End Class

End Namespace
