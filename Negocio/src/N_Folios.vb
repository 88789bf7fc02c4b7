' Exposes the series and folio numbers of NotaDeVenta, Factura, NotaCredito and ComplementoPago by
' handing every operation to a Datos.D_Folios instance created inside the method. No state is kept
' between calls, so nothing in this class enforces an order between asking for the next folio and
' advancing it. Cargar and Grabar show any exception in a modal MsgBox. Every other method
' swallows exceptions and returns 0, False or an empty string.
Imports Datos
Imports Entidades

Public Class N_Folios

    ''' <summary>
    ''' Returns the data layer's Folios entity unchanged. After an exception it returns Nothing, so
    ''' callers must test for Nothing before reading any series or folio.
    ''' </summary>
    Public Function Cargar() As Entidades.Folios
        Try

            Dim LD_Folios As New D_Folios

            Return LD_Folios.Cargar
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Saves a fresh Folios built from Objeto instead of Objeto itself. Only the four series and
    ''' four last-folio values below are copied. If Folios gains other properties, they must be
    ''' added to the With block, or they reach D_Folios.Grabar with their default values.
    ''' </summary>
    Public Function Grabar(ByVal Objeto As Entidades.Folios) As Boolean
        Try
            Dim LE_Folio As New Entidades.Folios
            Dim LD_Folios As New D_Folios

            With LE_Folio
                .SerieComplementoPago = Objeto.SerieComplementoPago
                .SerieFactura = Objeto.SerieFactura
                .SerieNotaCredito = Objeto.SerieNotaCredito
                .SerieNotaDeVenta = Objeto.SerieNotaDeVenta

                .UltimoFolioComplementoPago = Objeto.UltimoFolioComplementoPago
                .UltimoFolioFactura = Objeto.UltimoFolioFactura
                .UltimoFolioNotaCredito = Objeto.UltimoFolioNotaCredito
                .UltimoFolioNotaDeVenta = Objeto.UltimoFolioNotaDeVenta

            End With

            ' The Boolean comes straight from D_Folios.Grabar. False also covers any exception,
            ' after its message has been shown.
            Return LD_Folios.Grabar(LE_Folio)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The four Siguiente* methods share one shape: they delegate without arguments and turn any
    ''' exception into 0 without a message. A result of 0 therefore includes failures.
    ''' </summary>
    Public Function SiguienteNotaDeVenta() As Integer

        Try

            Dim LD_Folios As New D_Folios
            Return LD_Folios.SiguienteNotaDeVenta

        Catch ex As Exception
            Return 0
        End Try

    End Function

    Public Function SiguienteFactura() As Integer

        Try

            Dim LD_Folios As New D_Folios
            Return LD_Folios.SiguienteFactura

        Catch ex As Exception
            Return 0
        End Try

    End Function
    Public Function SiguienteNotadeCredito() As Integer

        Try

            Dim LD_Folios As New D_Folios
            Return LD_Folios.SiguienteNotadeCredito

        Catch ex As Exception
            Return 0
        End Try

    End Function
    Public Function SiguienteComplementoDePago() As Integer

        Try

            Dim LD_Folios As New D_Folios
            Return LD_Folios.SiguienteComplementoDePago

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' The ActualizarFolio* methods take no argument, so which value is advanced and by how much is
    ''' decided entirely inside D_Folios. Any exception is reported only as False.
    ''' </summary>
    Public Function ActualizarFolioNotaDeVenta() As Boolean

        Try

            Dim LD_Folios As New D_Folios
            Return LD_Folios.ActualizarFolioNotaDeVenta

        Catch ex As Exception
            Return False
        End Try

    End Function
    Public Function ActualizarFolioFactura() As Boolean

        Try

            Dim LD_Folios As New D_Folios
            Return LD_Folios.ActualizarFolioFactura

        Catch ex As Exception
            Return False
        End Try

    End Function
    Public Function ActualizarFolioNotadeCredito() As Boolean

        Try

            Dim LD_Folios As New D_Folios
            Return LD_Folios.ActualizarFolioNotadeCredito

        Catch ex As Exception
            Return False
        End Try

    End Function
    Public Function ActualizarFolioComplementoDePago() As Boolean

        Try

            Dim LD_Folios As New D_Folios
            Return LD_Folios.ActualizarFolioComplementoDePago

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The Get_Serie_* methods return the data layer's string, or an empty string after any
    ''' exception. An empty series can therefore mean either a blank stored value or a failed read.
    ''' </summary>
    Public Function Get_Serie_NotasDeVentas() As String
        Try
            Dim D_Folios As New Datos.D_Folios
            Return D_Folios.Get_Serie_NotasDeVentas

        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function Get_Serie_Facturas() As String
        Try
            Dim D_Folios As New Datos.D_Folios
            Return D_Folios.Get_Serie_Facturas

        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function Get_Serie_NotasDeCredito() As String
        Try
            Dim D_Folios As New Datos.D_Folios
            Return D_Folios.Get_Serie_NotasDeCredito

        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Function Get_Serie_ComplementoPago() As String
        Try
            Dim D_Folios As New Datos.D_Folios
            Return D_Folios.Get_Serie_ComplementoPago

        Catch ex As Exception
            Return ""
        End Try
    End Function

End Class
