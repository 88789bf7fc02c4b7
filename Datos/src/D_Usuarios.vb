Imports System.Data.OleDb
Imports Entidades

''' <summary>
''' Data access for the Usuarios table through the OleDb connection ConexionBase, which is inherited
''' from Conexion; each method opens that connection itself and closes it before returning or
''' rethrowing, so calls must not be nested while another one holds it open.
''' </summary>
Public Class D_Usuarios
    Inherits Conexion

#Region "Metodos"

    ''' <summary>
    ''' Returns every user's Id, NombreCompleto and Usuario, sorted by full name and then by user
    ''' name; Clave is not selected here.
    ''' </summary>
    Public Function Listar() As DataTable

        Dim SqlSelect As String = "SELECT Id, NombreCompleto, Usuario FROM Usuarios ORDER BY NombreCompleto, Usuario"

        Try
            Using dt As New DataTable
                Dim dr As OleDbDataReader
                Using Com As New OleDbCommand(SqlSelect, ConexionBase)
                    Com.CommandType = CommandType.Text
                    ConexionBase.Open()
                    dr = Com.ExecuteReader
                End Using
                ' The DataTable copies the reader's rows, so the returned table holds all rows
                ' after the connection is closed.
                dt.Load(dr)
                ConexionBase.Close()
                Return dt
            End Using
        Catch ex As Exception
            ' This handler pattern repeats throughout: close the connection, show the message to
            ' the user, then rethrow, so the caller still has to handle the exception.
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Substring search: the value is wrapped in % on both sides, so "an" matches "Juan" and "Ana",
    ''' and an empty value matches every row.
    ''' </summary>
    Public Function Buscar(ByVal valor As String) As DataTable

        Dim SqlSelect As String = "SELECT Id, NombreCompleto, Usuario FROM Usuarios  Where (NombreCompleto LIKE @Valor1) OR (Usuario LIKE @Valor2)"

        Try
            Using dt As New DataTable
                Dim dr As OleDbDataReader
                Using Com As New OleDbCommand(SqlSelect, ConexionBase)
                    Com.CommandType = CommandType.Text
                    ' OleDb binds parameters by position, not by name, so the two AddWithValue
                    ' calls must stay in the same order as the placeholders in the SQL text.
                    Com.Parameters.AddWithValue("@Valor1", "%" & valor & "%")
                    Com.Parameters.AddWithValue("@Valor2", "%" & valor & "%")
                    ConexionBase.Open()
                    dr = Com.ExecuteReader
                End Using
                dt.Load(dr)
                ConexionBase.Close()
                Return dt
            End Using

        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns True or throws; it never returns False, because any failure is rethrown after the
    ''' message box.
    ''' </summary>
    Public Function Insertar(ByVal Obj As Entidades.Usuarios) As Boolean

        Dim SqlInsert As String
        SqlInsert = "INSERT INTO Usuarios (NombreCompleto, Usuario, Clave) VALUES " & _
        " (@NombreCompleto, @Usuario, @Clave)"

        Try
            ConexionBase.Open()
            Using Comando As New OleDbCommand(SqlInsert, ConexionBase)
                Comando.CommandType = CommandType.Text
                ' Positional binding again: NombreCompleto, Usuario and Clave must be added in the
                ' same order as the VALUES list.
                Comando.Parameters.AddWithValue("@NombreCompleto", Obj.NombreCompleto)
                Comando.Parameters.AddWithValue("@Usuario", Obj.Usuario)
                Comando.Parameters.AddWithValue("@Clave", Obj.Clave)
                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Overwrites all three editable columns of the row whose Id equals Obj.Id; if no row has that
    ''' Id, nothing changes and it still returns True.
    ''' </summary>
    Public Function Actualizar(ByVal Obj As Entidades.Usuarios) As Boolean

        Dim SqlUpdate As String
        SqlUpdate = "UPDATE Usuarios SET NombreCompleto= @NombreCompleto, Usuario= @Usuario, Clave = @Clave " & _
        "WHERE Id = @ID"
        Try
            Using Comando As New OleDbCommand(SqlUpdate, ConexionBase)
                Comando.CommandType = CommandType.Text
                Comando.Parameters.AddWithValue("@NombreCompleto", Obj.NombreCompleto)
                Comando.Parameters.AddWithValue("@Usuario", Obj.Usuario)
                Comando.Parameters.AddWithValue("@Clave", Obj.Clave)
                ' The Id parameter goes last because @ID is the last placeholder in the statement.
                Comando.Parameters.AddWithValue("@ID", Obj.Id)

                ConexionBase.Open()
                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Deletes by key; a nonexistent Id affects no rows and still returns True.
    ''' </summary>
    Public Function Eliminar(ByVal Id As Integer) As Boolean

        Dim SqlDelete As String
        SqlDelete = "DELETE FROM Usuarios WHERE Id = @ID"
        Try
            Using Comando As New OleDbCommand(SqlDelete, ConexionBase)
                Comando.CommandType = CommandType.Text
                Comando.Parameters.AddWithValue("@ID", Id)
                ConexionBase.Open()
                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ' Unlike the other methods, no message box is shown here; the exception reaches the
            ' caller only through the rethrow.
            ConexionBase.Close()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds a Usuarios from the row with the given Id; if no row matches, the freshly created
    ''' object is returned without any fields being set.
    ''' </summary>
    Public Function Cargar(ByVal Id As Integer) As Entidades.Usuarios
        ' The Id is an Integer, so its text is only digits with an optional minus sign, which is
        ' why it can be placed directly into the SQL text.
        Dim sqlSelect As String = "SELECT Id, NombreCompleto, Usuario, Clave " & _
        "FROM Usuarios " & _
       "WHERE (Id = " & Id.ToString & ")"

        Try
            Dim Obj As New Entidades.Usuarios
            Using C As New OleDbCommand(sqlSelect, ConexionBase)
                C.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = C.ExecuteReader
                    If dr.HasRows Then
                        ' If several rows matched, each one would overwrite Obj, so the last row
                        ' read wins.
                        While dr.Read
                            With Obj
                                ' Null text columns become "" and a non-numeric Id becomes 0, so
                                ' callers never receive DBNull values in the object.
                                .Id = IIf(IsNumeric(dr("Id")), dr("Id"), 0)
                                .NombreCompleto = IIf(IsDBNull(dr("NombreCompleto")) = False, dr("NombreCompleto"), "")
                                .Usuario = IIf(IsDBNull(dr("Usuario")) = False, dr("Usuario"), "")
                                .Clave = IIf(IsDBNull(dr("Clave")) = False, dr("Clave"), "")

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
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Tells whether the user name is already taken by another row. With xid = 0 the default, any
    ''' row with that name and an Id other than 0 counts. When editing, pass the record's own Id so
    ''' the row does not match itself: name "juan" with xid 5 is True only if a row other than Id 5
    ''' uses it.
    ''' </summary>
    Public Function ExisteUsuario(ByVal Usuario As String, Optional ByVal xid As Integer = 0) As Boolean
        Dim sqlSelect As String = "SELECT Id FROM Usuarios " & _
                                    "WHERE (Usuario = @Usuario) AND (Id <> @Id)"

        Try
            Dim Existe As Boolean = False
            Using C As New OleDbCommand(sqlSelect, ConexionBase)
                C.CommandType = CommandType.Text
                C.Parameters.AddWithValue("@Usuario", Usuario)
                ' The name's casing differs from the placeholder's, but the binding is positional,
                ' so this value fills the Id <> ? condition.
                C.Parameters.AddWithValue("@id", xid)
                ConexionBase.Open()

                Using dr As OleDbDataReader = C.ExecuteReader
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
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Decides whether a password prompt is needed by reading every user. It returns False when the
    ''' table is empty, or when it holds exactly one row whose user and password are both "admin" in
    ''' any casing. Otherwise it returns True.
    ''' </summary>
    Public Function PedirPassword() As Boolean
        Dim sqlSelect As String = "SELECT Id, NombreCompleto, Usuario, Clave " & _
        "FROM Usuarios"

        Try
            Dim cant As Integer
            Dim usr As String = ""
            Dim pass As String = ""


            Using C As New OleDbCommand(sqlSelect, ConexionBase)
                C.CommandType = CommandType.Text
                ConexionBase.Open()

                Using dr As OleDbDataReader = C.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            ' usr and pass keep only the last row read; they are compared below
                            ' only when there is exactly one row.
                            usr = IIf(IsDBNull(dr("Usuario")) = False, dr("Usuario"), "")
                            pass = IIf(IsDBNull(dr("Clave")) = False, dr("Clave"), "")
                            cant += 1
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            If cant = 0 Then
                Return False
            ElseIf cant = 1 And usr.ToLower = "admin" And pass.ToLower = "admin" Then
                Return False
            Else
                Return True

            End If

        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Looks up the row whose Usuario and Clave both equal the given strings.
    ''' </summary>
    Public Function ValidarUsuario(strUsr As String, strPass As String) As Entidades.Usuarios
        Dim SqlSelect As String = "SELECT * FROM Usuarios " & _
                "WHERE Usuario = @Usr AND Clave = @Pass"
        Try
            Dim Obj As New Entidades.Usuarios
            Using C As New OleDbCommand(SqlSelect, ConexionBase)
                C.CommandType = CommandType.Text
                C.Parameters.AddWithValue("@Usr", strUsr)
                C.Parameters.AddWithValue("@Pass", strPass)
                ConexionBase.Open()
                Using dr As OleDbDataReader = C.ExecuteReader
                    ' With no match, the new object is returned unfilled, so callers must inspect
                    ' its fields to tell a failed login from a successful one.
                    If dr.HasRows Then
                        While dr.Read
                            With Obj
                                .Id = IIf(IsNumeric(dr("Id")), dr("Id"), 0)
                                .NombreCompleto = IIf(IsDBNull(dr("NombreCompleto")) = False, dr("NombreCompleto"), "")
                                .Clave = IIf(IsDBNull(dr("Clave")) = False, dr("Clave"), "")
                                .Usuario = IIf(IsDBNull(dr("Usuario")) = False, dr("Usuario"), "")
                            End With
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            ' As in Cargar, when more than one row matches, the fields hold the values of the last
            ' row read.
            Return Obj
        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw ex
        End Try
    End Function

#End Region

End Class
