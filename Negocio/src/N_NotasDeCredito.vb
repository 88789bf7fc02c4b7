' Passes credit-note operations to a new D_NotasDeCredito on each call. These cover counting,
' paged listing, search, insert, load, update and delete, listing concepts, moving the stamped XML
' between a file path and the database, and checking an invoice for unstamped notes. No state is
' kept between calls. On any exception, each method shows ex.Message in a message box and returns
' 0, Nothing or False.
Imports Datos
Imports Entidades
Public Class N_NotasDeCredito
    Public Function GetCantidadNCs() As Integer
        Try
            Dim d As New D_NotasDeCredito
            Return d.GetCantidadNCs()
        Catch ex As Exception
            ' MsgBox is modal, so the method blocks until the user closes the dialog and only then
            ' returns 0.
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Paginación para mostrar resultados en el administrador 
    ''' </summary>
    Public Function Listar(Pagina As Integer, TamPagina As Integer) As DataTable
        Try
            Dim d As New D_NotasDeCredito
            ' Pagina and TamPagina go on without any check; range handling is left to the data
            ' layer.
            Return d.Listar(Pagina, TamPagina)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    Public Function Buscar(valor As String) As DataTable
        Try
            Dim d As New D_NotasDeCredito
            Return d.Buscar(valor)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the data layer's Integer, or 0 after an exception, so callers treat 0 as a failed
    ''' insert.
    ''' </summary>
    Public Function Insertar(ByVal Obj As NotaDeCredito) As Integer
        Try
            Dim d As New D_NotasDeCredito
            Return d.Insertar(Obj)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return 0
        End Try
    End Function
    Public Function Cargar(ByVal Id As Integer) As NotaDeCredito
        Try
            Dim d As New D_NotasDeCredito
            Return d.Cargar(Id)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' ActualizaConceptos defaults to True, so a caller that omits it passes True to
    ''' D_NotasDeCredito.Actualizar.
    ''' </summary>
    Public Function Actualizar(ByVal Obj As NotaDeCredito, Optional ByVal ActualizaConceptos As Boolean = True) As Boolean
        Try
            Dim d As New D_NotasDeCredito
            Return d.Actualizar(Obj, ActualizaConceptos)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    Public Function Eliminar(xId As Integer) As Boolean
        Try
            Dim d As New D_NotasDeCredito
            Return d.Eliminar(xId)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Get_Lista_Conceptos(ByVal xId_NC As Integer) As List(Of NotasDeCredito_Conceptos)
        Try
            Dim d As New D_NotasDeCredito
            Return d.Get_Lista_Conceptos(xId_NC)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' PathArchivo and the note id go straight to the data layer; Poner and Sacar differ only in
    ''' which data method they call.
    ''' </summary>
    Public Function Poner_XML_Timbrado_En_BaseDeDatos(ByVal PathArchivo As String, Id_NotaCredito As Integer) As Boolean
        Try
            Dim d As New D_NotasDeCredito
            Return d.Poner_XML_Timbrado_En_BaseDeDatos(PathArchivo, Id_NotaCredito)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    Public Function Sacar_XML_Timbrado_De_BaseDeDatos(ByVal PathArchivo As String, Id_NotaCredito As Integer) As Boolean
        Try
            Dim d As New D_NotasDeCredito
            Return d.Sacar_XML_Timbrado_De_BaseDeDatos(PathArchivo, Id_NotaCredito)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' False comes back both for a real no and after an error, so a caller that proceeds on False
    ''' also proceeds after a failure once the dialog is closed.
    ''' </summary>
    Public Function ExistenNCSinTimbrarParaFactura(ByVal xIdFactura As Integer) As Boolean
        Try
            Dim d As New D_NotasDeCredito
            Return d.ExistenNCSinTimbrarParaFactura(xIdFactura)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
End Class
