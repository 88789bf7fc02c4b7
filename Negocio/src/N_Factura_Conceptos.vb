' Business-layer wrapper for invoice concept rows. Each method creates a fresh
' D_Facturas_Conceptos and forwards its argument, so nothing is shared between calls. Any
' exception becomes Nothing or False, and no message is shown.
Imports System.Data
Imports System.Data.SqlClient
Imports Entidades
Imports Datos

Public Class N_Factura_Conceptos

    ''' <summary>
    ''' Returns the data layer's table of concepts for the given invoice id, or Nothing if that call
    ''' throws.
    ''' </summary>
    Public Function Listar(xid_factura As Integer) As DataTable
        Try
            Dim LDAT As New D_Facturas_Conceptos
            Return LDAT.Listar(xid_factura)

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function Insertar(Objeto As Facturas_Conceptos) As Boolean

        Try
            Dim LDAT As New D_Facturas_Conceptos
            Return LDAT.Insertar(Objeto)
        Catch ex As Exception
            Return False
        End Try

    End Function


    Public Function Cargar(xid As Integer) As Facturas_Conceptos

        Try
            Dim LDAT As New D_Facturas_Conceptos
            Return LDAT.Cargar(xid)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Function Eliminar(Id As Integer) As Boolean

        Try
            Dim LDAT As New D_Facturas_Conceptos
            Return LDAT.Eliminar(Id)
        Catch ex As Exception
            Return False
        End Try

    End Function


End Class
