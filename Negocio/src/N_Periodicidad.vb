' Routes list, search, insert, update, delete and load-by-id requests for Periodicidad through a
' new Datos.D_Periodicidad per call, adding only exception handling. Each caught exception is
' shown in a modal MsgBox. The caller then receives Nothing in place of a DataTable or entity, or
' False in place of a write result.
Imports Datos
Imports Entidades

Public Class N_Periodicidad
    Public Function Listar() As DataTable
        Try
            Dim LD_Periodicidad As New D_Periodicidad
            Return LD_Periodicidad.Listar
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The search text is forwarded without trimming or checks. Nothing after an exception differs
    ''' from an empty result table, which D_Periodicidad.Buscar would return as a DataTable.
    ''' </summary>
    Public Function Buscar(ByVal Valor As String) As DataTable

        Try
            Dim LD_Periodicidad As New D_Periodicidad
            Return LD_Periodicidad.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' The entity is passed by reference to D_Periodicidad.Insertar with no validation here. False
    ''' may be the data layer's answer or follow an exception message.
    ''' </summary>
    Public Function Insertar(ByVal Objeto As Entidades.Periodicidad) As Boolean
        Try

            Dim LD_Periodicidad As New D_Periodicidad
            Return LD_Periodicidad.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(ByVal Objeto As Entidades.Periodicidad) As Boolean

        Try
            Dim LD_Periodicidad As New D_Periodicidad
            Return LD_Periodicidad.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    Public Function Eliminar(ByVal Id As Integer) As Boolean

        Try
            Dim LD_Periodicidad As New D_Periodicidad
            Return LD_Periodicidad.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns Nothing after an exception, so a Nothing result must be handled before reading
    ''' properties.
    ''' </summary>
    Public Function Cargar(ByVal xid As Integer) As Entidades.Periodicidad

        Try
            Dim LD_Periodicidad As New D_Periodicidad
            Return LD_Periodicidad.Cargar(xid)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function
End Class
