' Runs read-only report queries over invoices and related views, either for a date range or per
' client. Each method executes one SQL statement on the inherited ConexionBase connection, opening
' it just before executing and closing it on success and on failure before rethrowing. Two helpers
' return the oldest and newest invoice dates, and the range reports filter Fecha with an inclusive
' BETWEEN. Get_ClientesConSaldos and Get_CuentaDeCliente form a summary and detail pair over
' active invoices that still have a balance.
Imports System.Data
Imports System.Data.OleDb

Public Class D_Reportes
    Inherits Conexion

    ''' <summary>
    ''' MIN over Facturas always yields one row. With no invoices its value is Null, and the current
    ''' date and time is returned instead.
    ''' </summary>
    Public Function Get_Fact_FechaMinima() As Date
        Dim SQL As String = "SELECT MIN(Fecha) as Fecha FROM Facturas"

        Try
            Dim Fecha As Date

            Using cmd = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()

                Using dr As OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            Fecha = IIf(IsDBNull(dr("Fecha")), Date.Now, dr("Fecha"))
                        End While
                    End If
                End Using
            End Using

            ConexionBase.Close()
            Return Fecha
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Mirrors Get_Fact_FechaMinima using MAX, including the Date.Now fallback when Facturas is
    ''' empty.
    ''' </summary>
    Public Function Get_Fact_FechaMaxima() As Date
        Dim SQL As String = "SELECT MAX(Fecha) as Fecha FROM Facturas"

        Try
            Dim Fecha As Date

            Using cmd = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()

                Using dr As OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            Fecha = IIf(IsDBNull(dr("Fecha")), Date.Now, dr("Fecha"))
                        End While
                    End If
                End Using
            End Using

            ConexionBase.Close()
            Return Fecha
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    Public Function Get_Reporte_TodosLosComprobantes(dDesde As Date, dHasta As Date) As DataTable

        Dim SQL As String = "SELECT Id, Id_Cliente, Fecha, Comprobante, Status, RFC, Nombre, Folio, Moneda, Cotizacion, Total FROM TodosLosComprobantes WHERE (Fecha BETWEEN @Desde AND @Hasta)"

        Try
            Dim dr As OleDbDataReader
            Using dt As New DataTable

                Using cmd = New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    ' Binding is positional, so @Desde must be added before @Hasta to match their
                    ' order in the SQL.
                    cmd.Parameters.AddWithValue("@Desde", dDesde)
                    cmd.Parameters.AddWithValue("@Hasta", dHasta)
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
    ''' The inner join yields one row per tax summary line, so an invoice with several taxes repeats
    ''' its header columns. An invoice with no summary lines is left out. Folio is Serie followed by
    ''' the folio padded to eight digits: Serie "A" with folio 123 gives "A00000123".
    ''' </summary>
    Public Function Get_Reporte_Impuestos(dDesde As Date, dHasta As Date) As DataTable

        Dim SQL As String = "SELECT Facturas.Id, Facturas.Fecha, Facturas.Comprobante, Facturas.Serie & Format(Facturas.Folio,'00000000') AS Folio, Facturas.Status, Facturas.Moneda, Facturas.Total, Fact_ResumenImpuestos.Impuesto, Fact_ResumenImpuestos.Tras_Ret, Fact_ResumenImpuestos.Tasa, Fact_ResumenImpuestos.Base, Fact_ResumenImpuestos.Total_Impuestos FROM Facturas INNER JOIN Fact_ResumenImpuestos ON Facturas.Id = Fact_ResumenImpuestos.Id_Factura WHERE (Fecha BETWEEN @Desde AND @Hasta)"

        Try
            Dim dr As OleDbDataReader
            Using dt As New DataTable

                Using cmd = New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    cmd.Parameters.AddWithValue("@Desde", dDesde)
                    cmd.Parameters.AddWithValue("@Hasta", dHasta)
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
    Public Function Get_Reporte_CobrosRealizados(dDesde As Date, dHasta As Date) As DataTable

        Dim SQL As String = "SELECT Id, Fecha, Comprobante, Folio, Status, Total FROM CobrosRealizados WHERE (Fecha BETWEEN @Desde AND @Hasta)"

        Try
            Dim dr As OleDbDataReader
            Using dt As New DataTable

                Using cmd = New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    cmd.Parameters.AddWithValue("@Desde", dDesde)
                    cmd.Parameters.AddWithValue("@Hasta", dHasta)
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
    ''' Joins Facturas to Clientes so each invoice carries its client name and RFC. The inner join
    ''' drops invoices whose Id_Cliente has no client row. Rows are sorted by date, then by client
    ''' name.
    ''' </summary>
    Public Function Get_ResumenDeVentas(dDesde As Date, dHasta As Date) As DataTable

        Dim SQL As String = "SELECT Facturas.Id, Facturas.Fecha, Clientes.Nombre AS Cliente, Clientes.RFC, Facturas.Comprobante, Facturas.Serie & format(Facturas.Folio,'00000000') AS Folio, Facturas.SubTotalFinal AS SubTotal, Facturas.IVA_Trasladado AS IVA, Facturas.IVA_Retenido AS IVA_RET, Facturas.ISR_Retenido AS ISR_RET, Facturas.Total, Facturas.FormaPago AS FP, Facturas.MetodoPago AS MP, Facturas.Status FROM Clientes INNER JOIN Facturas ON Clientes.Id = Facturas.Id_Cliente WHERE (Fecha BETWEEN @Desde AND @Hasta) ORDER BY Facturas.Fecha, Clientes.Nombre"

        Try
            Dim dr As OleDbDataReader
            Using dt As New DataTable

                Using cmd = New OleDbCommand(SQL, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    cmd.Parameters.AddWithValue("@Desde", dDesde)
                    cmd.Parameters.AddWithValue("@Hasta", dHasta)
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
    ''' Summarises open balances per client. The subquery keeps invoices whose Comprobante is
    ''' FACTURA, whose Status is ACTIVO and whose Saldo is above zero, and the outer query counts
    ''' and sums them per client. For example, a client with active balances 100 and 50 plus a
    ''' cancelled invoice gives CantFact 2 and Saldo 150.
    ''' </summary>
    Public Function Get_ClientesConSaldos() As DataTable

        Dim SQL As String
        Dim xSubConsulta As String
        ' Folio is joined with + here rather than &. In Access SQL, + gives Null when Serie is
        ' Null, while & treats Null as empty.
        xSubConsulta = " (SELECT Facturas.Id, Facturas.Id_Cliente, Clientes.Nombre, Facturas.Fecha, Facturas.Serie + Format( Facturas.Folio, '00000000') AS Folio, Facturas.Total, Facturas.Pagado, Facturas.Saldo FROM Clientes INNER JOIN Facturas ON Clientes.Id = Facturas.Id_Cliente WHERE (((Facturas.Saldo)>0) And ((Facturas.Comprobante)='FACTURA') And ((Facturas.Status)='ACTIVO'))) "
        SQL = "SELECT DISTINCTROW Consulta1.Id_Cliente, Consulta1.Nombre AS Cliente, COUNT(Consulta1.Id) AS CantFact, Sum(Consulta1.Saldo) AS Saldo FROM " & xSubConsulta & " AS Consulta1 GROUP BY Consulta1.Id_Cliente, Consulta1.Nombre"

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
            ' The message box is shown before the rethrow, so the caller still receives the
            ' exception.
            MsgBox(ex.Message)
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Lists the individual invoices behind one client's total in Get_ClientesConSaldos, using the
    ''' same active, positive-balance invoice filter. The client Id is placed into the SQL as
    ''' integer text.
    ''' </summary>
    Public Function Get_CuentaDeCliente(xId_Cliente As Integer) As DataTable

        Dim SQL As String


        SQL = "SELECT Facturas.Id, Clientes.Nombre, Facturas.Fecha, Facturas.Serie+Format(Facturas.Folio,'00000000') AS Folio, Facturas.Total, Facturas.Pagado, Facturas.Saldo FROM Clientes INNER JOIN Facturas ON Clientes.Id = Facturas.Id_Cliente WHERE (((Facturas.Saldo)>0) And ((Facturas.Comprobante)='FACTURA') And ((Facturas.Status)='ACTIVO') And ((Clientes.Id)=" + xId_Cliente.ToString + "))"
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
            MsgBox(ex.Message)
            Throw ex
        End Try
    End Function
End Class
