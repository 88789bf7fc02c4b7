' Business-layer front for currencies that forwards each call to a new D_Monedas instance, keeping
' no state between calls. Every method catches any exception, shows its message in a MsgBox and
' returns a fallback: Nothing for tables and entities, False for writes and 0 for the two Integer
' utilities. The utilities expose the data layer's default currency Id and the number of decimals
' a given currency uses.
Imports System.Data
Imports System.Data.SqlClient
Imports Entidades
Imports Datos

Public Class N_Monedas

    Public Function Listar() As DataTable
        Try
            Dim LDAT As New D_Monedas
            Return LDAT.Listar()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Buscar(Valor As String) As DataTable
        Try
            Dim LDAT As New D_Monedas
            Return LDAT.Buscar(Valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function


    Public Function Insertar(Objeto As Moneda) As Boolean

        Try
            Dim LDAT As New D_Monedas
            Return LDAT.Insertar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    Public Function Actualizar(Objeto As Moneda) As Boolean

        Try
            Dim LDAT As New D_Monedas
            Return LDAT.Actualizar(Objeto)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function


    Public Function Eliminar(Id As Integer) As Boolean

        Try
            Dim LDAT As New D_Monedas
            Return LDAT.Eliminar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    Public Function Cargar(Id As Integer) As Moneda

        Try
            Dim LDAT As New D_Monedas
            Return LDAT.Cargar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same lookup as Cargar but keyed by currency code instead of Id.
    ''' </summary>
    Public Function CargarxCodigo(Codigo_Moneda As String) As Moneda

        Try
            Dim LDAT As New D_Monedas
            Return LDAT.CargarxCodigo(Codigo_Moneda)
        Catch ex As Exception
            MsgBox(ex.Message)
            ' As in the other methods, the message is shown and the
            ' caller just receives Nothing.
            Return Nothing
        End Try

    End Function

#Region "Utilitarios"
    ''' <summary>
    ''' An Integer cannot be Nothing, so a failure comes back as 0; a caller using the result as an
    ''' Id should check for 0 before using it.
    ''' </summary>
    Public Function Get_Id_Moneda_Default() As Integer

        Try
            Dim LDAT As New D_Monedas
            Return LDAT.Get_Id_Moneda_Default()
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Gives the decimal count the data layer stores for this currency. After an error it returns
    ''' 0, the same value a currency with no decimals would give, so the two cases cannot be told
    ''' apart here.
    ''' </summary>
    Public Function get_CantDecimales(Id_Moneda As Integer) As Integer

        Try
            Dim LDAT As New D_Monedas
            Return LDAT.get_CantDecimales(Id_Moneda)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try

    End Function
#End Region

End Class
