' Reads and writes the c_CP table of CP/Estado pairs through the OleDb connection inherited from
' Conexion. Each method builds its SQL, opens the shared ConexionBase, runs one command and closes
' the connection on both success and failure, so the next call finds it closed. Listar and Buscar
' return DataTables, Cargar fills one CP entity, and ExisteCodigo lets a caller check for a
' duplicate code before Insertar or Actualizar. Errors are never swallowed: the connection is
' closed and the exception is rethrown.
Imports System.Data.OleDb
Imports Entidades

Public Class D_CP : Inherits Conexion

    Public Function Listar() As DataTable
        Dim _Query As String = "SELECT Id, CP, Estado FROM c_CP ORDER BY CP, Estado"

        Try
            Dim _Dr As OleDbDataReader
            Using _Dt As New DataTable
                Using _Cmd As New OleDbCommand(_Query, ConexionBase)
                    _Cmd.CommandType = CommandType.Text
                    ConexionBase.Open()
                    _Dr = _Cmd.ExecuteReader
                End Using
                ' DataTable.Load drains the reader here, while the connection is still open;
                ' moving ConexionBase.Close above this line would leave the reader with nothing to
                ' read from.
                _Dt.Load(_Dr)
                ConexionBase.Close()
                Return _Dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function

    Public Function Buscar(valor As String) As DataTable
        Dim _Query As String = "SELECT Id, CP, Estado FROM c_CP " &
                               "WHERE (CP LIKE @valorCP) OR " &
                               "(Estado LIKE @valorEstado)"

        Try
            Dim _Dr As OleDbDataReader
            Using _Dt As New DataTable
                Using _Cmd As New OleDbCommand(_Query, ConexionBase)
                    _Cmd.CommandType = CommandType.Text
                    ' OleDb binds parameters by position, not by name, so these two must follow
                    ' the order of their placeholders in the WHERE clause. The same text is
                    ' wrapped in wildcards for both columns: valor "450" becomes "%450%" and
                    ' matches any row whose CP or Estado contains it, while an empty valor becomes
                    ' "%%" and matches every row with a non-null value in either column.
                    _Cmd.Parameters.AddWithValue("@valorCP", "%" & valor & "%")
                    _Cmd.Parameters.AddWithValue("@valorEstado", "%" & valor & "%")
                    ConexionBase.Open()
                    _Dr = _Cmd.ExecuteReader
                End Using
                _Dt.Load(_Dr)
                ConexionBase.Close()
                Return _Dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns True once the insert runs; a failure arrives as an exception rather than False, so
    ''' callers never see False.
    ''' </summary>
    Public Function Insertar(Obj As CP) As Boolean
        Dim _Query As String = "INSERT INTO c_CP (CP, Estado) " &
                               "VALUES  (@cp, @estado)"
        Try
            ConexionBase.Open()
            Using _Cmd As New OleDbCommand(_Query, ConexionBase)
                _Cmd.CommandType = CommandType.Text
                _Cmd.Parameters.AddWithValue("@cp", Obj.CP)
                _Cmd.Parameters.AddWithValue("@estado", Obj.Estado)
                _Cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function

    Public Function Actualizar(Obj As CP) As Boolean
        Dim _Query As String = "UPDATE c_CP " &
                               "SET CP = @cp, " &
                               "Estado = @estado " &
                               "WHERE Id = @id"
        Try
            Using _Cmd As New OleDbCommand(_Query, ConexionBase)
                _Cmd.CommandType = CommandType.Text
                ' Positional binding again: @cp, @estado and @id must be added in the order they
                ' occur in the UPDATE text, or the WHERE would compare Id against the wrong value.
                _Cmd.Parameters.AddWithValue("@cp", Obj.CP)
                _Cmd.Parameters.AddWithValue("@estado", Obj.Estado)
                _Cmd.Parameters.AddWithValue("@id", Obj.Id)
                ConexionBase.Open()
                _Cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Dim _Query As String = "DELETE FROM c_CP WHERE Id = @ID"

        Try
            Using _Cmd As New OleDbCommand(_Query, ConexionBase)
                _Cmd.CommandType = CommandType.Text
                _Cmd.Parameters.AddWithValue("@ID", Id)
                ConexionBase.Open()
                ' The affected-row count is ignored, so deleting an Id that does not exist still
                ' returns True.
                _Cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True 'Operación Exitosa!
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function

    Public Function Cargar(Id As Integer) As CP
        Dim _Query As String = "SELECT Id, CP, Estado " &
                                   "FROM c_CP WHERE (Id = " & Id.ToString & ")"
        Try
            ' When no row matches, this unfilled CP is returned as is, so callers get an object
            ' with default values rather than Nothing.
            Dim _Obj As New CP
            Using _Cmd As New OleDbCommand(_Query, ConexionBase)
                _Cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using _Dr As OleDbDataReader = _Cmd.ExecuteReader
                    If _Dr.HasRows Then
                        While _Dr.Read
                            With _Obj
                                ' IIf evaluates both branches; a DBNull Id fails IsNumeric and
                                ' becomes 0, and a null CP or Estado becomes an empty string. If
                                ' several rows came back, the loop would keep the last one.
                                .Id = IIf(IsNumeric(_Dr.Item("Id")), _Dr("Id"), 0)
                                .CP = IIf(Not IsDBNull(_Dr.Item("CP")), _Dr("CP"), "")
                                .Estado = IIf(Not IsDBNull(_Dr.Item("Estado")), _Dr("Estado"), "")
                            End With
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return _Obj
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Looks for another row with the same CP, leaving out the row whose Id equals xid. For a new
    ''' record leave xid at 0; when editing, pass the record's own Id so it does not match itself.
    ''' Example: code "45000" stored under Id 7 gives True for ExisteCodigo("45000") but False for
    ''' ExisteCodigo("45000", 7).
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional xid As Integer = 0) As Boolean
        Dim _Query As String = "SELECT Id FROM c_CP " &
                               "WHERE (CP = @Codigo) AND (Id <> @Id)"
        Try
            Dim _Existe As Boolean = False
            Using _Cmd As New OleDbCommand(_Query, ConexionBase)
                _Cmd.CommandType = CommandType.Text
                _Cmd.Parameters.AddWithValue("@Codigo", codigo)
                _Cmd.Parameters.AddWithValue("@id", xid)
                ConexionBase.Open()
                Using _Dr As OleDbDataReader = _Cmd.ExecuteReader
                    If _Dr.HasRows Then
                        While _Dr.Read
                            _Existe = True
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return _Existe
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function

End Class
