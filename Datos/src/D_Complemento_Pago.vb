' Reads and writes payment receipt rows in ComplementosPagos and their lines in
' ComplementoPagos_Detalles over OLE DB, using the ConexionBase connection inherited from
' Conexion. Each method builds its SQL, opens that one shared connection, runs a single command
' and closes it again. Calls must therefore not overlap, because opening a connection that is
' already open throws. Listing and search methods return DataTables, while Cargar and
' Get_Lista_Detalles copy rows into entity objects. The per-invoice balance helpers only count
' detail lines of receipts whose status is 'TIMBRADO'. A file is stored as raw bytes in
' Archivo_xml by Poner_XML_Timbrado_En_BaseDeDatos and written back to disk by
' Sacar_XML_Timbrado_De_BaseDeDatos.
Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' The class declares no fields of its own; all shared state is the inherited ConexionBase. Every
''' method here closes that connection before returning or rethrowing, so the next call can open it
''' again.
''' </summary>
Public Class D_Complemento_Pago
    Inherits Conexion

    ''' <summary>
    ''' Counts all receipt rows. COUNT always returns exactly one row, so the loop runs once and
    ''' Cant ends as that count, which is 0 for an empty table.
    ''' </summary>
    Public Function GetCantidadREPs() As Integer
        ' COUNT(id) skips rows whose id is NULL, so it counts rows with an id rather than raw
        ' rows.
        Dim xSql As String = "SELECT count(id) AS Cant from ComplementosPagos"
        Dim Cant As Integer

        Try
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = comando.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            Cant = IIf(IsNumeric(dr.Item("Cant")), dr.Item("Cant"), 0)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            Return Cant
        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns one page of receipts with their client names, highest Folio first. The whole joined
    ''' result is loaded, then rows outside the page are deleted, so the work grows with the table
    ''' size, not the page size. Receipts whose Id_Cliente matches no client are left out by the
    ''' inner join and never show up on any page.
    ''' </summary>
    Public Function Listar(Pagina As Integer, TamPagina As Integer) As DataTable

        Dim Sql As String
        Sql = "SELECT ComplementosPagos.Id, Clientes.Nombre, ComplementosPagos.Fecha, ComplementosPagos.Comprobante, ComplementosPagos.status, ComplementosPagos.Serie, ComplementosPagos.Folio, ComplementosPagos.Monto " &
              "FROM Clientes INNER JOIN ComplementosPagos ON Clientes.Id = ComplementosPagos.Id_Cliente " &
              "ORDER BY ComplementosPagos.Folio DESC"

        ' Pagina is 1-based. With Pagina 3 and TamPagina 20 the kept indexes are 60-20=40 through
        ' 60-1=59. Pagina 0 or less gives a range below zero, so every row is dropped and an empty
        ' table comes back.
        Dim FilaInicio As Integer = Pagina * TamPagina - TamPagina
        Dim FilaFin As Integer = Pagina * TamPagina - 1
        Dim RowIndex As Integer
        Dim DataReader As OleDbDataReader
        Dim DataTable As DataTable
        Try
            DataTable = New DataTable

            Using Comand As New OleDbCommand(Sql, ConexionBase)
                Comand.CommandType = CommandType.Text
                ConexionBase.Open()
                DataReader = Comand.ExecuteReader
            End Using
            DataTable.Load(DataReader)
            ConexionBase.Close()
            ' Deleting inside For Each works here because rows just loaded are Unchanged, and
            ' Delete only marks such a row as Deleted; it stays in Rows until AcceptChanges.
            For Each Row As DataRow In DataTable.Rows

                ' RowIndex counts from 0 in the ORDER BY Folio DESC order, so page 1 holds the
                ' highest Folio values.
                If RowIndex >= FilaInicio And RowIndex <= FilaFin Then
                    'Row it's ok
                Else
                    Row.Delete()
                End If
                ' Increment row index
                RowIndex += 1
            Next
            ' AcceptChanges physically removes the rows marked Deleted, leaving only the requested
            ' page in the table.
            DataTable.AcceptChanges()

            Return DataTable
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        Finally
            If Not DataTable Is Nothing Then DataTable.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Finds receipts whose client name, Comprobante or status contains Cadena anywhere. All hits
    ''' are returned unpaged, sorted by client name, then date, then the remaining listed columns.
    ''' An empty Cadena becomes '%%', which matches any row where at least one of the three columns
    ''' is not NULL.
    ''' </summary>
    Public Function Buscar(Cadena As String) As DataTable

        Dim Sql As String
        Sql = "SELECT ComplementosPagos.Id, Clientes.Nombre, ComplementosPagos.Fecha, ComplementosPagos.Comprobante, ComplementosPagos.status, ComplementosPagos.Serie, ComplementosPagos.Folio, ComplementosPagos.Monto " &
              "FROM Clientes INNER JOIN ComplementosPagos ON Clientes.Id = ComplementosPagos.Id_Cliente " &
              "WHERE (Clientes.Nombre LIKE @Cadena1) OR (ComplementosPagos.Comprobante LIKE @Cadena2) " &
              " OR (ComplementosPagos.status LIKE @Cadena3) ORDER BY Clientes.Nombre, ComplementosPagos.Fecha, ComplementosPagos.Comprobante, ComplementosPagos.status, ComplementosPagos.Serie, ComplementosPagos.Folio"

        Dim DataReader As OleDbDataReader
        Dim DataTable As DataTable
        Try
            DataTable = New DataTable
            Using Comand As New OleDbCommand(Sql, ConexionBase)
                Comand.CommandType = CommandType.Text
                ' OLE DB binds parameters by position, not by name. The same pattern is therefore
                ' added three times, once per placeholder, in the order the placeholders appear in
                ' the SQL.
                Comand.Parameters.AddWithValue("@Cadena1", "%" & Cadena & "%")
                Comand.Parameters.AddWithValue("@Cadena2", "%" & Cadena & "%")
                Comand.Parameters.AddWithValue("@Cadena3", "%" & Cadena & "%")
                ConexionBase.Open()
                DataReader = Comand.ExecuteReader
            End Using
            DataTable.Load(DataReader)
            ConexionBase.Close()

            Return DataTable
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        Finally
            If Not DataTable Is Nothing Then DataTable.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Overwrites every listed column of the receipt whose Id equals Obj.Id with the values in Obj.
    ''' Archivo_xml is not in the SET list, so XML stored earlier survives an update. Returns True
    ''' whenever the command runs, including when no row has that Id; any failure is rethrown.
    ''' </summary>
    Public Function Actualizar(Obj As Entidades.Complemento_Pago) As Boolean
        Dim xSql As String

        xSql = "UPDATE ComplementosPagos SET " &
               "Id_Cliente = @Id_Cliente, " &
               "Fecha = @Fecha, " &
               "Comprobante = @Comprobante, " &
               "Serie = @Serie, " &
               "Folio = @Folio, " &
               "Notas = @Notas, " &
               "status = @status, " &
               "Id_FormaDePago = @Id_FormaDePago, " &
               "Moneda = @Moneda, " &
               "TipoDeCambio = @TipoDeCambio, " &
               "Monto = @Monto, " &
               "NumOperacion = @NumOperacion, " &
               "RfcEmisorCtaOrd = @RfcEmisorCtaOrd, " &
               "NomBancoOrdExt = @NomBancoOrdExt, " &
               "CtaOrdenante = @CtaOrdenante, " &
               "RfcEmisorCtaBen = @RfcEmisorCtaBen, " &
               "CtaBeneficiario = @CtaBeneficiario, " &
               "TipoCadPago = @TipoCadPago, " &
               "CertPago = @CertPago, " &
               "CadPago = @CadPago, " &
               "SelloPago = @SelloPago, " &
               "Uso_Del_CFDI = @Uso_Del_CFDI, " &
               "Archivo_txt = @Archivo_txt, " &
               "UUID = @UUID, " &
               "FechaTimbrado = @FechaTimbrado, " &
               "CadenaOriginal = @CadenaOriginal, " &
               "SelloCFD = @SelloCFD, " &
               "RFCProvCertif = @RFCProvCertif, " &
               "SelloSAT = @SelloSAT, " &
               "NumCertificadoSAT = @NumCertificadoSAT, " &
               "TotalRetencionesIVA = @TotalRetencionesIVA, " &
               "TotalRetencionesISR = @TotalRetencionesISR, " &
               "TotalTrasladosBaseIVA16 = @TotalTrasladosBaseIVA16, " &
               "TotalTrasladosImpuestoIVA16 = @TotalTrasladosImpuestoIVA16, " &
               "TotalTrasladosBaseIVA8 = @TotalTrasladosBaseIVA8, " &
               "TotalTrasladosImpuestoIVA8 = @TotalTrasladosImpuestoIVA8, " &
               "TotalTrasladosBaseIVA0 = @TotalTrasladosBaseIVA0, " &
               "TotalTrasladosImpuestoIVA0 = @TotalTrasladosImpuestoIVA0, " &
               "TotalTrasladosBaseIVAExento = @TotalTrasladosBaseIVAExento, " &
               "Cadena_Imagen_QR_Code = @Cadena_Imagen_QR_Code " &
               "WHERE Id = @Id"

        Try

            ConexionBase.Open()
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ' Because OLE DB binds by position, these calls must follow the SET list order
                ' exactly, with @Id last to match the WHERE clause. Adding a column means
                ' inserting both the SET entry and its parameter at the same position.
                comando.Parameters.AddWithValue("@Id_Cliente", Obj.Id_Cliente)
                ' Only the date part is stored; the time of day in Obj.Fecha is dropped.
                comando.Parameters.AddWithValue("@Fecha", Obj.Fecha.Date)
                comando.Parameters.AddWithValue("@Comprobante", Obj.Comprobante.ToString)
                comando.Parameters.AddWithValue("@Serie", Obj.Serie.ToString)
                comando.Parameters.AddWithValue("@Folio", Obj.Folio)
                comando.Parameters.AddWithValue("@Notas", Obj.Notas.ToString)
                comando.Parameters.AddWithValue("@status", Obj.Status.ToString)
                comando.Parameters.AddWithValue("@Id_FormaDePago", Obj.Id_FormaDePago)
                comando.Parameters.AddWithValue("@Moneda", Obj.Moneda)
                comando.Parameters.AddWithValue("@TipoDeCambio", Obj.TipoDeCambio)
                comando.Parameters.AddWithValue("@Monto", Obj.Monto)
                comando.Parameters.AddWithValue("@NumOperacion", Obj.NumOperacion.ToString)
                comando.Parameters.AddWithValue("@RfcEmisorCtaOrd", Obj.RfcEmisorCtaOrd.ToString)
                comando.Parameters.AddWithValue("@NomBancoOrdExt", Obj.NomBancoOrdExt.ToString)
                comando.Parameters.AddWithValue("@CtaOrdenante", Obj.CtaOrdenante.ToString)
                comando.Parameters.AddWithValue("@RfcEmisorCtaBen", Obj.RfcEmisorCtaBen.ToString)
                comando.Parameters.AddWithValue("@CtaBeneficiario", Obj.CtaBeneficiario.ToString)
                comando.Parameters.AddWithValue("@TipoCadPago", Obj.TipoCadPago.ToString)
                comando.Parameters.AddWithValue("@CertPago", Obj.CertPago.ToString)
                comando.Parameters.AddWithValue("@CadPago", Obj.CadPago.ToString)
                comando.Parameters.AddWithValue("@SelloPago", Obj.SelloPago.ToString)
                comando.Parameters.AddWithValue("@Uso_Del_CFDI", Obj.Uso_Del_CFDI.ToString)
                comando.Parameters.AddWithValue("@Archivo_txt", Obj.Archivo_txt.ToString)
                comando.Parameters.AddWithValue("@UUID", Obj.UUID.ToString)
                comando.Parameters.AddWithValue("@FechaTimbrado", Obj.FechaTimbrado.ToString)
                comando.Parameters.AddWithValue("@CadenaOriginal", Obj.CadenaOriginal.ToString)
                comando.Parameters.AddWithValue("@SelloCFD", Obj.SelloCFD.ToString)
                comando.Parameters.AddWithValue("@RFCProvCertif", Obj.RFCProvCertif.ToString)
                comando.Parameters.AddWithValue("@SelloSAT", Obj.SelloSAT.ToString)
                comando.Parameters.AddWithValue("@NumCertificadoSAT", Obj.NumCertificadoSAT.ToString)
                comando.Parameters.AddWithValue("@TotalRetencionesIVA", Obj.TotalRetencionesIVA)
                comando.Parameters.AddWithValue("@TotalRetencionesISR", Obj.TotalRetencionesISR)
                comando.Parameters.AddWithValue("@TotalTrasladosBaseIVA16", Obj.TotalTrasladosBaseIVA16)
                comando.Parameters.AddWithValue("@TotalTrasladosImpuestoIVA16", Obj.TotalTrasladosImpuestoIVA16)
                comando.Parameters.AddWithValue("@TotalTrasladosBaseIVA8", Obj.TotalTrasladosBaseIVA8)
                comando.Parameters.AddWithValue("@TotalTrasladosImpuestoIVA8", Obj.TotalTrasladosImpuestoIVA8)
                comando.Parameters.AddWithValue("@TotalTrasladosBaseIVA0", Obj.TotalTrasladosBaseIVA0)
                comando.Parameters.AddWithValue("@TotalTrasladosImpuestoIVA0", Obj.TotalTrasladosImpuestoIVA0)
                comando.Parameters.AddWithValue("@TotalTrasladosBaseIVAExento", Obj.TotalTrasladosBaseIVAExento)
                comando.Parameters.AddWithValue("@Cadena_Imagen_QR_Code", Obj.Cadena_Imagen_QR_Code)
                comando.Parameters.AddWithValue("@Id", Obj.Id)
                comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try
    End Function
    ''' <summary>
    ''' Adds a new receipt row from Obj. Id is not among the columns, so Obj.Id is ignored and the
    ''' new row's Id is not returned; Get_UltimoId reads the highest Id in the table. Returns True
    ''' when the insert runs; any failure is rethrown after closing the connection.
    ''' </summary>
    Public Function Insertar(Obj As Entidades.Complemento_Pago) As Boolean
        Dim xSql As String

        xSql = "INSERT INTO ComplementosPagos (Id_Cliente, Fecha, Comprobante, Serie, Folio, Notas, status, Id_FormaDePago, Moneda, TipoDeCambio, Monto, NumOperacion, " &
               "RfcEmisorCtaOrd, NomBancoOrdExt, CtaOrdenante, RfcEmisorCtaBen, CtaBeneficiario, TipoCadPago, CertPago, CadPago, SelloPago, Uso_Del_CFDI, Archivo_txt, " &
               "UUID, FechaTimbrado, CadenaOriginal, SelloCFD, RFCProvCertif, SelloSAT, NumCertificadoSAT, TotalRetencionesIVA, TotalRetencionesISR, TotalTrasladosBaseIVA16, " &
               "TotalTrasladosImpuestoIVA16, TotalTrasladosBaseIVA8, TotalTrasladosImpuestoIVA8, TotalTrasladosBaseIVA0, TotalTrasladosImpuestoIVA0, TotalTrasladosBaseIVAExento, " &
               "Cadena_Imagen_QR_Code ) VALUES (@Id_Cliente, @Fecha, @Comprobante, @Serie, @Folio, @Notas, @status, @Id_FormaDePago, @Moneda, @TipoDeCambio, @Monto, @NumOperacion, " &
               "@RfcEmisorCtaOrd, @NomBancoOrdExt, @CtaOrdenante, @RfcEmisorCtaBen, @CtaBeneficiario, @TipoCadPago, @CertPago, @CadPago, @SelloPago, @Uso_Del_CFDI, @Archivo_txt, " &
               "@UUID, @FechaTimbrado, @CadenaOriginal, @SelloCFD, @RFCProvCertif, @SelloSAT, @NumCertificadoSAT, @TotalRetencionesIVA, @TotalRetencionesISR, @TotalTrasladosBaseIVA16, " &
               "@TotalTrasladosImpuestoIVA16, @TotalTrasladosBaseIVA8, @TotalTrasladosImpuestoIVA8, @TotalTrasladosBaseIVA0, @TotalTrasladosImpuestoIVA0, @TotalTrasladosBaseIVAExento, " &
               "@Cadena_Imagen_QR_Code)"


        Try

            ConexionBase.Open()
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ' These 40 parameters pair positionally with the 40 columns of the INSERT list. A
                ' column added or moved in the SQL must be matched here at the same index.
                comando.Parameters.AddWithValue("@Id_Cliente", Obj.Id_Cliente)
                comando.Parameters.AddWithValue("@Fecha", Obj.Fecha.Date)
                comando.Parameters.AddWithValue("@Comprobante", Obj.Comprobante.ToString)
                comando.Parameters.AddWithValue("@Serie", Obj.Serie.ToString)
                comando.Parameters.AddWithValue("@Folio", Obj.Folio)
                comando.Parameters.AddWithValue("@Notas", Obj.Notas.ToString)
                comando.Parameters.AddWithValue("@status", Obj.Status.ToString)
                comando.Parameters.AddWithValue("@Id_FormaDePago", Obj.Id_FormaDePago)
                comando.Parameters.AddWithValue("@Moneda", Obj.Moneda.ToString)
                comando.Parameters.AddWithValue("@TipoDeCambio", Obj.TipoDeCambio)
                comando.Parameters.AddWithValue("@Monto", Obj.Monto)
                comando.Parameters.AddWithValue("@NumOperacion", Obj.NumOperacion.ToString)
                comando.Parameters.AddWithValue("@RfcEmisorCtaOrd", Obj.RfcEmisorCtaOrd.ToString)
                comando.Parameters.AddWithValue("@NomBancoOrdExt", Obj.NomBancoOrdExt.ToString)
                comando.Parameters.AddWithValue("@CtaOrdenante", Obj.CtaOrdenante.ToString)
                comando.Parameters.AddWithValue("@RfcEmisorCtaBen", Obj.RfcEmisorCtaBen.ToString)
                comando.Parameters.AddWithValue("@CtaBeneficiario", Obj.CtaBeneficiario.ToString)
                comando.Parameters.AddWithValue("@TipoCadPago", Obj.TipoCadPago.ToString)
                comando.Parameters.AddWithValue("@CertPago", Obj.CertPago.ToString)
                comando.Parameters.AddWithValue("@CadPago", Obj.CadPago.ToString)
                comando.Parameters.AddWithValue("@SelloPago", Obj.SelloPago.ToString)
                comando.Parameters.AddWithValue("@Uso_Del_CFDI", Obj.Uso_Del_CFDI.ToString)
                comando.Parameters.AddWithValue("@Archivo_txt", Obj.Archivo_txt.ToString)
                comando.Parameters.AddWithValue("@UUID", Obj.UUID.ToString)
                comando.Parameters.AddWithValue("@FechaTimbrado", Obj.FechaTimbrado.ToString)
                comando.Parameters.AddWithValue("@CadenaOriginal", Obj.CadenaOriginal.ToString)
                comando.Parameters.AddWithValue("@SelloCFD", Obj.SelloCFD.ToString)
                comando.Parameters.AddWithValue("@RFCProvCertif", Obj.RFCProvCertif.ToString)
                comando.Parameters.AddWithValue("@SelloSAT", Obj.SelloSAT.ToString)
                comando.Parameters.AddWithValue("@NumCertificadoSAT", Obj.NumCertificadoSAT.ToString)
                comando.Parameters.AddWithValue("@TotalRetencionesIVA", Obj.TotalRetencionesIVA)
                comando.Parameters.AddWithValue("@TotalRetencionesISR", Obj.TotalRetencionesISR)
                comando.Parameters.AddWithValue("@TotalTrasladosBaseIVA16", Obj.TotalTrasladosBaseIVA16)
                comando.Parameters.AddWithValue("@TotalTrasladosImpuestoIVA16", Obj.TotalTrasladosImpuestoIVA16)
                comando.Parameters.AddWithValue("@TotalTrasladosBaseIVA8", Obj.TotalTrasladosBaseIVA8)
                comando.Parameters.AddWithValue("@TotalTrasladosImpuestoIVA8", Obj.TotalTrasladosImpuestoIVA8)
                comando.Parameters.AddWithValue("@TotalTrasladosBaseIVA0", Obj.TotalTrasladosBaseIVA0)
                comando.Parameters.AddWithValue("@TotalTrasladosImpuestoIVA0", Obj.TotalTrasladosImpuestoIVA0)
                comando.Parameters.AddWithValue("@TotalTrasladosBaseIVAExento", Obj.TotalTrasladosBaseIVAExento)
                comando.Parameters.AddWithValue("@Cadena_Imagen_QR_Code", Obj.Cadena_Imagen_QR_Code)

                comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Deletes the receipt row with this Id. Its ComplementoPagos_Detalles lines are not touched by
    ''' this statement. Returns True even when no row matched.
    ''' </summary>
    Public Function Eliminar(Id As Integer) As Boolean
        Dim xSql As String

        xSql = "DELETE FROM ComplementosPagos WHERE Id = @ID"

        Try
            Using commando As New OleDbCommand(xSql, ConexionBase)
                commando.CommandType = CommandType.Text
                commando.Parameters.AddWithValue("@ID", Id)
                ConexionBase.Open()
                commando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Loads one receipt by Id into a freshly constructed entity. When no row matches, that new
    ''' entity is returned untouched rather than Nothing. A missing receipt is therefore recognised
    ''' by its fields, not by a Nothing result.
    ''' </summary>
    Public Function Cargar(Id As Integer) As Entidades.Complemento_Pago
        Dim xSql As String

        ' Id is an Integer, so the text placed into the SQL is only digits and an optional minus
        ' sign.
        xSql = "SELECT * FROM ComplementosPagos WHERE (Id = " & Id.ToString() & ")"

        Try
            Dim obj As Entidades.Complemento_Pago
            obj = New Entidades.Complemento_Pago
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = comando.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            With obj
                                ' IIf evaluates both branches before choosing and returns Object,
                                ' which is then converted to the property's type. IsNumeric is
                                ' False for DBNull, so a null numeric column becomes 0.
                                .Id = IIf(IsNumeric(dr.Item("Id")), dr.Item("Id"), 0)
                                .Id_Cliente = IIf(IsNumeric(dr.Item("Id_Cliente")), dr.Item("Id_Cliente"), 0)
                                ' A null Fecha becomes the current date and time, not an empty or
                                ' minimum date.
                                .Fecha = IIf(Not IsDBNull(dr.Item("Fecha")), dr.Item("Fecha"), Date.Now)
                                ' Null text columns become empty strings, so a stored NULL and a
                                ' stored '' load the same way.
                                .Comprobante = IIf(Not IsDBNull(dr.Item("Comprobante")), dr.Item("Comprobante"), "")
                                .Serie = IIf(Not IsDBNull(dr.Item("Serie")), dr.Item("Serie"), "")
                                .Folio = IIf(IsNumeric(dr.Item("Folio")), dr.Item("Folio"), 0)
                                .Notas = IIf(Not IsDBNull(dr.Item("Notas")), dr.Item("Notas"), "")
                                .Status = IIf(Not IsDBNull(dr.Item("Status")), dr.Item("Status"), "")
                                .Id_FormaDePago = IIf(IsNumeric(dr.Item("Id_FormaDePago")), dr.Item("Id_FormaDePago"), 0)
                                .Moneda = IIf(Not IsDBNull(dr.Item("Moneda")), dr.Item("Moneda"), "")
                                .TipoDeCambio = IIf(IsNumeric(dr.Item("TipoDeCambio")), dr.Item("TipoDeCambio"), 0)
                                .Monto = IIf(IsNumeric(dr.Item("Monto")), dr.Item("Monto"), 0)
                                .NumOperacion = IIf(Not IsDBNull(dr.Item("NumOperacion")), dr.Item("NumOperacion"), "")
                                .RfcEmisorCtaOrd = IIf(Not IsDBNull(dr.Item("RfcEmisorCtaOrd")), dr.Item("RfcEmisorCtaOrd"), "")
                                .NomBancoOrdExt = IIf(Not IsDBNull(dr.Item("NomBancoOrdExt")), dr.Item("NomBancoOrdExt"), "")
                                .CtaOrdenante = IIf(Not IsDBNull(dr.Item("CtaOrdenante")), dr.Item("CtaOrdenante"), "")
                                .RfcEmisorCtaBen = IIf(Not IsDBNull(dr.Item("RfcEmisorCtaBen")), dr.Item("RfcEmisorCtaBen"), "")
                                .CtaBeneficiario = IIf(Not IsDBNull(dr.Item("CtaBeneficiario")), dr.Item("CtaBeneficiario"), "")

                                .TipoCadPago = IIf(Not IsDBNull(dr.Item("TipoCadPago")), dr.Item("TipoCadPago"), "")
                                .CertPago = IIf(Not IsDBNull(dr.Item("CertPago")), dr.Item("CertPago"), "")
                                .CadPago = IIf(Not IsDBNull(dr.Item("CadPago")), dr.Item("CadPago"), "")
                                .SelloPago = IIf(Not IsDBNull(dr.Item("SelloPago")), dr.Item("SelloPago"), "")

                                .Uso_Del_CFDI = IIf(Not IsDBNull(dr.Item("Uso_Del_CFDI")), dr.Item("Uso_Del_CFDI"), "")
                                .Archivo_txt = IIf(Not IsDBNull(dr.Item("Archivo_txt")), dr.Item("Archivo_txt"), "")
                                .UUID = IIf(Not IsDBNull(dr.Item("UUID")), dr.Item("UUID"), "")
                                .FechaTimbrado = IIf(Not IsDBNull(dr.Item("FechaTimbrado")), dr.Item("FechaTimbrado"), "")
                                .CadenaOriginal = IIf(Not IsDBNull(dr.Item("CadenaOriginal")), dr.Item("CadenaOriginal"), "")
                                .SelloCFD = IIf(Not IsDBNull(dr.Item("SelloCFD")), dr.Item("SelloCFD"), "")
                                .RFCProvCertif = IIf(Not IsDBNull(dr.Item("RFCProvCertif")), dr.Item("RFCProvCertif"), "")
                                .SelloSAT = IIf(Not IsDBNull(dr.Item("SelloSAT")), dr.Item("SelloSAT"), "")
                                .NumCertificadoSAT = IIf(Not IsDBNull(dr.Item("NumCertificadoSAT")), dr.Item("NumCertificadoSAT"), "")

                                ' Null tax totals load as 0, indistinguishable from a stored zero
                                ' amount.
                                .TotalRetencionesIVA = IIf(IsNumeric(dr.Item("TotalRetencionesIVA")), dr.Item("TotalRetencionesIVA"), 0)
                                .TotalRetencionesISR = IIf(IsNumeric(dr.Item("TotalRetencionesISR")), dr.Item("TotalRetencionesISR"), 0)
                                .TotalTrasladosBaseIVA16 = IIf(IsNumeric(dr.Item("TotalTrasladosBaseIVA16")), dr.Item("TotalTrasladosBaseIVA16"), 0)
                                .TotalTrasladosImpuestoIVA16 = IIf(IsNumeric(dr.Item("TotalTrasladosImpuestoIVA16")), dr.Item("TotalTrasladosImpuestoIVA16"), 0)
                                .TotalTrasladosBaseIVA8 = IIf(IsNumeric(dr.Item("TotalTrasladosBaseIVA8")), dr.Item("TotalTrasladosBaseIVA8"), 0)
                                .TotalTrasladosImpuestoIVA8 = IIf(IsNumeric(dr.Item("TotalTrasladosImpuestoIVA8")), dr.Item("TotalTrasladosImpuestoIVA8"), 0)
                                .TotalTrasladosBaseIVA0 = IIf(IsNumeric(dr.Item("TotalTrasladosBaseIVA0")), dr.Item("TotalTrasladosBaseIVA0"), 0)
                                .TotalTrasladosImpuestoIVA0 = IIf(IsNumeric(dr.Item("TotalTrasladosImpuestoIVA0")), dr.Item("TotalTrasladosImpuestoIVA0"), 0)
                                .TotalTrasladosBaseIVAExento = IIf(IsNumeric(dr.Item("TotalTrasladosBaseIVAExento")), dr.Item("TotalTrasladosBaseIVAExento"), 0)

                                .Cadena_Imagen_QR_Code = IIf(Not IsDBNull(dr.Item("Cadena_Imagen_QR_Code")), dr.Item("Cadena_Imagen_QR_Code"), "")
                            End With
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            Return obj
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns the highest Id in ComplementosPagos. MAX over an empty table yields NULL, which
    ''' IsNumeric rejects, so the result is 0 then.
    ''' </summary>
    Public Function Get_UltimoId() As Integer
        Dim xSql As String
        Dim xId As Integer = 0
        xSql = "SELECT MAX(id) AS Id FROM ComplementosPagos"

        Try
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = comando.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            xId = IIf(IsNumeric(dr.Item("Id")), dr.Item("Id"), 0)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            Return xId
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns the detail lines of one receipt as a DataTable with a fixed column list. The SQL has
    ''' no ORDER BY, so line order is whatever the database returns.
    ''' </summary>
    Public Function Listar_Detalles(Id_ComplementoPago As Integer) As DataTable
        Dim xSql As String

        xSql = "SELECT Id, Id_ComplementoPago, Id_Factura, NumParcialidad, UUID, Serie, Folio, Fecha, Total, Moneda, Cot, SaldoAnterior, SaldoPagado, SaldoInsoluto, ImporteCobrado " & _
               "FROM ComplementoPagos_Detalles " & _
               "WHERE Id_ComplementoPago = " & Id_ComplementoPago.ToString()

        Dim lector As OleDbDataReader
        Dim Tabla As DataTable

        Try
            Tabla = New DataTable
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ConexionBase.Open()
                lector = comando.ExecuteReader
            End Using
            Tabla.Load(lector)
            ConexionBase.Close()

            Return Tabla
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        Finally
            If Not Tabla Is Nothing Then Tabla.Dispose()
        End Try

    End Function
    Public Function Get_SaldoAnterior(Id_Factura As Integer) As Decimal
        Dim xSql As String

        xSql = "SELECT MAX(ComplementoPagos_Detalles.Id) AS Max_ID FROM ComplementosPagos INNER JOIN ComplementoPagos_Detalles ON ComplementosPagos.Id = ComplementoPagos_Detalles.Id_ComplementoPago WHERE (((ComplementoPagos_Detalles.Id_Factura)=" & Id_Factura.ToString & ") And ((ComplementosPagos.status)='TIMBRADO'))"
        Dim IdUltimoDetalle As Integer = 0
        Dim xSaldoInsoluto As Decimal = 0

        Try
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = comando.ExecuteReader
                    If dr.HasRows Then
                        ' IdUltimoDetalle keeps the highest matching line Id, that is, the latest
                        ' line. MAX over no matching rows yields NULL, which becomes 0.
                        While dr.Read
                            IdUltimoDetalle = IIf(IsNumeric(dr.Item("Max_ID")), dr.Item("Max_ID"), 0)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
        Catch ex As Exception
            ConexionBase.Close()
            ' Unlike the other methods, a failure of this query is shown in a message box and 0 is
            ' returned instead of rethrowing. Callers then see a zero balance.
            MsgBox(ex.Message)
            Return 0
        End Try

        ' The second lookup runs after ConexionBase has been closed, through a separate data
        ' object. When no line matched, IdUltimoDetalle stays 0, the lookup is skipped and the
        ' balance returned is 0.
        If IdUltimoDetalle > 0 Then
            Dim D_ComplPago_Detalles As D_ComplementoPago_Detalles = New D_ComplementoPago_Detalles
            Dim ComplPago_Detalles As Entidades.ComplementoPago_Detalles

            ComplPago_Detalles = D_ComplPago_Detalles.Cargar(IdUltimoDetalle)
            xSaldoInsoluto = ComplPago_Detalles.SaldoInsoluto
        End If

        Return xSaldoInsoluto

    End Function
    ''' <summary>
    ''' Counts the detail lines for one invoice that carry a UUID and belong to receipts with status
    ''' 'TIMBRADO'. A NULL UUID fails the &lt;&gt; '' test just as an empty one does. Example: three
    ''' such lines, one with UUID '', give 2.
    ''' </summary>
    Public Function Get_Parcialidades_Registradas(xId_Factura As Integer) As Integer
        Dim xSql As String

        xSql = "SELECT Count(ComplementoPagos_Detalles.Id) AS Cant FROM ComplementosPagos INNER JOIN ComplementoPagos_Detalles ON ComplementosPagos.Id = ComplementoPagos_Detalles.Id_ComplementoPago WHERE (((ComplementoPagos_Detalles.[Id_Factura])=" & xId_Factura.ToString & ") And ((ComplementoPagos_Detalles.[UUID])<>'') AND ((ComplementosPagos.status)='TIMBRADO'))"
        Dim Cant As Integer = 0
        Try
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = comando.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            Cant = IIf(IsNumeric(dr.Item("Cant")), dr.Item("Cant"), 0)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return Cant
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Sums ImporteCobrado over every detail line for the invoice in receipts with status
    ''' 'TIMBRADO'. Example: lines of 300 and 450 give 750. With no matching lines SUM yields NULL,
    ''' which IsNumeric rejects, so the result is 0.
    ''' </summary>
    Public Function Get_Saldo_Pagado(xId_Factura As Integer) As Decimal
        Dim xSql As String

        xSql = "SELECT SUM(ImporteCobrado) AS Cant FROM ComplementosPagos INNER JOIN ComplementoPagos_Detalles ON ComplementosPagos.Id = ComplementoPagos_Detalles.Id_ComplementoPago WHERE (((ComplementosPagos.status)='TIMBRADO') AND ((ComplementoPagos_Detalles.Id_Factura)=" & xId_Factura.ToString & "))"
        Dim TotalPagado As Decimal = 0
        Try
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = comando.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            TotalPagado = IIf(IsNumeric(dr.Item("Cant")), dr.Item("Cant"), 0)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return TotalPagado
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Returns the same rows as Listar_Detalles for the receipt, copied into entity objects. When
    ''' the receipt has no lines, the result is an empty list, not Nothing.
    ''' </summary>
    Public Function Get_Lista_Detalles(Id_ComplementoPago As Integer) As List(Of Entidades.ComplementoPago_Detalles)
        Dim xSql As String

        xSql = "SELECT * FROM ComplementoPagos_Detalles WHERE Id_ComplementoPago = " & Id_ComplementoPago.ToString

        Dim Lista_De_Detalles As List(Of Entidades.ComplementoPago_Detalles) = New List(Of Entidades.ComplementoPago_Detalles)


        Try
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = comando.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            Dim Detalle As Entidades.ComplementoPago_Detalles = New Entidades.ComplementoPago_Detalles
                            With Detalle
                                .Id = IIf(IsNumeric(dr.Item("Id")), dr.Item("Id"), 0)
                                .Id_ComplementoPago = IIf(IsNumeric(dr.Item("Id_ComplementoPago")), dr.Item("Id_ComplementoPago"), 0)
                                .Id_Factura = IIf(IsNumeric(dr.Item("Id_Factura")), dr.Item("Id_Factura"), 0)
                                .NumParcialidad = IIf(IsNumeric(dr.Item("NumParcialidad")), dr.Item("NumParcialidad"), 0)
                                .UUID = IIf(Not IsDBNull(dr.Item("UUID")), dr.Item("UUID"), "")
                                .Serie = IIf(Not IsDBNull(dr.Item("Serie")), dr.Item("Serie"), "")
                                .Folio = IIf(IsNumeric(dr.Item("Folio")), dr.Item("Folio"), 0)
                                ' A null Fecha becomes the current date and time, as in Cargar.
                                .Fecha = IIf(Not IsDBNull(dr.Item("Fecha")), dr.Item("Fecha"), Date.Now)
                                .Total = IIf(IsNumeric(dr.Item("Total")), dr.Item("Total"), 0)
                                .Moneda = IIf(Not IsDBNull(dr.Item("Moneda")), dr.Item("Moneda"), "")
                                .Cot = IIf(IsNumeric(dr.Item("Cot")), dr.Item("Cot"), 0)
                                ' Null balances load as 0, so a line with a NULL SaldoInsoluto
                                ' reads the same as one with a stored zero balance.
                                .SaldoAnterior = IIf(IsNumeric(dr.Item("SaldoAnterior")), dr.Item("SaldoAnterior"), 0)
                                .SaldoPagado = IIf(IsNumeric(dr.Item("SaldoPagado")), dr.Item("SaldoPagado"), 0)
                                .SaldoInsoluto = IIf(IsNumeric(dr.Item("SaldoInsoluto")), dr.Item("SaldoInsoluto"), 0)
                                .ImporteCobrado = IIf(IsNumeric(dr.Item("ImporteCobrado")), dr.Item("ImporteCobrado"), 0)
                            End With
                            Lista_De_Detalles.Add(Detalle)
                            Detalle = Nothing
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            Return Lista_De_Detalles
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Lists the IVA retention rows from Fact_ResumenImpuestos for every invoice referenced by the
    ''' receipt's detail lines. The join yields one row per detail line per matching summary row. An
    ''' invoice on two lines of the receipt therefore shows its rows twice.
    ''' </summary>
    Public Function Get_DataTable_Ret_IVA_ComplPago(xId_ComplementoPago As Integer) As DataTable
        Dim xSql As String

        xSql = "SELECT Fact_ResumenImpuestos.Impuesto, Fact_ResumenImpuestos.Tras_Ret, Fact_ResumenImpuestos.Tasa " &
                    "FROM (ComplementosPagos INNER JOIN ComplementoPagos_Detalles ON ComplementosPagos.Id = ComplementoPagos_Detalles.Id_ComplementoPago) INNER JOIN Fact_ResumenImpuestos ON ComplementoPagos_Detalles.Id_Factura = Fact_ResumenImpuestos.Id_Factura " &
                    "WHERE (((ComplementosPagos.Id)=" & xId_ComplementoPago.ToString & ") And ((Fact_ResumenImpuestos.Impuesto)='IVA') And ((Fact_ResumenImpuestos.Tras_Ret)='RET'))"

        Dim lector As OleDbDataReader
        Dim Tabla As DataTable

        Try
            Tabla = New DataTable
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ConexionBase.Open()
                lector = comando.ExecuteReader
            End Using
            Tabla.Load(lector)
            ConexionBase.Close()

            Return Tabla
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        Finally
            If Not Tabla Is Nothing Then Tabla.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Works like Get_DataTable_Ret_IVA_ComplPago, but selects Impuesto 'ISR'. Rows repeat in the
    ''' same way when an invoice appears on more than one detail line.
    ''' </summary>
    Public Function Get_DataTable_Ret_ISR_ComplPago(xId_ComplementoPago As Integer) As DataTable
        Dim xSql As String

        xSql = "SELECT Fact_ResumenImpuestos.Impuesto, Fact_ResumenImpuestos.Tras_Ret, Fact_ResumenImpuestos.Tasa " &
                    "FROM (ComplementosPagos INNER JOIN ComplementoPagos_Detalles ON ComplementosPagos.Id = ComplementoPagos_Detalles.Id_ComplementoPago) INNER JOIN Fact_ResumenImpuestos ON ComplementoPagos_Detalles.Id_Factura = Fact_ResumenImpuestos.Id_Factura " &
                    "WHERE (((ComplementosPagos.Id)=" & xId_ComplementoPago.ToString & ") And ((Fact_ResumenImpuestos.Impuesto)='ISR') And ((Fact_ResumenImpuestos.Tras_Ret)='RET'))"

        Dim lector As OleDbDataReader
        Dim Tabla As DataTable

        Try
            Tabla = New DataTable
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ConexionBase.Open()
                lector = comando.ExecuteReader
            End Using
            Tabla.Load(lector)
            ConexionBase.Close()

            Return Tabla
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        Finally
            If Not Tabla Is Nothing Then Tabla.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Stores the file at PathArchivo as raw bytes in Archivo_xml of the given receipt. A missing
    ''' file is reported in a message box and returns False without touching the database. Read or
    ''' update failures are rethrown.
    ''' </summary>
    Public Function Poner_XML_Timbrado_En_BaseDeDatos(PathArchivo As String, Id_ComplementoPago As Integer) As Boolean
        Dim xSql As String

        If Not (File.Exists(PathArchivo)) Then 'hacemos elm chequeo antes de leer el archivo,despues de 
            'que exista
            MsgBox("No existe el archivo " & PathArchivo, MsgBoxStyle.Critical, "Error al grabar Complemento de Pago en base de datos.")
            Return False
        Else
            xSql = "UPDATE ComplementosPagos SET Archivo_xml = @Archivo_XML WHERE Id = " & Id_ComplementoPago.ToString

            Try
                Dim FileStr As New System.IO.FileStream(PathArchivo, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                ' The upper bound is FileStr.Length, so the array has one element more than the
                ' file. For a 100-byte file, 101 bytes are stored and the extra last byte stays
                ' zero.
                Dim arrBytes(FileStr.Length) As Byte
                FileStr.Read(arrBytes, 0, FileStr.Length)
                FileStr.Close()

                Using comando As New OleDbCommand(xSql, ConexionBase)
                    comando.CommandType = CommandType.Text
                    ' This name differs from the placeholder in the SQL. It still binds because
                    ' OLE DB matches parameters by position, and this is the only one.
                    comando.Parameters.AddWithValue("Archivo_xml", arrBytes)
                    ConexionBase.Open()
                    comando.ExecuteNonQuery()
                End Using
                ConexionBase.Close()
                Return True
            Catch ex As Exception
                ConexionBase.Close()
                Throw ex
            End Try

        End If
    End Function
    ''' <summary>
    ''' Writes the bytes held in Archivo_xml of the receipt to PathArchivo. Any existing file at
    ''' that path is deleted first, even when the method then returns False, so a False result
    ''' leaves no file there.
    ''' </summary>
    Public Function Sacar_XML_Timbrado_De_BaseDeDatos(PathArchivo As String, Id_ComplementoPago As Integer) As Boolean
        Dim xSql As String
        Dim byArray As Byte() = Nothing

        ' The delete matters because FileMode.OpenOrCreate below does not truncate. Without it, a
        ' shorter XML written over an older, longer file would keep the old file's tail.
        If File.Exists(PathArchivo) Then File.Delete(PathArchivo)

        xSql = "SELECT Archivo_xml FROM ComplementosPagos WHERE (Id = " & Id_ComplementoPago.ToString() & ")"

        Try
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = comando.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            ' A null Archivo_xml leaves byArray as Nothing, which produces the
                            ' False result below.
                            If Not IsDBNull(dr.Item(0)) Then byArray = dr.Item(0)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            ' Returns False when no receipt has this Id or its XML is empty.
            If byArray Is Nothing Then Return False
            ' UBound is the last index, one less than the length, and that many bytes are written.
            ' Stored data of 101 bytes thus gives a 100-byte file, the size of the file
            ' Poner_XML_Timbrado_En_BaseDeDatos read in.
            Dim xNumBytes As Long = UBound(byArray)
            Dim fs As New FileStream(PathArchivo, FileMode.OpenOrCreate, FileAccess.Write)
            fs.Write(byArray, 0, xNumBytes)
            fs.Close()
            fs = Nothing
            Return True

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Lists the client's receipts that have status 'TIMBRADO' and a non-empty UUID, leaving out
    ''' the one whose Id is Id_REP_Cancelado. Serie &amp; Folio joins both into a single Folio
    ''' column; Serie 'A' and Folio 15 give 'A15'. A NULL UUID also fails the &lt;&gt; '' test, so
    ''' such receipts are excluded.
    ''' </summary>
    Public Function Get_Lista_REPs_Para_Cancelacion(Id_Cliente As Integer, Id_REP_Cancelado As Integer) As DataTable
        Dim xSql As String

        xSql = "SELECT Id, Comprobante, Serie & Folio  AS Folio, Moneda, TipoDeCambio, Monto, UUID, status " +
               "FROM ComplementosPagos WHERE (Id <>" & Id_REP_Cancelado.ToString & ") And (Id_Cliente=" & Id_Cliente.ToString & ") And (UUID <>'') AND (status='TIMBRADO')"

        Dim lector As OleDbDataReader
        Dim Tabla As DataTable

        Try
            Tabla = New DataTable
            Using comando As New OleDbCommand(xSql, ConexionBase)
                comando.CommandType = CommandType.Text
                ConexionBase.Open()
                lector = comando.ExecuteReader
            End Using
            Tabla.Load(lector)
            ConexionBase.Close()

            Return Tabla
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        Finally
            If Not Tabla Is Nothing Then Tabla.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Returns True when at least one receipt with status 'SIN TIMBRAR' has a detail line for the
    ''' invoice. The rows are counted only to tell zero from more than zero. A receipt with two
    ''' lines for the invoice counts twice, but the answer is the same.
    ''' </summary>
    Public Function ExisteFacturaEn_REP_SinTimbrar(Id_Factura As Integer) As Boolean
        Dim xSql As String
        Dim Cant As Integer
        xSql = "SELECT ComplementosPagos.Id FROM ComplementosPagos INNER JOIN ComplementoPagos_Detalles ON ComplementosPagos.Id = ComplementoPagos_Detalles.Id_ComplementoPago WHERE (((ComplementosPagos.status)='SIN TIMBRAR') AND ((ComplementoPagos_Detalles.Id_Factura)=" & Id_Factura.ToString & "))"
        Try
            Using commando As New OleDbCommand(xSql, ConexionBase)
                commando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dereader As OleDbDataReader = commando.ExecuteReader
                    If dereader.HasRows Then
                        While dereader.Read
                            Cant = Cant + 1
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
        ' Cant starts at 0 as an Integer default, so no rows, or a failure before reading, leaves
        ' it 0. A failure is rethrown, though, so it never reaches this check.
        If Cant = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
