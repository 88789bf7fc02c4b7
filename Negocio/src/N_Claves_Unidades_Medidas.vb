Imports Datos
Imports Entidades

''' <summary>
''' Passes unit-of-measure key requests to D_Claves_Unidades_Medidas. Each method shows any
''' exception in a blocking MsgBox and returns Nothing or False (True in ExisteCodigo) instead of
''' throwing.
''' </summary>
Public Class N_Claves_Unidades_Medidas

    Public Function Listar() As DataTable
        Try
            Dim D As New D_Claves_Unidades_Medidas
            Return D.Listar
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Buscar(Valor As String) As DataTable
        Try
            Dim D As New D_Claves_Unidades_Medidas
            Return D.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Insertar(Objeto As Claves_Unidades_Medidas) As Boolean
        Try
            Dim D As New D_Claves_Unidades_Medidas
            Return D.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(Objeto As Claves_Unidades_Medidas) As Boolean
        Try
            Dim D As New D_Claves_Unidades_Medidas
            Return D.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Try
            Dim D As New D_Claves_Unidades_Medidas
            Return D.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the data layer's object directly, or Nothing after the message if it throws.
    ''' </summary>
    Public Function Cargar(id As Integer) As Claves_Unidades_Medidas
        Try
            Dim D As New D_Claves_Unidades_Medidas
            Return D.Cargar(id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A failure shows its message and returns True, so an error is never taken for a free code.
    ''' xid is forwarded unchanged, 0 when omitted.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional xid As Integer = 0) As Boolean
        Try
            Dim D As New D_Claves_Unidades_Medidas
            Return D.ExisteCodigo(codigo, xid)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return True
        End Try
    End Function

End Class
