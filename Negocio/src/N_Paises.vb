' Wraps each Paises operation by building a Datos.D_Paises inside the method and returning
' whatever it produces. Nothing is shared between calls. Exceptions never propagate: each one is
' shown in a modal MsgBox and replaced by Nothing for lists and entities, or by False for insert,
' update and delete.
Imports Datos
Imports Entidades

Public Class N_Paises
    Public Function Listar() As DataTable
        Try
            Dim LD_Paises As New D_Paises
            Return LD_Paises.Listar
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try


    End Function
    ''' <summary>
    ''' Valor reaches D_Paises.Buscar unchanged. Any exception yields Nothing rather than an empty
    ''' DataTable, so callers must test for Nothing before binding.
    ''' </summary>
    Public Function Buscar(ByVal Valor As String) As DataTable

        Try
            Dim LD_Paises As New D_Paises
            Return LD_Paises.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function
    Public Function Insertar(ByVal Objeto As Entidades.Paises) As Boolean
        Try
            Dim LD_Paises As New D_Paises
            Return LD_Paises.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Objeto is handed to the data layer as is, with no copying or validation here. False means
    ''' either the data layer refused the update or an exception was shown.
    ''' </summary>
    Public Function Actualizar(ByVal Objeto As Entidades.Paises) As Boolean
        Try

            Dim LD_Paises As New D_Paises
            Return LD_Paises.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function
    Public Function Eliminar(ByVal Id As Integer) As Boolean

        Try

            Dim LD_Paises As New D_Paises
            Return LD_Paises.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Loads one Paises by xid and returns Nothing after an exception.
    ''' </summary>
    Public Function Cargar(ByVal xid As Integer) As Entidades.Paises
        Try

            Dim LD_Paises As New D_Paises
            Return LD_Paises.Cargar(xid)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
End Class
