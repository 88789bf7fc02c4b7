' Reads and writes the Clientes table through the OleDb connection that the Conexion base exposes
' as ConexionBase. Each method builds its SQL text, opens that shared connection, executes, turns
' the result into a DataTable, a Clientes object or a Boolean, and closes the connection again. On
' failure the connection is closed before the exception goes back to the caller. The one exception
' is the invoice check in Eliminar, which shows a message box and returns False instead. Because
' OleDbConnection.Open throws on a connection that is already open, each method expects
' ConexionBase closed on entry and leaves it closed. User values are bound as OleDb parameters,
' which are matched by position, not by name.
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Entidades

''' <summary>
''' Inherits Conexion to reach ConexionBase. Every method opens and closes that one connection, so
''' calls on the same instance must not overlap.
''' </summary>
Public Class D_Clientes
    Inherits Conexion

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Returns every client row with the wide column set, sorted by Codigo, then Nombre, RFC and
    ''' Email. If the table is empty, Load still builds the columns from the reader's schema and the
    ''' result simply has no rows.
    ''' </summary>
    Public Function Listar() As DataTable
        Dim _DQL As String = "SELECT Id, Codigo, Nombre, RFC, Email, NumRegIdTrib, ResidenciaFiscal, DomicilioFiscalReceptor, Pais, Telefono, celular, Notas, Contacto, Id_Uso_CFDI, Id_RegimenFiscal, FechaAlta " &
               "FROM Clientes " &
               "ORDER BY Codigo, Nombre, RFC, Email"


        Try
            Dim _Reader As OleDbDataReader
            Using _DT As New DataTable
                Using _Comando As New OleDbCommand(_DQL, Me.ConexionBase)
                    _Comando.CommandType = CommandType.Text
                    Me.ConexionBase.Open()
                    _Reader = _Comando.ExecuteReader()
                End Using

                ' The command was disposed above, but the reader still holds the open connection.
                ' Load drains the reader, so the connection may be closed only after this line;
                ' closing it earlier would leave nothing to read.
                _DT.Load(_Reader)
                Me.ConexionBase.Close()

                Return _DT
            End Using

        Catch ex As Exception
            ' Close on a connection that is already closed does nothing, so this runs without
            ' error whether or not Open was reached before the failure.
            Me.ConexionBase.Close()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Uses the same table and ordering as Listar, but returns only Id, Codigo, Nombre, RFC and
    ''' Email.
    ''' </summary>
    Public Function ListadoReducido() As DataTable
        Dim _DQL As String = "SELECT Id, Codigo, Nombre, RFC, Email " &
               "FROM Clientes " &
               "ORDER BY Codigo, Nombre, RFC, Email"
        Try
            Dim _Reader As OleDbDataReader
            Using _DT As New DataTable
                Using _Comando As New OleDbCommand(_DQL, Me.ConexionBase)
                    _Comando.CommandType = CommandType.Text
                    Me.ConexionBase.Open()
                    _Reader = _Comando.ExecuteReader()
                End Using

                _DT.Load(_Reader)
                Me.ConexionBase.Close()

                Return _DT
            End Using

        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds one Clientes from the row with the given Id. If no row matches, the loop never runs
    ''' and a fresh Clientes with default property values is returned rather than Nothing, so
    ''' callers must detect a miss themselves. FechaAlta is not read.
    ''' </summary>
    Public Function Cargar(ByVal id As Integer) As Clientes
        Dim _DQL As String

        ' The Integer is concatenated into the SQL text, and its ToString yields only digits; for
        ' example, 42 gives "... WHERE Id = 42".
        _DQL = "SELECT * FROM Clientes WHERE Id = " & id.ToString()
        Try
            Dim obj_Cliente As New Clientes
            Using _Comando As New OleDbCommand(_DQL, Me.ConexionBase)
                _Comando.CommandType = CommandType.Text
                Me.ConexionBase.Open()
                Using _Reader As OleDbDataReader = _Comando.ExecuteReader()
                    If _Reader.HasRows Then
                        While _Reader.Read()
                            With obj_Cliente
                                ' Id is taken from the argument, not the column; the two are equal
                                ' for the matched row.
                                .Id = id
                                ' Each text column maps DBNull to an empty string, so a loaded
                                ' client never holds Nothing in these properties. Actualizar
                                ' relies on this, since it calls ToString on them.
                                .Codigo = IIf(Not IsDBNull(_Reader("Codigo")), _Reader("Codigo"), "")
                                .Nombre = IIf(Not IsDBNull(_Reader("Nombre")), _Reader("Nombre"), "")
                                .RFC = IIf(Not IsDBNull(_Reader("RFC")), _Reader("RFC"), "")
                                .NumRegIdTrib = IIf(Not IsDBNull(_Reader("NumRegIdTrib")), _Reader("NumRegIdTrib"), "")
                                .ResidenciaFiscal = IIf(Not IsDBNull(_Reader("ResidenciaFiscal")), _Reader("ResidenciaFiscal"), "")
                                .DomicilioFiscalReceptor = IIf(Not IsDBNull(_Reader("DomicilioFiscalReceptor")), _Reader("DomicilioFiscalReceptor"), "")
                                .CP_DomicilioFiscalReceptor = IIf(Not IsDBNull(_Reader("CP_DomicilioFiscalReceptor")), _Reader("CP_DomicilioFiscalReceptor"), "")
                                .Pais = IIf(Not IsDBNull(_Reader("Pais")), _Reader("Pais"), "")
                                .Telefono = IIf(Not IsDBNull(_Reader("Telefono")), _Reader("Telefono"), "")
                                .Celular = IIf(Not IsDBNull(_Reader("Celular")), _Reader("Celular"), "")
                                .Email = IIf(Not IsDBNull(_Reader("Email")), _Reader("Email"), "")
                                .Notas = IIf(Not IsDBNull(_Reader("Notas")), _Reader("Notas"), "")
                                .Contacto = IIf(Not IsDBNull(_Reader("Contacto")), _Reader("Contacto"), "")
                                ' The two Id columns use IsNumeric instead of a DBNull test.
                                ' IsNumeric rejects DBNull, so a client with no Id_Uso_CFDI gets
                                ' 0.
                                .Id_Uso_CFDI = IIf(IsNumeric(_Reader("Id_Uso_CFDI")), _Reader("Id_Uso_CFDI"), 0)
                                .Id_RegimenFiscal = IIf(IsNumeric(_Reader("Id_RegimenFiscal")), _Reader("Id_RegimenFiscal"), 0)
                            End With
                        End While
                    End If
                End Using
            End Using
            Me.ConexionBase.Close()
            Return obj_Cliente
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    Public Function Buscar(ByVal valor As String) As DataTable
        Dim _DQL As String = "Select Id, Codigo, Nombre, RFC, Email " &
                            "FROM Clientes " &
                            "WHERE (Codigo Like @Valor1) " &
                            "OR (Nombre LIKE @Valor2) " &
                            "OR (RFC LIKE @Valor3) " &
                            "OR (Email LIKE @Valor4)" &
                            "ORDER BY Codigo, Nombre, RFC, Email"

        Try
            Dim _Reader As OleDbDataReader
            Using _DT As New DataTable
                Using _Comando As New OleDbCommand(_DQL, Me.ConexionBase)
                    _Comando.CommandType = CommandType.Text
                    ' The same pattern is added four times because the text has four placeholders
                    ' and OleDb fills them in order. Removing one would leave a placeholder
                    ' without a value.
                    _Comando.Parameters.AddWithValue("@Valor1", "%" & valor & "%")
                    _Comando.Parameters.AddWithValue("@Valor2", "%" & valor & "%")
                    _Comando.Parameters.AddWithValue("@Valor3", "%" & valor & "%")
                    _Comando.Parameters.AddWithValue("@Valor4", "%" & valor & "%")
                    Me.ConexionBase.Open()
                    _Reader = _Comando.ExecuteReader()
                End Using

                _DT.Load(_Reader)
                Me.ConexionBase.Close()

                Return _DT
            End Using

        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs the same filtered query as Buscar, with the same four parameters, and returns the same
    ''' columns.
    ''' </summary>
    Public Function Seleccionar(ByVal valor As String) As DataTable
        Dim _DQL As String = "SELECT Id, Codigo, Nombre, RFC, Email " &
                            "FROM Clientes " &
                            "WHERE (Codigo Like @Valor1) " &
                            "OR (Nombre LIKE @Valor2) " &
                            "OR (RFC LIKE @Valor3) " &
                            "OR (Email LIKE @Valor4)" &
                            "ORDER BY Codigo, Nombre, RFC, Email"

        Try
            Dim _Reader As OleDbDataReader
            Using _DT As New DataTable
                Using _Comando As New OleDbCommand(_DQL, Me.ConexionBase)
                    _Comando.CommandType = CommandType.Text
                    _Comando.Parameters.AddWithValue("@Valor1", "%" & valor & "%")
                    _Comando.Parameters.AddWithValue("@Valor2", "%" & valor & "%")
                    _Comando.Parameters.AddWithValue("@Valor3", "%" & valor & "%")
                    _Comando.Parameters.AddWithValue("@Valor4", "%" & valor & "%")
                    Me.ConexionBase.Open()
                    _Reader = _Comando.ExecuteReader()
                End Using

                _DT.Load(_Reader)
                Me.ConexionBase.Close()

                Return _DT
            End Using

        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Adds a client row from Obj; Id and FechaAlta are not in the column list. Returns True once
    ''' ExecuteNonQuery completes, and any failure is thrown, so False never comes back.
    ''' </summary>
    Public Function Insertar(ByVal Obj As Clientes) As Boolean
        Dim _DML As String

        Try
            _DML = "INSERT INTO Clientes (Codigo, Nombre, RFC, NumRegIdTrib, ResidenciaFiscal, DomicilioFiscalReceptor, CP_DomicilioFiscalReceptor, Pais, Telefono, Celular, Email, Notas, Contacto, Id_Uso_CFDI, Id_RegimenFiscal) " &
                    "VALUES  (@Codigo, @Nombre, @RFC, @NumRegIdTrib, @ResidenciaFiscal, @DomicilioFiscalReceptor, @CP_DomicilioFiscalReceptor, @Pais, @Telefono, @Celular, @Email, @Notas, @Contacto, @Id_Uso_CFDI, @Id_RegimenFiscal)"

            ' The connection is opened before the command is built. The order only matters in that
            ' it must be open by the time ExecuteNonQuery runs.
            Me.ConexionBase.Open()

            Using _Comando As New OleDbCommand(_DML, Me.ConexionBase)
                _Comando.CommandType = CommandType.Text

                ' Names such as "@Codigo " with a trailing space, or "@celular" in lower case,
                ' need not match the SQL, because OleDb binds by position. The fifteen Add calls
                ' must follow the column order of the VALUES list.
                _Comando.Parameters.AddWithValue("@Codigo ", Obj.Codigo)
                _Comando.Parameters.AddWithValue("@Nombre", Obj.Nombre)
                _Comando.Parameters.AddWithValue("@RFC", Obj.RFC)
                _Comando.Parameters.AddWithValue("@NumRegIdTrib", Obj.NumRegIdTrib)
                _Comando.Parameters.AddWithValue("@ResidenciaFiscal", Obj.ResidenciaFiscal)
                _Comando.Parameters.AddWithValue("@DomicilioFiscalReceptor", Obj.DomicilioFiscalReceptor)
                _Comando.Parameters.AddWithValue("@CP_DomicilioFiscalReceptor", Obj.CP_DomicilioFiscalReceptor)
                _Comando.Parameters.AddWithValue("@Pais", Obj.Pais)
                _Comando.Parameters.AddWithValue("@Telefono", Obj.Telefono)
                _Comando.Parameters.AddWithValue("@celular", Obj.Celular)
                _Comando.Parameters.AddWithValue("@Email", Obj.Email)
                _Comando.Parameters.AddWithValue("@Notas", Obj.Notas)
                _Comando.Parameters.AddWithValue("@Contacto", Obj.Contacto)
                _Comando.Parameters.AddWithValue("@Id_Uso_CFDI", Obj.Id_Uso_CFDI)
                _Comando.Parameters.AddWithValue("@Id_RegimenFiscal", Obj.Id_RegimenFiscal)

                _Comando.ExecuteNonQuery()

            End Using
            Me.ConexionBase.Close()
            Return True
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Overwrites every editable column of the row whose Id equals Obj.Id. The affected-row count
    ''' from ExecuteNonQuery is ignored, so an Id that matches no row still returns True.
    ''' </summary>
    Public Function Actualizar(ByVal Obj As Clientes) As Boolean
        Dim _DML As String

        Try
            _DML = "UPDATE Clientes SET Codigo = @Codigo, Nombre = @Nombre, RFC = @RFC, NumRegIdTrib = @NumRegIdTrib, ResidenciaFiscal = @ResidenciaFiscal, DomicilioFiscalReceptor = @DomicilioFiscalReceptor, CP_DomicilioFiscalReceptor = @CP_DomicilioFiscalReceptor,  Pais = @Pais, Telefono = @Telefono, Celular = @Celular, Email = @Email, Notas = @Notas, Contacto = @Contacto, Id_Uso_CFDI = @Id_Uso_CFDI, Id_RegimenFiscal = @Id_RegimenFiscal " &
                    "WHERE (Id = @Id)"

            Me.ConexionBase.Open()
            Using _Comando As New OleDbCommand(_DML, Me.ConexionBase)
                _Comando.CommandType = CommandType.Text
                ' Each text property goes through ToString, so none may be Nothing; a Clientes
                ' filled by Cargar meets this because it turns nulls into empty strings. Types are
                ' given explicitly: VarWChar for text and Integer for the Ids.
                _Comando.Parameters.Add("@Codigo", OleDb.OleDbType.VarWChar).Value = Obj.Codigo.ToString
                _Comando.Parameters.Add("@Nombre", OleDb.OleDbType.VarWChar).Value = Obj.Nombre.ToString
                _Comando.Parameters.Add("@RFC", OleDb.OleDbType.VarWChar).Value = Obj.RFC.ToString
                _Comando.Parameters.Add("@NumRegIdTrib", OleDb.OleDbType.VarWChar).Value = Obj.NumRegIdTrib.ToString
                _Comando.Parameters.Add("@ResidenciaFiscal", OleDb.OleDbType.VarWChar).Value = Obj.ResidenciaFiscal.ToString
                _Comando.Parameters.Add("@DomicilioFiscalReceptor", OleDb.OleDbType.VarWChar).Value = Obj.DomicilioFiscalReceptor.ToString
                _Comando.Parameters.Add("@CP_DomicilioFiscalReceptor", OleDb.OleDbType.VarWChar).Value = Obj.CP_DomicilioFiscalReceptor.ToString
                _Comando.Parameters.Add("@Pais", OleDb.OleDbType.VarWChar).Value = Obj.Pais.ToString
                _Comando.Parameters.Add("@Telefono", OleDb.OleDbType.VarWChar).Value = Obj.Telefono.ToString
                _Comando.Parameters.Add("@Celular", OleDb.OleDbType.VarWChar).Value = Obj.Celular.ToString
                _Comando.Parameters.Add("@Email", OleDb.OleDbType.VarWChar).Value = Obj.Email.ToString
                _Comando.Parameters.Add("@Notas", OleDb.OleDbType.VarWChar).Value = Obj.Notas.ToString
                _Comando.Parameters.Add("@Contacto", OleDb.OleDbType.VarWChar).Value = Obj.Contacto.ToString
                _Comando.Parameters.Add("@Id_Uso_CFDI", OleDb.OleDbType.Integer).Value = Obj.Id_Uso_CFDI
                _Comando.Parameters.Add("@Id_RegimenFiscal", OleDb.OleDbType.Integer).Value = Obj.Id_RegimenFiscal
                ' @Id is added last because its placeholder follows the fifteen SET placeholders.
                ' Adding it earlier would shift every bound value by one.
                _Comando.Parameters.Add("@Id", OleDb.OleDbType.Integer).Value = Obj.Id

                _Comando.ExecuteNonQuery()
            End Using
            Me.ConexionBase.Close()
            Return True
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes a client only when no Facturas row refers to it. A blocked delete or a failed count
    ''' shows a warning box and returns False, while a failure in the DELETE itself is thrown to the
    ''' caller.
    ''' </summary>
    Public Function Eliminar(ByVal Id As Integer) As Boolean
        Dim _DML As String = ""

        Try
            _DML = "SELECT Count(Id) AS Cantidad FROM Facturas WHERE Id_Cliente = @Id_Cliente"

            Dim CantidadFacturas As Integer = 0
            Using _Comando As New OleDbCommand(_DML, Me.ConexionBase)
                _Comando.CommandType = CommandType.Text

                ' The value is bound by position to @Id_Cliente, so the different name has no
                ' effect.
                _Comando.Parameters.AddWithValue("@id", Id)
                Me.ConexionBase.Open()

                Using _Reader As OleDbDataReader = _Comando.ExecuteReader()
                    If _Reader.HasRows Then
                        While _Reader.Read()
                            ' A Count without GROUP BY returns exactly one row. For example, 3
                            ' invoices leave CantidadFacturas at 3, which stops the delete below.
                            CantidadFacturas = IIf(Not IsDBNull(_Reader("Cantidad")), _Reader("Cantidad"), "")
                        End While
                    End If
                End Using
            End Using
            ' The connection must be closed here because the second Try opens it again.
            Me.ConexionBase.Close()
            If CantidadFacturas > 0 Then
                MessageBox.Show("El cliente tiene " & (CantidadFacturas.ToString()) & " facturas registradas.", "No se puede borrar el registro.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        Catch ex As Exception
            Me.ConexionBase.Close()
            MessageBox.Show(ex.Message, "Error al intentar borrar el registro.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

        Try
            ' This point is reached only when the invoice count was 0.
            _DML = "DELETE FROM Clientes WHERE Id = @ID"
            Dim _Comando As New OleDbCommand(_DML, Me.ConexionBase)
            With _Comando
                .CommandType = CommandType.Text
                .Parameters.AddWithValue("@ID", Id)
                Me.ConexionBase.Open()
                .ExecuteNonQuery()
                Me.ConexionBase.Close()
            End With
            Return True
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Tells whether another client already uses codigo. When editing, pass the record's own Id so
    ''' its own row is ignored. For example, codigo "C01" with xid 5 returns True only if some row
    ''' other than Id 5 holds "C01". With the default 0, any row holding the code counts unless that
    ''' row's Id is 0.
    ''' </summary>
    Public Function ExisteCodigo(ByVal codigo As String, Optional ByVal xid As Integer = 0) As Boolean
        Dim _DQL As String = "SELECT Id FROM Clientes WHERE (Codigo = @Codigo) AND (Id <> @Id)"
        Try
            Dim _Resultado As Boolean = False
            Using _Comando As New OleDbCommand(_DQL, Me.ConexionBase)
                _Comando.CommandType = CommandType.Text
                _Comando.Parameters.AddWithValue("@Codigo", codigo)
                _Comando.Parameters.AddWithValue("@id", xid)

                Me.ConexionBase.Open()

                Using _Reader As OleDbDataReader = _Comando.ExecuteReader()
                    If _Reader.HasRows Then
                        While _Reader.Read()
                            ' A single matching row is enough; the loop just reads through any
                            ' further matches.
                            _Resultado = True
                        End While
                    End If
                End Using
            End Using

            Me.ConexionBase.Close()
            Return _Resultado

        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Lists clients with at least one invoice whose MetodoPago is 'PPD', Comprobante is 'FACTURA',
    ''' Status is 'ACTIVO' and Saldo is above 0. Clients whose RFC equals the literal in the WHERE
    ''' clause are excluded. DISTINCT reduces a client with several such invoices to one row.
    ''' </summary>
    Public Function Listar_Clientes_con_Facturas_PPD() As DataTable
        Dim _DQL As String = "SELECT DISTINCT Clientes.Id, Clientes.Nombre, Clientes.RFC " &
               "FROM Clientes INNER JOIN Facturas ON Clientes.Id = Facturas.Id_Cliente " &
               "WHERE (Clientes.RFC <>'XAXX010101000') " &
               "And (Facturas.MetodoPago= 'PPD') " &
               "And (Facturas.Comprobante = 'FACTURA') " &
               "AND (Facturas.Saldo > 0) " &
               "AND (Facturas.Status = 'ACTIVO')"

        Try
            Dim _Reader As OleDbDataReader
            Using _DT As New DataTable
                Using _Comando As New OleDbCommand(_DQL, Me.ConexionBase)
                    _Comando.CommandType = CommandType.Text
                    Me.ConexionBase.Open()
                    _Reader = _Comando.ExecuteReader()
                End Using

                _DT.Load(_Reader)
                Me.ConexionBase.Close()

                Return _DT
            End Using

        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' In this SQL, &amp; joins Serie and Folio into FolioFactura, so Serie "A" with Folio 15 gives
    ''' "A15". UUID &lt;&gt; '' drops invoices with an empty UUID, and a null UUID also fails the
    ''' comparison. The Integer client Id is concatenated into the text.
    ''' </summary>
    Public Function ListarFacturasDeCliente(ByVal xId_Cliente As Integer) As DataTable
        Dim _DQL As String = "SELECT Id, Fecha, Serie &  Folio AS FolioFactura, Total, UUID " &
               "FROM Facturas " &
               "WHERE (Id_Cliente=" & xId_Cliente.ToString() & ") " &
               "AND (Status ='ACTIVO') " &
               "AND (UUID <>'')"


        Try
            Dim _Reader As OleDbDataReader
            Using _DT As New DataTable
                Using _Comando As New OleDbCommand(_DQL, Me.ConexionBase)
                    _Comando.CommandType = CommandType.Text
                    Me.ConexionBase.Open()
                    _Reader = _Comando.ExecuteReader()
                End Using

                _DT.Load(_Reader)
                Me.ConexionBase.Close()

                Return _DT
            End Using

        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

End Class
