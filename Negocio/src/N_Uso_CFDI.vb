' Forwards list, load by id or code, search, insert, update and delete calls for CFDI use records
' to Datos.D_Uso_CFDI. A new data object is created per call, and failures are swallowed after a
' modal message box, which leaves Nothing or False as the only signal.
Imports Datos
Imports Entidades
Public Class N_Uso_CFDI

    Public Function Listar() As DataTable
        Try

            Dim objdatos As New Datos.D_Uso_CFDI

            Return objdatos.Listar()

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function


    Public Function Cargar(id As Integer) As Uso_CFDI
        Try

            Dim objdatos As New Datos.D_Uso_CFDI

            Return objdatos.Cargar(id)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Works like Cargar but is keyed on the codigo string instead of the integer id, and an error
    ''' yields Nothing.
    ''' </summary>
    Public Function CargarPorCodigo(codigo As String) As Uso_CFDI
        Try

            Dim objdatos As New Datos.D_Uso_CFDI

            Return objdatos.CargarPorCodigo(codigo)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Buscar(Valor As String) As DataTable
        Try

            Dim objdatos As New Datos.D_Uso_CFDI

            Return objdatos.Buscar(Valor)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    Public Function Insertar(Objeto As Entidades.Uso_CFDI) As Boolean
        Try

            Dim objdatos As New Datos.D_Uso_CFDI
            Return objdatos.Insertar(Objeto)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(Objeto As Entidades.Uso_CFDI) As Boolean
        Try

            Dim objdatos As New Datos.D_Uso_CFDI
            Return objdatos.Actualizar(Objeto)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Id goes straight to the data layer, so a False after a message means the delete threw, and a
    ''' False with no message means the data layer itself returned False.
    ''' </summary>
    Public Function Eliminar(Id As Integer) As Boolean
        Try

            Dim objdatos As New Datos.D_Uso_CFDI
            Return objdatos.Eliminar(Id)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
End Class
