' Keeps the c_Monedas table of currencies, each with a code, a name, a number of decimals, a
' PorDefecto flag and a Cotizacion, using the OleDb connection inherited from Conexion. Besides
' listing, searching, loading and deleting, the class maintains the default flag. Insertar and
' Actualizar clear the flag on every other row whenever they save a currency marked as default,
' and Get_Id_Moneda_Default reads the flag back. get_CantDecimales gives the decimal count for a
' currency Id. Each method opens and closes ConexionBase itself, so no two calls may run at once
' on the same instance.
Imports Entidades
Imports System.Data.OleDb

Public Class D_Monedas
    Inherits Conexion

    ''' <summary>
    ''' Lista de monedas existentes
    ''' </summary>
    Public Function Listar() As DataTable

        Dim SQL As String
        ' Sorted by code, then by name. Buscar has no ORDER BY, so its rows come back in whatever
        ' order the database returns them.
        SQL = "SELECT Id, Codigo, Moneda, Decimales, PorDefecto, Cotizacion" & _
                     " FROM c_Monedas" & _
                     " ORDER BY Codigo, Moneda"

        Try

            Dim reader As OleDbDataReader
            Using DT As New DataTable

                Using cmd As New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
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
    ''' Buscar una moneda por busqueda
    ''' </summary>
    Public Function Buscar(ByVal valor As String) As DataTable

        Dim SQL As String
        SQL = "SELECT Id, Codigo, Moneda, Decimales, PorDefecto, Cotizacion " &
                    " FROM c_Monedas" &
                    " WHERE (Codigo LIKE @Codigo) OR (Moneda LIKE @Moneda)"

        Try

            Dim reader As OleDbDataReader
            Using DT As New DataTable

                Using cmd As New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    ' OleDb binds by position, so the Codigo value must precede the Moneda value.
                    ' Wrapping "us" gives "%us%", which matches any code or name containing us.
                    cmd.Parameters.AddWithValue("@Codigo", "%" & valor & "%")
                    cmd.Parameters.AddWithValue("@Moneda", "%" & valor & "%")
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
    ''' Inserta una moneda nueva
    ''' </summary>
    Public Function Insertar(ByVal Obj As Moneda) As Boolean
        Dim SQL As String

        ' The five columns, the five placeholders and the five AddWithValue calls below must stay
        ' in the same order, since OleDb ignores parameter names.
        SQL = "INSERT INTO c_Monedas " & _
                "(Codigo, Moneda, Decimales, PorDefecto, Cotizacion) VALUES " & _
                " (@Codigo, @Moneda, @Decimales, @PorDefecto, @Cotizacion)"

        Try
            ' Abro la Conexión
            ConexionBase.Open()
            ' Clearing the old default and inserting the new currency run in one transaction, so
            ' both changes are committed together by Commit.
            Dim tran As OleDbTransaction = ConexionBase.BeginTransaction()

            ' Only a currency saved as default clears the others; inserting a non-default currency
            ' leaves the existing default in place.
            If Obj.PorDefecto = True Then
                'desactivo todas las monedas marcadas como por defecto
                Dim command As New OleDbCommand("UPDATE c_Monedas SET Pordefecto = FALSE", ConexionBase, tran)
                command.CommandType = CommandType.Text
                command.ExecuteNonQuery()
            End If

            'Inserta la nueva moneda
            Using cmd As New OleDbCommand(SQL, ConexionBase, tran)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@Codigo", Obj.Codigo)
                cmd.Parameters.AddWithValue("@Moneda", Obj.Moneda)
                cmd.Parameters.AddWithValue("@Decimales", Obj.Decimales)
                cmd.Parameters.AddWithValue("@PorDefecto", Obj.PorDefecto)
                cmd.Parameters.AddWithValue("@Cotizacion", Obj.Cotizacion)

                cmd.ExecuteNonQuery()
            End Using
            tran.Commit()

            ConexionBase.Close()
            Return True
        Catch ex As Exception
            Throw ex
        Finally
            ' Close on an already closed OleDbConnection does nothing, so this Finally can follow
            ' the Close in the Try without conflict.
            ConexionBase.Close()
        End Try
    End Function

    ''' <summary>
    ''' Actualiza una moneda existente
    ''' </summary>
    Public Function Actualizar(ByVal Obj As Moneda) As Boolean

        Dim SQL As String
        ' Six placeholders, with the four SET values first and Id last; the AddWithValue calls
        ' below follow that same order.
        SQL = "UPDATE c_Monedas SET Codigo = @Codigo, " & _
              "Moneda= @Moneda, Decimales = @Decimales, PorDefecto = @PorDefecto, Cotizacion = @Cotizacion" & _
              " WHERE Id = @Id"

        Try

            Using cmd As New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@Codigo", Obj.Codigo)
                cmd.Parameters.AddWithValue("@Moneda", Obj.Moneda)
                cmd.Parameters.AddWithValue("@Decimales", Obj.Decimales)
                cmd.Parameters.AddWithValue("@PorDefecto", Obj.PorDefecto)
                cmd.Parameters.AddWithValue("@Cotizacion", Obj.Cotizacion)
                cmd.Parameters.AddWithValue("@Id", Obj.Id)

                ' Abro la Conexión
                ConexionBase.Open()

                cmd.ExecuteNonQuery()
            End Using

            ' This runs after the main update, on the same open connection. For example, updating
            ' Id 3 with PorDefecto True sets row 3 and then clears every row whose Id is not 3,
            ' leaving row 3 as the only default. Saving with PorDefecto False runs nothing here,
            ' so that row's flag is simply turned off.
            If Obj.PorDefecto = True Then
                'desactivo todas las monedas marcadas como por defecto, menos la actualizada
                SQL = "UPDATE c_Monedas SET PorDefecto = False WHERE Id <> " & Obj.Id.ToString

                Using cmd As New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    cmd.ExecuteNonQuery()
                End Using
            End If

            ConexionBase.Close()
            Return True

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Elimina una moneda por su identificador
    ''' </summary>
    Public Function Eliminar(ByVal Id As Integer) As Boolean
        ' Deleting an Id that does not exist still returns True. Deleting the default currency
        ' leaves no row marked, and Get_Id_Moneda_Default then returns 0.
        Dim SQL As String = "DELETE FROM c_Monedas WHERE Id = @ID"

        Try
            Using cmd As New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@ID", Id)

                ' Abro la Conexión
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
    ''' Cargar los datos de una moneda
    ''' </summary>
    Public Function CargarxCodigo(ByVal Codigo_Moneda As String) As Moneda
        Dim SQL As String = "SELECT Id, Codigo, Moneda, Decimales, PorDefecto, Cotizacion" & _
                     " FROM c_Monedas WHERE (Codigo = @Codigo)"

        Try
            Dim Obj As New Moneda
            Using cmd As New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ' A Nothing code is sent as "", so the lookup only matches a row whose Codigo is
                ' empty.
                cmd.Parameters.AddWithValue("@Codigo", If(Codigo_Moneda, ""))
                ConexionBase.Open()

                Using DR = cmd.ExecuteReader
                    ' With no match, the new, unfilled Moneda is returned; with several rows for
                    ' the code, the last one read wins.
                    If DR.HasRows Then
                        While DR.Read
                            With Obj
                                ' DBNull fails both IsNumeric and Not IsDBNull, so null numeric
                                ' columns become 0 and null text columns become "".
                                .Id = IIf(IsNumeric(DR("Id")), DR("Id"), 0)
                                .Codigo = IIf(Not IsDBNull(DR("Codigo")), DR("Codigo"), "")
                                .Moneda = IIf(Not IsDBNull(DR("Moneda")), DR("Moneda"), "")
                                .Decimales = IIf(IsNumeric(DR("Decimales")), DR("Decimales"), 0)
                                .PorDefecto = IIf(IsNumeric(DR("PorDefecto")), DR("PorDefecto"), 0)
                                .Cotizacion = IIf(IsNumeric(DR("Cotizacion")), DR("Cotizacion"), 0)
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
    ''' Cargar los datos de una moneda
    ''' </summary>
    Public Function Cargar(ByVal Id As Integer) As Moneda
        ' Same mapping as CargarxCodigo, but selected by Id, whose Integer text is joined into the
        ' WHERE clause.
        Dim SQL As String = "SELECT Id, Codigo, Moneda, Decimales, " & _
                                    "PorDefecto, Cotizacion" & _
                     " FROM c_Monedas WHERE (Id = " & Id.ToString & ")"
        Try
            Dim Obj As New Moneda
            Using cmd As New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()

                Using DR = cmd.ExecuteReader
                    If DR.HasRows Then
                        While DR.Read
                            With Obj
                                .Id = IIf(IsNumeric(DR("Id")), DR("Id"), 0)
                                .Codigo = IIf(Not IsDBNull(DR("Codigo")), DR("Codigo"), "")
                                .Moneda = IIf(Not IsDBNull(DR("Moneda")), DR("Moneda"), "")
                                .Decimales = IIf(IsNumeric(DR("Decimales")), DR("Decimales"), 0)
                                .PorDefecto = IIf(IsNumeric(DR("PorDefecto")), DR("PorDefecto"), 0)
                                .Cotizacion = IIf(IsNumeric(DR("Cotizacion")), DR("Cotizacion"), 0)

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
    ''' Same rule as for payment methods: with codigo "USD" and xid 4, only a row other than 4 with
    ''' that code makes it True. The default xid 0 counts every row with the code unless one has Id
    ''' 0.
    ''' </summary>
    Public Function ExisteCodigo(ByVal codigo As String, Optional ByVal xid As Integer = 0) As Boolean
        Dim SQL As String = "SELECT Id" & _
                                 " FROM c_Monedas" & _
                                 " WHERE (Codigo = @Codigo) AND (Id <> @Id)"
        Try
            Dim R As Boolean = False
            Using cmd As New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@Codigo", codigo)
                ' The lowercase name has no effect because OleDb binds by position; this value
                ' fills the Id placeholder.
                cmd.Parameters.AddWithValue("@id", xid)

                ConexionBase.Open()

                Using DR = cmd.ExecuteReader
                    If DR.HasRows Then
                        While DR.Read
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

    ''' <summary>
    ''' Retorna el id de la moneda por defecto
    ''' </summary>
    Public Function Get_Id_Moneda_Default() As Integer
        ' There is no ORDER BY, so if several rows were flagged, the last one read would be
        ' returned.
        Dim SQL As String = "SELECT Id" & _
                     " FROM c_Monedas WHERE (PorDefecto = True)"

        ' R stays 0 when no row is marked as default or its Id is null.
        Dim R As Integer = 0
        Try
            Using cmd As New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()

                Using DR = cmd.ExecuteReader
                    If DR.HasRows Then
                        While DR.Read
                            R = IIf(IsNumeric(DR("Id")), DR("Id"), 0)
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

    ''' <summary>
    ''' Retorna la cantidad de decimales de una moneda dada por su Id
    ''' </summary>
    Public Function get_CantDecimales(ByVal Id_Moneda As Integer) As Integer
        ' If the Id matches no row or Decimales is null, R stays 0. A currency stored with
        ' Decimales 2 returns 2.
        Dim SQL As String = "SELECT Decimales" & _
                             " FROM c_Monedas WHERE (Id = " & Id_Moneda.ToString & ")"

        Dim R As Integer = 0
        Try
            Using cmd As New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()

                Using DR = cmd.ExecuteReader
                    If DR.HasRows Then
                        While DR.Read
                            R = IIf(IsNumeric(DR("Decimales")), DR("Decimales"), 0)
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
