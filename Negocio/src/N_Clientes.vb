Imports Datos
Imports Entidades

''' <summary>
''' Passes customer requests to D_Clientes. Each method catches any exception, shows it in a
''' blocking MsgBox and returns Nothing or False (ExisteCodigo returns True), so callers must check
''' for those results.
''' </summary>
Public Class N_Clientes

    Public Function Listar() As DataTable
        Try
            Dim D As New D_Clientes
            Return D.Listar
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Cargar(id As Integer) As Clientes
        Try
            Dim D As New D_Clientes
            Return D.Cargar(id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same error path as Listar: Nothing after the message.
    ''' </summary>
    Public Function ListadoReducido() As DataTable
        Try
            Dim D As New D_Clientes
            Return D.ListadoReducido
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Buscar(Valor As String) As DataTable
        Try
            Dim D As New D_Clientes
            Return D.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Insertar(Objeto As Clientes) As Boolean
        Try
            Dim D As New D_Clientes
            Return D.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(Objeto As Clientes) As Boolean
        Try
            Dim D As New D_Clientes
            Return D.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Try
            Dim D As New D_Clientes
            Return D.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A failure shows its message and returns True, so the code is treated as already in use. xid
    ''' is forwarded unchanged and defaults to 0.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional xid As Integer = 0) As Boolean
        Try
            Dim D As New D_Clientes
            Return D.ExisteCodigo(codigo, xid)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing after the message if the data layer throws.
    ''' </summary>
    Public Function Listar_Clientes_con_Facturas_PPD() As DataTable
        Try
            Dim D As New D_Clientes
            Return D.Listar_Clientes_con_Facturas_PPD
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' xId_Cliente reaches the data layer unchanged, with no check here. Nothing is returned after
    ''' a failure.
    ''' </summary>
    Public Function ListarFacturasDeCliente(xId_Cliente As Integer) As DataTable
        Try
            Dim D As New D_Clientes
            Return D.ListarFacturasDeCliente(xId_Cliente)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

End Class
