' Reads and writes the c_Paises table, where each row carries a Pais code, a Descripcion and an
' Agrupaciones value. Every method works on the inherited ConexionBase connection, opening it
' around a single SQL statement and closing it on success or before rethrowing an error. Listar
' and Buscar return DataTables, and Cargar builds one Entidades.Paises. ExisteCodigo reports
' whether a Pais value is taken by another row, so a caller can check before Insertar or
' Actualizar. The connection is one shared object, so a method must finish before the next one on
' the same instance opens it.
Imports System.Data.OleDb
Imports Entidades


Public Class D_Paises
    Inherits Conexion
    ''' <summary>
    ''' Lists all countries sorted by Pais, so rows sharing a Pais come out ordered by Descripcion.
    ''' </summary>
    Public Function Listar() As DataTable
        Dim Tabla As DataTable
        Dim Reader As OleDbDataReader
        Dim Consulta As String = "SELECT Id, Pais, Descripcion, Agrupaciones FROM c_Paises ORDER BY Pais, Descripcion"
        Try
            Tabla = New DataTable
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Reader = Comando.ExecuteReader
            End Using
            ' The reader is drained here, after the command's Using block and before Close. The
            ' connection has to stay open until Load has read every row.
            Tabla.Load(Reader)
            ConexionBase.Close()
            Return Tabla
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        Finally
            If Tabla IsNot Nothing Then Tabla.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Finds valor anywhere in Pais or descripcion. Valor "ar" becomes "%ar%" in both parameters,
    ''' so a row matches if either column contains "ar".
    ''' </summary>
    Public Function Buscar(ByVal valor As String) As DataTable
        Dim Resultado As DataTable
        Dim Reader As OleDbDataReader
        ' The leading space in the second piece keeps the table name and WHERE apart after the
        ' strings are joined.
        Dim Consulta As String = "SELECT Id, Pais, Descripcion, Agrupaciones FROM c_Paises " +
                                 " WHERE (Pais LIKE @Valor1) OR (descripcion LIKE @Valor2)"
        Try
            Resultado = New DataTable
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                ' The same pattern is bound twice because OleDb placeholders are positional and
                ' each one needs its own value.
                Comando.Parameters.AddWithValue("@Valor1", "%" & valor & "%")
                Comando.Parameters.AddWithValue("@Valor2", "%" & valor & "%")
                ConexionBase.Open()
                Reader = Comando.ExecuteReader
            End Using
            Resultado.Load(Reader)
            ConexionBase.Close()
            Return Resultado
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        Finally
            If Resultado IsNot Nothing Then Resultado.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Returns True after the insert runs. Any error is rethrown, and Finally still closes the
    ''' connection.
    ''' </summary>
    Public Function Insertar(ByVal Obj As Entidades.Paises) As Boolean
        Dim Consulta As String = "INSERT INTO c_Paises (Pais, Descripcion, Agrupaciones) VALUES  (@Pais, @Descripcion, @Agrupaciones)"
        Try
            ConexionBase.Open()
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                ' The three parameters follow the order of the VALUES list, which is how OleDb
                ' pairs them with the placeholders.
                Comando.Parameters.AddWithValue("@Pais", Obj.Pais)
                Comando.Parameters.AddWithValue("@Descripcion", Obj.Descripcion)
                Comando.Parameters.AddWithValue("@Agrupaciones", Obj.Agrupaciones)
                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try
    End Function

    ''' <summary>
    ''' Overwrites Pais, Descripcion and Agrupaciones of the row whose Id equals Obj.Id. An Id with
    ''' no row changes nothing and still returns True.
    ''' </summary>
    Public Function Actualizar(ByVal Obj As Entidades.Paises) As Boolean
        Dim Consulta As String = "UPDATE c_Paises SET Pais = @Pais, Descripcion = @Descripcion, Agrupaciones = @Agrupaciones WHERE Id = @ID"
        Try
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                Comando.Parameters.AddWithValue("@Pais", Obj.Pais)
                Comando.Parameters.AddWithValue("@Descripcion", Obj.Descripcion)
                Comando.Parameters.AddWithValue("@Agrupaciones", Obj.Agrupaciones)
                ' Id goes last to match the WHERE clause, which follows the SET list in the
                ' statement.
                Comando.Parameters.AddWithValue("@ID", Obj.Id)
                ConexionBase.Open()
                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True whenever the statement ran, whether or not a row was removed.
    ''' </summary>
    Public Function Eliminar(ByVal Id As Integer) As Boolean
        Dim Consulta As String = "DELETE FROM c_Paises WHERE Id = @ID"
        Try
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                Comando.Parameters.AddWithValue("@ID", Id)
                ConexionBase.Open()
                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    Public Function Cargar(ByVal id As Integer) As Entidades.Paises
        Dim Obj As Entidades.Paises
        ' The text of id is embedded in the query instead of being bound as a parameter.
        Dim Consulta As String = "SELECT Id, Pais, Descripcion, Agrupaciones FROM c_Paises WHERE (Id = " + id.ToString + ")"
        Try
            Obj = New Entidades.Paises
            'Creando el Command y abriendo conexion
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using Reader As OleDbDataReader = Comando.ExecuteReader
                    ' With no matching row the object comes back as constructed, without any field
                    ' taken from the database.
                    If Reader.HasRows = True Then
                        While Reader.Read
                            With Obj
                                ' IIf runs both branches, so each column is read even when it
                                ' holds DBNull. A null Id gives 0, and null Pais or Descripcion
                                ' gives "".
                                .Id = IIf(IsNumeric(Reader("Id")), Reader("Id"), 0)
                                .Pais = IIf(IsDBNull(Reader("Pais")) = False, Reader("Pais"), "")
                                .Descripcion = IIf(IsDBNull(Reader("Descripcion")) = False, Reader("Descripcion"), "")
                                ' Agrupaciones falls back to an empty string when the column is
                                ' null.
                                .Agrupaciones = IIf(IsDBNull(Reader("Agrupaciones")) = False, Reader("Agrupaciones"), "")
                            End With
                        End While
                    End If
                End Using
            End Using
            'cerrando
            ConexionBase.Close()
            'devolviendo el objeto
            Return Obj
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The codigo argument is compared with the Pais column, not with a Codigo column. Pass the Id
    ''' of the record being edited as xid so its own row does not count. With the default 0, any row
    ''' with that Pais other than one with Id 0 makes the result True.
    ''' </summary>
    Public Function ExisteCodigo(ByVal codigo As String, Optional xid As Integer = 0) As Boolean
        Dim Resultado As Boolean = False
        Dim Consulta As String = "SELECT Id FROM c_Paises WHERE (Pais = @Codigo) AND (Id <> @Id)"
        Try
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                Comando.Parameters.AddWithValue("@Codigo", codigo)
                ' "@id" differs in case from "@Id" in the SQL, which is harmless because OleDb
                ' pairs parameters by position.
                Comando.Parameters.AddWithValue("@id", xid)
                ConexionBase.Open()
                Using Reader As OleDbDataReader = Comando.ExecuteReader
                    If Reader.HasRows Then
                        While Reader.Read
                            ' The flag becomes True on the first row read and stays True. The loop
                            ' has no other effect.
                            Resultado = True
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return Resultado
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

End Class
