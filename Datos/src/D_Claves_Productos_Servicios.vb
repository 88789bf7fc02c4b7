' Reads and writes the c_Claves_Productos_Servicios table through the inherited ConexionBase OleDb
' connection. Each method opens that connection just before it executes, and closes it on both the
' success path and the error path. Listar and Buscar return Id, Clave and Descripcion as a
' DataTable ordered by Clave then Descripcion. Cargar fills one entity by Id, and ExisteCodigo
' guards against a duplicate Clave. Every method of one instance uses the same connection object,
' so calls on an instance must not overlap, because opening a connection that is already open
' fails.
Imports System.Data
Imports System.Data.OleDb


Public Class D_Claves_Productos_Servicios
    Inherits Conexion

    Public Function Listar() As DataTable
        Dim _DataReader As OleDbDataReader
        Dim _Sql As String = "SELECT Id, Clave, Descripcion FROM c_Claves_Productos_Servicios ORDER BY Clave, Descripcion"

        Try
            Using _Tabla As New DataTable
                Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                    _Comando.CommandType = CommandType.Text
                    ConexionBase.Open()
                    _DataReader = _Comando.ExecuteReader()
                End Using

                ' Load reads the rows through the still-open connection, so Close has to come
                ' after it and not before.
                _Tabla.Load(_DataReader)
                ConexionBase.Close()
                Return _Tabla
            End Using
        Catch ex As Exception
            ' Closing here puts the shared connection back in the closed state, so the next call
            ' can open it again before the exception reaches the caller.
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Wraps valor in wildcards, so "84" becomes "%84%" and matches it anywhere in Clave or
    ''' Descripcion. An empty valor becomes "%%", which matches every row where either column is not
    ''' null.
    ''' </summary>
    Public Function Buscar(valor As String) As DataTable
        Dim _DataReader As OleDbDataReader
        Dim _sql As String = "SELECT Id, Clave, Descripcion FROM c_Claves_Productos_Servicios WHERE (Clave Like @Valor1) OR (Descripcion LIKE @Valor2)  ORDER BY Clave, Descripcion"

        Try
            Using _Tabla As New DataTable
                Using _Comando = New OleDbCommand(_sql, ConexionBase)
                    _Comando.CommandType = CommandType.Text
                    ' OleDb binds parameters by position, not by name, so these calls must stay in
                    ' the order the placeholders appear in the SQL.
                    _Comando.Parameters.AddWithValue("@Valor1", "%" & valor & "%")
                    _Comando.Parameters.AddWithValue("@Valor2", "%" & valor & "%")
                    ConexionBase.Open()
                    _DataReader = _Comando.ExecuteReader()
                End Using

                _Tabla.Load(_DataReader)
                ConexionBase.Close()
                Return _Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the insert runs and otherwise throws, so a caller never receives False.
    ''' </summary>
    Public Function Insertar(Obj As Entidades.Claves_Productos_Servicios) As Boolean
        Dim _Sql As String = "INSERT INTO c_Claves_Productos_Servicios (Clave, Descripcion) VALUES  (@Clave, @Descripcion)"

        Try
            ConexionBase.Open()
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                _Comando.Parameters.AddWithValue("@Clave", Obj.Clave)
                _Comando.Parameters.AddWithValue("@Descripcion", Obj.Descripcion)
                _Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    Public Function Actualizar(Obj As Entidades.Claves_Productos_Servicios) As Boolean
        Dim _Sql As String = "UPDATE c_Claves_Productos_Servicios SET Clave= @Clave, Descripcion = @Descripcion WHERE Id = @ID"

        Try
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                _Comando.Parameters.AddWithValue("@Clave", Obj.Clave)
                _Comando.Parameters.AddWithValue("@Descripcion", Obj.Descripcion)
                _Comando.Parameters.AddWithValue("@ID", Obj.Id)
                ConexionBase.Open()
                _Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True even when no row had that Id, because the affected-row count from
    ''' ExecuteNonQuery is ignored.
    ''' </summary>
    Public Function Eliminar(Id As Integer) As Boolean
        Dim _Sql As String = "DELETE FROM c_Claves_Productos_Servicios WHERE Id = @ID"

        Try
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                _Comando.Parameters.AddWithValue("@ID", Id)
                ConexionBase.Open()
                _Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' If no row matches, the new entity comes back with its default values. If several rows
    ''' matched, the last one read would win. IIf evaluates both arms, so a DBNull column becomes ""
    ''' and a non-numeric Id becomes 0.
    ''' </summary>
    Public Function Cargar(Id As Integer) As Entidades.Claves_Productos_Servicios
        Dim _Comando As OleDbCommand
        Dim _Sql As String = "SELECT Id, Clave, Descripcion FROM c_Claves_Productos_Servicios WHERE (Id = " & Id.ToString & ")"

        Try
            Dim Obj As New Entidades.Claves_Productos_Servicios
            _Comando = New OleDbCommand(_Sql, ConexionBase)
            _Comando.CommandType = CommandType.Text
            ConexionBase.Open()

            Using _DataReader = _Comando.ExecuteReader()
                If _DataReader.HasRows Then
                    While _DataReader.Read
                        With Obj
                            .Id = IIf(IsNumeric(_DataReader("Id")), _DataReader("Id"), 0)
                            .Clave = IIf(IsDBNull(_DataReader("Clave")) = False, _DataReader("Clave"), "")
                            .Descripcion = IIf(IsDBNull(_DataReader("Descripcion")) = False, _DataReader("Descripcion"), "")
                        End With
                    End While
                End If
            End Using
            ConexionBase.Close()
            _Comando.Dispose()
            Return Obj
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Pass the edited row's Id as xid so the row does not count itself. For example, with xid 5, a
    ''' Clave found only on row 5 gives False, while the same Clave also on row 9 gives True. With
    ''' the default 0, only a row with Id 0 is skipped.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional ByVal xid As Integer = 0) As Boolean
        Dim _Sql As String = "SELECT Id FROM c_Claves_Productos_Servicios WHERE (Clave = @Codigo) AND (Id <> @Id)"

        Try
            Dim existe As Boolean = False
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                _Comando.Parameters.AddWithValue("@Codigo", codigo)
                _Comando.Parameters.AddWithValue("@id", xid)
                ConexionBase.Open()
                Using _DataReader = _Comando.ExecuteReader()
                    If _DataReader.HasRows Then
                        While _DataReader.Read
                            existe = True
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return existe
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

End Class
