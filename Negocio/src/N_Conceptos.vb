' Passes concept requests to D_Conceptos, creating a new data object for each call.
' GetCantidadConceptos gives a count, and Listar takes a page number and a page size, so the two
' can drive a paged grid. ListarConceptos instead lists without paging arguments. Each method
' catches any exception. Most show the message in a blocking MsgBox and return 0, Nothing, False
' or an empty string. ExisteCodigo is the one that stays silent and returns True.
Imports Datos
Imports Entidades

Public Class N_Conceptos

    ''' <summary>
    ''' On failure this shows the message and returns 0, so callers cannot tell a failed count from
    ''' an empty one.
    ''' </summary>
    Public Function GetCantidadConceptos() As Integer
        Try
            Dim D As New D_Conceptos
            Return D.GetCantidadConceptos
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Pagina and TamPagina go to the data layer unchecked. Any range or base rule for them is
    ''' applied there, not here.
    ''' </summary>
    Public Function Listar(Pagina As Integer, TamPagina As Integer) As DataTable
        Try
            Dim D As New D_Conceptos
            Return D.Listar(Pagina, TamPagina)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Unlike Listar, this takes no page arguments. It still returns Nothing on failure after
    ''' showing the message.
    ''' </summary>
    Public Function ListarConceptos() As DataTable
        Try
            Dim D As New D_Conceptos
            Return D.ListarConceptos
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Buscar(Valor As String) As DataTable
        Try
            Dim D As New D_Conceptos
            Return D.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Cargar(id As Integer) As Conceptos
        Try
            Dim D As New D_Conceptos
            Return D.Cargar(id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Insertar(Objeto As Conceptos) As Boolean
        Try
            Dim D As New D_Conceptos
            Return D.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(Objeto As Conceptos) As Boolean
        Try
            Dim D As New D_Conceptos
            Return D.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Try
            Dim D As New D_Conceptos
            Return D.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' No message on failure; True is returned on failure, so an error is treated as a code in use. xid
    ''' defaults to 0.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional xid As Integer = 0) As Boolean
        Try
            Dim D As New D_Conceptos
            Return D.ExisteCodigo(codigo, xid)
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' CodigoConceto is forwarded as given. On failure the message is shown and Nothing comes back,
    ''' so check before reading properties.
    ''' </summary>
    Public Function CargarPorcodigo(CodigoConceto As String) As Conceptos
        Try
            Dim D As New D_Conceptos
            Return D.CargarPorCodigo(CodigoConceto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' On failure this shows the message and returns an empty string instead of Nothing.
    ''' </summary>
    Public Function GetPredial(CodigoConcepto As String) As String
        Try
            Dim D As New D_Conceptos
            Return D.GetPredial(CodigoConcepto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return ""
        End Try
    End Function

End Class
