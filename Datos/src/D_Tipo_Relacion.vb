' Maintains the c_Tipo_Relacion catalog of relation types (Id, Codigo, Relacion) over the
' connection inherited from Conexion. Listar and Buscar fill DataTables, Cargar and
' CargarPorCodigo build a Tipo_Relacion entity, and Insertar, Actualizar and Eliminar change rows.
' ExisteCodigo lets callers reject a duplicate code before they insert or update. Each method
' opens ConexionBase on its own and closes it on success and in the Catch, so the connection has
' to be closed at every entry.
Imports Entidades
Imports System.Data.OleDb
Public Class D_Tipo_Relacion
    Inherits Conexion

    ''' <summary>
    ''' Returns all relation types ordered by Codigo and then Relacion. Rows are copied into the
    ''' DataTable before the connection closes, so the table stays usable afterwards.
    ''' </summary>
    Public Function Listar() As DataTable
        Dim Dr As OleDbDataReader
        Dim Sql As String = "SELECT Id, Codigo, Relacion FROM c_Tipo_Relacion ORDER BY Codigo, Relacion"
        Try
            Using Tabla As New DataTable
                Using Cmd = New OleDbCommand(Sql, ConexionBase)
                    Cmd.CommandType = CommandType.Text
                    Conexion.ConexionBase.Open()
                    Dr = Cmd.ExecuteReader()
                End Using
                ' The reader survives the disposal of its command and still needs the open
                ' connection, which is why Close comes only after Load.
                Tabla.Load(Dr)
                Conexion.ConexionBase.Close()
                Return Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Matches valor anywhere in either column. For example, "04" becomes "%04%", and an empty
    ''' string matches every row with a non-null Codigo or Relacion.
    ''' </summary>
    Public Function Buscar(valor As String) As DataTable
        Dim Dr As OleDbDataReader
        Dim Sql As String = "SELECT Id, Codigo, Relacion FROM c_Tipo_Relacion WHERE (Codigo LIKE @Codigo) OR (Relacion LIKE @Relacion)"
        Try
            Using dt As New DataTable
                Using Cmd = New OleDbCommand(Sql, ConexionBase)
                    Cmd.CommandType = CommandType.Text
                    Cmd.Parameters.AddWithValue("@Codigo", "%" & valor & "%")
                    Cmd.Parameters.AddWithValue("@Relacion", "%" & valor & "%")
                    Conexion.ConexionBase.Open()
                    Dr = Cmd.ExecuteReader()
                End Using
                dt.Load(Dr)
                Conexion.ConexionBase.Close()
                Return dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The connection is opened before the command is built, unlike the other methods, but it is
    ''' closed the same way. The method returns True on success and throws otherwise.
    ''' </summary>
    Public Function Insertar(Obj As Tipo_Relacion) As Boolean
        Dim Sql As String = "INSERT INTO c_Tipo_Relacion (Codigo, Relacion) VALUES  (@Codigo, @Relacion)"
        Try
            Conexion.ConexionBase.Open()
            Using Cmd = New OleDbCommand(Sql, Conexion.ConexionBase)
                Cmd.CommandType = CommandType.Text
                ' OleDb ignores parameter names and binds in the order added, so Codigo must come
                ' before Relacion to match VALUES.
                Cmd.Parameters.AddWithValue("@Codigo", Obj.Codigo)
                Cmd.Parameters.AddWithValue("@Relacion", Obj.Relacion)
                Cmd.ExecuteNonQuery()
            End Using
            Conexion.ConexionBase.Close()
            Return True
        Catch ex As Exception
            Conexion.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Updates by Id and returns True even when no row has that Id, since the affected-row count is
    ''' never read.
    ''' </summary>
    Public Function Actualizar(Obj As Tipo_Relacion) As Boolean
        Dim Sql As String = "UPDATE c_Tipo_Relacion SET Codigo = @Codigo, Relacion = @Relacion WHERE Id = @ID"
        Try
            Using Cmd = New OleDbCommand(Sql, Conexion.ConexionBase)
                Cmd.CommandType = CommandType.Text
                Cmd.Parameters.AddWithValue("@Codigo", Obj.Codigo)
                Cmd.Parameters.AddWithValue("@Relacion", Obj.Relacion)
                ' @ID is added third to match its position in the WHERE clause after the two SET
                ' placeholders.
                Cmd.Parameters.AddWithValue("@ID", Obj.Id)
                Conexion.ConexionBase.Open()
                Cmd.ExecuteNonQuery()
            End Using
            Conexion.ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Removing a nonexistent Id is silent and still returns True.
    ''' </summary>
    Public Function Eliminar(Id As Integer) As Boolean
        Dim Sql As String = "DELETE FROM c_Tipo_Relacion WHERE Id = @ID"
        Try
            Using Cmd = New OleDbCommand(Sql, Conexion.ConexionBase)
                Cmd.CommandType = CommandType.Text
                Cmd.Parameters.AddWithValue("@ID", Id)
                Conexion.ConexionBase.Open()
                Cmd.ExecuteNonQuery()
            End Using
            Conexion.ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds a Tipo_Relacion for the given Id. The value is concatenated, but it is an Integer, so
    ''' only digits reach the SQL. With no match, the new object is returned unfilled.
    ''' </summary>
    Public Function Cargar(xid As Integer) As Tipo_Relacion
        Dim Sql As String = "SELECT Id, Codigo, Relacion FROM c_Tipo_Relacion WHERE (Id = " & xid.ToString & ")"
        Try
            Dim obj As New Tipo_Relacion
            Using Cmd = New OleDbCommand(Sql, ConexionBase)
                Cmd.CommandType = CommandType.Text
                Conexion.ConexionBase.Open()
                Using Dr = Cmd.ExecuteReader
                    If Dr.HasRows Then
                        Do While Dr.Read
                            With obj
                                ' IsNumeric(DBNull) is False, so a null Id is stored as 0. Null
                                ' text columns below become empty strings.
                                .Id = IIf(IsNumeric(Dr!Id), Dr!Id, 0)
                                .Codigo = IIf(IsDBNull(Dr!Codigo) = False, Dr!Codigo, "")
                                .Relacion = IIf(IsDBNull(Dr!Relacion) = False, Dr!Relacion, "")
                            End With
                        Loop
                    End If
                End Using
            End Using
            Conexion.ConexionBase.Close()
            Return obj
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' With xid at its default of 0, any row with the code counts as a duplicate. When editing,
    ''' pass the row's own Id so it is not counted: code "01" stored under Id 3 gives
    ''' ExisteCodigo("01", 3) = False.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional xid As Integer = 0) As Boolean
        Dim Sql As String = "SELECT Id FROM c_Tipo_Relacion WHERE (Codigo = @Codigo) AND (Id <> @Id)"
        Try
            Dim Sw As Boolean = False
            Using Cmd = New OleDbCommand(Sql, Conexion.ConexionBase)
                Cmd.CommandType = CommandType.Text
                Cmd.Parameters.AddWithValue("@Codigo", codigo)
                ' This binds to the second placeholder, Id <> ?, regardless of the casing of the
                ' name.
                Cmd.Parameters.AddWithValue("@id", xid)
                Conexion.ConexionBase.Open()
                Using Dr = Cmd.ExecuteReader()
                    If Dr.HasRows Then
                        ' Any returned row sets Sw. The loop only drains the reader, and the count
                        ' of rows is not used.
                        Do While Dr.Read
                            Sw = True
                        Loop
                    End If
                End Using
            End Using
            Conexion.ConexionBase.Close()
            Return Sw
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Looks a relation type up by its code instead of its Id. If the code is absent, the returned
    ''' object keeps its initial values, so callers can test Id to tell the two cases apart.
    ''' </summary>
    Public Function CargarPorCodigo(Codigo As String) As Tipo_Relacion
        Dim Sql As String = "SELECT Id, Codigo, Relacion FROM c_Tipo_Relacion WHERE (Codigo=@Codigo)"
        Try
            Dim obj As New Tipo_Relacion
            Using Cmd = New OleDbCommand(Sql, ConexionBase)
                Cmd.CommandType = CommandType.Text
                Cmd.Parameters.AddWithValue("@Codigo", Codigo)
                Conexion.ConexionBase.Open()
                Using Dr = Cmd.ExecuteReader
                    If Dr.HasRows Then
                        ' If more than one row shares the code, each pass overwrites the object,
                        ' and the row read last is the one returned.
                        Do While Dr.Read
                            With obj
                                .Id = IIf(IsNumeric(Dr!Id), Dr!Id, 0)
                                .Codigo = IIf(IsDBNull(Dr!Codigo) = False, Dr!Codigo, "")
                                .Relacion = IIf(IsDBNull(Dr!Relacion) = False, Dr!Relacion, "")
                            End With
                        Loop
                    End If
                End Using
            End Using
            Conexion.ConexionBase.Close()
            Return obj
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
End Class
