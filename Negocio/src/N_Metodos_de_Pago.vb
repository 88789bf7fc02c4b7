' Business-layer front for payment methods that passes each call straight to a new
' D_MetodosDePagos instance, so no state is shared between calls. Every method catches any
' exception, shows its message in a MsgBox and then returns a fallback: Nothing for tables and
' entities, False for writes. Callers see a failure only through that fallback value.
Imports System.Data
Imports System.Data.SqlClient
Imports Entidades
Imports Datos

Public Class N_Metodos_de_Pago


    Public Function Listar() As DataTable
        Try
            Dim LDAT As New D_MetodosDePagos
            Return LDAT.Listar()
        Catch ex As Exception
            ' MsgBox is modal, so the calling thread waits here until the user closes it.
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Buscar(Valor As String) As DataTable
        Try
            Dim LDAT As New D_MetodosDePagos
            Return LDAT.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function


    Public Function Insertar(Objeto As MetodosDePagos) As Boolean

        Try
            Dim LDAT As New D_MetodosDePagos
            Return LDAT.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    Public Function Actualizar(Objeto As MetodosDePagos) As Boolean

        Try
            Dim LDAT As New D_MetodosDePagos
            Return LDAT.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function


    Public Function Eliminar(Id As Integer) As Boolean

        Try
            Dim LDAT As New D_MetodosDePagos
            Return LDAT.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    Public Function Cargar(Id As Integer) As MetodosDePagos

        Try
            Dim LDAT As New D_MetodosDePagos
            Return LDAT.Cargar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Looks up by code string rather than by numeric Id; how a match is decided is left to the
    ''' data layer.
    ''' </summary>
    Public Function CargarPorCodigo(codigo As String) As MetodosDePagos

        Try
            Dim LDAT As New D_MetodosDePagos
            Return LDAT.CargarPorCodigo(codigo)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function


End Class
