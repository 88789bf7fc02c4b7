' Reads and writes Facturas_Relaciones, where each row ties an invoice (Id_Factura) to a
' TipoRelacion, and queries its child table Facturas_Relaciones_Detalles, whose rows list the
' invoices grouped under one relation. Each method opens the ConexionBase inherited from Conexion,
' runs its statements, and closes the connection again, also in its Catch block, so a caller must
' not hold that connection open across calls. Get_FacturasDeCliente depends on the private
' Get_VectorRelaciones to leave out invoices already related to the current one. Results come back
' as DataTables, a filled entity, a generated Id or True.
Imports Entidades
Imports System.Data.OleDb

Public Class D_Facturas_Relaciones
    Inherits Conexion   'Implementa la clase Conexion

#Region "Listas"
    ''' <summary>
    ''' Returns every relation row of one invoice, sorted by TipoRelacion so rows of the same type
    ''' come out together.
    ''' </summary>
    Public Function Listar(xId_Factura As Integer) As DataTable
        Dim Consulta As String = "SELECT Id, Id_Factura, TipoRelacion FROM Facturas_Relaciones " +
 "WHERE (Id_Factura = " & xId_Factura.ToString & ") ORDER BY TipoRelacion "

        Try
            Using Tabla As New DataTable
                Dim Reader As OleDbDataReader
                Using Comando As New OleDbCommand(Consulta, ConexionBase)
                    Comando.CommandType = CommandType.Text
                    ConexionBase.Open()
                    Reader = Comando.ExecuteReader
                End Using
                ' Load pulls all rows through the still-open connection, so the Close on the next
                ' line has to come after it.
                Tabla.Load(Reader)
                ConexionBase.Close()
                Return Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
#End Region

#Region "Métodos"
    ''' <summary>
    ''' Returns the new row's Id.
    ''' </summary>
    Public Function Insertar(Obj As Facturas_Relaciones) As Integer
        Dim Consulta As String =
"INSERT INTO Facturas_Relaciones (Id_Factura, TipoRelacion) VALUES (@Id_Factura, @TipoRelacion)"

        ' Stays 0 unless the identity query returns a numeric value, so a result of 0 means no Id
        ' was read.
        Dim ID_Retorna As Integer = 0

        Try
            ' The connection stays open across both commands because @@IDENTITY is tied to the
            ' connection, and closing it between them would lose the generated value.
            ConexionBase.Open()
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                ' OleDb binds parameters by position rather than by name, so they are added in the
                ' same order as the placeholders in the INSERT.
                Comando.Parameters.AddWithValue("@Id_Factura", Obj.Id_Factura)
                Comando.Parameters.AddWithValue("@TipoRelacion", Obj.TipoRelacion)
                Comando.ExecuteNonQuery()
            End Using


            ' The new row's Id is the one this insert generated, read on the same open connection.
            Consulta = "SELECT @@IDENTITY AS Id_Max"

            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                Using Reader As OleDbDataReader = Comando.ExecuteReader
                    If Reader.HasRows Then
                        While Reader.Read
                            ' IIf evaluates both branches; a DBNull or non-numeric Id_Max fails
                            ' IsNumeric and gives 0.
                            ID_Retorna = IIf(IsNumeric(Reader.Item("Id_Max")), Reader.Item("Id_Max"), 0)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return ID_Retorna


        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Overwrites both columns of the row whose Id equals Obj.Id, and returns True whenever no
    ''' exception occurs, even when no row matched.
    ''' </summary>
    Public Function Actualizar(Obj As Facturas_Relaciones) As Boolean
        Dim Consulta As String =
"UPDATE Facturas_Relaciones " +
" SET Id_Factura = @Id_Factura, TipoRelacion = @TipoRelacion WHERE Id = @ID"
        Try
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text

                ' Positional binding again: @ID must be added last because its placeholder comes
                ' last in the SQL.
                Comando.Parameters.AddWithValue("@Id_Factura", Obj.Id_Factura)
                Comando.Parameters.AddWithValue("@TipoRelacion", Obj.TipoRelacion)
                Comando.Parameters.AddWithValue("@ID", Obj.Id)

                ConexionBase.Open()
                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes one relation row by its own Id and returns True whenever the statement runs without
    ''' an exception.
    ''' </summary>
    Public Function Eliminar(Id As Integer) As Boolean
        Dim Consulta As String = "DELETE FROM Facturas_Relaciones WHERE Id = @ID"
        Try
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text

                Comando.Parameters.AddWithValue("@ID", Id)

                ConexionBase.Open()
                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

#End Region

#Region "Funciones"
    ''' <summary>
    ''' Fills a new entity from the matching row; if no row matches, the entity keeps its default
    ''' values, and DBNull columns become 0 or an empty string.
    ''' </summary>
    Public Function Cargar(Id As Integer) As Facturas_Relaciones
        Dim Consulta As String = "SELECT * FROM Facturas_Relaciones WHERE (Id = " & Id.ToString & ")"
        Try
            Dim Retorno As New Facturas_Relaciones
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using Registro As OleDbDataReader = Comando.ExecuteReader
                    If Registro.HasRows Then
                        While Registro.Read

                            With Retorno
                                .Id = IIf(IsNumeric(Registro.Item("Id")), Registro.Item("Id"), 0)
                                .Id_Factura = IIf(IsNumeric(Registro.Item("Id_Factura")), Registro.Item("Id_Factura"), 0)
                                .TipoRelacion = IIf(Not IsDBNull(Registro.Item("TipoRelacion")), Registro.Item("TipoRelacion"), "")
                            End With

                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            Return Retorno
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes every relation row whose Id_Factura matches, so all relation types of that invoice
    ''' go in one statement.
    ''' </summary>
    Public Function EliminarRelacionesDeLaFactura(Id_Factura As Integer) As Boolean
        Dim Consulta As String = "DELETE FROM Facturas_Relaciones WHERE Id_Factura = @Id_Factura"
        Try
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text

                Comando.Parameters.AddWithValue("@Id_Factura", Id_Factura)

                ConexionBase.Open()
                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Lists the client's documents with Comprobante 'FACTURA' that can still be related to the
    ''' current one: the current Id and every Id already in its relation details are left out, and
    ''' the rows are ordered by Folio. The returned Folio column is Serie joined to Folio with the
    ''' &amp; operator in the SQL.
    ''' </summary>
    Public Function Get_FacturasDeCliente(xId_Cliente As Integer, xIdComprobanteActual As Integer) As DataTable
        Dim xVector As String = Get_VectorRelaciones(xIdComprobanteActual)
        Dim Consulta As String
        ' An empty vector means there are no related Ids or the lookup failed, so the NOT IN
        ' clause is dropped; for the vector "(3,7)" the second query adds "AND Id NOT IN (3,7)".
        If xVector = "" Then
            Consulta = "SELECT Id, Comprobante, Fecha, Status, Serie & Folio AS Folio, MetodoPago AS MetPago, FormaPago , Total FROM Facturas WHERE (Comprobante='FACTURA') And ( Id_Cliente=" + xId_Cliente.ToString + ") AND (Id <> " + xIdComprobanteActual.ToString + ") ORDER BY Facturas.Folio"
        Else
            Consulta = "SELECT Id, Comprobante, Fecha, Status, Serie & Folio AS Folio, MetodoPago AS MetPago, FormaPago , Total FROM Facturas WHERE (Comprobante='FACTURA') And ( Id_Cliente=" + xId_Cliente.ToString + ") AND (Id <> " + xIdComprobanteActual.ToString + ") AND Id NOT IN " & xVector & " ORDER BY Facturas.Folio"
        End If
        Try
            Using Tabla As New DataTable
                Dim Reader As OleDbDataReader

                Using Comando As New OleDbCommand(Consulta, ConexionBase)
                    Comando.CommandType = CommandType.Text
                    ConexionBase.Open()
                    Reader = Comando.ExecuteReader
                End Using
                ' As in Listar, all rows are loaded before the connection is closed.
                Tabla.Load(Reader)
                ConexionBase.Close()

                Return Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds an SQL IN list from the Ids of the invoices related through the invoice's
    ''' Facturas_Relaciones rows; for Ids 3 and
    ''' 7 the text "3,7," becomes "(3,7)". Ids of 0 or below are skipped.
    ''' </summary>
    Private Function Get_VectorRelaciones(xId_Factura As Integer) As String
        ' Joins each relation of the invoice to its detail rows and returns their invoice Ids; the
        ' same Id may come back from several relations, which the IN list tolerates.
        Dim Consulta As String = "SELECT Facturas_Relaciones_Detalles.Id_Factura AS Id FROM Facturas_Relaciones INNER JOIN Facturas_Relaciones_Detalles ON Facturas_Relaciones.Id = Facturas_Relaciones_Detalles.Id_Facturas_Relaciones WHERE (Facturas_Relaciones.Id_Factura = " + xId_Factura.ToString + ")"
        Dim xCadena As String = ""

        Try
            Dim Comando As New OleDbCommand(Consulta, ConexionBase)
            Comando.CommandType = CommandType.Text
            ConexionBase.Open()
            Using Registro As OleDbDataReader = Comando.ExecuteReader
                If Registro.HasRows Then
                    While Registro.Read
                        ' A null or non-numeric Id becomes 0 and is then dropped by the > 0 test.
                        Dim xid As Integer = IIf(IsNumeric(Registro.Item("Id")), Registro.Item("Id"), 0)
                        If xid > 0 Then
                            xCadena = xCadena + xid.ToString + ","
                        End If
                    End While
                End If
            End Using
            ConexionBase.Close()

            If Trim(xCadena) = "," Then
                Return ""
            Else
                ' Mid keeps Length - 1 characters to remove the trailing comma: "3,7," has length
                ' 4, so "3,7" is kept and wrapped as "(3,7)".
                xCadena = Mid(xCadena, 1, xCadena.Length - 1)
                Return "(" + xCadena + ")"
            End If
        Catch ex As Exception
            ConexionBase.Close()
            ' Errors are swallowed here: the empty result tells Get_FacturasDeCliente to apply no
            ' exclusion.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Takes a Facturas_Relaciones Id rather than an invoice Id, and returns the UUID of each
    ''' invoice in that relation's detail rows.
    ''' </summary>
    Public Function Get_UUIDsDeUnaRelacion(xId_Facturas_Relaciones As Integer) As DataTable
        Dim Consulta As String = "SELECT Facturas.UUID FROM Facturas_Relaciones_Detalles INNER JOIN Facturas ON Facturas_Relaciones_Detalles.Id_Factura = Facturas.Id WHERE (((Facturas_Relaciones_Detalles.Id_Facturas_Relaciones)=" + xId_Facturas_Relaciones.ToString + "))"
        Try
            Using Tabla As New DataTable
                Dim Reader As OleDbDataReader
                Using Comando As New OleDbCommand(Consulta, ConexionBase)
                    Comando.CommandType = CommandType.Text
                    ConexionBase.Open()
                    Reader = Comando.ExecuteReader
                End Using
                Tabla.Load(Reader)
                ConexionBase.Close()
                Return Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    Public Function Get_ListaDeRelacionesDeFactura(xId_Factura As Integer) As DataTable
        ' Returns the same rows as Listar, but without the Id_Factura column and without any
        ' ordering.
        Dim Consulta As String = "SELECT Id, TipoRelacion FROM Facturas_Relaciones WHERE Id_Factura=" & xId_Factura.ToString
        Try
            Using Tabla As New DataTable
                Dim Reader As OleDbDataReader
                Using Comando As New OleDbCommand(Consulta, ConexionBase)
                    Comando.CommandType = CommandType.Text
                    ConexionBase.Open()
                    Reader = Comando.ExecuteReader
                End Using
                Tabla.Load(Reader)
                ConexionBase.Close()
                Return Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function


    Public Function Lista_Ids_FacturasRelacionadas(xId_Facturas_Relaciones As Integer) As DataTable
        ' Returns the raw Id_Factura values of one relation's detail rows, without joining to
        ' Facturas.
        Dim Consulta As String = "SELECT Id_Factura FROM Facturas_Relaciones_Detalles WHERE (Id_Facturas_Relaciones=" + xId_Facturas_Relaciones.ToString + ")"
        Try
            Using Tabla As New DataTable
                Dim Reader As OleDbDataReader
                Using Comando As New OleDbCommand(Consulta, ConexionBase)
                    Comando.CommandType = CommandType.Text
                    ConexionBase.Open()
                    Reader = Comando.ExecuteReader
                End Using
                Tabla.Load(Reader)
                ConexionBase.Close()
                Return Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The parameter has no declared type, so AddWithValue takes the OleDb type from the value
    ''' passed at run time. Returns the related invoice Ids across all relations of the invoice, the
    ''' same set Get_VectorRelaciones turns into text, but with zero or null Ids kept.
    ''' </summary>
    Public Function Get_Lista_FacturasRelacionadas(xId_Factura) As DataTable
        Dim Consulta As String = "SELECT Facturas_Relaciones_Detalles.Id_Factura FROM Facturas_Relaciones INNER JOIN Facturas_Relaciones_Detalles ON Facturas_Relaciones.Id = Facturas_Relaciones_Detalles.Id_Facturas_Relaciones WHERE (((Facturas_Relaciones.Id_Factura)=@Id_Factura))"
        Try
            Using Tabla As New DataTable
                Dim Reader As OleDbDataReader
                Using Comando As New OleDbCommand(Consulta, ConexionBase)
                    Comando.CommandType = CommandType.Text
                    Comando.Parameters.AddWithValue("@Id_Factura", xId_Factura)
                    ConexionBase.Open()
                    Reader = Comando.ExecuteReader
                End Using
                Tabla.Load(Reader)
                ConexionBase.Close()
                Return Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function


    Public Function Get_Lista_REPs_Relacionadas(xId_Factura) As DataTable
        ' Lists the ComplementosPagos records whose detail rows point at this invoice, returning
        ' their Id, status, and Serie joined to Folio as Folio. A complement with several detail
        ' rows for the same invoice appears once per row.
        Dim Consulta As String = "SELECT ComplementosPagos.Id, ComplementosPagos.Serie &  ComplementosPagos.Folio AS Folio, ComplementosPagos.status FROM Facturas INNER JOIN (ComplementosPagos INNER JOIN ComplementoPagos_Detalles ON ComplementosPagos.Id = ComplementoPagos_Detalles.Id_ComplementoPago) ON Facturas.Id = ComplementoPagos_Detalles.Id_Factura WHERE (((Facturas.Id)=@Id_Factura))"
        Try
            Using Tabla As New DataTable
                Dim Reader As OleDbDataReader
                Using Comando As New OleDbCommand(Consulta, ConexionBase)
                    Comando.CommandType = CommandType.Text
                    Comando.Parameters.AddWithValue("@Id_Factura", xId_Factura)
                    ConexionBase.Open()
                    Reader = Comando.ExecuteReader
                End Using
                Tabla.Load(Reader)
                ConexionBase.Close()
                Return Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function


#End Region
End Class
