' Reads and writes the c_RegimenFiscal catalog table (Id, Codigo, Regimen) through the connection
' inherited from Conexion. Listar and Buscar return DataTables, Cargar fills one Regimen_Fiscal
' entity, and Insertar, Actualizar and Eliminar change rows, while ExisteCodigo checks whether a
' code is already taken. Every method opens the shared ConexionBase itself and closes it on both
' the success and the error path. The connection must therefore be closed when a method is
' entered, and calls on the same instance cannot overlap.
Imports Entidades
Imports System.Data.OleDb

Public Class D_Regimen_Fiscal
    Inherits Conexion
    ''' <summary>
    ''' Returns every regime, sorted by code and then by name, as a detached DataTable that stays
    ''' usable after the connection closes.
    ''' </summary>
    Public Function Listar() As DataTable
        Dim Dr As OleDbDataReader
        Dim Sql As String = "SELECT Id, Codigo, Regimen FROM c_RegimenFiscal ORDER BY Codigo, Regimen"
        Try
            Using TListar As New DataTable
                Using Cmd = New OleDbCommand(Sql, ConexionBase)
                    Cmd.CommandType = CommandType.Text
                    ConexionBase.Open()
                    ' Only the reader outlives the Using block. Disposing the command does not end
                    ' the reader, so the Load below can still read all rows.
                    Dr = Cmd.ExecuteReader()
                End Using
                TListar.Load(Dr)
                ' The connection is closed only after Load has pulled every row, because the
                ' reader needs it open while rows are being read.
                Conexion.ConexionBase.Close()
                Return TListar
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Builds one entity by Id. If no row matches, the new object comes back with its initial
    ''' values. Id is an Integer, so the concatenated SQL can only ever contain digits.
    ''' </summary>
    Public Function Cargar(Id As Integer) As Regimen_Fiscal
        Dim Sql As String = "SELECT Id, Codigo, Regimen FROM c_RegimenFiscal WHERE Id = " & Id.ToString
        Try
            Dim Obj As New Regimen_Fiscal
            Using Cmd = New OleDbCommand(Sql, ConexionBase)
                Cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using Dr = Cmd.ExecuteReader
                    If Dr.HasRows Then
                        ' If several rows matched, each pass overwrites the same object and the
                        ' last row read wins.
                        Do While Dr.Read
                            With Obj
                                ' IsNumeric is False for DBNull, so a null Id becomes 0.
                                .Id = IIf(IsNumeric(Dr!Id), Dr!Id, 0)
                                ' DBNull text columns become empty strings, so callers never
                                ' receive DBNull in the entity.
                                .Codigo = IIf(IsDBNull(Dr!Codigo) = False, Dr!Codigo, "")
                                .Regimen = IIf(IsDBNull(Dr!Regimen) = False, Dr!Regimen, "")
                            End With
                        Loop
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
    ''' Performs a substring search on either column. An empty valor gives the pattern "%%", which
    ''' matches every row whose Codigo or Regimen is not null.
    ''' </summary>
    Public Function Buscar(valor As String) As DataTable
        Dim Dr As OleDbDataReader
        Dim Sql As String = "SELECT Id, Codigo, Regimen FROM c_RegimenFiscal WHERE (Codigo LIKE @Codigo) OR (Regimen LIKE @Regimen)"
        Try
            Using dt As New DataTable
                Using Cmd = New OleDbCommand(Sql, ConexionBase)
                    Cmd.CommandType = CommandType.Text
                    ' For example, valor "60" is sent as "%60%" and matches codes such as "601" or
                    ' "160".
                    Cmd.Parameters.AddWithValue("@Codigo", "%" & valor & "%")
                    Cmd.Parameters.AddWithValue("@Regimen", "%" & valor & "%")
                    ConexionBase.Open()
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
    ''' Returns True when the insert runs and throws on any failure, so it never returns False. Id
    ''' is not in the column list, so the table supplies it.
    ''' </summary>
    Public Function Insertar(Obj As Regimen_Fiscal) As Boolean
        Dim Sql As String = "INSERT INTO c_RegimenFiscal (Codigo, Regimen) VALUES  (@CODIGO, @Regimen)"
        Try
            Conexion.ConexionBase.Open()
            Using Cmd = New OleDbCommand(Sql, Conexion.ConexionBase)
                Cmd.CommandType = CommandType.Text
                ' OleDb binds parameters by position, not by name, so these calls must follow the
                ' placeholder order in the SQL.
                Cmd.Parameters.AddWithValue("@CODIGO", Obj.Codigo)
                Cmd.Parameters.AddWithValue("@Regimen", Obj.Regimen)
                Cmd.ExecuteNonQuery()
            End Using
            Conexion.ConexionBase.Close()
            Return True
        Catch ex As Exception
            Conexion.ConexionBase.Close()
            Throw ex
        End Try
    End Function
    Public Function Actualizar(Obj As Regimen_Fiscal) As Boolean
        Dim Sql As String = "UPDATE c_RegimenFiscal SET Codigo = @CODIGO, Regimen = @Regimen WHERE Id = @ID"
        Try
            Using Cmd = New OleDbCommand(Sql, Conexion.ConexionBase)
                Cmd.CommandType = CommandType.Text
                Cmd.Parameters.AddWithValue("@CODIGO", Obj.Codigo)
                Cmd.Parameters.AddWithValue("@Regimen", Obj.Regimen)
                ' @ID is added last because it is the last placeholder in the statement. Moving it
                ' would shift every value into the wrong column.
                Cmd.Parameters.AddWithValue("@ID", Obj.Id)
                Conexion.ConexionBase.Open()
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
    ''' Deletes by Id. An Id that matches no row deletes nothing and still returns True, because the
    ''' affected-row count is not checked.
    ''' </summary>
    Public Function Eliminar(Id As Integer) As Boolean
        Dim Sql As String = "DELETE FROM c_RegimenFiscal WHERE Id = @ID"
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
            Conexion.ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' True when another row already uses this code. Pass the record's own Id when editing: with
    ''' "601" stored under Id 5, ExisteCodigo("601", 5) is False, while ExisteCodigo("601") excludes
    ''' only Id 0 and returns True.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional xid As Integer = 0) As Boolean
        Dim Sql As String = "SELECT Id FROM c_RegimenFiscal WHERE (Codigo = @Codigo) AND (Id <> @Id)"
        Try
            Dim Sw As Boolean = False
            Using Cmd = New OleDbCommand(Sql, Conexion.ConexionBase)
                Cmd.CommandType = CommandType.Text
                Cmd.Parameters.AddWithValue("@Codigo", codigo)
                ' The lower-case name does not matter because binding is positional. This value
                ' fills the second placeholder, Id <> ?.
                Cmd.Parameters.AddWithValue("@id", xid)
                Conexion.ConexionBase.Open()
                Using Dr = Cmd.ExecuteReader()
                    If Dr.HasRows Then
                        Do While Dr.Read
                            Sw = True
                        Loop
                    End If
                End Using
            End Using
            Conexion.ConexionBase.Close()
            Return Sw
        Catch ex As Exception
            Conexion.ConexionBase.Close()
            Throw ex
        End Try

    End Function
End Class
