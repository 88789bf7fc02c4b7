Imports Datos
Imports Entidades

''' <summary>
''' Passes requests on the links between a payment complement and the cancelled ones it replaces to
''' D_ComplementoPago_Relaciones. Errors are shown in a MsgBox and answered with Nothing or False.
''' </summary>
Public Class N_ComplementoPago_Relaciones

    ''' <summary>
    ''' The entity carries the Padre and Hijo complement ids, and this layer hands both to
    ''' D_ComplementoPago_Relaciones without checking them.
    ''' </summary>
    Public Function Insertar(Objeto As ComplementoPago_Relaciones) As Boolean
        Try
            Dim D As New D_ComplementoPago_Relaciones
            Return D.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Id is passed through as given; False follows either a data-layer False or an exception
    ''' already shown.
    ''' </summary>
    Public Function Eliminar(Id As Integer) As Boolean
        Try
            Dim D As New D_ComplementoPago_Relaciones
            Return D.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' xId goes straight to the data layer; a Nothing result means an exception was shown, so check
    ''' it before reading rows.
    ''' </summary>
    Public Function Get_Listado_REPs_RelacionadosCancelados(xId As Integer) As DataTable
        Try
            Dim D As New D_ComplementoPago_Relaciones
            Return D.Get_Listado_REPs_RelacionadosCancelados(xId)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Arguments keep their order, xid_Cliente first, then xId_RepPadre, when handed to the data
    ''' layer.
    ''' </summary>
    Public Function Get_DT_PosiblesREPs2Relacionar(xid_Cliente As Integer, xId_RepPadre As Integer) As DataTable
        Try
            Dim D As New D_ComplementoPago_Relaciones
            Return D.Get_DT_PosiblesREPs2Relacionar(xid_Cliente, xId_RepPadre)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Each call builds its own data-layer object, and the UUIDs come back as a DataTable rather
    ''' than a list.
    ''' </summary>
    Public Function Get_UUIDs_REPS_Cancelados_Relacionados(xIdRepPadre As Integer) As DataTable
        Try
            Dim D As New D_ComplementoPago_Relaciones
            Return D.Get_UUIDs_REPS_Cancelados_Relacionados(xIdRepPadre)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

End Class
