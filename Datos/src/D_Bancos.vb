' Reads and writes bank entries (Id, Codigo, Banco) in the c_Bancos table through the OleDb
' connection inherited as ConexionBase. Each method opens that connection itself and closes it
' before returning or on the error path, so the connection is closed between calls. Listar and
' Buscar return DataTables, Cargar fills one Bancos by Id, and Insertar, Actualizar and Eliminar
' write single rows. ExisteCodigo checks whether a code is already in use. Errors are shown in a
' message box, except in Eliminar, and then rethrown.
Imports System.Data.OleDb
Imports Entidades
Public Class D_Bancos
    Inherits Conexion

    ''' <summary>
    ''' Returns every bank row, sorted by Codigo and then by Banco among rows with the same code.
    ''' </summary>
    Public Function Listar() As DataTable
        Dim SQL As String = "SELECT Id, Codigo, Banco FROM c_Bancos ORDER BY Codigo, Banco"

        Try
            Dim dr As OleDbDataReader
            Using dt As DataTable = New DataTable()
                Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    ConexionBase.Open()
                    dr = cmd.ExecuteReader
                End Using
                ' Load copies all rows out of the reader into the table, so the connection can be
                ' closed before the table is returned.
                dt.Load(dr)
                ConexionBase.Close()
                Return dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Substring search: valor is wrapped as %valor% and matched against both Codigo and Banco, so
    ''' "ban" finds a row containing it in either column. An empty valor gives %%, which matches
    ''' every row whose Codigo or Banco is not null.
    ''' </summary>
    Public Function Buscar(valor As String) As DataTable

        Dim SQL As String = "SELECT Id, codigo, Banco FROM c_Bancos Where (Codigo LIKE @VALOR) OR (Banco LIKE @VALOR2)"

        Try
            Dim dr As OleDbDataReader
            Using dt As DataTable = New DataTable()
                Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    ' The same pattern is added twice because OleDb binds parameters by position,
                    ' not by name, so each placeholder in the SQL needs its own entry in the same
                    ' order.
                    cmd.Parameters.AddWithValue("@VALOR", "%" & valor & "%")
                    cmd.Parameters.AddWithValue("@VALOR2", "%" & valor & "%")
                    ConexionBase.Open()
                    dr = cmd.ExecuteReader
                End Using
                dt.Load(dr)
                ConexionBase.Close()
                Return dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Only Codigo and Banco are inserted. Id is not sent, and the method returns True once the
    ''' command has run.
    ''' </summary>
    Public Function Insertar(ByVal Obj As Bancos) As Boolean
        Dim SQL As String = "INSERT INTO c_Bancos (Codigo, Banco) VALUES  (@CODIGO, @BANCO)"
        Try
            ConexionBase.Open()
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@CODIGO", Obj.Codigo)
                cmd.Parameters.AddWithValue("@BANCO", Obj.Banco)
                cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Throw (ex)
        Finally
            ConexionBase.Close()
        End Try
    End Function
    ''' <summary>
    ''' Updates the row whose Id equals Obj.Id. The parameters follow the placeholder order of the
    ''' SQL because OleDb binds by position. It returns True even if no row had that Id, because the
    ''' affected-row count is not read.
    ''' </summary>
    Public Function Actualizar(ByVal Obj As Bancos) As Boolean
        Dim SQL As String = "UPDATE c_Bancos SET Codigo = @CODIGO, Banco = @BANCO WHERE Id = @ID"
        Try

            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@CODIGO", Obj.Codigo)
                cmd.Parameters.AddWithValue("@BANCO", Obj.Banco)
                cmd.Parameters.AddWithValue("@ID", Obj.Id)
                ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Deletes the row with the given Id and returns True whether or not a row was removed. Unlike
    ''' the other methods, it rethrows without showing a message box.
    ''' </summary>
    Public Function Eliminar(ByVal Id As Integer) As Boolean
        Dim SQL As String = "DELETE FROM c_Bancos WHERE Id = @ID"
        Try

            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@ID", Id)
                ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function


    ''' <summary>
    ''' Builds a Bancos from the row with that Id. If no row matches, the newly created object is
    ''' returned with none of its fields set.
    ''' </summary>
    Public Function Cargar(ByVal Id As Integer) As Bancos

        Dim SQL As String = "SELECT Id, codigo, Banco FROM c_Bancos WHERE (Id = " + Id.ToString + ")"
        Try
            Dim Obj = New Bancos
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            With Obj
                                ' IsNumeric is False for DBNull, so a null Id becomes 0. A null
                                ' Codigo or Banco becomes an empty string.
                                .Id = CType(IIf(IsNumeric(dr("Id")), dr("Id"), 0), Integer)
                                .Codigo = CType(IIf(Not IsDBNull(dr("Codigo")), dr("Codigo"), ""), String)
                                .Banco = CType(IIf(Not IsDBNull(dr("Banco")), dr("Banco"), ""), String)
                            End With
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return Obj
        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns True when some row other than the one with Id xid already uses codigo. With the
    ''' default xid of 0, only a row whose Id is 0 is skipped. For example, when editing Id 5 with
    ''' code "01", row 5 itself is ignored, and only another row holding "01" gives True.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional xid As Integer = 0) As Boolean

        Dim SQL As String = "SELECT Id FROM c_Bancos WHERE (Codigo = @Codigo) AND (Id <> @Id)"
        Try
            Dim Existe As Boolean = False
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@Codigo", codigo)
                ' Added second to match the order of the placeholders in the SQL, since OleDb
                ' binds by position.
                cmd.Parameters.AddWithValue("@id", xid)
                ConexionBase.Open()
                Using dr As OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            Existe = True
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return Existe
        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw (ex)
        End Try
    End Function
End Class
