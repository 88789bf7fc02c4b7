' Passes list, search, load, insert, update and delete requests for tax regime records to
' Datos.D_Regimen_Fiscal, creating a new data object per call so no state is shared between calls.
' Every method catches any exception, shows its message in a modal box and returns Nothing or
' False, so callers must test for those values before use.
Imports Datos
Imports Entidades


Public Class N_RegimenFiscal

    Public Function Listar() As DataTable
        Try

            Dim objdatos As New Datos.D_Regimen_Fiscal

            Return objdatos.Listar()

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Valor is passed unchanged, and on error callers get Nothing, not an empty table.
    ''' </summary>
    Public Function Buscar(Valor As String) As DataTable
        Try

            Dim objdatos As New Datos.D_Regimen_Fiscal

            Return objdatos.Buscar(Valor)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    Public Function Cargar(id As Integer) As Regimen_Fiscal
        Try

            Dim objdatos As New Datos.D_Regimen_Fiscal

            Return objdatos.Cargar(id)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' False can mean either that the data layer reported failure or that it threw, and only the
    ''' second case shows a message.
    ''' </summary>
    Public Function Insertar(Objeto As Entidades.Regimen_Fiscal) As Boolean
        Try

            Dim objdatos As New Datos.D_Regimen_Fiscal
            Return objdatos.Insertar(Objeto)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Actualizar(Objeto As Entidades.Regimen_Fiscal) As Boolean
        Try

            Dim objdatos As New Datos.D_Regimen_Fiscal
            Return objdatos.Actualizar(Objeto)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Eliminar(Id As Integer) As Boolean
        Try

            Dim objdatos As New Datos.D_Regimen_Fiscal
            Return objdatos.Eliminar(Id)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
End Class
