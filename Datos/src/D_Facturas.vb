' Reads and writes invoice rows in the Facturas table and their related line items, credit notes
' and payment complements through the OLE DB connection ConexionBase inherited from Conexion. Each
' method that runs SQL opens that single connection just before executing and closes it after
' reading. It also closes it in its Catch, and all but the balance routine then rethrow. Because
' Open on an already open connection throws, a method must not call another loader while it holds
' the connection, so methods that need other loaders collect Ids first and close the connection.
' Rows are mapped into Factura and Facturas_Conceptos objects with IIf fallbacks of 0, an empty
' string or the current time for null or non-numeric columns. The balance routine chains Cargar
' and Actualizar to recompute Pagado and Saldo.
Imports System.Data.OleDb
Imports Entidades

''' <summary>
''' Invoice data-access class with no fields of its own. It depends on ConexionBase being closed
''' whenever no method is running, since every query here opens it itself.
''' </summary>
Public Class D_Facturas
    Inherits Conexion

    ''' <summary>
    ''' Returns the number of Facturas rows read from the Cant alias, or 0 when that value is not
    ''' numeric. count(id) counts only rows whose id is not null.
    ''' </summary>
    Public Function GetCantidadFacturas() As Integer
        Dim strsql As String = "SELECT count(id) AS Cant from Facturas"
        Dim cantidad As Integer

        Try
            Using cmd As New OleDbCommand(strsql, ConexionBase)
                cmd.CommandType = System.Data.CommandType.Text
                ConexionBase.Open()

                Using reader As OleDbDataReader = cmd.ExecuteReader()
                    If reader.HasRows Then
                        While reader.Read()

                            cantidad = IIf(IsNumeric(reader("Cant")), reader("Cant"), 0)
                        End While
                    End If
                End Using
            End Using
            ' The close happens after the reader and command are disposed, and the Catch closes it
            ' as well, so a failed query does not leave the shared connection open for the next
            ' call.
            ConexionBase.Close()

            Return cantidad

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns one page of invoices joined to their clients, ordered by the table column
    ''' Facturas.Folio descending. The whole result is loaded and rows outside the page are removed
    ''' in memory, so each call still reads every invoice and Pagina counts from 1. The Folio column
    ''' of the result is Serie concatenated with Folio, not the numeric column used for ordering.
    ''' </summary>
    Public Function Listar(Pagina As Integer, TamPagina As Integer) As DataTable


        Dim strSql As String = "SELECT Facturas.Id, Facturas.Fecha, Facturas.Comprobante, Facturas.Serie & Facturas.Folio AS Folio, Facturas.Total, Facturas.MetodoPago, Facturas.Saldo, Facturas.Status, Clientes.RFC, Clientes.Nombre FROM Clientes INNER JOIN Facturas ON Clientes.Id = Facturas.Id_Cliente ORDER BY Facturas.Folio DESC"


        ' Both bounds are zero-based and inclusive. For example, Pagina 3 with TamPagina 10 gives
        ' inicio 3*10-10 = 20 and fin 3*10-1 = 29, so rows 20 through 29 are kept. Pagina 0 gives
        ' inicio -10 and fin -1, and TamPagina 0 gives 0 and -1, so both keep no rows.
        Dim numfilaInicio As Integer = ((Pagina * TamPagina) - (TamPagina))
        Dim numfilaFin As Integer = ((Pagina * TamPagina) - 1)
        ' numfila starts at 0 and advances for every row visited, whether it is kept or deleted.
        Dim numfila As Integer
        Dim reader As OleDbDataReader

        Try
            Dim dt As New DataTable()

            Using cmd As New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = System.Data.CommandType.Text
                ConexionBase.Open()
                reader = cmd.ExecuteReader()
            End Using
            ' Rows filled by Load are Unchanged, so Delete in the loop only marks them as Deleted
            ' and leaves them in dt.Rows, which keeps the For Each enumeration intact.
            dt.Load(reader)
            ConexionBase.Close()
            ' borrar los registros que no entran en la pagina actual

            For Each row As DataRow In dt.Rows
                ' Rows inside the page are kept, and only the Else branch acts.
                If numfila >= numfilaInicio And numfila <= numfilaFin Then

                Else
                    row.Delete()
                End If
                numfila = numfila + 1
            Next


            ' AcceptChanges physically removes the rows marked Deleted, leaving only the rows of
            ' the requested page.
            dt.AcceptChanges()
            Return dt

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns invoices whose client name, client RFC, Comprobante or Serie plus Folio contains
    ''' valor. For example, valor "A1" becomes the pattern "%A1%" for all four conditions. An empty
    ''' valor gives "%%", which matches any non-null value in those columns.
    ''' </summary>
    Public Function Buscar(valor As String) As DataTable
        Dim strSql As String = "SELECT Facturas.Id, Facturas.Fecha, Facturas.Comprobante, Facturas.Serie & Facturas.Folio AS Folio, Facturas.Total, Facturas.MetodoPago, Facturas.Saldo, Facturas.Status, Clientes.RFC, Clientes.Nombre  FROM Clientes INNER JOIN Facturas ON Clientes.Id = Facturas.Id_Cliente WHERE (Clientes.Nombre Like @Valor1) OR (Clientes.RFC LIKE @Valor2) OR (Comprobante LIKE @Valor3) OR (Facturas.Serie & Facturas.Folio LIKE @Valor4) ORDER BY Facturas.Fecha, Facturas.Comprobante, Facturas.Serie, Facturas.Folio, Facturas.Total, Facturas.Status, Clientes.RFC"

        Try
            Using dt As New DataTable()
                Dim reader As OleDbDataReader
                Using cmd As New OleDbCommand(strSql, ConexionBase)
                    cmd.CommandType = System.Data.CommandType.Text
                    ' OLE DB binds these placeholders by position, so each of the four occurrences
                    ' needs its own parameter in the same order as in the WHERE clause, even
                    ' though all four carry the same pattern.
                    cmd.Parameters.AddWithValue("@Valor1", "%" & valor & "%")
                    cmd.Parameters.AddWithValue("@Valor2", "%" & valor & "%")
                    cmd.Parameters.AddWithValue("@Valor3", "%" & valor & "%")
                    cmd.Parameters.AddWithValue("@Valor4", "%" & valor & "%")
                    ConexionBase.Open()
                    reader = cmd.ExecuteReader()
                End Using
                dt.Load(reader)
                ConexionBase.Close()
                Return dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inserts the invoice header and returns the Id generated by that insert, read by a second
    ''' query on the same open connection. It returns 0 if that value is not numeric. The stamping fields (UUID,
    ''' seals, FechaTimbrado and the rest) are not part of this INSERT. In this class they are
    ''' written only by Actualizar.
    ''' </summary>
    Public Function Insertar(Obj As Factura) As Integer
        Dim IdInsertado As Integer = 0
        ' The column list, the VALUES list and the AddWithValue calls below must stay in the same
        ' order, because OLE DB binds the @ placeholders by position and not by name. Adding a
        ' column means adding its parameter at the matching place.
        Dim strSql As String = "INSERT INTO Facturas (Id_Cliente, Fecha, Comprobante, Status, Serie, Folio, SubTotal1, Descuento, SubTotalFinal, IVA_Trasladado, IVA_Retenido, ISR_Retenido, Total, Pagado, Saldo, Notas, FormaPago, MetodoPago, Uso_Del_CFDI, CondicionesDePago, Moneda, Cotizacion, Archivo_txt, Cadena_Imagen_QR_Code) " +
            "VALUES  (@Id_Cliente, @Fecha, @Comprobante, @Status, @Serie, @Folio, @SubTotal1, @Descuento, @SubTotalFinal, @IVA_Trasladado, @IVA_Retenido, @ISR_Retenido, @Total, @Pagado, @Saldo, @Notas, @FormaPago, @MetodoPago, @Uso_Del_CFDI, @CondicionesDePago, @Moneda, @Cotizacion, @Archivo_txt, @Cadena_Imagen_QR_Code) "
        Try
            Using cmd As OleDbCommand = New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = System.Data.CommandType.Text
                cmd.Parameters.AddWithValue("@Id_Cliente", Obj.Id_Cliente)
                ' Only the date part is stored on insert, while Actualizar writes Fecha with its
                ' time of day.
                cmd.Parameters.AddWithValue("@Fecha", Obj.Fecha.Date)
                cmd.Parameters.AddWithValue("@Comprobante", Obj.Comprobante)
                cmd.Parameters.AddWithValue("@Status", Obj.Status)
                cmd.Parameters.AddWithValue("@Serie", Obj.Serie)
                cmd.Parameters.AddWithValue("@Folio", Obj.Folio)
                cmd.Parameters.AddWithValue("@SubTotal1", Obj.SubTotal1)
                cmd.Parameters.AddWithValue("@Descuento", Obj.Descuento)
                cmd.Parameters.AddWithValue("@SubTotalFinal", Obj.SubTotalFinal)
                cmd.Parameters.AddWithValue("@IVA_Trasladado", Obj.IVA_Trasladado)
                cmd.Parameters.AddWithValue("@IVA_Retenido", Obj.IVA_Retenido)
                cmd.Parameters.AddWithValue("@ISR_Retenido", Obj.ISR_Retenido)
                cmd.Parameters.AddWithValue("@Total", Obj.Total)
                cmd.Parameters.AddWithValue("@Pagado", Obj.Pagado)
                cmd.Parameters.AddWithValue("@Saldo", Obj.Saldo)
                cmd.Parameters.AddWithValue("@Notas", Obj.Notas)
                cmd.Parameters.AddWithValue("@FormaPago", Obj.FormaPago)
                cmd.Parameters.AddWithValue("@MetodoPago", Obj.MetodoPago)
                cmd.Parameters.AddWithValue("@Uso_Del_CFDI", Obj.Uso_Del_CFDI)
                cmd.Parameters.AddWithValue("@CondicionesDePago", Obj.CondicionesDePago)
                cmd.Parameters.AddWithValue("@Moneda", Obj.Moneda)
                cmd.Parameters.AddWithValue("@Cotizacion", Obj.Cotizacion)
                cmd.Parameters.AddWithValue("@Archivo_txt", Obj.Archivo_txt)
                cmd.Parameters.AddWithValue("@Cadena_Imagen_QR_Code", Obj.Cadena_Imagen_QR_Code)
                ' The connection opened here stays open through the identity query below and is
                ' closed only after it.
                ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using

            ' obtener el valor del Id insertado
            strSql = "SELECT @@IDENTITY AS Id_Max"
            Using cmd1 As OleDbCommand = New OleDbCommand(strSql, ConexionBase)
                cmd1.CommandType = System.Data.CommandType.Text
                Using reader1 As OleDbDataReader = cmd1.ExecuteReader()
                    If reader1.HasRows Then
                        While reader1.Read
                            IdInsertado = IIf(IsNumeric(reader1("Id_Max")), reader1("Id_Max"), 0)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            Return IdInsertado

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads one invoice by Id into a new Factura. When no row matches, the object is returned
    ''' without any value copied from the table. The Integer Id is concatenated into the SQL text
    ''' rather than passed as a parameter.
    ''' </summary>
    Public Function Cargar(Id As Integer) As Factura

        Dim strSql As String = "SELECT * FROM Facturas WHERE (Id = " + Id.ToString + ")"

        Try
            Dim objFactura = New Factura()
            Using cmd As New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = System.Data.CommandType.Text
                ConexionBase.Open()
                Using reader As OleDbDataReader = cmd.ExecuteReader()
                    If reader.HasRows Then
                        While reader.Read()
                            With objFactura
                                ' IIf evaluates both branches, so reader(column) is read even when
                                ' the fallback is chosen. The fallback is 0 for numeric columns
                                ' and an empty string for text columns.
                                .Id = IIf(IsNumeric(reader("Id")), reader("Id"), 0)
                                .Id_Cliente = IIf(IsNumeric(reader("Id_Cliente")), reader("Id_Cliente"), 0)
                                ' A Fecha that is not a date becomes the current time, so loading
                                ' the same row twice can give different values.
                                .Fecha = IIf(IsDate(reader("Fecha")), reader("Fecha"), DateTime.Now)
                                .Comprobante = IIf(IsDBNull(reader("Comprobante")) = False, reader("Comprobante"), "")
                                .Status = IIf(IsDBNull(reader("Status")) = False, reader("Status"), "")
                                .Serie = IIf(IsDBNull(reader("Serie")) = False, reader("Serie"), "")
                                .Folio = IIf(IsNumeric(reader("Folio")), reader("Folio"), 0)
                                .SubTotal1 = IIf(IsNumeric(reader("SubTotal1")), reader("SubTotal1"), 0)
                                .Descuento = IIf(IsNumeric(reader("Descuento")), reader("Descuento"), 0)
                                .SubTotalFinal = IIf(IsNumeric(reader("SubTotalFinal")), reader("SubTotalFinal"), 0)
                                .IVA_Trasladado = IIf(IsNumeric(reader("IVA_Trasladado")), reader("IVA_Trasladado"), 0)
                                .IVA_Retenido = IIf(IsNumeric(reader("IVA_Retenido")), reader("IVA_Retenido"), 0)
                                .ISR_Retenido = IIf(IsNumeric(reader("ISR_Retenido")), reader("ISR_Retenido"), 0)
                                .Total = IIf(IsNumeric(reader("Total")), reader("Total"), 0)
                                .Pagado = IIf(IsNumeric(reader("Pagado")), reader("Pagado"), 0)
                                .Saldo = IIf(IsNumeric(reader("Saldo")), reader("Saldo"), 0)
                                .Notas = IIf(IsDBNull(reader("Notas")) = False, reader("Notas"), "")
                                .FormaPago = IIf(IsDBNull(reader("FormaPago")) = False, reader("FormaPago"), "")
                                .MetodoPago = IIf(IsDBNull(reader("MetodoPago")) = False, reader("MetodoPago"), "")
                                .Uso_Del_CFDI = IIf(IsDBNull(reader("Uso_Del_CFDI")) = False, reader("Uso_Del_CFDI"), "")
                                .CondicionesDePago = IIf(IsDBNull(reader("CondicionesDePago")) = False, reader("CondicionesDePago"), "")
                                .Moneda = IIf(IsDBNull(reader("Moneda")) = False, reader("Moneda"), "")
                                .Cotizacion = IIf(IsNumeric(reader("Cotizacion")), reader("Cotizacion"), 0)
                                .Archivo_txt = IIf(IsDBNull(reader("Archivo_txt")) = False, reader("Archivo_txt"), "")
                                ' A null UUID loads as an empty string, which is the value
                                ' Listar_Comprobantes_De_Clientes excludes with UUID <> ''.
                                .UUID = IIf(IsDBNull(reader("UUID")) = False, reader("UUID"), "")
                                .FechaTimbrado = IIf(IsDBNull(reader("FechaTimbrado")) = False, reader("FechaTimbrado"), "")
                                .RFCProvCertif = IIf(IsDBNull(reader("RFCProvCertif")) = False, reader("RFCProvCertif"), "")
                                .Leyenda = IIf(IsDBNull(reader("Leyenda")) = False, reader("Leyenda"), "")
                                .SelloCFD = IIf(IsDBNull(reader("SelloCFD")) = False, reader("SelloCFD"), "")
                                .NoCertificadoSAT = IIf(IsDBNull(reader("NoCertificadoSAT")) = False, reader("NoCertificadoSAT"), "")
                                .SelloSAT = IIf(IsDBNull(reader("SelloSAT")) = False, reader("SelloSAT"), "")
                                .CadenaOriginal = IIf(IsDBNull(reader("CadenaOriginal")) = False, reader("CadenaOriginal"), "")
                                .Cadena_Imagen_QR_Code = IIf(IsDBNull(reader("Cadena_Imagen_QR_Code")) = False, reader("Cadena_Imagen_QR_Code"), "")
                            End With
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return objFactura

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Overwrites every column of the Facturas row whose Id is Obj.Id, including the stamping
    ''' fields, and returns True whenever no exception occurs, even if no row has that Id. When
    ''' ActualizaConceptos is True, which is the default, all Facturas_Conceptos rows of the invoice
    ''' are deleted afterwards. Nothing in this class inserts them again, so a caller passing True
    ''' has to store the line items again itself. ActualizarsaldoFacturaPPD passes False to keep
    ''' them.
    ''' </summary>
    Public Function Actualizar(Obj As Factura, Optional ActualizaConceptos As Boolean = True) As Boolean
        ' Placeholders are bound by position, so @Id must remain the last parameter added because
        ' the WHERE clause comes after all SET assignments.
        Dim strSql As String = "UPDATE Facturas SET Id_Cliente = @Id_Cliente, Fecha = @Fecha, Comprobante = @Comprobante, Status = @Status, Serie = @Serie, Folio = @Folio, SubTotal1 = @SubTotal1, Descuento = @Descuento, SubTotalFinal = @SubTotalFinal, IVA_Trasladado = @IVA_Trasladado, IVA_Retenido = @IVA_Retenido, ISR_Retenido = @ISR_Retenido, Total = @Total, Pagado = @Pagado, Saldo = @Saldo, Notas = @Notas, FormaPago = @FormaPago, MetodoPago = @MetodoPago, Uso_Del_CFDI = @Uso_Del_CFDI, CondicionesDePago = @CondicionesDePago, Moneda = @Moneda, Cotizacion = @Cotizacion, Archivo_txt = @Archivo_txt, UUID = @UUID, FechaTimbrado = @FechaTimbrado, RFCProvCertif = @RFCProvCertif, Leyenda = @Leyenda, SelloCFD = @SelloCFD, NoCertificadoSAT = @NoCertificadoSAT, SelloSAT = @SelloSAT, CadenaOriginal = @CadenaOriginal, Cadena_Imagen_QR_Code = @Cadena_Imagen_QR_Code WHERE Id = @Id"

        Try
            Using cmd = New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = System.Data.CommandType.Text
                cmd.Parameters.AddWithValue("@Id_Cliente", Obj.Id_Cliente)
                ' Unlike Insertar, Fecha is passed with its time of day.
                cmd.Parameters.AddWithValue("@Fecha", Obj.Fecha)
                cmd.Parameters.AddWithValue("@Comprobante", Obj.Comprobante)
                cmd.Parameters.AddWithValue("@Status", Obj.Status)
                cmd.Parameters.AddWithValue("@Serie", Obj.Serie)
                cmd.Parameters.AddWithValue("@Folio", Obj.Folio)
                cmd.Parameters.AddWithValue("@SubTotal1", Obj.SubTotal1)
                cmd.Parameters.AddWithValue("@Descuento", Obj.Descuento)
                cmd.Parameters.AddWithValue("@SubTotalFinal", Obj.SubTotalFinal)
                cmd.Parameters.AddWithValue("@IVA_Trasladado", Obj.IVA_Trasladado)
                cmd.Parameters.AddWithValue("@IVA_Retenido", Obj.IVA_Retenido)
                cmd.Parameters.AddWithValue("@ISR_Retenido", Obj.ISR_Retenido)
                cmd.Parameters.AddWithValue("@Total", Obj.Total)
                cmd.Parameters.AddWithValue("@Pagado", Obj.Pagado)
                cmd.Parameters.AddWithValue("@Saldo", Obj.Saldo)
                cmd.Parameters.AddWithValue("@Notas", Obj.Notas)
                cmd.Parameters.AddWithValue("@FormaPago", Obj.FormaPago)
                cmd.Parameters.AddWithValue("@MetodoPago", Obj.MetodoPago)
                cmd.Parameters.AddWithValue("@Uso_Del_CFDI", Obj.Uso_Del_CFDI)
                cmd.Parameters.AddWithValue("@CondicionesDePago", Obj.CondicionesDePago)
                cmd.Parameters.AddWithValue("@Moneda", Obj.Moneda)
                cmd.Parameters.AddWithValue("@Cotizacion", Obj.Cotizacion)
                cmd.Parameters.AddWithValue("@Archivo_txt", Obj.Archivo_txt)
                cmd.Parameters.AddWithValue("@UUID", Obj.UUID)
                cmd.Parameters.AddWithValue("@FechaTimbrado", Obj.FechaTimbrado)
                cmd.Parameters.AddWithValue("@RFCProvCertif", Obj.RFCProvCertif)
                cmd.Parameters.AddWithValue("@Leyenda", Obj.Leyenda)
                cmd.Parameters.AddWithValue("@SelloCFD", Obj.SelloCFD)
                cmd.Parameters.AddWithValue("@NoCertificadoSAT", Obj.NoCertificadoSAT)
                cmd.Parameters.AddWithValue("@SelloSAT", Obj.SelloSAT)
                cmd.Parameters.AddWithValue("@CadenaOriginal", Obj.CadenaOriginal)
                cmd.Parameters.AddWithValue("@Cadena_Imagen_QR_Code", Obj.Cadena_Imagen_QR_Code)
                cmd.Parameters.AddWithValue("@Id", Obj.Id)


                ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using

            ' The connection is closed between the UPDATE and the DELETE, and no transaction joins
            ' them, so if the DELETE fails the header update has already been stored.
            ConexionBase.Close()

            If ActualizaConceptos = True Then
                ' Borrar las partidas de la factura
                strSql = "DELETE FROM Facturas_Conceptos WHERE Id_Factura = " + Obj.Id.ToString
                Using cmd3 As OleDbCommand = New OleDbCommand(strSql, ConexionBase)
                    cmd3.CommandType = System.Data.CommandType.Text
                    ConexionBase.Open()
                    cmd3.ExecuteNonQuery()
                End Using
                ConexionBase.Close()
                Return True
            Else
                Return True
            End If


        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Deletes the Facturas row with Id xId and returns True when no exception occurs, including
    ''' when no row matched. Only the Facturas table is changed by this method.
    ''' </summary>
    Public Function Eliminar(xId As Integer) As Boolean

        Dim strSql As String = "DELETE FROM Facturas WHERE Id = @ID"
        Try
            Using cmd As New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = System.Data.CommandType.Text
                cmd.Parameters.AddWithValue("@ID", xId)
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
    ''' Loads every line item of one invoice, or returns an empty list when it has none. There is no
    ''' ORDER BY, so the order is whatever the provider returns. Text columns fall back to empty
    ''' strings, and numeric columns fall back to 0, including the Traslada_IVA, Retiene_IVA,
    ''' Retiene_ISR and IVA_Exento flags.
    ''' </summary>
    Public Function Get_ListaConceptos(xId_Factura As Integer) As List(Of Facturas_Conceptos)
        Dim ListaFacturas_Conceptos As New List(Of Facturas_Conceptos)
        Dim strSql As String = "SELECT * FROM Facturas_Conceptos WHERE (Id_Factura = " + xId_Factura.ToString + ")"

        Try
            Using cmd = New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = System.Data.CommandType.Text
                ConexionBase.Open()
                Using reader As OleDbDataReader = cmd.ExecuteReader
                    If reader.HasRows Then
                        Dim objFacturas_Conceptos As Facturas_Conceptos
                        While reader.Read
                            objFacturas_Conceptos = New Facturas_Conceptos()
                            With objFacturas_Conceptos
                                .Id = IIf(IsNumeric(reader("Id")), reader("Id"), 0)
                                .Id_Factura = IIf(IsNumeric(reader("Id_Factura")), reader("Id_Factura"), 0)
                                .Codigo = IIf(IsDBNull(reader("Codigo")) = False, reader("Codigo"), "")
                                .NoIdentificacion = IIf(IsDBNull(reader("NoIdentificacion")) = False, reader("NoIdentificacion"), "")
                                .ClaveProdServ = IIf(IsDBNull(reader("ClaveProdServ")) = False, reader("ClaveProdServ"), "")
                                .ClaveUnidad = IIf(IsDBNull(reader("ClaveUnidad")) = False, reader("ClaveUnidad"), "")
                                .UnidadMedida = IIf(IsDBNull(reader("UnidadMedida")) = False, reader("UnidadMedida"), "")
                                .Concepto = IIf(IsDBNull(reader("Concepto")) = False, reader("Concepto"), "")
                                .ObjImponible = IIf(IsDBNull(reader("ObjImponible")) = False, reader("ObjImponible"), "")

                                .PrecioUnitario = IIf(IsNumeric(reader("PrecioUnitario")), reader("PrecioUnitario"), 0)
                                .Cantidad = IIf(IsNumeric(reader("Cantidad")), reader("Cantidad"), 0)
                                .SubTotal1 = IIf(IsNumeric(reader("SubTotal1")), reader("SubTotal1"), 0)
                                .Descuento = IIf(IsNumeric(reader("Descuento")), reader("Descuento"), 0)
                                .SubTotalFinal = IIf(IsNumeric(reader("SubTotalFinal")), reader("SubTotalFinal"), 0)
                                .IVA_Trasladado = IIf(IsNumeric(reader("IVA_Trasladado")), reader("IVA_Trasladado"), 0)
                                .IVA_Retenido = IIf(IsNumeric(reader("IVA_Retenido")), reader("IVA_Retenido"), 0)
                                .ISR_Retenido = IIf(IsNumeric(reader("ISR_Retenido")), reader("ISR_Retenido"), 0)
                                .TotalFinal = IIf(IsNumeric(reader("TotalFinal")), reader("TotalFinal"), 0)

                                .Tasa_IVA_Trasladado = IIf(IsNumeric(reader("Tasa_IVA_Trasladado")), reader("Tasa_IVA_Trasladado"), 0)
                                .Tasa_IVA_Retenido = IIf(IsNumeric(reader("Tasa_IVA_Retenido")), reader("Tasa_IVA_Retenido"), 0)
                                .Tasa_ISR_Retenido = IIf(IsNumeric(reader("Tasa_ISR_Retenido")), reader("Tasa_ISR_Retenido"), 0)

                                .Base_IVA_Trasladado = IIf(IsNumeric(reader("Base_IVA_Trasladado")), reader("Base_IVA_Trasladado"), 0)
                                .Base_IVA_Retenido = IIf(IsNumeric(reader("Base_IVA_Retenido")), reader("Base_IVA_Retenido"), 0)
                                .Base_ISR_Retenido = IIf(IsNumeric(reader("Base_ISR_Retenido")), reader("Base_ISR_Retenido"), 0)


                                .Traslada_IVA = IIf(IsNumeric(reader("Traslada_IVA")), reader("Traslada_IVA"), 0)
                                .Retiene_IVA = IIf(IsNumeric(reader("Retiene_IVA")), reader("Retiene_IVA"), 0)
                                .Retiene_ISR = IIf(IsNumeric(reader("Retiene_ISR")), reader("Retiene_ISR"), 0)
                                .IVA_Exento = IIf(IsNumeric(reader("IVA_Exento")), reader("IVA_Exento"), 0)
                            End With
                            ListaFacturas_Conceptos.Add(objFacturas_Conceptos)
                            objFacturas_Conceptos = Nothing
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            Return ListaFacturas_Conceptos
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Stores the file at PathArchivo as binary content in the Archivo_XML column of invoice
    ''' Id_Factura. A missing file shows a message box and returns False without touching the table.
    ''' Read or database errors are rethrown after the connection is closed, and True is returned
    ''' even when no row has that Id.
    ''' </summary>
    Public Function Poner_XML_Timbrado_En_BaseDeDatos(PathArchivo As String, Id_Factura As Integer) As Boolean
        If Not System.IO.File.Exists(PathArchivo) Then
            MsgBox("No existe el archivo " + PathArchivo, MsgBoxStyle.Critical, "Error al grabar CFDI timbrado en base de datos.")
            Return False
        End If

        Dim strSql As String = "UPDATE Facturas SET Archivo_XML = @Archivo_XML WHERE Id = " + Id_Factura.ToString
        Try
            ' The file is read into memory in a single Read call and closed before the connection
            ' is opened, so the file handle is not held during the database work.
            Dim fileInput As New IO.FileStream(PathArchivo, IO.FileMode.Open, IO.FileAccess.Read)
            Dim rawData() As Byte = New Byte(fileInput.Length) {}
            fileInput.Read(rawData, 0, fileInput.Length)
            fileInput.Close()

            Using cmd = New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = System.Data.CommandType.Text
                ' The name lacks the @ of the placeholder, but binding is by position, so this
                ' value still fills the only placeholder in the statement.
                cmd.Parameters.AddWithValue("Archivo_XML", rawData)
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
    ''' Writes the stored Archivo_XML bytes of invoice Id_Factura to PathArchivo. If the invoice has
    ''' no row or its column is null, False is returned, and any file that was at that path has
    ''' already been deleted.
    ''' </summary>
    Public Function Sacar_XML_Timbrado_De_BaseDeDatos(PathArchivo As String, Id_Factura As Integer) As Boolean
        If IO.File.Exists(PathArchivo) Then
            ' The delete matters because FileMode.OpenOrCreate below does not truncate, so a
            ' longer existing file would otherwise keep its trailing bytes after the new content.
            IO.File.Delete(PathArchivo)
        End If

        Dim strSql As String = "SELECT Archivo_XML FROM Facturas WHERE (Id = " + Id_Factura.ToString + ")"
        Dim myData() As Byte = Nothing
        Try
            Using cmd = New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = System.Data.CommandType.Text
                ConexionBase.Open()
                Using reader As OleDbDataReader = cmd.ExecuteReader()
                    If reader.HasRows Then
                        While reader.Read
                            ' A null column leaves myData as Nothing, which produces the False
                            ' result below.
                            If Not IsDBNull(reader(0)) Then
                                myData = CType(reader(0), Byte())
                            End If
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            If myData Is Nothing Then
                Return False
            End If

            Dim xNumBytes As Long = UBound(myData)
            Dim SaveFile As New System.IO.FileStream(PathArchivo, IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            SaveFile.Write(myData, 0, xNumBytes)
            SaveFile.Close()
            SaveFile = Nothing
            Return True

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Lists the stamped invoices of one client, leaving out the invoice xId_FacturaExcluida. The
    ''' condition UUID &lt;&gt; '' drops both empty and null UUIDs, because a comparison with null
    ''' is never true.
    ''' </summary>
    Public Function Listar_Comprobantes_De_Clientes(xId_Cliente As Integer, xId_FacturaExcluida As Integer) As DataTable
        Dim strSql As String = "SELECT Facturas.Id, Facturas.Fecha, Facturas.Comprobante, Facturas.Serie, Facturas.Folio, Facturas.Total, Facturas.Status, Clientes.RFC, Clientes.Nombre FROM Clientes INNER JOIN Facturas ON Clientes.Id = Facturas.Id_Cliente WHERE (Facturas.Id_Cliente = " + xId_Cliente.ToString + ") AND (Facturas.Id <> " + xId_FacturaExcluida.ToString + ") AND (Facturas.UUID <> '') ORDER BY Facturas.Fecha, Facturas.Comprobante, Facturas.Serie, Facturas.Folio, Facturas.Total, Facturas.Status, Clientes.RFC"

        Try
            Using dt As New DataTable()
                Dim reader As OleDbDataReader
                Using cmd As New OleDbCommand(strSql, ConexionBase)
                    cmd.CommandType = System.Data.CommandType.Text
                    ConexionBase.Open()
                    reader = cmd.ExecuteReader()
                End Using
                dt.Load(reader)
                ConexionBase.Close()
                Return dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs the caller's complete SQL text as given and returns its rows as a DataTable. No
    ''' parameters are added, so any values must already be written into the text.
    ''' </summary>
    Public Function Listar_Facturas_PPD_De_Cliente(sql As String) As DataTable
        Try
            Using dt As New DataTable()
                Dim reader As OleDbDataReader
                Using cmd As New OleDbCommand(sql, ConexionBase)
                    cmd.CommandType = System.Data.CommandType.Text
                    ConexionBase.Open()
                    reader = cmd.ExecuteReader()
                End Using
                dt.Load(reader)
                ConexionBase.Close()
                Return dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Recomputes Pagado and Saldo of one invoice from its payment complement details and saves
    ''' them. Payments are summed in pesos as ImporteCobrado times Cot, then converted back into the
    ''' invoice currency by dividing by Cotizacion. For example, Total 1000, Cotizacion 20 and
    ''' payments summing to 5000 give Pagado 5000/20 = 250 and Saldo 1000-250 = 750. Exceptions from
    ''' the query, Cargar or Actualizar are not rethrown and are reported as False.
    ''' </summary>
    Public Function ActualizarsaldoFacturaPPD(xId_Factura As Integer) As Boolean
        Dim strSql As String = "SELECT SUM(ImporteCobrado *  Cot) as TotalCobradoEnPesos FROM ComplementoPagos_Detalles WHERE (Id_Factura= " + xId_Factura.ToString + ")"
        Dim TotalCobradoEnPesos As Decimal = 0

        Try
            Using cmd = New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using reader As OleDbDataReader = cmd.ExecuteReader
                    If reader.HasRows Then
                        While reader.Read
                            ' SUM over no detail rows returns null, which is not numeric, so the
                            ' total stays 0, Pagado becomes 0 and Saldo becomes the full Total.
                            TotalCobradoEnPesos = IIf(IsNumeric(reader("TotalCobradoEnPesos")), reader("TotalCobradoEnPesos"), 0)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            ' Se encontró el total en pesos cobrado de la factura
            Dim Factura As Factura = Cargar(xId_Factura)
            With Factura
                Dim SaldoEnPesos As Decimal = .Saldo * .Cotizacion
                ' A Cotizacion of 0 makes this Decimal division throw, and the Catch then returns
                ' False.
                .Pagado = TotalCobradoEnPesos / .Cotizacion
                .Saldo = .Total - .Pagado
            End With
            ' Actualizar la factura en la tabla facturas
            If Not Actualizar(Factura, False) Then
                Return False
            End If

        Catch ex As Exception
            ConexionBase.Close()
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Uses the same column mapping as Cargar but selects by UUID through a parameter. If no row
    ''' matches, the new Factura is returned unfilled. If several rows share the UUID, the values of
    ''' the last one read remain.
    ''' </summary>
    Public Function Cargar_Por_UUID(strUUID As String) As Factura
        Dim strSql As String = "SELECT * FROM Facturas WHERE (UUID=@UUID)"

        Try
            Dim objFactura = New Factura()
            Using cmd As New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = System.Data.CommandType.Text
                cmd.Parameters.AddWithValue("@UUID", strUUID)
                ConexionBase.Open()
                Using reader As OleDbDataReader = cmd.ExecuteReader()
                    If reader.HasRows Then
                        While reader.Read()
                            With objFactura
                                .Id = IIf(IsNumeric(reader("Id")), reader("Id"), 0)
                                .Id_Cliente = IIf(IsNumeric(reader("Id_Cliente")), reader("Id_Cliente"), 0)
                                .Fecha = IIf(IsDate(reader("Fecha")), reader("Fecha"), DateTime.Now)
                                .Comprobante = IIf(IsDBNull(reader("Comprobante")) = False, reader("Comprobante"), "")
                                .Status = IIf(IsDBNull(reader("Status")) = False, reader("Status"), "")
                                .Serie = IIf(IsDBNull(reader("Serie")) = False, reader("Serie"), "")
                                .Folio = IIf(IsNumeric(reader("Folio")), reader("Folio"), 0)
                                .SubTotal1 = IIf(IsNumeric(reader("SubTotal1")), reader("SubTotal1"), 0)
                                .Descuento = IIf(IsNumeric(reader("Descuento")), reader("Descuento"), 0)
                                .SubTotalFinal = IIf(IsNumeric(reader("SubTotalFinal")), reader("SubTotalFinal"), 0)
                                .IVA_Trasladado = IIf(IsNumeric(reader("IVA_Trasladado")), reader("IVA_Trasladado"), 0)
                                .IVA_Retenido = IIf(IsNumeric(reader("IVA_Retenido")), reader("IVA_Retenido"), 0)
                                .ISR_Retenido = IIf(IsNumeric(reader("ISR_Retenido")), reader("ISR_Retenido"), 0)
                                .Total = IIf(IsNumeric(reader("Total")), reader("Total"), 0)
                                .Pagado = IIf(IsNumeric(reader("Pagado")), reader("Pagado"), 0)
                                .Saldo = IIf(IsNumeric(reader("Saldo")), reader("Saldo"), 0)
                                .Notas = IIf(IsDBNull(reader("Notas")) = False, reader("Notas"), "")
                                .FormaPago = IIf(IsDBNull(reader("FormaPago")) = False, reader("FormaPago"), "")
                                .MetodoPago = IIf(IsDBNull(reader("MetodoPago")) = False, reader("MetodoPago"), "")
                                .Uso_Del_CFDI = IIf(IsDBNull(reader("Uso_Del_CFDI")) = False, reader("Uso_Del_CFDI"), "")
                                .CondicionesDePago = IIf(IsDBNull(reader("CondicionesDePago")) = False, reader("CondicionesDePago"), "")
                                .Moneda = IIf(IsDBNull(reader("Moneda")) = False, reader("Moneda"), "")
                                .Cotizacion = IIf(IsNumeric(reader("Cotizacion")), reader("Cotizacion"), 0)
                                .Archivo_txt = IIf(IsDBNull(reader("Archivo_txt")) = False, reader("Archivo_txt"), "")
                                .UUID = IIf(IsDBNull(reader("UUID")) = False, reader("UUID"), "")
                                .FechaTimbrado = IIf(IsDBNull(reader("FechaTimbrado")) = False, reader("FechaTimbrado"), "")
                                .RFCProvCertif = IIf(IsDBNull(reader("RFCProvCertif")) = False, reader("RFCProvCertif"), "")
                                .Leyenda = IIf(IsDBNull(reader("Leyenda")) = False, reader("Leyenda"), "")
                                .SelloCFD = IIf(IsDBNull(reader("SelloCFD")) = False, reader("SelloCFD"), "")
                                .NoCertificadoSAT = IIf(IsDBNull(reader("NoCertificadoSAT")) = False, reader("NoCertificadoSAT"), "")
                                .SelloSAT = IIf(IsDBNull(reader("SelloSAT")) = False, reader("SelloSAT"), "")
                                .CadenaOriginal = IIf(IsDBNull(reader("CadenaOriginal")) = False, reader("CadenaOriginal"), "")
                                .Cadena_Imagen_QR_Code = IIf(IsDBNull(reader("Cadena_Imagen_QR_Code")) = False, reader("Cadena_Imagen_QR_Code"), "")
                            End With
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return objFactura

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the Id of the invoice with this UUID, 0 when none matches, or the last Id read when
    ''' several rows share it.
    ''' </summary>
    Public Function Get_Id_Factura(UUID As String) As Integer

        Dim strSql As String = "SELECT Id FROM Facturas WHERE (UUID=@UUID)"
        Dim id As Integer = 0

        Try
            Using cmd As New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = System.Data.CommandType.Text
                cmd.Parameters.AddWithValue("@UUID", UUID)
                ConexionBase.Open()
                Using reader As OleDbDataReader = cmd.ExecuteReader()
                    If reader.HasRows Then
                        While reader.Read()
                            id = IIf(IsNumeric(reader("Id")) = True, reader("Id"), 0)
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

    ''' <summary>
    ''' Sums Total over the credit notes returned by Get_NC_Relacionadas, giving 0 when there are
    ''' none. Each note is fully loaded only to read its Total.
    ''' </summary>
    Public Function GetTotalEnNC(xId_factura As Integer) As Decimal
        Dim Total As Decimal = 0
        Dim ListaNC As List(Of NotaDeCredito) = Get_NC_Relacionadas(xId_factura)

        For Each x In ListaNC
            Total += x.Total
        Next

        Return Total
    End Function

    ''' <summary>
    ''' Returns the credit notes whose Id_Factura is this invoice and whose Status equals
    ''' 'TIMBRADO', each loaded through D_NotasDeCredito.Cargar. Returns an empty list when none
    ''' match.
    ''' </summary>
    Public Function Get_NC_Relacionadas(xId_Factura As Integer) As List(Of NotaDeCredito)
        Dim strSql As String = "SELECT Id FROM NotasDeCredito Where (Id_Factura = " + xId_Factura.ToString + ") AND (Status = 'TIMBRADO')"
        Dim Id As Integer
        Dim ListaNC As New List(Of NotaDeCredito)
        Dim Ids As New List(Of Integer)

        Try
            Dim D_NC As New D_NotasDeCredito()
            Using cmd = New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()

                Using reader As OleDbDataReader = cmd.ExecuteReader
                    If reader.HasRows Then
                        While reader.Read()
                            Id = IIf(IsNumeric(reader("Id")), reader("Id"), 0)
                            ' The notes are loaded after the shared connection is closed.
                            Ids.Add(Id)
                        End While
                    End If
                End Using
            End Using

            ConexionBase.Close()
            For Each Id In Ids
                ListaNC.Add(D_NC.Cargar(Id))
            Next

            Return ListaNC

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the payment complements that have detail rows for this invoice, each loaded through
    ''' D_Complemento_Pago.Cargar. The join yields one Id per matching detail row, so a complement
    ''' with two detail rows for the same invoice is loaded and returned twice.
    ''' </summary>
    Public Function Get_REPs_Relacionados(xId_Factura As Integer) As List(Of Complemento_Pago)
        Dim Id As Integer
        Dim ListaREP As New List(Of Complemento_Pago)
        Dim Ids As New List(Of Integer)
        Dim D_REP As New D_Complemento_Pago
        Dim strSql As String = "SELECT ComplementosPagos.Id FROM ComplementosPagos INNER JOIN ComplementoPagos_Detalles ON ComplementosPagos.Id = ComplementoPagos_Detalles.Id_ComplementoPago WHERE (ComplementoPagos_Detalles.Id_Factura=" + xId_Factura.ToString + ")"

        Try

            Using cmd As New OleDbCommand(strSql, ConexionBase)
                cmd.CommandType = System.Data.CommandType.Text
                ConexionBase.Open()

                Using reader As OleDbDataReader = cmd.ExecuteReader()
                    If reader.HasRows Then
                        While reader.Read()
                            Id = IIf(IsNumeric(reader("Id")), reader("Id"), 0)
                            Ids.Add(Id)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            ' The payment complements are loaded after the shared connection is closed.
            For Each Id In Ids
                ListaREP.Add(D_REP.Cargar(Id))
            Next
            Return ListaREP

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
End Class
