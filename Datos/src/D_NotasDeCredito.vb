''' <summary>
''' Reads and writes credit notes (NotasDeCredito) and their concept lines
''' (NotasDeCredito_Conceptos) through OleDb commands on the ConexionBase connection inherited from
''' Conexion. Every method opens that one shared connection and closes it again, both on success and
''' in its catch block before rethrowing, so the next call can reopen it. Insertar creates the
''' header row without the stamping fields, and Actualizar later rewrites every column. Actualizar
''' can also wipe the note's concept lines. The stamped XML moves between disk and the Archivo_XML
''' column through Poner_XML_Timbrado_En_BaseDeDatos and Sacar_XML_Timbrado_De_BaseDeDatos.
''' </summary>
Public Class D_NotasDeCredito
    Inherits Conexion

#Region "Funciones Y Procedimientos Publicos"

    'Esta funcion devuelve un entero con la cantidad de notasDeCredito
    'Devuelve un numero entero mayor o igual a 0 en caso de exito.
    'Lanza una excepcion en caso de error
    Public Function GetCantidadNCs() As Integer
        Dim Consulta As String
        ' COUNT always yields exactly one row, so an empty table gives 0 rather than no rows; only
        ' rows with a non-null id are counted.
        Consulta = "SELECT count(id) AS Cant from NotasDeCredito"

        Dim c As Integer

        Try
            Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                cmd.CommandType = CommandType.Text
                ' ConexionBase is shared by every method in the class, and Open on an already open
                ' OleDb connection throws, so each path below must reach a Close.
                Me.ConexionBase.Open()

                Using dr As OleDb.OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            ' The loop runs once for the single COUNT row. A value that IsNumeric
                            ' rejects leaves c at 0.
                            c = IIf(IsNumeric(dr("Cant")), dr("Cant"), 0)
                        End While
                    End If
                End Using
            End Using
            Me.ConexionBase.Close()
            Return c
        Catch ex As Exception
            ' Closing here before rethrowing keeps the shared connection reusable after a failed
            ' query.
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns one page of credit notes with their client's RFC and name. Pagina is 1-based and
    ''' TamPagina is the page size. Paging is done in memory: every row is loaded, then the rows
    ''' outside the page are removed.
    ''' </summary>
    Public Function Listar(ByVal Pagina As Integer, ByVal TamPagina As Integer) As DataTable
        Dim Consulta As String
        ' The inner joins keep only notes whose invoice and client both exist. Folio is returned
        ' as Serie concatenated with Folio, and the sort uses the stored Folio column, newest
        ' number first.
        Consulta = "SELECT NotasDeCredito.Id, " &
                               "NotasDeCredito.Fecha, " &
                               "NotasDeCredito.Serie & NotasDeCredito.Folio AS Folio, " &
                               "NotasDeCredito.Total, " &
                               "Clientes.RFC, " &
                               "Clientes.Nombre, " &
                               "NotasDeCredito.Status " &
                        "FROM Clientes INNER JOIN (Facturas INNER JOIN NotasDeCredito ON Facturas.Id = NotasDeCredito.Id_Factura) ON Clientes.Id = Facturas.Id_Cliente " &
                        "ORDER BY NotasDeCredito.Folio DESC"

        ' Zero-based row window. For example, Pagina=3 and TamPagina=10 give ContInicio=20 and
        ' ContFin=29, so the 21st through 30th rows are kept. Pagina=1 keeps rows 0 to 9.
        Dim ContInicio As Integer = (Pagina * TamPagina) - TamPagina
        Dim ContFin As Integer = (Pagina * TamPagina) - 1
        Dim ContReg As Integer

        Try

            Using dt As New DataTable
                Dim dr As OleDb.OleDbDataReader
                Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                    cmd.CommandType = CommandType.Text
                    Me.ConexionBase.Open()
                    dr = cmd.ExecuteReader
                End Using

                ' The whole ordered result is loaded before the connection is closed, so paging
                ' cost grows with the table size, not the page size.
                dt.Load(dr)
                Me.ConexionBase.Close()

                'Aqui tenemos que depurar el dt para que salga paginado
                For Each fila As DataRow In dt.Rows
                    ' The empty Then branch means rows inside the window are kept, and only rows
                    ' outside it are deleted.
                    If ContReg >= ContInicio And ContReg <= ContFin Then
                    Else
                        ' Delete only marks a loaded row as Deleted and does not remove it from
                        ' dt.Rows, so the For Each keeps going over the original row list. ContReg
                        ' still counts every row.
                        fila.Delete()
                    End If
                    ContReg += 1
                Next

                ' AcceptChanges physically removes the rows marked Deleted. The result holds at
                ' most TamPagina rows, and a page past the end comes back as an empty table with
                ' the columns intact.
                dt.AcceptChanges()
                Return dt
            End Using

        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Finds credit notes whose client name or RFC contains valor anywhere, with no ordering
    ''' applied.
    ''' </summary>
    Public Function Buscar(valor As String) As DataTable
        Dim Consulta As String

        ' Unlike Listar, Serie and Folio come back as separate columns here.
        Consulta = "SELECT NotasDeCredito.Id, " &
                               "NotasDeCredito.Fecha, " &
                               "NotasDeCredito.Serie, " &
                               "NotasDeCredito.Folio, " &
                               "NotasDeCredito.Total, " &
                               "Clientes.RFC, " &
                               "Clientes.Nombre, " &
                               "NotasDeCredito.Status " &
                        "FROM Clientes INNER JOIN (Facturas INNER JOIN NotasDeCredito ON Facturas.Id = NotasDeCredito.Id_Factura) ON Clientes.Id = Facturas.Id_Cliente " &
                        " WHERE (Clientes.Nombre Like @Valor1) OR (Clientes.RFC LIKE @Valor2)"

        Try
            Using dt As New DataTable
                Dim dr As OleDb.OleDbDataReader
                Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                    cmd.CommandType = CommandType.Text
                    ' OleDb binds parameters by position, not by name, so each of the two
                    ' placeholders needs its own entry, added in placeholder order. For valor
                    ' "GAR" both become "%GAR%". An empty valor gives "%%", which matches every
                    ' row where Nombre or RFC is not null.
                    cmd.Parameters.AddWithValue("@Valor1", "%" & valor & "%")
                    cmd.Parameters.AddWithValue("@Valor2", "%" & valor & "%")
                    Me.ConexionBase.Open()
                    dr = cmd.ExecuteReader
                End Using

                dt.Load(dr)
                Me.ConexionBase.Close()
                Return dt
            End Using
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inserts a new credit note header and returns its new Id, or 0 if the identity value read
    ''' back is not numeric.
    ''' </summary>
    Public Function Insertar(Obj As Entidades.NotaDeCredito) As Integer
        Dim Id As Integer = 0
        Dim Consulta As String
        ' The stamping columns (UUID, FechaTimbrado, seals, CadenaOriginal) and Archivo_XML are
        ' not part of the insert. They are written later by Actualizar and
        ' Poner_XML_Timbrado_En_BaseDeDatos.
        Consulta = "INSERT INTO NotasDeCredito " &
                        "(Id_Factura, Tipo_Relacion, Fecha, Comprobante, Status, Serie, Folio, " &
                          "SubTotal1, Descuento, SubTotalFinal, " &
                          "IVA_Trasladado, IVA_Retenido, ISR_Retenido, " &
                          "Total, Pagado, Saldo, " &
                          "Notas, FormaPago, MetodoPago, Uso_Del_CFDI, CondicionesDePago, " &
                        "Moneda, Cotizacion, Archivo_txt, Cadena_Imagen_QR_Code) " &
                       "VALUES " &
                        " (@Id_Factura, @Tipo_Relacion, @Fecha, @Comprobante, @Status, @Serie, @Folio, " &
                          "@SubTotal1, @Descuento, @SubTotalFinal, " &
                          "@IVA_Trasladado, @IVA_Retenido, @ISR_Retenido, " &
                          "@Total, @Pagado, @Saldo, " &
                          "@Notas, @FormaPago, @MetodoPago, @Uso_Del_CFDI, @CondicionesDePago, " &
                        "@Moneda, @Cotizacion, @Archivo_txt, @Cadena_Imagen_QR_Code) "

        Try
            Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                cmd.CommandType = CommandType.Text
                ' These AddWithValue calls must stay in exactly the order of the VALUES
                ' placeholders, because OleDb matches them by position.
                cmd.Parameters.AddWithValue("@Id_Factura", Obj.Id_Factura)
                cmd.Parameters.AddWithValue("@Tipo_Relacion", Obj.Tipo_Relacion)
                ' Only the date part is stored here, so a Fecha of 14:30 on some day is saved at
                ' midnight of that day. Actualizar, by contrast, passes the full value.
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

                Me.ConexionBase.Open()
                ' The connection is deliberately left open here, because the identity query below
                ' has to run on the same connection.
                cmd.ExecuteNonQuery()
            End Using

            'Como no estamos usando procedimientos almacenados los ID los sacamos de la consigna siguiente, en la misma conexión
            Consulta = "SELECT @@IDENTITY AS Id_Max"
            ' @@IDENTITY returns the last identity generated on the current connection. It must
            ' run before the Close below, or the new Id would be lost.
            Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                cmd.CommandType = CommandType.Text

                Using dr As OleDb.OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            ' If the identity value is not numeric, the method returns 0 even
                            ' though the insert itself succeeded.
                            Id = IIf(IsNumeric(dr("Id_Max")), dr("Id_Max"), 0)
                        End While
                    End If
                End Using
            End Using
            Me.ConexionBase.Close()
            Return Id
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads one credit note by Id, replacing null or non-numeric columns with "" or 0.
    ''' </summary>
    Public Function Cargar(Id As Integer) As Entidades.NotaDeCredito
        Dim Consulta As String
        ' Id is an Integer, so its text form is concatenated directly into the filter.
        Consulta = "SELECT * " &
                       "FROM NotasDeCredito " &
                       "WHERE (Id = " & Id.ToString() & ")"

        Try
            ' If no row matches, this object is returned exactly as its constructor leaves it, so
            ' the caller gets an object rather than Nothing.
            Dim _Obj As New Entidades.NotaDeCredito
            Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                cmd.CommandType = CommandType.Text
                Me.ConexionBase.Open()

                Using dr As OleDb.OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        ' Id matches at most one row in practice. If several rows came back, the
                        ' last one read would win, because each pass overwrites the same object.
                        While dr.Read
                            With _Obj
                                ' Each value is read by column name, so every column named in this
                                ' block must exist in the table returned by SELECT *, or the
                                ' reader throws and the exception is rethrown.
                                .Id = IIf(IsNumeric(dr("Id")), dr("Id"), 0)
                                .Id_Factura = IIf(IsNumeric(dr("Id_Factura")), dr("Id_Factura"), 0)
                                .Tipo_Relacion = IIf(Not IsDBNull(dr("Tipo_Relacion")), dr("Tipo_Relacion"), "")
                                ' A missing or invalid date is replaced with the current date and
                                ' time, not with an empty value.
                                .Fecha = IIf(IsDate(dr("Fecha")), dr("Fecha"), Date.Now)
                                .Comprobante = IIf(Not IsDBNull(dr("Comprobante")), dr("Comprobante"), "")
                                .Status = IIf(Not IsDBNull(dr("Status")), dr("Status"), "")
                                .Serie = IIf(Not IsDBNull(dr("Serie")), dr("Serie"), "")
                                .Folio = IIf(IsNumeric(dr("Folio")), dr("Folio"), 0)

                                .SubTotal1 = IIf(IsNumeric(dr("SubTotal1")), dr("SubTotal1"), 0)
                                .Descuento = IIf(IsNumeric(dr("Descuento")), dr("Descuento"), 0)
                                .SubTotalFinal = IIf(IsNumeric(dr("SubTotalFinal")), dr("SubTotalFinal"), 0)
                                .IVA_Trasladado = IIf(IsNumeric(dr("IVA_Trasladado")), dr("IVA_Trasladado"), 0)
                                .IVA_Retenido = IIf(IsNumeric(dr("IVA_Retenido")), dr("IVA_Retenido"), 0)
                                .ISR_Retenido = IIf(IsNumeric(dr("ISR_Retenido")), dr("ISR_Retenido"), 0)
                                .Total = IIf(IsNumeric(dr("Total")), dr("Total"), 0)
                                .Pagado = IIf(IsNumeric(dr("Pagado")), dr("Pagado"), 0)
                                .Saldo = IIf(IsNumeric(dr("Saldo")), dr("Saldo"), 0)

                                .Notas = IIf(Not IsDBNull(dr("Notas")), dr("Notas"), "")
                                .FormaPago = IIf(Not IsDBNull(dr("FormaPago")), dr("FormaPago"), "")
                                .MetodoPago = IIf(Not IsDBNull(dr("MetodoPago")), dr("MetodoPago"), "")
                                .Uso_Del_CFDI = IIf(Not IsDBNull(dr("Uso_Del_CFDI")), dr("Uso_Del_CFDI"), "")
                                .CondicionesDePago = IIf(Not IsDBNull(dr("CondicionesDePago")), dr("CondicionesDePago"), "")

                                .Moneda = IIf(Not IsDBNull(dr("Moneda")), dr("Moneda"), "")
                                .Cotizacion = IIf(IsNumeric(dr("Cotizacion")), dr("Cotizacion"), 0)

                                .Archivo_txt = IIf(Not IsDBNull(dr("Archivo_txt")), dr("Archivo_txt"), "")
                                .UUID = IIf(Not IsDBNull(dr("UUID")), dr("UUID"), "")
                                ' FechaTimbrado is filled as text, with "" when the note has not
                                ' been stamped.
                                .FechaTimbrado = IIf(Not IsDBNull(dr("FechaTimbrado")), dr("FechaTimbrado"), "")
                                .RFCProvCertif = IIf(Not IsDBNull(dr("RFCProvCertif")), dr("RFCProvCertif"), "")
                                .Leyenda = IIf(Not IsDBNull(dr("Leyenda")), dr("Leyenda"), "")
                                .SelloCFD = IIf(Not IsDBNull(dr("SelloCFD")), dr("SelloCFD"), "")
                                .NoCertificadoSAT = IIf(Not IsDBNull(dr("NoCertificadoSAT")), dr("NoCertificadoSAT"), "")
                                .SelloSAT = IIf(Not IsDBNull(dr("SelloSAT")), dr("SelloSAT"), "")
                                .CadenaOriginal = IIf(Not IsDBNull(dr("CadenaOriginal")), dr("CadenaOriginal"), "")
                                .Cadena_Imagen_QR_Code = IIf(Not IsDBNull(dr("Cadena_Imagen_QR_Code")), dr("Cadena_Imagen_QR_Code"), "")

                            End With
                        End While
                    End If
                End Using
            End Using

            Me.ConexionBase.Close()
            Return _Obj

        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try

    End Function

    'Actualiza una nota de credito
    Public Function Actualizar(Obj As Entidades.NotaDeCredito, Optional ActualizaConceptos As Boolean = True) As Boolean
        Dim Consulta As String
        ' Every column except Id is overwritten, including the stamping fields. The object passed
        ' in should therefore be fully populated, for example from Cargar, or blank values will
        ' replace stored data.
        Consulta = "UPDATE NotasDeCredito SET Id_Factura = @Id_Factura, " &
                                          "Tipo_Relacion = @Tipo_Relacion," &
                                          "Fecha = @Fecha, " &
                                          "Comprobante = @Comprobante, " &
                                          "Status = @Status, " &
                                          "Serie = @Serie, " &
                                          "Folio = @Folio, " &
                                          "SubTotal1 = @SubTotal1, " &
                                          "Descuento = @Descuento, " &
                                          "SubTotalFinal = @SubTotalFinal, " &
                                          "IVA_Trasladado = @IVA_Trasladado, " &
                                          "IVA_Retenido = @IVA_Retenido, " &
                                          "ISR_Retenido = @ISR_Retenido, " &
                                          "Total = @Total, " &
                                          "Pagado = @Pagado, " &
                                          "Saldo = @Saldo, " &
                                          "Notas = @Notas, " &
                                          "FormaPago = @FormaPago, " &
                                          "MetodoPago = @MetodoPago, " &
                                          "Uso_Del_CFDI = @Uso_Del_CFDI, " &
                                          "CondicionesDePago = @CondicionesDePago, " &
                                          "Moneda = @Moneda, " &
                                          "Cotizacion = @Cotizacion, " &
                                          "Archivo_txt = @Archivo_txt, " &
                                          "UUID = @UUID, " &
                                          "FechaTimbrado = @FechaTimbrado, " &
                                          "RFCProvCertif = @RFCProvCertif, " &
                                          "Leyenda = @Leyenda, " &
                                          "SelloCFD = @SelloCFD, " &
                                          "NoCertificadoSAT = @NoCertificadoSAT, " &
                                          "SelloSAT = @SelloSAT, " &
                                          "CadenaOriginal = @CadenaOriginal, " &
                                          "Cadena_Imagen_QR_Code = @Cadena_Imagen_QR_Code " &
                                      "WHERE Id = @Id"

        Try
            Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                cmd.CommandType = CommandType.Text
                ' The order of these parameters must match the SET list, with @Id added last to
                ' match the WHERE clause, because OleDb binds by position.
                cmd.Parameters.AddWithValue("@Id_Factura", Obj.Id_Factura)
                cmd.Parameters.AddWithValue("@Tipo_Relacion", Obj.Tipo_Relacion)
                ' The full date and time is stored here, unlike the date-only value used by
                ' Insertar.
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
                Me.ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using

            ' The connection is closed between the two statements and no transaction joins them,
            ' so if the delete below fails, the header update has already been written.
            Me.ConexionBase.Close()
            If ActualizaConceptos = True Then

                'Si se actualiza los conceptos, lo que realmente mandamos a llamar es la funcion que 
                'actualiza nota de credito PERO sin actualizar los conceptos, entonces lo que hacemos
                'es borrar toda la lista de conceptos que pertenezcan a esta misma nota de credito
                Consulta = "DELETE FROM NotasDeCredito_Conceptos WHERE Id_NotaDeCredito = " & Obj.Id.ToString()

                Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                    cmd.CommandType = CommandType.Text

                    Me.ConexionBase.Open()
                    cmd.ExecuteNonQuery()
                End Using

                Me.ConexionBase.Close()

                Return True
            End If
            ' Both branches return True, so a failure is reported only through an exception.
            Return True
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Deletes the credit note header row with the given Id.
    ''' </summary>
    Public Function Eliminar(xId As Integer) As Boolean
        Dim Consulta As String = "DELETE FROM NotasDeCredito WHERE Id = @ID"

        Try
            Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@ID", xId)
                Me.ConexionBase.Open()

                ' Only the NotasDeCredito row is deleted here. Its rows in
                ' NotasDeCredito_Conceptos are not touched by this method. It still returns True
                ' when no row matched.
                cmd.ExecuteNonQuery()
            End Using
            Me.ConexionBase.Close()

            Return True
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Returns every concept line of one credit note, or an empty list if it has none. No ORDER BY
    ''' is used, so the line order is whatever the database returns.
    ''' </summary>
    Public Function Get_Lista_Conceptos(xId_NC As Integer) As List(Of Entidades.NotasDeCredito_Conceptos)
        Dim Consulta As String = "SELECT * FROM NotasDeCredito_Conceptos WHERE Id_NotaDeCredito = " & xId_NC.ToString()
        Dim Lista As New List(Of Entidades.NotasDeCredito_Conceptos)

        Try
            Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                cmd.CommandType = CommandType.Text
                Me.ConexionBase.Open()
                Using dr As OleDb.OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            ' A new object is created on every pass, so each list entry is a
                            ' separate concept.
                            Dim Concepto As New Entidades.NotasDeCredito_Conceptos
                            With Concepto
                                ' As in Cargar, a null or non-numeric value becomes 0 and a null
                                ' text becomes "". Every column named here must exist in
                                ' NotasDeCredito_Conceptos.
                                .Id = IIf(IsNumeric(dr("Id")), dr("Id"), 0)
                                .Id_NotaDeCredito = IIf(IsNumeric(dr("Id_NotaDeCredito")), dr("Id_NotaDeCredito"), 0)
                                .Codigo = IIf(Not IsDBNull(dr("Codigo")), dr("Codigo"), "")
                                .NoIdentificacion = IIf(Not IsDBNull(dr("NoIdentificacion")), dr("NoIdentificacion"), "")
                                .ClaveProdServ = IIf(Not IsDBNull(dr("ClaveProdServ")), dr("ClaveProdServ"), "")
                                .ClaveUnidad = IIf(Not IsDBNull(dr("ClaveUnidad")), dr("ClaveUnidad"), "")
                                .UnidadMedida = IIf(Not IsDBNull(dr("UnidadMedida")), dr("UnidadMedida"), "")
                                .Concepto = IIf(Not IsDBNull(dr("Concepto")), dr("Concepto"), "")
                                .ObjImponible = IIf(Not IsDBNull(dr("ObjImponible")), dr("ObjImponible"), "")
                                .PrecioUnitario = IIf(IsNumeric(dr("PrecioUnitario")), dr("PrecioUnitario"), 0)
                                .Cantidad = IIf(IsNumeric(dr("Cantidad")), dr("Cantidad"), 0)
                                .SubTotal1 = IIf(IsNumeric(dr("SubTotal1")), dr("SubTotal1"), 0)
                                .Descuento = IIf(IsNumeric(dr("Descuento")), dr("Descuento"), 0)
                                .SubTotalFinal = IIf(IsNumeric(dr("SubTotalFinal")), dr("SubTotalFinal"), 0)
                                .IVA_Trasladado = IIf(IsNumeric(dr("IVA_Trasladado")), dr("IVA_Trasladado"), 0)
                                .IVA_Retenido = IIf(IsNumeric(dr("IVA_Retenido")), dr("IVA_Retenido"), 0)
                                .ISR_Retenido = IIf(IsNumeric(dr("ISR_Retenido")), dr("ISR_Retenido"), 0)
                                .TotalFinal = IIf(IsNumeric(dr("TotalFinal")), dr("TotalFinal"), 0)
                                .Tasa_IVA_Trasladado = IIf(IsNumeric(dr("Tasa_IVA_Trasladado")), dr("Tasa_IVA_Trasladado"), 0)
                                .Tasa_IVA_Retenido = IIf(IsNumeric(dr("Tasa_IVA_Retenido")), dr("Tasa_IVA_Retenido"), 0)
                                .Tasa_ISR_Retenido = IIf(IsNumeric(dr("Tasa_ISR_Retenido")), dr("Tasa_ISR_Retenido"), 0)
                                .Base_IVA_Trasladado = IIf(IsNumeric(dr("Base_IVA_Trasladado")), dr("Base_IVA_Trasladado"), 0)
                                .Base_IVA_Retenido = IIf(IsNumeric(dr("Base_IVA_Retenido")), dr("Base_IVA_Retenido"), 0)
                                .Base_ISR_Retenido = IIf(IsNumeric(dr("Base_ISR_Retenido")), dr("Base_ISR_Retenido"), 0)
                                ' The Traslada_IVA, Retiene_IVA, Retiene_ISR and IVA_Exento flags
                                ' are read as numbers, so a null flag comes back as 0.
                                .Traslada_IVA = IIf(IsNumeric(dr("Traslada_IVA")), dr("Traslada_IVA"), 0)
                                .Retiene_IVA = IIf(IsNumeric(dr("Retiene_IVA")), dr("Retiene_IVA"), 0)
                                .Retiene_ISR = IIf(IsNumeric(dr("Retiene_ISR")), dr("Retiene_ISR"), 0)
                                .IVA_Exento = IIf(IsNumeric(dr("IVA_Exento")), dr("IVA_Exento"), 0)

                            End With

                            Lista.Add(Concepto)

                        End While
                    End If
                End Using
            End Using


            Me.ConexionBase.Close()
            ' The list is returned only after the connection has been closed.
            Return Lista
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Copies the stamped XML file at PathArchivo into the Archivo_XML column of the given note. It
    ''' returns False only when the file is missing; every other failure throws.
    ''' </summary>
    Public Function Poner_XML_Timbrado_En_BaseDeDatos(PathArchivo As String, Id_NotaCredito As Integer) As Boolean

        If Not System.IO.File.Exists(PathArchivo) Then
            ' A missing file shows a modal message box and returns without touching the database,
            ' so this path needs an interactive session.
            MsgBox("No existe el archivo " & PathArchivo,
                      MsgBoxStyle.Critical,
                      "Error al grabar CFDI timbrado en base de datos.")
            Return False
        End If

        Dim Consulta As String = "UPDATE NotasDeCredito SET Archivo_XML = @Archivo_XML " &
                                 "WHERE Id = " & Id_NotaCredito.ToString()

        Try
            ' The whole file is read into memory and sent as a single binary parameter.
            Dim fs As New System.IO.FileStream(PathArchivo, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Dim ArrBytes(fs.Length) As Byte
            fs.Read(ArrBytes, 0, fs.Length)
            fs.Close()

            Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                cmd.CommandType = CommandType.Text
                ' The parameter name has no @, but that does not matter because OleDb binds the
                ' single placeholder by position.
                cmd.Parameters.AddWithValue("Archivo_XML", ArrBytes)
                Me.ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using
            Me.ConexionBase.Close()

            ' It returns True even when no note has that Id, because the number of affected rows
            ' is not checked.
            Return True
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Writes the Archivo_XML bytes of the given note to PathArchivo. It returns False when there
    ''' is nothing to write.
    ''' </summary>
    Public Function Sacar_XML_Timbrado_De_BaseDeDatos(PathArchivo As String, Id_NotaCredito As Integer) As Boolean

        ' Deleting first means that when the method returns False, no stale file is left at
        ' PathArchivo.
        If System.IO.File.Exists(PathArchivo) Then System.IO.File.Delete(PathArchivo)

        Dim Consulta As String = "SELECT Archivo_XML FROM NotasDeCredito" &
                                       " WHERE (Id = " & Id_NotaCredito.ToString() & ")"

        Dim ArrBytes() As Byte = Nothing

        Try
            Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                cmd.CommandType = CommandType.Text
                Me.ConexionBase.Open()
                Using dr As OleDb.OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            ' Null values are skipped, so ArrBytes stays Nothing when the note is
                            ' missing or has no stored XML.
                            If Not IsDBNull(dr(0)) Then ArrBytes = dr(0)
                        End While
                    End If
                End Using
            End Using
            Me.ConexionBase.Close()

            ' False means no note has that Id, or its Archivo_XML is null. By this point any previous file at PathArchivo has
            ' already been deleted.
            If ArrBytes Is Nothing Then Return False

            Dim xNumBytes As Long = UBound(ArrBytes)
            ' Because the old file was already deleted, OpenOrCreate always creates a new file
            ' here.
            Dim fs As New System.IO.FileStream(PathArchivo,
                                               System.IO.FileMode.OpenOrCreate,
                                               System.IO.FileAccess.Write)

            ' If this write fails, the catch block still calls Close on the database connection,
            ' which the code above has already closed.
            fs.Write(ArrBytes, 0, xNumBytes)
            fs.Close()
            fs = Nothing

            Return True
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reports whether the invoice has at least one credit note still marked as not stamped.
    ''' </summary>
    Public Function ExistenNCSinTimbrarParaFactura(xIdFactura As Integer) As Boolean
        ' Status must equal the exact text 'SIN TIMBRAR'. Notes with any other status value are
        ' not counted.
        Dim Consulta As String = "SELECT Id FROM NotasDeCredito WHERE (Id_Factura=" & xIdFactura.ToString() & ") AND (Status='SIN TIMBRAR')"
        Dim Cont As Integer

        Try
            Using cmd As New OleDb.OleDbCommand(Consulta, Me.ConexionBase)
                cmd.CommandType = CommandType.Text
                Me.ConexionBase.Open()
                Using dr As OleDb.OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            ' Every matching row is counted, but only whether Cont is above zero
                            ' matters to the result.
                            Cont += 1
                        End While
                    End If
                End Using
            End Using
            Me.ConexionBase.Close()
        Catch ex As Exception
            Me.ConexionBase.Close()
            Throw ex
        End Try

        ' This check runs only after the connection is closed. A query error never reaches it,
        ' because the exception has already been rethrown.
        If Cont > 0 Then Return True
        Return False

    End Function

End Class
