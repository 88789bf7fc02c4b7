' Loads and saves the issuer record through D_Emisor. Cargar takes no key, and Grabar only ever
' calls the data layer's Actualizar. GetCodigo_RegimenFiscal returns an empty string silently on
' failure, while the other two methods show a MsgBox first.
Imports Datos
Imports Entidades

Public Class N_Emisor

    Public Function Cargar() As Emisor
        Try
            Dim D As New D_Emisor
            Return D.Cargar
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function Grabar(Objeto As Emisor) As Boolean
        Try
            ' Grabar sends a fresh Emisor carrying only the properties copied below. Any property
            ' not listed keeps the default of a new Emisor. A field added to Emisor must be added
            ' here too, or it will not be saved.
            Dim O As New Emisor
            Dim D As New D_Emisor
            With O
                .Id_RegimenFiscal = Objeto.Id_RegimenFiscal
                .Nombre = Objeto.Nombre
                .RFC = Objeto.RFC
                .DomicilioFiscal = Objeto.DomicilioFiscal
                .Pais = Objeto.Pais
                .CP = Objeto.CP
                .Email = Objeto.Email
                .Telefonos = Objeto.Telefonos
                .Logo = Objeto.Logo
                .Archivo_CER = Objeto.Archivo_CER
                .Archivo_KEY = Objeto.Archivo_KEY
                .Clave_Privada = Objeto.Clave_Privada
                .Nombre_Comercial = Objeto.Nombre_Comercial
                .Leyenda_Comercial = Objeto.Leyenda_Comercial
                .Path_Comprobantes_Timbrados = Objeto.Path_Comprobantes_Timbrados
                .FacAtrAdquierente = Objeto.FacAtrAdquierente
                .Id_Periodicidad = Objeto.Id_Periodicidad
            End With
            ' Saving goes through Actualizar only; this method has no insert path.
            Return D.Actualizar(O)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other methods, a failure here shows no message.
    ''' </summary>
    Public Function GetCodigo_RegimenFiscal() As String
        Try
            Dim D As New D_Emisor
            Return D.GetCodigo_RegimenFiscal
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
