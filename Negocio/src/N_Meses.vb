' Passes each Meses operation (list, search, insert, update, delete, load by id) straight to a new
' Datos.D_Meses created inside the method, with no state kept between calls. On any exception the
' message is shown with MsgBox, and the method returns Nothing for tables and entities or False
' for writes.
Imports Datos
Imports Entidades

Public Class N_Meses
    Public Function Listar() As DataTable
        Try
            Dim LD_Meses As New D_Meses
            Return LD_Meses.Listar
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Buscar(ByVal Valor As String) As DataTable

        Try
            Dim LD_Meses As New D_Meses
            Return LD_Meses.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    Public Function Insertar(ByVal Objeto As Entidades.Meses) As Boolean

        Try
            Dim LD_Meses As New D_Meses
            Return LD_Meses.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    Public Function Actualizar(ByVal Objeto As Entidades.Meses) As Boolean

        Try
            Dim LD_Meses As New D_Meses
            Return LD_Meses.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletion is by integer Id only. The result is D_Meses.Eliminar's Boolean, or False after a
    ''' shown exception.
    ''' </summary>
    Public Function Eliminar(ByVal Id As Integer) As Boolean
        Try

            Dim LD_Meses As New D_Meses
            Return LD_Meses.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Nothing can come from D_Meses.Cargar itself or from a caught exception, so callers must
    ''' check it before use.
    ''' </summary>
    Public Function Cargar(ByVal xid As Integer) As Entidades.Meses
        Try

            Dim LD_Meses As New D_Meses
            Return LD_Meses.Cargar(xid)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
End Class
