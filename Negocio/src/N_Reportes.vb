' Business-layer wrapper over the report queries. Each function creates its own D_Reportes,
' forwards its arguments unchanged and returns the result, so no state is kept and the calls can
' run in any order. An exception is never rethrown. Its message is shown in a message box and a
' fallback value is returned instead, so callers only see the fallback.
Imports System.Data.SqlClient
Imports Datos
Imports Entidades

Public Class N_Reportes

    Public Function Get_Fact_FechaMinima() As Date
        Try
            Dim objDatos As New D_Reportes
            Return objDatos.Get_Fact_FechaMinima
        Catch ex As Exception
            MsgBox(ex.Message)
            ' On failure the current date is returned, and a caller cannot tell it apart from a
            ' value actually read from the data layer.
            Return Date.Now
        End Try
    End Function

    Public Function Get_Fact_FechaMaxima() As Date
        Try
            Dim objDatos As New D_Reportes
            Return objDatos.Get_Fact_FechaMaxima
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Date.Now
        End Try
    End Function

    ''' <summary>
    ''' Both dates are forwarded as given, and nothing here checks that dDesde is not later than
    ''' dHasta.
    ''' </summary>
    Public Function Get_Reporte_TodosLosComprobantes(ByVal dDesde As Date,
                                                     ByVal dHasta As Date) As DataTable

        Try
            Dim objDatos As New D_Reportes
            Return objDatos.Get_Reporte_TodosLosComprobantes(dDesde, dHasta)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' The fallback is Nothing rather than an empty table, so code that binds or loops over
            ' the result must test for Nothing first.
            Return Nothing
        End Try

    End Function


    Public Function Get_Reporte_Impuestos(ByVal dDesde As Date,
                                          ByVal dHasta As Date) As DataTable

        Try
            Dim objDatos As New D_Reportes
            Return objDatos.Get_Reporte_Impuestos(dDesde, dHasta)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    Public Function Get_Reporte_CobrosRealizados(ByVal dDesde As Date,
                                          ByVal dHasta As Date) As DataTable

        Try
            Dim objDatos As New D_Reportes
            Return objDatos.Get_Reporte_CobrosRealizados(dDesde, dHasta)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    Public Function Get_ResumenDeVentas(ByVal dDesde As Date,
                                          ByVal dHasta As Date) As DataTable

        Try
            Dim objDatos As New D_Reportes
            Return objDatos.Get_ResumenDeVentas(dDesde, dHasta)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    Public Function Get_ClientesConSaldos() As DataTable
        Try
            Dim objDatos As New D_Reportes
            Return objDatos.Get_ClientesConSaldos
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' xId_Cliente is forwarded without validation, so a zero or unknown id is left to D_Reportes
    ''' to handle.
    ''' </summary>
    Public Function Get_CuentaDeCliente(ByVal xId_Cliente As Integer) As DataTable
        Try
            Dim objDatos As New D_Reportes
            Return objDatos.Get_CuentaDeCliente(xId_Cliente)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

End Class
