' Forwards listing, searching, inserting, updating, deleting and single-record loads of
' FormasDePago to a new Datos.D_FormasDePago created in each method, returning its result
' unchanged. Every method except Id_FormaPago_Para_PPD catches exceptions, shows the message in a
' modal MsgBox and returns Nothing or False. Id_FormaPago_Para_PPD returns 0 silently.
Imports Datos
Imports Entidades

Public Class N_FormasDePago
    Public Function Listar() As DataTable
        Try
            Dim LD_FormasDePago As New D_FormasDePago
            Return LD_FormasDePago.Listar
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Valor is passed through untouched, so any matching rule lives in D_FormasDePago.Buscar.
    ''' </summary>
    Public Function Buscar(ByVal Valor As String) As DataTable
        Try
            Dim LD_FormasDePago As New D_FormasDePago
            Return LD_FormasDePago.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Insertar(ByVal Objeto As Entidades.FormasDePago) As Boolean
        Try
            Dim LD_FormasDePago As New D_FormasDePago
            Return LD_FormasDePago.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(ByVal Objeto As Entidades.FormasDePago) As Boolean
        Try

            Dim LD_FormasDePago As New D_FormasDePago
            Return LD_FormasDePago.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' There are two load paths: this one takes a String codigo, and Cargar below takes an Integer
    ''' id. Both yield Nothing after an exception.
    ''' </summary>
    Public Function CargarPorCodigo(ByVal codigo As String) As Entidades.FormasDePago
        Try
            Dim LD_FormasDePago As New D_FormasDePago

            Return LD_FormasDePago.CargarPorCodigo(codigo)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Cargar(ByVal xid As Integer) As Entidades.FormasDePago
        Try
            Dim LD_FormasDePago As New D_FormasDePago

            Return LD_FormasDePago.Cargar(xid)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Eliminar(ByVal Id As Integer) As Boolean

        Try
            Dim LD_FormasDePago As New D_FormasDePago
            Return LD_FormasDePago.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try


    End Function


    ''' <summary>
    ''' Unlike its siblings, this shows no message on failure. Any exception becomes 0, so a caller
    ''' sees 0 and no error dialog.
    ''' </summary>
    Public Function Id_FormaPago_Para_PPD() As Integer
        Try
            Dim LD_FormasDePago As New D_FormasDePago
            Return LD_FormasDePago.Id_FormaPago_Para_PPD

        Catch ex As Exception
            Return 0
        End Try

    End Function

End Class
