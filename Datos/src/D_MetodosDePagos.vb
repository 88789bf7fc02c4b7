' Reads and writes rows of the c_Metodos_de_Pago table through the OleDb connection inherited from
' Conexion. Rows come back either as a DataTable (Listar, Buscar) or as a filled MetodosDePagos
' entity (Cargar, CargarPorCodigo). Insertar, Actualizar and Eliminar change rows, and
' ExisteCodigo tells a caller whether a code is already taken. Every method opens ConexionBase
' itself, runs its command and closes the connection both on success and in the Catch before
' rethrowing. The connection must therefore be closed when any method is called, and two calls
' cannot overlap on the same instance.
Imports Entidades
Imports System.Data.OleDb

Public Class D_MetodosDePagos
    Inherits Conexion

    ''' <summary>
    ''' Lista de metodos de pago existentes
    ''' </summary>
    Public Function Listar() As DataTable

        Dim SQL As String
        ' Rows are sorted by Codigo first and by Metodo only among equal codes, so list order
        ' follows the code.
        SQL = "SELECT Id, Codigo, Metodo, Genera_CxC" & _
                    " FROM c_Metodos_de_Pago" & _
                     " ORDER BY Codigo, Metodo"

        Try

            Dim reader As OleDbDataReader
            Using DT As New DataTable

                Using cmd As New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    ' Opening an OleDbConnection that is already open throws, so this relies on
                    ' every method closing ConexionBase before it returns or rethrows.
                    ConexionBase.Open()

                    reader = cmd.ExecuteReader
                End Using

                DT.Load(reader)
                ConexionBase.Close()

                Return DT
            End Using

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Buscar un metodo de pago por busqueda
    ''' </summary>
    Public Function Buscar(ByVal valor As String) As DataTable

        Dim SQL As String
        ' Both placeholders receive the same search text, so a row matches when either its code or
        ' its name contains it.
        SQL = "SELECT Id, Codigo, Metodo, Genera_CxC" & _
                        " FROM c_Metodos_de_Pago" & _
                    " WHERE (Codigo LIKE @Codigo) OR (Metodo LIKE @Metodo) " & _
                    " ORDER BY Codigo, Metodo"

        Try

            Dim reader As OleDbDataReader
            Using DT As New DataTable

                Using cmd As New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    ' OleDb binds parameters by position, not by name, so these two calls must
                    ' stay in the order of the placeholders in the WHERE clause. The text is
                    ' wrapped in percent signs: "ef" becomes "%ef%" and matches any code or name
                    ' containing ef, while an empty string becomes "%%" and matches every row
                    ' whose Codigo or Metodo is not null.
                    cmd.Parameters.AddWithValue("@Codigo", "%" & valor & "%")
                    cmd.Parameters.AddWithValue("@Metodo", "%" & valor & "%")
                    ConexionBase.Open()

                    reader = cmd.ExecuteReader
                End Using

                DT.Load(reader)
                ConexionBase.Close()

                Return DT
            End Using

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inserta un nuevo METODO DE PAGO
    ''' </summary>
    Public Function Insertar(ByVal Obj As MetodosDePagos) As Boolean
        ' Id is not in the column list, so the database assigns it. The method returns True
        ' whenever no exception is raised, and failures reach the caller as exceptions.
        Dim SQL As String

        SQL = "INSERT INTO c_Metodos_de_Pago " & _
                "(Codigo, Metodo, Genera_CxC) VALUES  (@Codigo, @Metodo, @Genera_CxC)"


        Try

            ConexionBase.Open()

            Using Cmd As New OleDbCommand(SQL, ConexionBase)
                Cmd.CommandType = CommandType.Text
                ' Parameters are added in the order Codigo, Metodo, Genera_CxC to match the VALUES
                ' list, because OleDb ignores their names.
                Cmd.Parameters.AddWithValue("@Codigo", Obj.Codigo)
                Cmd.Parameters.AddWithValue("@Metodo", Obj.Metodo)
                Cmd.Parameters.AddWithValue("@Genera_CxC", Obj.Genera_CxC)
                Cmd.ExecuteNonQuery()
            End Using

            ConexionBase.Close()

            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Actualizar un METODO DE PAGO
    ''' </summary>
    Public Function Actualizar(ByVal Obj As MetodosDePagos) As Boolean

        Dim SQL As String
        ' OleDb binds by position, so @Id must stay the last parameter added, matching its place
        ' at the end of the statement.
        SQL = "UPDATE c_Metodos_de_Pago SET Codigo = @Codigo, " & _
            "Metodo = @Metodo, Genera_CxC = @Genera_CxC WHERE Id = @Id"


        Try
            Using Cmd As New OleDbCommand(SQL, ConexionBase)

                Cmd.CommandType = CommandType.Text

                Cmd.Parameters.AddWithValue("@Codigo", Obj.Codigo)
                Cmd.Parameters.AddWithValue("@Metodo", Obj.Metodo)
                Cmd.Parameters.AddWithValue("@Genera_CxC", Obj.Genera_CxC)
                Cmd.Parameters.AddWithValue("@Id", Obj.Id)

                ConexionBase.Open()

                ' The affected-row count is discarded, so an Id that matches no row still returns
                ' True.
                Cmd.ExecuteNonQuery()

            End Using

            ConexionBase.Close()

            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Eliminar un METODO DE PAGO
    ''' </summary>
    Public Function Eliminar(ByVal Id As Integer) As Boolean

        Dim SQL As String
        ' Deleting an Id that does not exist affects no rows and still returns True.
        SQL = "DELETE FROM c_Metodos_de_Pago WHERE Id = @ID"

        Try
            Using Cmd As New OleDbCommand(SQL, ConexionBase)

                Cmd.CommandType = CommandType.Text

                Cmd.Parameters.AddWithValue("@ID", Id)

                ConexionBase.Open()

                Cmd.ExecuteNonQuery()

            End Using

            ConexionBase.Close()

            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Cargar un METODO DE PAGO a partir de un id dado
    ''' </summary>
    Public Function Cargar(ByVal Id As Integer) As MetodosDePagos

        Dim SQL As String
        ' Id is an Integer, so the text joined into the WHERE clause is only its digits and an
        ' optional sign.
        SQL = "SELECT Id, Codigo, Metodo, Genera_CxC" & _
                            " FROM c_Metodos_de_Pago WHERE (Id = " & Id.ToString & ")"

        Try
            Dim Obj As New MetodosDePagos
            Using Cmd As New OleDbCommand(SQL, ConexionBase)

                Cmd.CommandType = CommandType.Text

                ConexionBase.Open()

                Using D_R = Cmd.ExecuteReader

                    ' When no row matches, the caller gets the new, unfilled MetodosDePagos
                    ' created above rather than Nothing.
                    If D_R.HasRows Then

                        While D_R.Read

                            With Obj
                                ' DBNull fails both IsNumeric and Not IsDBNull, so null numeric
                                ' columns become 0 and null text columns become "". If several
                                ' rows came back, each would overwrite Obj and the last one read
                                ' would win.
                                .Id = IIf(IsNumeric(D_R.Item("Id")), D_R.Item("Id"), 0)
                                .Codigo = IIf(Not IsDBNull(D_R.Item("Codigo")), D_R.Item("Codigo"), "")
                                .Metodo = IIf(Not IsDBNull(D_R.Item("Metodo")), _
                                                        D_R.Item("Metodo"), "")
                                .Genera_CxC = IIf(IsNumeric(D_R.Item("Genera_CxC")), D_R.Item("Genera_CxC"), 0)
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
    ''' Cargar un METODO DE PAGO a partir de un Codigo dado
    ''' </summary>
    Public Function CargarPorCodigo(ByVal codigo As String) As MetodosDePagos


        Dim SQL As String
        SQL = "SELECT Id, Codigo, Metodo, Genera_CxC" & _
                            " FROM c_Metodos_de_Pago WHERE (Codigo = @Codigo)"

        Try
            Dim Obj As New MetodosDePagos
            Dim Cmd As New OleDbCommand(SQL, ConexionBase)
            Cmd.CommandType = CommandType.Text
            Cmd.Parameters.AddWithValue("@Codigo", codigo)

            ConexionBase.Open()

            Using D_R = Cmd.ExecuteReader

                ' Codigo is compared with =, so unlike Buscar only an exact code matches. If
                ' several rows share the code, the last one read fills Obj, and no match leaves
                ' Obj unfilled.
                If D_R.HasRows Then

                    While D_R.Read

                        With Obj
                            .Id = IIf(IsNumeric(D_R.Item("Id")), D_R.Item("Id"), 0)
                            .Codigo = IIf(Not IsDBNull(D_R.Item("Codigo")), D_R.Item("Codigo"), "")
                            .Metodo = IIf(Not IsDBNull(D_R.Item("Metodo")), _
                                                    D_R.Item("Metodo"), "")
                            .Genera_CxC = IIf(IsNumeric(D_R.Item("Genera_CxC")), D_R.Item("Genera_CxC"), 0)
                        End With

                    End While

                End If


            End Using

            ConexionBase.Close()

            'FUNCION RETORNA EL METODO PAGO A PARTIR DE SU CODIGO
            Return Obj

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Verifica si existe un codigo dado
    ''' </summary>
    Public Function ExisteCodigo(ByVal codigo As String, Optional ByVal xid As Integer = 0) As Boolean

        Dim SQL As String
        ' The Id <> @Id filter lets an edit ignore its own row. With codigo "EF" and xid 5, a
        ' table where only row 5 has "EF" gives False, but another row with "EF" gives True. With
        ' the default xid 0, every row with the code counts unless one has Id 0.
        SQL = "SELECT Id" & _
                                 " FROM c_Metodos_de_Pago" & _
                                 " WHERE (Codigo = @Codigo) AND (Id <> @Id)"
        Try
            Dim R As Boolean = False
            Using cmd As New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@Codigo", codigo)
                ' The lowercase name has no effect because OleDb binds by position; this value
                ' fills the second placeholder, Id.
                cmd.Parameters.AddWithValue("@id", xid)

                ConexionBase.Open()

                Using DR = cmd.ExecuteReader
                    If DR.HasRows Then
                        While DR.Read
                            ' Any single row is enough to answer True; reading further rows only
                            ' sets the same value again.
                            R = True
                        End While
                    End If

                End Using
            End Using
            ConexionBase.Close()

            Return R
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

End Class
