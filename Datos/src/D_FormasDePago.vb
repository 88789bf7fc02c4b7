' Manages the c_FormasDePago table, whose rows hold Codigo, FormaDePago and the Bancarizado and
' Para_PPD flags, through the inherited ConexionBase OleDb connection. Each method opens and
' closes that connection itself and closes it again in Catch before rethrowing. Insertar and
' Actualizar keep Para_PPD on a single row: when the saved row carries it, a second statement on
' the same open connection clears it on every other row. Id_FormaPago_Para_PPD then reads back the
' Id of the flagged row. Cargar and CargarPorCodigo fill an entity by Id or by Codigo, and
' ExisteCodigo checks that a Codigo is unused.
Imports System.Data
Imports System.Data.OleDb

Public Class D_FormasDePago
    Inherits Conexion

    ''' <summary>
    ''' Returns all rows sorted by Codigo then FormaDePago, and closes the connection only after
    ''' Load has read the whole reader.
    ''' </summary>
    Public Function Listar() As DataTable
        Dim _DataReader As OleDbDataReader
        Dim _Sql As String = "SELECT Id, Codigo, FormaDePago, Bancarizado, Para_PPD FROM c_FormasDePago ORDER BY Codigo, FormaDePago"

        Try
            Using _Tabla As New DataTable
                Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                    _Comando.CommandType = CommandType.Text
                    ConexionBase.Open()
                    _DataReader = _Comando.ExecuteReader()
                End Using

                _Tabla.Load(_DataReader)
                ConexionBase.Close()
                Return _Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Matches valor anywhere in Codigo or FormaDePago. For example, "0" becomes "%0%" and matches
    ''' any Codigo containing a zero. The result has no ORDER BY.
    ''' </summary>
    Public Function Buscar(valor As String) As DataTable
        Dim _DataReader As OleDbDataReader
        Dim _Sql As String = "SELECT Id, Codigo, FormaDePago, Bancarizado, Para_PPD FROM c_FormasDePago Where (Codigo LIKE @Valor1) OR (FormaDePago LIKE @Valor2)"

        Try
            Using _Tabla As New DataTable
                Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                    _Comando.CommandType = CommandType.Text
                    _Comando.Parameters.AddWithValue("@Valor1", "%" & valor & "%")
                    _Comando.Parameters.AddWithValue("@Valor2", "%" & valor & "%")
                    ConexionBase.Open()
                    _DataReader = _Comando.ExecuteReader()
                End Using

                _Tabla.Load(_DataReader)
                ConexionBase.Close()
                Return _Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Runs the insert and, only when Para_PPD is True, a second update. Both statements use the
    ''' connection that is opened at the top and stays open until the end of the method.
    ''' </summary>
    Public Function Insertar(Obj As Entidades.FormasDePago) As Boolean
        Dim _Sql As String = "INSERT INTO c_FormasDePago (Codigo, FormaDePago, Bancarizado, Para_PPD) VALUES  (@Codigo, @FormaDePago, @Bancarizado, @Para_PPD)"

        Try
            ConexionBase.Open()
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                ' Binding is positional in OleDb, so these four calls must keep the column order
                ' of the VALUES list, whatever the case of their names.
                _Comando.Parameters.AddWithValue("@codigo", Obj.Codigo)
                _Comando.Parameters.AddWithValue("@FormaDePago", Obj.FormaDePago)
                _Comando.Parameters.AddWithValue("@Bancarizado", Obj.Bancarizado)
                _Comando.Parameters.AddWithValue("@Para_PPD", Obj.Para_PPD)
                _Comando.ExecuteNonQuery()
            End Using

            ' This runs after the insert and clears the flag on every other row; the new row, whose
            ' Id is not in Obj yet, is the one with the highest Id. Both statements share the open
            ' connection without a transaction, so if this one fails the inserted row is still saved.
            If Obj.Para_PPD Then
                _Sql = "UPDATE c_FormasDePago SET Para_PPD = False WHERE Id <> (SELECT MAX(Id) FROM c_FormasDePago)"
                Dim _Comando2 As OleDbCommand = New OleDbCommand(_Sql, ConexionBase)
                _Comando2.CommandType = CommandType.Text
                _Comando2.ExecuteNonQuery()
            End If
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Updates every column of the row with Obj.Id, with parameters added in SET order followed by
    ''' the WHERE Id.
    ''' </summary>
    Public Function Actualizar(Obj As Entidades.FormasDePago) As Boolean
        Dim _Sql As String = "UPDATE c_FormasDePago SET Codigo = @CODIGO, FormaDePago= @FormaDePago, Bancarizado = @Bancarizado, Para_PPD = @Para_PPD WHERE Id = @ID"

        Try
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                _Comando.Parameters.AddWithValue("@CODIGO", Obj.Codigo)
                _Comando.Parameters.AddWithValue("@FormaDePago", Obj.FormaDePago)
                _Comando.Parameters.AddWithValue("@Bancarizado", Obj.Bancarizado)
                _Comando.Parameters.AddWithValue("@Para_PPD", Obj.Para_PPD)
                _Comando.Parameters.AddWithValue("@ID", Obj.Id)
                ConexionBase.Open()
                _Comando.ExecuteNonQuery()
            End Using

            ' Saving the row with Para_PPD True clears the flag on all other rows, so this row
            ' ends up the only one flagged. Saving it with False leaves the other rows as they
            ' were, so afterwards no row may carry the flag. The two statements are not wrapped in
            ' a transaction.
            If Obj.Para_PPD Then
                ' Obj.Id is an Integer, so the concatenated text is only a number. For Id 7 this
                ' runs "... WHERE Id <> 7".
                _Sql = "UPDATE c_FormasDePago SET Para_PPD = False WHERE Id <> " & Obj.Id.ToString
                Using _Comando2 = New OleDbCommand(_Sql, ConexionBase)
                    _Comando2.CommandType = CommandType.Text
                    _Comando2.ExecuteNonQuery()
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
    ''' Returns True whenever the delete runs without error, even if no row had that Id. Deleting
    ''' the flagged row leaves Id_FormaPago_Para_PPD returning 0.
    ''' </summary>
    Public Function Eliminar(Id As Integer) As Boolean
        Dim _Sql As String = "DELETE FROM c_FormasDePago WHERE Id = @ID"

        Try
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                _Comando.Parameters.AddWithValue("@ID", Id)
                ConexionBase.Open()
                _Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Looks up by Codigo through a parameter. If no row matches, a default entity is returned. If
    ''' several rows share the Codigo, the last one read fills the entity.
    ''' </summary>
    Public Function CargarPorCodigo(codigo As String) As Entidades.FormasDePago
        Dim _Sql As String = "SELECT Id, codigo, FormaDePago, Bancarizado, Para_PPD FROM c_FormasDePago WHERE (codigo = @Codigo)"

        Try
            Dim Obj As New Entidades.FormasDePago
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                _Comando.Parameters.AddWithValue("@Codigo", codigo)
                ConexionBase.Open()

                Using _DataReader = _Comando.ExecuteReader()
                    If _DataReader.HasRows Then
                        While _DataReader.Read
                            With Obj
                                .Id = IIf(IsNumeric(_DataReader("Id")), _DataReader("Id"), 0)
                                .Codigo = IIf(IsDBNull(_DataReader("Codigo")) = False, _DataReader("Codigo"), "")
                                .FormaDePago = IIf(IsDBNull(_DataReader("FormaDePago")) = False, _DataReader("FormaDePago"), "")
                                ' A DBNull flag fails IsNumeric, so a null column becomes False
                                ' here.
                                .Bancarizado = IIf(IsNumeric(_DataReader("Bancarizado")), _DataReader("Bancarizado"), False)
                                .Para_PPD = IIf(IsNumeric(_DataReader("Para_PPD")), _DataReader("Para_PPD"), False)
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
    ''' The same mapping as CargarPorCodigo, but by Id concatenated into the SQL. A missing Id
    ''' returns the entity with its default values.
    ''' </summary>
    Public Function Cargar(xid As Integer) As Entidades.FormasDePago
        Dim _Sql As String = "SELECT Id, codigo, FormaDePago, Bancarizado, Para_PPD FROM c_FormasDePago WHERE (Id = " & xid.ToString & ")"

        Try
            Dim Obj As New Entidades.FormasDePago
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                ConexionBase.Open()

                Using _DataReader = _Comando.ExecuteReader()
                    If _DataReader.HasRows Then
                        While _DataReader.Read
                            With Obj
                                .Id = IIf(IsNumeric(_DataReader("Id")), _DataReader("Id"), 0)
                                .Codigo = IIf(IsDBNull(_DataReader("Codigo")) = False, _DataReader("Codigo"), "")
                                .FormaDePago = IIf(IsDBNull(_DataReader("FormaDePago")) = False, _DataReader("FormaDePago"), "")
                                ' The fallback here is 0 instead of False. A null flag reaches the
                                ' property as 0 and is stored as that property's type allows.
                                .Bancarizado = IIf(IsNumeric(_DataReader("Bancarizado")), _DataReader("Bancarizado"), 0)
                                .Para_PPD = IIf(IsNumeric(_DataReader("Para_PPD")), _DataReader("Para_PPD"), 0)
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
    ''' Returns True when a row other than xid already uses codigo. With xid 3, a Codigo held only
    ''' by row 3 gives False. With the default 0, every row is checked except one with Id 0.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional ByVal xid As Integer = 0) As Boolean
        Dim _Sql As String = "SELECT Id FROM c_FormasDePago WHERE (Codigo = @Codigo) AND (Id <> @Id)"

        Try
            Dim existe As Boolean = False
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                _Comando.Parameters.AddWithValue("@Codigo", codigo)
                _Comando.Parameters.AddWithValue("@id", xid)
                ConexionBase.Open()
                Using _DataReader = _Comando.ExecuteReader()
                    If _DataReader.HasRows Then
                        While _DataReader.Read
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


    ''' <summary>
    ''' Returns 0 when no row is flagged. If more than one row were flagged, each Read overwrites
    ''' id, so the last row returned wins. Insertar and Actualizar keep the flag on one row whenever
    ''' they set it.
    ''' </summary>
    Public Function Id_FormaPago_Para_PPD() As Integer
        Dim _Sql As String = "SELECT Id FROM c_FormasDePago WHERE (Para_PPD = True)"

        Try
            Dim id As Integer = 0
            Using _Comando = New OleDbCommand(_Sql, ConexionBase)
                _Comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using _DataReader = _Comando.ExecuteReader()
                    If _DataReader.HasRows Then
                        While _DataReader.Read
                            ' A DBNull or non-numeric Id is turned into 0, the same value returned
                            ' when nothing is found.
                            id = IIf(IsNumeric(_DataReader("Id")), _DataReader("Id"), 0)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return id
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

End Class
