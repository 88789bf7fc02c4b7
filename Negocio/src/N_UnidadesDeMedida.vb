' Forwards Unidades de medida operations (list, search, insert, update, delete, load by id) to
' Datos.D_Unidades_Medidas, the data class whose name differs from the Entidades.UnidadesDeMedida
' entity it works with. A new instance is created in every method, so no state carries over.
' Exceptions are shown in a modal MsgBox and turned into Nothing or False.
Imports Datos
Imports Entidades

Public Class N_UnidadesDeMedida
    Public Function Listar() As DataTable
        Try
            Dim LD_UnidadesDeMedida As New D_Unidades_Medidas
            Return LD_UnidadesDeMedida.Listar
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Valor goes to D_Unidades_Medidas.Buscar unchanged. After an exception the caller gets
    ''' Nothing instead of a DataTable.
    ''' </summary>
    Public Function Buscar(ByVal Valor As String) As DataTable
        Try
            Dim LD_UnidadesDeMedida As New D_Unidades_Medidas
            Return LD_UnidadesDeMedida.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Objeto is not checked or copied here. The Boolean is the data layer's result, or False after
    ''' an exception.
    ''' </summary>
    Public Function Insertar(ByVal Objeto As Entidades.UnidadesDeMedida) As Boolean
        Try
            Dim LD_UnidadesDeMedida As New D_Unidades_Medidas
            Return LD_UnidadesDeMedida.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(ByVal Objeto As Entidades.UnidadesDeMedida) As Boolean

        Try
            Dim LD_UnidadesDeMedida As New D_Unidades_Medidas
            Return LD_UnidadesDeMedida.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Removes by integer Id. False covers both a data-layer refusal and a shown exception.
    ''' </summary>
    Public Function Eliminar(ByVal Id As Integer) As Boolean

        Try

            Dim LD_UnidadesDeMedida As New D_Unidades_Medidas
            Return LD_UnidadesDeMedida.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns Nothing after an exception; callers must handle Nothing before use.
    ''' </summary>
    Public Function Cargar(ByVal Id As Integer) As Entidades.UnidadesDeMedida

        Try
            Dim LD_UnidadesDeMedida As New D_Unidades_Medidas
            Return LD_UnidadesDeMedida.Cargar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function
End Class
