''' <summary>
''' Holds a last-folio counter and a series string for each of four documents: sales note, invoice,
''' credit note and payment complement.
''' </summary>
Public Class Folios
    Property UltimoFolioNotaDeVenta As Integer = 0
    Property UltimoFolioFactura As Integer = 0
    Property UltimoFolioNotaCredito As Integer = 0
    Property UltimoFolioComplementoPago As Integer = 0

    Property SerieNotaDeVenta As String = ""
    Property SerieFactura As String = ""
    Property SerieNotaCredito As String = ""
    Property SerieComplementoPago As String = ""
End Class
