''' <summary>
''' Passes every Complemento_Pago operation to the data layer: each method creates a new
''' Datos.D_Complemento_Pago, forwards its arguments unchanged and returns that object's result. No
''' state is kept between calls, so the methods can be called in any order. Exceptions never reach
''' the caller. Most methods show the message with MsgBox and return a fallback: Nothing for tables,
''' lists and entities, False for Boolean and 0 for numbers. The two Get_DataTable_Ret_* methods,
''' the two XML methods and Get_Lista_REPs_Para_Cancelacion return the fallback without any message.
''' </summary>
Public Class N_ComplementosPagos
    ''' <summary>
    ''' Pagina and TamPagina go to the data layer as given; nothing here checks their range, so
    ''' paging rules are decided by D_Complemento_Pago.Listar.
    ''' </summary>
    Public Function Listar(Pagina As Integer, TamPagina As Integer) As DataTable
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Listar(Pagina, TamPagina)
        Catch ex As Exception
            ' MsgBox shows a modal dialog, so the method returns Nothing only after the user
            ' closes it.
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    Public Function Listar_Detalles(Id_ComplementoPago As Integer) As DataTable
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Listar_Detalles(Id_ComplementoPago)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Buscar(Cadena As String) As DataTable
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Buscar(Cadena)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The local is named obj2 because Visual Basic names are case-insensitive and Obj is already
    ''' taken by the parameter.
    ''' </summary>
    Public Function Insertar(Obj As Entidades.Complemento_Pago) As Boolean
        Try
            Dim obj2 As New Datos.D_Complemento_Pago
            Return obj2.Insertar(Obj)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(Obj As Entidades.Complemento_Pago) As Boolean
        Try
            Dim obj2 As New Datos.D_Complemento_Pago
            Return obj2.Actualizar(Obj)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Cargar(Id As Integer) As Entidades.Complemento_Pago
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Cargar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' An exception gives 0, which is the same Integer the data layer could return itself, so a 0
    ''' from this method may come from an exception.
    ''' </summary>
    Public Function Get_UltimoId() As Integer
        Try
            Dim obj2 As New Datos.D_Complemento_Pago
            Return obj2.Get_UltimoId()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' On failure the caller gets Nothing, not an empty list, so code that loops over the result
    ''' has to check for Nothing first.
    ''' </summary>
    Public Function Get_Lista_Detalles(Id_ComplementoPago As Integer) As List(Of Entidades.ComplementoPago_Detalles)
        Try
            Dim obj2 As New Datos.D_Complemento_Pago
            Return obj2.Get_Lista_Detalles(Id_ComplementoPago)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Errors return 0 after a message, which is the same value as a count of zero.
    ''' </summary>
    Public Function Get_Parcialidades_Registradas(xId_Factura As Integer) As Integer
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Get_Parcialidades_Registradas(xId_Factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' A failed read shows a message and gives 0.00, so callers cannot tell it apart from a real
    ''' zero prior balance.
    ''' </summary>
    Public Function Get_SaldoAnterior(Id_Factura As Integer) As Decimal
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Get_SaldoAnterior(Id_Factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0.00
        End Try
    End Function

    ''' <summary>
    ''' As with Get_SaldoAnterior, an error shows a message and yields 0, which cannot be told apart
    ''' from a real zero amount.
    ''' </summary>
    Public Function Get_Saldo_Pagado(xId_Factura As Integer) As Decimal
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Get_Saldo_Pagado(xId_Factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Errors here are swallowed without a message, so a caller that binds or reads the result has
    ''' to handle Nothing itself.
    ''' </summary>
    Public Function Get_DataTable_Ret_IVA_ComplPago(xId_CP As Integer) As DataTable
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Get_DataTable_Ret_IVA_ComplPago(xId_CP)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function Get_DataTable_Ret_ISR_ComplPago(xId_CP As Integer) As DataTable
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Get_DataTable_Ret_ISR_ComplPago(xId_CP)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' False covers both a data-layer False and a thrown exception, and no message is shown for
    ''' either, so the caller has to report the failure.
    ''' </summary>
    Public Function Poner_XML_Timbrado_En_BaseDeDatos(PathArchivo As String, Id_ComplementoPago As Integer) As Boolean
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Poner_XML_Timbrado_En_BaseDeDatos(PathArchivo, Id_ComplementoPago)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Sacar_XML_Timbrado_De_BaseDeDatos(PathArchivo As String, Id_ComplementoPago As Integer) As Boolean
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Sacar_XML_Timbrado_De_BaseDeDatos(PathArchivo, Id_ComplementoPago)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Get_Lista_REPs_Para_Cancelacion(Id_Cliente As Integer, Id_REP_Cancelado As Integer) As DataTable
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.Get_Lista_REPs_Para_Cancelacion(Id_Cliente, Id_REP_Cancelado)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' An exception yields False after the message, the same answer as a negative result, so a
    ''' database error looks like no match.
    ''' </summary>
    Public Function ExisteFacturaEn_REP_SinTimbrar(Id_Factura As Integer) As Boolean
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.ExisteFacturaEn_REP_SinTimbrar(Id_Factura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Like the other counts, an error shows the message and then returns 0.
    ''' </summary>
    Public Function GetCantidadREPs() As Integer
        Try
            Dim obj As New Datos.D_Complemento_Pago
            Return obj.GetCantidadREPs()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function
End Class
