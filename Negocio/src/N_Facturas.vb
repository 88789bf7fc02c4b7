''' <summary>
''' Most methods show a message box on error, but Get_ListaConceptos and
''' Sacar_XML_Timbrado_De_BaseDeDatos fail silently with Nothing or False.
''' </summary>
Public Class N_Facturas

    ''' <summary>
    ''' Devuelve un datatable con las Facturas
    ''' </summary>
    ''' 
    ''' <returns>Datatable</returns>
    Public Function Listar(Pagina As Integer, TamPagina As Integer) As DataTable
        Try
            Dim objdatos As New Datos.D_Facturas
            ' Pagina and TamPagina are passed unchanged; this layer does no range checking on
            ' them.
            Return objdatos.Listar(Pagina, TamPagina)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Buscar Facturas
    ''' </summary>
    ''' <param name="Valor">Valor</param>
    ''' <returns>Datatable</returns>
    Public Function Buscar(Valor As String) As DataTable
        Try
            Dim objdatos As New Datos.D_Facturas
            Return objdatos.Buscar(Valor)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Función para insertar facturas
    ''' </summary>
    ''' <param name="Objeto"></param>
    ''' <returns>Entero (Identity) creado</returns>
    Public Function Insertar(Objeto As Entidades.Factura) As Integer
        Try
            Dim objdatos As New Datos.D_Facturas
            ' Returns the new identity. 0 marks failure after the message box, so never treat 0 as
            ' a valid invoice id.
            Return objdatos.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Función que actualiza una factura
    ''' </summary>
    ''' <param name="Objeto">Objeto factura</param>
    ''' <returns>Boolean</returns>
    Public Function Actualizar(Objeto As Entidades.Factura, Optional ActualizaConceptos As Boolean = True) As Boolean
        Try
            Dim objdatos As New Datos.D_Facturas

            ' ActualizaConceptos defaults to True; callers that want the data layer to skip the
            ' concept lines must pass False.
            Return objdatos.Actualizar(Objeto, ActualizaConceptos)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Función para Eliminar facturas
    ''' </summary>
    ''' <param name="Id">Id de la factura</param>
    ''' <returns>Boolean</returns>
    Public Function Eliminar(Id As Integer) As Boolean
        Try
            Dim objdatos As New Datos.D_Facturas
            Return objdatos.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Función que carga una factura a partir
    ''' de un id
    ''' </summary>
    ''' <param name="Id">Id</param>
    ''' <returns>Factura</returns>
    Public Function Cargar(Id As Integer) As Entidades.Factura
        Try

            Dim objdatos As New Datos.D_Facturas

            Return objdatos.Cargar(Id)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Función que retorna una lista con los Conceptos
    ''' de una factura
    ''' </summary>
    ''' <param name="xId_Factura"></param>
    ''' <returns></returns>
    Public Function Get_ListaConceptos(xId_Factura As Integer) As List(Of Entidades.Facturas_Conceptos)
        Try

            Dim objdatos As New Datos.D_Facturas

            ' There is no message box here. A failure returns Nothing with no trace, so a null
            ' list can hide a database error.
            Return objdatos.Get_ListaConceptos(xId_Factura)

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Actualiza el saldo de una factura PPD a partir de su Id
    ''' </summary>
    ''' <param name="xId_Factura"></param>
    ''' <returns></returns>
    Public Function ActualizarsaldoFacturaPPD(xId_Factura As Integer) As Boolean

        Try

            Dim objdatos As New Datos.D_Facturas


            ' Errors show a message box; False alone gives no clue whether the balance update
            ' failed or threw.
            Return objdatos.ActualizarsaldoFacturaPPD(xId_Factura)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Esta función recibe el XML que está timbrado y lo pega en la tabla Facturas
    ''' en el campo Binario
    ''' </summary>
    ''' <param name="PathArchivo"></param>
    ''' <param name="Id_Factura"></param>
    ''' <returns>Boolean</returns>
    Public Function Poner_XML_Timbrado_En_BaseDeDatos(PathArchivo As String, Id_Factura As Integer) As Boolean

        Try

            Dim objdatos As New Datos.D_Facturas

            ' On error a message box shows the cause; callers must still handle a False
            ' result themselves.
            Return objdatos.Poner_XML_Timbrado_En_BaseDeDatos(PathArchivo, Id_Factura)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Función que copia un XML que está guardado en el campo
    ''' binary de SQL y lo saca a disco duro
    ''' </summary>
    ''' <param name="PathArchivo"></param>
    ''' <param name="Id_Factura"></param>
    ''' <returns>Boolean</returns>
    Public Function Sacar_XML_Timbrado_De_BaseDeDatos(PathArchivo As String, Id_Factura As Integer) As Boolean

        Try

            Dim objdatos As New Datos.D_Facturas

            ' This is silent. Check the result before reading the file at PathArchivo,
            ' because a False return gives no reason.
            Return objdatos.Sacar_XML_Timbrado_De_BaseDeDatos(PathArchivo, Id_Factura)

        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Devuelve un datatable con los comprobantes de un cliente
    ''' </summary>
    ''' 
    ''' <returns>Datatable</returns>
    Public Function Listar_Comprobantes_De_Clientes(xId_Cliente As Integer, xId_FacturaExcluida As Integer) As DataTable
        Try
            Dim objdatos As New Datos.D_Facturas
            Return objdatos.Listar_Comprobantes_De_Clientes(xId_Cliente, xId_FacturaExcluida)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Buscar una Factura 
    ''' </summary>
    ''' <param name="strUUID"></param>
    ''' <returns>Factura</returns>
    Public Function Cargar_Por_UUID(strUUID As String) As Entidades.Factura
        Try

            Dim objdatos As New Datos.D_Facturas
            Return objdatos.Cargar_Por_UUID(strUUID)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Función que devuelve el Id de una Factura a 
    ''' partir del UUID
    ''' </summary>
    ''' <param name="UUID">UUID de 36 caracteres</param>
    ''' <returns>Identity (entero)</returns>
    Public Function Get_Id_Factura(UUID As String) As Integer
        Try

            Dim objdatos As New Datos.D_Facturas

            ' Returns 0 both after an error and whenever the data layer yields 0, so 0 means there
            ' is no usable id.
            Return objdatos.Get_Id_Factura(UUID)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function


    Public Function Listar_Facturas_PPD_De_Cliente(sql As String) As DataTable
        Try
            Dim objdatos As New Datos.D_Facturas
            ' The sql text is forwarded unchanged; whatever the caller builds is what the data
            ' layer receives.
            Return objdatos.Listar_Facturas_PPD_De_Cliente(sql)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Get_NC_Relacionadas(xId_Factura As Integer) As List(Of Entidades.NotaDeCredito)
        Try
            Dim objdatos As New Datos.D_Facturas
            ' Returns Nothing after an error, so a null list is not the same as an invoice without
            ' related credit notes.
            Return objdatos.Get_NC_Relacionadas(xId_Factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Get_REPs_Relacionados(xId_Factura As Integer) As List(Of Entidades.Complemento_Pago)
        Try
            Dim objdatos As New Datos.D_Facturas
            Return objdatos.Get_REPs_Relacionados(xId_Factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function GetTotalEnNC(xId_factura As Integer) As Decimal
        Try
            Dim objdatos As New Datos.D_Facturas
            ' Return Nothing in a Decimal function yields 0, so a failed query looks the same as a
            ' zero total.
            Return objdatos.GetTotalEnNC(xId_factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function GetCantidadFacturas() As Integer
        Try
            Dim objdatos As New Datos.D_Facturas
            ' Nothing converts to 0 for Integer, so an error cannot be told apart from a count of
            ' zero.
            Return objdatos.GetCantidadFacturas()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
End Class
