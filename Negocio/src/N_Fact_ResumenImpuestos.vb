' Gives invoice tax-summary operations to callers by building a new D_Fact_ResumenImpuestos in
' each public method, passing the argument on and returning what comes back. No state is kept
' between calls, so the methods can be called in any order. Results come as summary rows,
' DataTables of withheld and transferred taxes, Decimal totals by rate, and Boolean checks. On
' failure, each method gives False, Nothing, -1 or 0, or rethrows the original exception.
Imports Datos
Imports Entidades
''' <summary>
''' Unlike the credit note classes, most errors here are swallowed without any message. Most methods only
''' return a default, so a failure is silent.
''' </summary>
Public Class N_Fact_ResumenImpuestos

    ''' <summary>
    ''' False stands for both a data-layer False and any exception, so a caller cannot tell a
    ''' rejected insert from one that threw.
    ''' </summary>
    Public Function Insertar(ByVal Obj As Fact_ResumenImpuestos) As Boolean
        Try
            Dim d As New D_Fact_ResumenImpuestos
            Return d.Insertar(Obj)
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function Actualizar(ByVal Obj As Fact_ResumenImpuestos) As Boolean
        Try
            Dim d As New D_Fact_ResumenImpuestos
            Return d.Actualizar(Obj)
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Gives Nothing on any exception, so callers must check for Nothing before reading fields of
    ''' the returned entity.
    ''' </summary>
    Public Function Cargar(ByVal Id As Integer) As Fact_ResumenImpuestos
        Try
            Dim d As New D_Fact_ResumenImpuestos
            Return d.Cargar(Id)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Function Eliminar(ByVal Id As Integer) As Boolean
        Try
            Dim d As New D_Fact_ResumenImpuestos
            Return d.Eliminar(Id)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gives Nothing, not an empty list, when the data layer throws, so a For Each over the result
    ''' needs a null check first.
    ''' </summary>
    Public Function Get_Lista_ResumenImpuestos(ByVal xId_Factura As Integer) As List(Of Fact_ResumenImpuestos)
        Try
            Dim d As New D_Fact_ResumenImpuestos
            Return d.Get_Lista_ResumenImpuestos(xId_Factura)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Errors from the data layer are passed on to the caller.
    ''' </summary>
    Public Function Es_Factura_Sin_Impuesto(ByVal xIdFactura As Integer) As Boolean
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.Es_Factura_Sin_Impuesto(xIdFactura)
        Catch ex As Exception
            ' Throw with no operand rethrows ex and keeps its original stack trace, which Throw ex
            ' would reset.
            Throw
        End Try
    End Function

    Public Function Hacer_ResumenImpuestos(ByVal xIdFactura As Integer) As Boolean
        Try
            Dim d As New D_Fact_ResumenImpuestos

            ' The invoice id goes on unchanged; a data-layer False and an exception both come back
            ' as False.
            Return d.Hacer_ResumenImpuestos(xIdFactura)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This getter and the three below it follow one pattern: Nothing on error, so check for null
    ''' before binding or looping over the table.
    ''' </summary>
    Public Function GetListaRetencionesIVA(xIdFactura As Integer) As DataTable
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.GetListaRetencionesIVA(xIdFactura)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Function GetListaRetencionesISR(xIdFactura As Integer) As DataTable
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.GetListaRetencionesISR(xIdFactura)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function GetListaTrasladosIVAExentos(xIdFactura As Integer) As DataTable
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.GetListaTrasladosIVAExentos(xIdFactura)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    Public Function GetListaTrasladosIVA(xIdFactura As Integer) As DataTable
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.GetListaTrasladosIVA(xIdFactura)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function



    ''' <summary>
    ''' Decimal totals return -1 on error, so a failure can be told apart from a real zero total.
    ''' TotalTrasladosBaseIVA_Exento returns 0 instead.
    ''' </summary>
    Public Function TotalRetencionesISR(Id_Factura As Integer) As Decimal
        ' A caller that adds totals must check for -1 first: if this call fails and
        ' TotalRetencionesIVA returns 50, the sum is 49 instead of an error.
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.TotalRetencionesISR(Id_Factura)
        Catch ex As Exception
            Return -1
        End Try

    End Function

    Public Function TotalRetencionesIVA(Id_Factura As Integer) As Decimal
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.TotalRetencionesIVA(Id_Factura)
        Catch ex As Exception
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' A failure here gives the same 0 as an invoice whose exempt base really is zero.
    ''' </summary>
    Public Function TotalTrasladosBaseIVA_Exento(Id_Factura As Integer) As Decimal
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.TotalTrasladosBaseIVA_Exento(Id_Factura)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function TotalTrasladosBaseIVA16(Id_Factura As Integer) As Decimal
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.TotalTrasladosBaseIVA16(Id_Factura)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Function TotalTrasladosBaseIVA8(Id_Factura As Integer) As Decimal
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.TotalTrasladosBaseIVA8(Id_Factura)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Function TotalTrasladosBaseIVA0(Id_Factura As Integer) As Decimal
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.TotalTrasladosBaseIVA0(Id_Factura)
        Catch ex As Exception
            Return -1
        End Try
    End Function


    ''' <summary>
    ''' Calls the same data method as TotalTrasladosBaseIVA_Exento, so both give the same value on
    ''' success. They differ only on error, where this one gives -1 and that one gives 0.
    ''' </summary>
    Public Function TotalTrasladosBaseIVA_Excento(Id_Factura As Integer) As Decimal
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.TotalTrasladosBaseIVA_Exento(Id_Factura)
        Catch ex As Exception
            Return -1
        End Try
    End Function


    ''' <summary>
    ''' The same -1-on-error rule as the base totals applies, so a check such as result &lt; 0
    ''' separates a failure from a real zero.
    ''' </summary>
    Public Function TotalTrasladosImpuestoIVA16(Id_factura As Integer) As Decimal
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.TotalTrasladosImpuestoIVA16(Id_factura)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Function TotalTrasladosImpuestoIVA8(Id_factura As Integer) As Decimal
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.TotalTrasladosImpuestoIVA8(Id_factura)
        Catch ex As Exception
            Return -1
        End Try
    End Function

    Public Function TotalTrasladosImpuestoIVA0(Id_factura As Integer) As Decimal
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.TotalTrasladosImpuestoIVA0(Id_factura)
        Catch ex As Exception
            Return -1
        End Try
    End Function


    ''' <summary>
    ''' Errors are passed on to the caller, unlike the -1 of the totals above.
    ''' </summary>
    Public Function Obtener_Factor_Inverso(ByVal xIdFactura As Integer) As Decimal
        Try
            Dim d As New D_Fact_ResumenImpuestos

            ' The Decimal from the data layer is returned as is, with no rounding or range check
            ' here.
            Return d.Obtener_Factor_Inverso(xIdFactura)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The parameter has no As clause, so it is typed Object. CInt converts it before the call, for
    ''' example the string "25" becomes 25. A value CInt cannot convert throws inside the Try and
    ''' gives False.
    ''' </summary>
    Public Function TrasladaIVA16(xId_Factura) As Boolean
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.TrasladaIVA16(CInt(xId_Factura))
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function TrasladaIVA8(xId_Factura) As Boolean
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.TrasladaIVA8(CInt(xId_Factura))
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function TrasladaIVA0(ByVal xId_Factura) As Boolean
        Try
            Dim d As New D_Fact_ResumenImpuestos

            ' Unlike TrasladaIVA16 and TrasladaIVA8, the argument goes on without an explicit
            ' CInt. A conversion failure still reaches the Catch and gives False.
            Return d.TrasladaIVA0(xId_Factura)
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' RetIVA and RetISR pass the id on to RetieneIVA and RetieneISR. False covers both a
    ''' data-layer no and an exception, so it cannot signal a failure alone.
    ''' </summary>
    Public Function RetIVA(ByVal xId_factura As Integer) As Boolean
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.RetieneIVA(xId_factura)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function RetISR(ByVal xId_factura As Integer) As Boolean
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.RetieneISR(xId_factura)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Errors are passed on to the caller rather than read as no withheld amount.
    ''' </summary>
    Public Function Get_ImporteDR_IVA_Retenido(ByVal xId_Factura As Integer, ByVal Monto As Decimal) As Decimal
        Try
            Dim d As New D_Fact_ResumenImpuestos

            ' The invoice id and Monto reach the data layer unchanged; nothing here checks Monto
            ' for zero or negative values.
            Return d.Get_ImporteDR_IVA_Retenido(xId_Factura, Monto)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same contract as the IVA version: errors propagate, and the Decimal comes straight from the
    ''' data layer.
    ''' </summary>
    Public Function Get_ImporteDR_ISR_Retenido(ByVal xId_Factura As Integer, ByVal Monto As Decimal) As Decimal
        Try
            Dim d As New D_Fact_ResumenImpuestos

            Return d.Get_ImporteDR_ISR_Retenido(xId_Factura, Monto)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
