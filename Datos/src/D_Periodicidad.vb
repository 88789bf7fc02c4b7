' Reads and writes c_Periodicidad, whose rows pair a Periodicidad code with a Descripcion, through
' the inherited ConexionBase connection. Each method opens that connection itself, runs one
' statement, and closes it on the way out or in its Catch before rethrowing. Listar and Buscar
' return DataTables loaded from a reader, and Cargar maps one row to Entidades.Periodicidad.
' ExisteCodigo tests whether a Periodicidad value is already used by a different Id, so a caller
' can check ahead of Insertar or Actualizar. Methods must run one at a time per instance, because
' a second Open on the already open shared connection throws.
Imports System.Data.OleDb
Imports Entidades


Public Class D_Periodicidad
    Inherits Conexion
    Public Function Listar() As DataTable
        Dim Tabla As DataTable
        Dim Reader As OleDbDataReader
        ' Returns every row ordered by Periodicidad, then Descripcion. The trailing space after
        ' the table name keeps ORDER BY separate once the pieces are joined.
        Dim Consulta As String = "SELECT Id, Periodicidad, Descripcion FROM c_Periodicidad " +
                                 "ORDER BY Periodicidad, Descripcion"
        Try
            Tabla = New DataTable
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Reader = Comando.ExecuteReader
            End Using
            ' Load needs the open connection to pull the rows, so ConexionBase.Close has to follow
            ' it.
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
    ''' Finds rows whose Periodicidad or Descripcion contains valor. For example, valor "mens" is
    ''' bound as "%mens%" to both placeholders.
    ''' </summary>
    Public Function Buscar(ByVal valor As String) As DataTable
        Dim Resultado As DataTable
        Dim Reader As OleDbDataReader
        ' The leading space in the second piece keeps c_Periodicidad and WHERE apart after
        ' concatenation.
        Dim Consulta As String = "SELECT Id, Periodicidad, Descripcion FROM c_Periodicidad" +
                                " WHERE (Periodicidad LIKE @Valor1) OR (Descripcion LIKE @Valor2)"
        Try
            Resultado = New DataTable
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                ' These two calls must match the order of @Valor1 and @Valor2 in the WHERE clause,
                ' because OleDb binds by position.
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
    ''' Opens the connection before creating the command. Finally closes it again, which does
    ''' nothing after the Close in the try block.
    ''' </summary>
    Public Function Insertar(ByVal Obj As Entidades.Periodicidad) As Boolean
        Dim Consulta As String = "INSERT INTO c_Periodicidad (Periodicidad, Descripcion) VALUES  (@Periodicidad, @Descripcion)"
        Try
            ConexionBase.Open()
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                Comando.Parameters.AddWithValue("@Periodicidad", Obj.Periodicidad)
                ' The lower-case "@descripcion" still lands on @Descripcion because OleDb uses
                ' only the position of each parameter.
                Comando.Parameters.AddWithValue("@descripcion", Obj.Descripcion)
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
    ''' Returns True once the UPDATE runs, whether or not a row with Obj.Id exists.
    ''' </summary>
    Public Function Actualizar(ByVal Obj As Entidades.Periodicidad) As Boolean
        Dim Consulta As String = "UPDATE c_Periodicidad SET Periodicidad = @Periodicidad, Descripcion = @Descripcion WHERE Id = @ID"
        Try
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                Comando.Parameters.AddWithValue("@Periodicidad", Obj.Periodicidad)
                Comando.Parameters.AddWithValue("@Descripcion", Obj.Descripcion)
                ' @ID is last because the WHERE clause holds the last placeholder in the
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
    ''' True only tells that the DELETE executed. An unknown Id deletes nothing and gives the same
    ''' result.
    ''' </summary>
    Public Function Eliminar(ByVal Id As Integer) As Boolean
        Dim Consulta As String = "DELETE FROM c_Periodicidad WHERE Id = @ID"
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

    ''' <summary>
    ''' Keeps the command in a variable and disposes it in Finally instead of a Using block. Only
    ''' the reader is wrapped in Using.
    ''' </summary>
    Public Function Cargar(ByVal xid As Integer) As Entidades.Periodicidad
        Dim Obj As Entidades.Periodicidad
        Dim Comando As OleDbCommand
        ' xid is inserted as text into the WHERE clause, so this query binds no parameters.
        Dim Consulta As String = "SELECT Id, Periodicidad, Descripcion FROM c_Periodicidad " +
                                 "WHERE (Id = " + xid.ToString + ")"

        Try
            Obj = New Entidades.Periodicidad

            'Creando el Command y abriendo conexion
            Comando = New OleDbCommand(Consulta, ConexionBase)
            Comando.CommandType = CommandType.Text
            ConexionBase.Open()
            Using Reader As OleDbDataReader = Comando.ExecuteReader
                ' When no row has this Id, the object is returned as constructed, with no field
                ' read from the database.
                If Reader.HasRows = True Then
                    While Reader.Read
                        With Obj
                            ' IIf evaluates both arguments, so Reader("Id") is read even when
                            ' null. A null Id is not numeric and becomes 0.
                            .Id = IIf(IsNumeric(Reader("Id")), Reader("Id"), 0)
                            ' A DBNull in Periodicidad or Descripcion is replaced with an empty
                            ' string.
                            .Periodicidad = IIf(IsDBNull(Reader("Periodicidad")) = False, Reader("Periodicidad"), "")
                            .Descripcion = IIf(IsDBNull(Reader("Descripcion")) = False, Reader("Descripcion"), "")

                        End With
                    End While
                End If
            End Using

            'cerrando
            ConexionBase.Close()

            'devolviendo el objeto
            Return Obj

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        Finally
            ' Runs on success and failure alike. Comando is still Nothing only if the failure came
            ' before it was created.
            If Comando IsNot Nothing Then Comando.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' True when a row other than the one with Id xid already has this Periodicidad. For example,
    ''' when editing Id 4 with "M", passing xid 4 makes only other rows with "M" count. Leaving xid
    ''' at 0 checks all rows except one with Id 0.
    ''' </summary>
    Public Function ExisteCodigo(ByVal codigo As String, Optional xid As Integer = 0) As Boolean
        Dim Resultado As Boolean = False
        Dim Consulta As String = "SELECT Id FROM c_Periodicidad WHERE (Periodicidad = @Codigo) AND (Id <> @Id)"
        Try
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                Comando.Parameters.AddWithValue("@Codigo", codigo)
                ' The case of "@id" is irrelevant, since OleDb binds it to the second placeholder
                ' by order.
                Comando.Parameters.AddWithValue("@id", xid)
                ConexionBase.Open()
                Using Reader As OleDbDataReader = Comando.ExecuteReader
                    If Reader.HasRows Then
                        While Reader.Read
                            ' One matching row is enough. Reading further rows only sets the flag
                            ' again.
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
