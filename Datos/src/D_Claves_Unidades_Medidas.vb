' Handles the c_Claves_Unidades_Medidas table, whose rows carry Clave, Nombre and Descripcion,
' using the inherited ConexionBase OleDb connection. Each method opens the connection itself and
' closes it both after the work and in its Catch block before rethrowing, so the connection is
' left closed for the next call. Listar returns rows sorted by Clave then Nombre. Buscar searches
' the three text columns. Cargar and ExisteCodigo read one row or test for one, while Insertar,
' Actualizar and Eliminar change rows.
Imports System.Data
Imports System.Data.OleDb

Public Class D_Claves_Unidades_Medidas
    Inherits Conexion

    ''' <summary>
    ''' The reader is taken out of the command's Using block and loaded into the table while the
    ''' connection is still open, and only then is the connection closed.
    ''' </summary>
    Public Function Listar() As DataTable
        Dim _DataReader As OleDbDataReader
        Dim _Sql As String = "SELECT Id, Clave, Nombre, Descripcion FROM c_Claves_Unidades_Medidas ORDER BY Clave, Nombre"

        Try
            Using _Tabla As New DataTable
                Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                    _Comando.CommandType = CommandType.Text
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
    ''' The same "%valor%" pattern is tested against Clave, Nombre and Descripcion, so "kg" would
    ''' match a row with it in any of the three. There is no ORDER BY, so the row order is whatever
    ''' the database returns, unlike Listar.
    ''' </summary>
    Public Function Buscar(valor As String) As DataTable
        Dim _DataReader As OleDbDataReader
        Dim _Sql As String = "SELECT Id, Clave, Nombre, Descripcion FROM c_Claves_Unidades_Medidas Where (Clave LIKE @Valor1) OR (Nombre LIKE @Valor2) OR (Descripcion LIKE @Valor3)"

        Try
            Using _Tabla As New DataTable
                Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                    _Comando.CommandType = CommandType.Text
                    ' Three separate parameters carry the same pattern because each placeholder
                    ' needs its own positional value in OleDb.
                    _Comando.Parameters.AddWithValue("@Valor1", "%" & valor & "%")
                    _Comando.Parameters.AddWithValue("@Valor2", "%" & valor & "%")
                    _Comando.Parameters.AddWithValue("@Valor3", "%" & valor & "%")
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
    ''' The connection is opened before the command is built, which is the opposite of Actualizar.
    ''' Either order works, because the command only needs an open connection when ExecuteNonQuery
    ''' runs.
    ''' </summary>
    Public Function Insertar(Obj As Entidades.Claves_Unidades_Medidas) As Boolean
        Dim _Sql As String = "INSERT INTO c_Claves_Unidades_Medidas (Clave, Nombre, Descripcion) VALUES  (@Clave, @Nombre, @Descripcion)"

        Try
            ConexionBase.Open()
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                _Comando.Parameters.AddWithValue("@Clave", Obj.Clave)
                _Comando.Parameters.AddWithValue("@Nombre", Obj.Nombre)
                ' The lowercase name does not matter, since OleDb matches parameters by position.
                ' This one fills the third placeholder, @Descripcion.
                _Comando.Parameters.AddWithValue("@descripcion", Obj.Descripcion)
                _Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    Public Function Actualizar(Obj As Entidades.Claves_Unidades_Medidas) As Boolean
        Dim _Sql As String = "UPDATE c_Claves_Unidades_Medidas SET Clave = @Clave, Nombre = @Nombre, Descripcion = @Descripcion WHERE Id = @Id"

        Try
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                ' The values are added in SET order and then the WHERE Id, matching the four
                ' placeholders from left to right.
                _Comando.Parameters.AddWithValue("@Clave", Obj.Clave)
                _Comando.Parameters.AddWithValue("@Nombre", Obj.Nombre)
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
    ''' Deletes at most the rows with the given Id. The result is True whenever no exception occurs,
    ''' whether or not a row was removed.
    ''' </summary>
    Public Function Eliminar(Id As Integer) As Boolean
        Dim _Sql As String = "DELETE FROM c_Claves_Unidades_Medidas WHERE Id = @ID"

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
    ''' Id is an Integer, so concatenating it can only put digits and a sign into the SQL. A missing
    ''' row leaves the new entity untouched. For each column, DBNull text becomes "" and a
    ''' non-numeric Id becomes 0, because IIf evaluates both arms before choosing one.
    ''' </summary>
    Public Function Cargar(Id As Integer) As Entidades.Claves_Unidades_Medidas
        Dim _Sql As String = "SELECT Id, Clave, Nombre, Descripcion FROM c_Claves_Unidades_Medidas WHERE (Id = " & Id.ToString & ")"

        Try
            Dim Obj As New Entidades.Claves_Unidades_Medidas
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                ConexionBase.Open()

                Using _DataReader = _Comando.ExecuteReader()
                    If _DataReader.HasRows Then
                        While _DataReader.Read
                            With Obj
                                .Id = IIf(IsNumeric(_DataReader("Id")), _DataReader("Id"), 0)
                                .Clave = IIf(IsDBNull(_DataReader("Clave")) = False, _DataReader("Clave"), "")
                                .Nombre = IIf(IsDBNull(_DataReader("Nombre")) = False, _DataReader("Nombre"), "")
                                .Descripcion = IIf(IsDBNull(_DataReader("Descripcion")) = False, _DataReader("Descripcion"), "")
                            End With
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return Obj
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Returns True when some row other than xid already has Clave equal to codigo. Adding a new
    ''' row can use the default 0, while editing should pass the edited row's Id so that it is
    ''' excluded from the check.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional ByVal xid As Integer = 0) As Boolean
        Dim _Sql As String = "SELECT Id FROM c_Claves_Unidades_Medidas WHERE (Clave = @Codigo) AND (Id <> @Id)"

        Try
            Dim existe As Boolean = False
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                _Comando.Parameters.AddWithValue("@Codigo", codigo)
                ' "@id" differs in case from "@Id" in the SQL, but binding is positional, so only
                ' the order of the two calls matters.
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
