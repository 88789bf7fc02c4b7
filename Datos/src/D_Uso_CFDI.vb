' Reads and writes the c_Uso_CFDI catalog table through OleDb commands on the ConexionBase
' connection inherited from Datos.Conexion. Each method opens that shared connection, runs one SQL
' statement and closes it both on success and in its error path before rethrowing. Lists and
' searches come back as DataTables of Id, Codigo and Uso, while single rows are copied into an
' Entidades.Uso_CFDI. ExisteCodigo is the duplicate check for codes, since Insertar and Actualizar
' write whatever they are given.
Imports System.Data.OleDb

Public Class D_Uso_CFDI
    Inherits Datos.Conexion

    ''' <summary>
    ''' Returns every row of the catalog, sorted by Codigo and then Uso; an empty table gives a
    ''' DataTable with no rows.
    ''' </summary>
    Public Function Listar() As DataTable
        Dim Consulta As String = "SELECT Id, Codigo, Uso FROM c_Uso_CFDI ORDER BY Codigo, Uso"
        Try
            Dim Dr As OleDbDataReader
            Using tabla As New DataTable
                Using cmd As New OleDbCommand(Consulta, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    ConexionBase.Open()
                    Dr = cmd.ExecuteReader
                End Using
                ' The reader is consumed here, after the command block has ended but while the
                ' connection is still open, so the table is filled before the connection is closed
                ' on the next line.
                tabla.Load(Dr)
                ConexionBase.Close()
                Return tabla
            End Using
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs after the Return or the rethrow as well; closing an already closed
            ' OleDbConnection does nothing, so the double Close is harmless.
            ConexionBase.Close()
        End Try
    End Function

    ''' <summary>
    ''' When no row has this Id the result is not Nothing but a fresh Uso_CFDI with its default
    ''' values, so callers must check the fields (for example Id) to detect a miss.
    ''' </summary>
    Public Function Cargar(ByVal Id As Integer) As Entidades.Uso_CFDI
        Dim Consulta As String = "SELECT Id, Codigo, Uso, P_Fisica, P_Moral, Regimen_Receptor FROM c_Uso_CFDI WHERE Id = @Id"
        Try
            Dim Obj As New Entidades.Uso_CFDI
            Using cmd As New OleDbCommand(Consulta, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@Id", Id)
                ConexionBase.Open()
                Using Dr As OleDbDataReader = cmd.ExecuteReader
                    If Dr.HasRows Then
                        Do While Dr.Read
                            With Obj
                                ' IIf evaluates both branches, but the Dr.Item reads have no side
                                ' effects, so only the chosen value matters; nulls or non-numeric
                                ' values become 0 and null text becomes "".
                                .Id = IIf(IsNumeric(Dr.Item("Id")), Dr.Item("Id"), 0)
                                .Codigo = IIf(Not IsDBNull(Dr.Item("Codigo")), Dr.Item("Codigo"), "")
                                .Uso = IIf(Not IsDBNull(Dr.Item("Uso")), Dr.Item("Uso"), "")
                                .P_Fisica = IIf(IsNumeric(Dr.Item("P_Fisica")), Dr.Item("P_Fisica"), 0)
                                .P_Moral = IIf(IsNumeric(Dr.Item("P_Moral")), Dr.Item("P_Moral"), 0)
                                .Regimen_Receptor = IIf(Not IsDBNull(Dr.Item("Regimen_Receptor")), Dr.Item("Regimen_Receptor"), "")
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
    ''' Matches Codigo exactly; if several rows share the code, each one overwrites Obj in turn and
    ''' the last row read is returned.
    ''' </summary>
    Public Function CargarPorCodigo(ByVal codigo As String) As Entidades.Uso_CFDI
        Dim Consulta As String = "SELECT Id, Codigo, Uso, P_Fisica, P_Moral, Regimen_Receptor FROM c_Uso_CFDI WHERE Codigo = @Codigo"
        Try
            Dim Obj As New Entidades.Uso_CFDI

            Using cmd As New OleDbCommand(Consulta, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@Codigo", codigo)
                ConexionBase.Open()
                Using Dr As OleDbDataReader = cmd.ExecuteReader
                    If Dr.HasRows Then
                        Do While Dr.Read
                            With Obj
                                .Id = IIf(IsNumeric(Dr.Item("Id")), Dr.Item("Id"), 0)
                                .Codigo = IIf(Not IsDBNull(Dr.Item("Codigo")), Dr.Item("Codigo"), "")
                                .Uso = IIf(Not IsDBNull(Dr.Item("Uso")), Dr.Item("Uso"), "")
                                .P_Fisica = IIf(IsNumeric(Dr.Item("P_Fisica")), Dr.Item("P_Fisica"), 0)
                                .P_Moral = IIf(IsNumeric(Dr.Item("P_Moral")), Dr.Item("P_Moral"), 0)
                                .Regimen_Receptor = IIf(Not IsDBNull(Dr.Item("Regimen_Receptor")), Dr.Item("Regimen_Receptor"), "")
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
    ''' OleDb binds parameters by position, not by name, so the same search text is passed twice,
    ''' once for each LIKE placeholder. For valor "G0" both become "%G0%" and a row matches when
    ''' either its Codigo or its Uso contains G0; an empty valor gives "%%", which matches every
    ''' non-null value.
    ''' </summary>
    Public Function Buscar(ByVal valor As String) As DataTable
        Dim Consulta As String = "SELECT Id, Codigo, Uso FROM c_Uso_CFDI" &
                                 " Where (Codigo LIKE @Valor1) OR (Uso LIKE @Valor2) ORDER BY Codigo, Uso "
        Try
            Dim Dr As OleDbDataReader
            Using tabla As New DataTable
                Using cmd As New OleDbCommand(Consulta, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    cmd.Parameters.AddWithValue("@Valor1", "%" & valor & "%")
                    cmd.Parameters.AddWithValue("@Valor2", "%" & valor & "%")
                    ConexionBase.Open()
                    Dr = cmd.ExecuteReader
                End Using
                tabla.Load(Dr)
                ConexionBase.Close()
                Return tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Id is not supplied, so its value comes from the database. The method returns True on success
    ''' and otherwise throws; it never returns False.
    ''' </summary>
    Public Function Insertar(ByVal Obj As Entidades.Uso_CFDI) As Boolean
        Dim Consulta As String = "INSERT INTO c_Uso_CFDI (Codigo, Uso, P_Fisica, P_Moral, Regimen_Receptor)" &
            " VALUES " &
            " (@CODIGO, @USO, @P_Fisica, @P_Moral, @Regimen_Receptor)"
        Try
            ConexionBase.Open()
            Using cmd As New OleDbCommand(Consulta, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@CODIGO", Obj.Codigo)
                cmd.Parameters.AddWithValue("@USO", Obj.Uso)
                ' The name's casing differs from @P_Fisica in the SQL, which is harmless because
                ' only the order of the AddWithValue calls decides which value fills which
                ' placeholder.
                cmd.Parameters.AddWithValue("@P_FISICA", Obj.P_Fisica)
                cmd.Parameters.AddWithValue("@P_MORAL", Obj.P_Moral)
                cmd.Parameters.AddWithValue("@Regimen_Receptor", Obj.Regimen_Receptor)
                cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function

    Public Function Actualizar(ByVal Obj As Entidades.Uso_CFDI) As Boolean
        Dim Consulta As String = "UPDATE c_Uso_CFDI SET" &
            " Codigo = @CODIGO, Uso = @USO, P_Fisica = @P_FISICA, P_Moral = @P_MORAL, Regimen_Receptor = @Regimen_Receptor" &
            " WHERE Id = @ID"
        Try
            Using cmd As New OleDbCommand(Consulta, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@CODIGO", Obj.Codigo)
                cmd.Parameters.AddWithValue("@USO", Obj.Uso)
                cmd.Parameters.AddWithValue("@P_FISICA", Obj.P_Fisica)
                cmd.Parameters.AddWithValue("@P_MORAL", Obj.P_Moral)
                cmd.Parameters.AddWithValue("@Regimen_Receptor", Obj.Regimen_Receptor)
                ' Added last because @ID is the last placeholder in the statement; moving it
                ' earlier would shift every value into the wrong column.
                cmd.Parameters.AddWithValue("@ID", Obj.Id)
                ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True even when no row has this Id, since the affected row count is not checked.
    ''' </summary>
    Public Function Eliminar(ByVal xId As Integer) As Boolean
        Dim Consulta As String = "DELETE FROM c_USO_CFDI WHERE Id = @Id"
        Try
            Using cmd As New OleDbCommand(Consulta, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@Id", xId)
                ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Excludes the row whose Id is xid, so an edit does not count the record's own code as a
    ''' duplicate. Example: if Id 5 holds "G01", ExisteCodigo("G01", 5) is False, while
    ''' ExisteCodigo("G01") uses xid 0 and returns True.
    ''' </summary>
    Public Function ExisteCodigo(ByVal codigo As String, Optional xid As Integer = 0) As Boolean
        Dim Consulta As String = "SELECT Id FROM c_Uso_CFDI WHERE (Codigo = @Codigo) AND (Id <> @Id)"
        Try
            Dim res As Boolean = False
            Using cmd As New OleDbCommand(Consulta, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@Codigo", codigo)
                cmd.Parameters.AddWithValue("@id", xid)
                ConexionBase.Open()
                Using Dr As OleDbDataReader = cmd.ExecuteReader
                    If Dr.HasRows = True Then
                        ' Any single matching row is enough; the loop only drains the reader, and
                        ' res stays True once set.
                        Do While Dr.Read = True
                            res = True
                        Loop
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return res
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function


End Class
