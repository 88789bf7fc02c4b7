''' <summary>
''' Forwards each operation and query on Facturas_Relaciones records to a new
''' Datos.D_Facturas_Relaciones and returns its result unchanged, with no state shared between
''' calls. Every method catches any exception, shows its message with MsgBox and returns a fallback:
''' Nothing for DataTable and entity results, False for Boolean results and 0 from Insertar. Callers
''' must therefore test for Nothing before using any table. They cannot tell an exception from a
''' False returned by the data layer.
''' </summary>
Public Class N_Facturas_Relaciones
    Public Function Listar(xId_Factura As Integer) As DataTable
        Try
            Dim obj As New Datos.D_Facturas_Relaciones
            Return obj.Listar(xId_Factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns whatever Integer the data layer produces; an exception gives 0 after the message, so
    ''' a 0 result may come from an exception.
    ''' </summary>
    Public Function Insertar(Obj As Entidades.Facturas_Relaciones) As Integer
        Try
            Dim obj2 As New Datos.D_Facturas_Relaciones
            Return obj2.Insertar(Obj)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function
    Public Function Actualizar(Obj As Entidades.Facturas_Relaciones) As Boolean
        Try
            Dim obj2 As New Datos.D_Facturas_Relaciones
            Return obj2.Actualizar(Obj)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Try
            Dim obj As New Datos.D_Facturas_Relaciones
            Return obj.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Cargar(Id As Integer) As Entidades.Facturas_Relaciones
        Try
            Dim obj As New Datos.D_Facturas_Relaciones
            Return obj.Cargar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Takes an Id_Factura, not the record Id that Eliminar takes; False can mean a thrown
    ''' exception or a False from the data layer.
    ''' </summary>
    Public Function EliminarRelacionesDeLaFactura(Id_Factura As Integer) As Boolean
        Try
            Dim obj As New Datos.D_Facturas_Relaciones
            Return obj.EliminarRelacionesDeLaFactura(Id_Factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' xIdComprobanteActual goes to the data layer together with the client id, and the data layer
    ''' decides how it affects the result.
    ''' </summary>
    Public Function Get_FacturasDeCliente(xId_Cliente As Integer, xIdComprobanteActual As Integer) As DataTable
        Try
            Dim obj As New Datos.D_Facturas_Relaciones
            Return obj.Get_FacturasDeCliente(xId_Cliente, xIdComprobanteActual)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Get_UUIDsDeUnaRelacion(xId_Facturas_Relaciones As Integer) As DataTable
        Try
            Dim obj As New Datos.D_Facturas_Relaciones
            Return obj.Get_UUIDsDeUnaRelacion(xId_Facturas_Relaciones)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Get_ListaDeRelacionesDeFactura(xId_Factura As Integer) As DataTable
        Try
            Dim obj As New Datos.D_Facturas_Relaciones
            Return obj.Get_ListaDeRelacionesDeFactura(xId_Factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Lista_Ids_FacturasRelacionadas(xId_Facturas_Relaciones As Integer) As DataTable
        Try
            Dim obj As New Datos.D_Facturas_Relaciones
            Return obj.Lista_Ids_FacturasRelacionadas(xId_Facturas_Relaciones)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' xId_Factura has no As clause, so it is typed Object and any value the caller passes reaches
    ''' the data layer without conversion here.
    ''' </summary>
    Public Function Get_Lista_FacturasRelacionadas(xId_Factura) As DataTable
        Try
            Dim obj As New Datos.D_Facturas_Relaciones
            Return obj.Get_Lista_FacturasRelacionadas(xId_Factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Get_Lista_REPs_Relacionadas(xId_Factura) As DataTable
        Try
            Dim obj As New Datos.D_Facturas_Relaciones
            Return obj.Get_Lista_REPs_Relacionadas(xId_Factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

End Class
