' Wraps Datos.D_Tipo_Relacion for listing, searching, inserting, updating, deleting and loading
' relation types by numeric id or by code. Each call builds its own data object, and any exception
' is reported in a modal message box while the method returns Nothing or False instead of
' rethrowing, so the caller never sees the exception itself.
Imports Datos
Imports Entidades

Public Class N_Tipo_Relacion

    Public Function Listar() As DataTable
        Try

            Dim objdatos As New Datos.D_Tipo_Relacion

            Return objdatos.Listar()

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    Public Function Buscar(Valor As String) As DataTable
        Try

            Dim objdatos As New Datos.D_Tipo_Relacion

            Return objdatos.Buscar(Valor)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Returns the data layer's Boolean directly, and a False with no message means the data layer
    ''' reported failure rather than throwing.
    ''' </summary>
    Public Function Insertar(Objeto As Entidades.Tipo_Relacion) As Boolean
        Try

            Dim objdatos As New Datos.D_Tipo_Relacion
            Return objdatos.Insertar(Objeto)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(Objeto As Entidades.Tipo_Relacion) As Boolean
        Try

            Dim objdatos As New Datos.D_Tipo_Relacion
            Return objdatos.Actualizar(Objeto)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Try

            Dim objdatos As New Datos.D_Tipo_Relacion
            Return objdatos.Eliminar(Id)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function


    Public Function Cargar(xid As Integer) As Tipo_Relacion
        Try

            Dim objdatos As New Datos.D_Tipo_Relacion

            Return objdatos.Cargar(xid)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Looks up by the Codigo string rather than the integer id used by Cargar, so test the result
    ''' for Nothing, which is what an error produces.
    ''' </summary>
    Public Function CargarPorCodigo(Codigo As String) As Tipo_Relacion
        Try

            Dim objdatos As New Datos.D_Tipo_Relacion

            Return objdatos.CargarPorCodigo(Codigo)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

End Class
