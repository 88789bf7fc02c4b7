' Provides data access for the c_ObjetoImp catalog, whose rows hold Id, Codigo and Descripcion. It
' covers listing, substring search, loading one row, a uniqueness check on Codigo, and insert,
' update and delete. Every method uses the inherited ConexionBase connection, opening it just
' before executing and closing it both after success and in the Catch before rethrowing. For that
' reason, calls on one instance must not overlap. Queries return DataTable or ObjetoImp values,
' while the write methods return True or throw.
Imports System.Data
Imports System.Data.OleDb
Imports Entidades


Public Class D_ObjetoImp
    Inherits Conexion


    Public Function Listar() As DataTable

        Dim SQL As String = "SELECT Id, Codigo, Descripcion FROM c_ObjetoImp ORDER BY Codigo, Descripcion"

        Try
            Dim dr As OleDbDataReader
            Using dt As New DataTable

                Using cmd = New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    ConexionBase.Open()
                    dr = cmd.ExecuteReader
                End Using

                dt.Load(dr)
                ConexionBase.Close()
                Return dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Searches both Codigo and Descripcion for a substring, because valor is wrapped in % on each
    ''' side. For example, "02" matches codes "02" and "102". An empty valor becomes "%%", which
    ''' matches every row whose columns are not Null.
    ''' </summary>
    Public Function Buscar(valor As String) As DataTable

        Dim SQL As String = "SELECT Id, Codigo, Descripcion FROM c_ObjetoImp WHERE (Codigo LIKE @VALOR1) OR (Descripcion LIKE @VALOR2) ORDER BY Codigo, Descripcion"

        Try
            Dim dr As OleDbDataReader
            Using dt As New DataTable

                Using cmd = New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    ' OleDb binds parameters by position, not by name, so values must be added in
                    ' the same order their placeholders appear in the SQL.
                    cmd.Parameters.AddWithValue("@VALOR1", "%" & valor & "%")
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
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Id is not supplied, so the database assigns it. Success returns True and failures are
    ''' rethrown, so False is never returned. Duplicate codes are not rejected here; ExisteCodigo
    ''' performs that check.
    ''' </summary>
    Public Function Insertar(Obj As ObjetoImp) As Boolean

        Dim SQL As String = "INSERT INTO c_ObjetoImp (Codigo, Descripcion) VALUES  (@CODIGO, @DESCRIPCION)"

        Try
            ConexionBase.Open()

            Using cmd = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@CODIGO", Obj.Codigo)
                cmd.Parameters.AddWithValue("@DESCRIPCION", Obj.Descripcion)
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
    ''' Overwrites Codigo and Descripcion of the row whose Id equals Obj.Id. When no row matches,
    ''' nothing changes and True is still returned.
    ''' </summary>
    Public Function Actualizar(Obj As ObjetoImp) As Boolean

        Dim SQL As String = "UPDATE c_ObjetoImp SET Codigo = @CODIGO, Descripcion = @DESCRIPCION WHERE Id = @ID"

        Try
            Using cmd = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@CODIGO", Obj.Codigo)
                cmd.Parameters.AddWithValue("@DESCRIPCION", Obj.Descripcion)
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
    Public Function Eliminar(Id As Integer) As Boolean

        Dim SQL As String = "DELETE FROM c_ObjetoImp WHERE Id = @ID"

        Try
            Using cmd = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@ID", Id)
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
    ''' Fills a new ObjetoImp from the row with this Id. With no match, the object comes back with
    ''' its default field values. The loop keeps the last row read.
    ''' </summary>
    Public Function Cargar(Id As Integer) As ObjetoImp

        Dim SQL As String = "SELECT Id, codigo, Descripcion FROM c_ObjetoImp WHERE (Id = " + Id.ToString + ")"

        Try
            Dim Obj As New ObjetoImp
            Using cmd = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()

                Using dr As OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            With Obj
                                ' A Null or non-numeric Id becomes 0, and Null text columns become
                                ' empty strings, so callers never receive DBNull.
                                .Id = IIf(IsNumeric(dr("Id")), dr("Id"), 0)
                                .Codigo = IIf(Not IsDBNull(dr("Codigo")), dr("Codigo"), "")
                                .Descripcion = IIf(Not IsDBNull(dr("Descripcion")), dr("Descripcion"), "")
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
    ''' Reports whether a row other than xid already uses codigo. With "01" stored at Id 5,
    ''' ExisteCodigo("01", 5) is False, so an edited row does not clash with itself.
    ''' ExisteCodigo("01") is True, since the default 0 excludes only a row with Id 0.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional ByVal xid As Integer = 0) As Boolean

        Dim SQL As String = "SELECT Id FROM c_ObjetoImp WHERE (Codigo = @Codigo) AND (Id <> @Id)"

        Try
            Dim existe As Boolean = False
            Using cmd = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@Codigo", codigo)
                ' The name's case differs from @Id in the SQL, but binding is positional, so only
                ' the order of the two parameters matters.
                cmd.Parameters.AddWithValue("@id", xid)
                ConexionBase.Open()
                Using dr As OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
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
