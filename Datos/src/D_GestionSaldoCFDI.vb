' Recomputes an invoice's paid amount and balance from its stamped ("TIMBRADO") credit notes and
' payment complements. ActualizarSaldoFactura first calls Get_TotalEnReps and Get_TotalEnNC. Each
' of these opens the inherited connection if it is closed, sums its rows in pesos using each row's
' own exchange rate, and closes the connection. Only then is the invoice loaded through
' D_Facturas, compared in pesos and written back if the totals differ.
Imports System.Data
Imports System.Data.OleDb
Imports Entidades


Public Class D_GestionSaldoCFDI
    Inherits Conexion


    Public Function ActualizarSaldoFactura(ByVal xId_Factura As Integer) As Boolean
        ' Both totals are read before the Try. A failed query throws, so the invoice is left as
        ' it is.
        Dim Pagado As Decimal = Me.Get_TotalEnReps(xId_Factura)
        Dim TotalNCs As Decimal = Me.Get_TotalEnNC(xId_Factura)
        Try
            Dim F As New D_Facturas
            Dim Factura As Entidades.Factura = F.Cargar(xId_Factura)
            Dim PagadoEnPesos = Factura.Pagado * Factura.Cotizacion
            ' The Decimal comparison is exact, and when the totals match nothing is written but
            ' True is still returned. Example: Pagado 10 at Cotizacion 20 gives 200 in pesos,
            ' while credit notes of 100 plus payments of 150 give 250, so Pagado becomes 12.5 and,
            ' with Total 50, Saldo becomes 37.5.
            If (TotalNCs + Pagado) <> PagadoEnPesos Then
                ' Written back in the invoice's currency, as Pagado is read above.
                Factura.Pagado = (TotalNCs + Pagado) / Factura.Cotizacion
                Factura.Saldo = Factura.Total - Factura.Pagado
                F.Actualizar(Factura, False)
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Get_TotalEnNC(ByVal xId_Factura As Integer) As Decimal
        Dim SQL As String = "SELECT NotasDeCredito.Id_Factura, NotasDeCredito.Total *  NotasDeCredito.Cotizacion as " _
        & "TotalNC_EnPesos FROM NotasDeCredito WHERE (((NotasDeCredito.Id_Factura)=?) AND " _
        & "((NotasDeCredito.Status)='TIMBRADO'))"
        ' Starts at zero, so an invoice with no stamped credit notes yields 0.
        Dim TotalNC As Decimal
        Try
            If Me.ConexionBase.State = ConnectionState.Closed Then Me.ConexionBase.Open()
            Using Cmd As New OleDbCommand(SQL, Me.ConexionBase)
                Cmd.CommandType = CommandType.Text
                Cmd.Parameters.AddWithValue("?", xId_Factura)
                Using Dr As OleDbDataReader = Cmd.ExecuteReader
                    If Dr.HasRows Then
                        Do While Dr.Read
                            ' A non-numeric value, such as a null product, adds zero instead of
                            ' making the sum fail.
                            TotalNC = TotalNC + IIf(IsNumeric(Dr("TotalNC_EnPesos")) = True, Dr("TotalNC_EnPesos"), 0)
                        Loop
                    End If
                End Using
            End Using
            If Me.ConexionBase.State = ConnectionState.Open Then Me.ConexionBase.Close()
            Return TotalNC
        Catch ex As Exception
            ' Closes the connection before rethrowing so a failed read does not leave it open for
            ' the next query.
            Me.ConexionBase.Close()
            Throw
        End Try
    End Function

    Public Function Get_TotalEnReps(ByVal xId_Factura As Integer) As Decimal
        Dim SQL As String = "SELECT ComplementosPagos.Id, " _
        & " ComplementoPagos_Detalles.ImporteCobrado *  ComplementoPagos_Detalles.Cot  as TotalEnPesos_REPs " _
        & "FROM ComplementosPagos INNER JOIN ComplementoPagos_Detalles " _
        & "ON ComplementosPagos.Id = ComplementoPagos_Detalles.Id_ComplementoPago " _
        & "WHERE (((ComplementoPagos_Detalles.Id_Factura)=?) AND " _
        & "((ComplementosPagos.status)='TIMBRADO'))"
        Dim Pagos As Decimal
        Try
            If Me.ConexionBase.State = ConnectionState.Closed Then Me.ConexionBase.Open()
            Using Cmd As New OleDbCommand(SQL, Me.ConexionBase)
                Cmd.CommandType = CommandType.Text
                Cmd.Parameters.AddWithValue("?", xId_Factura)
                Using Dr As OleDbDataReader = Cmd.ExecuteReader
                    If Dr.HasRows Then
                        Do While Dr.Read
                            ' Only detail lines whose parent complement is stamped are returned by
                            ' the join, and a non-numeric product counts as zero.
                            Pagos = Pagos + IIf(IsNumeric(Dr("TotalEnPesos_REPs")) = True, Dr("TotalEnPesos_REPs"), 0)
                        Loop
                    End If
                End Using
            End Using
            Me.ConexionBase.Close()
            Return Pagos
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw
        End Try
    End Function
End Class
