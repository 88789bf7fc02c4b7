''' <summary>
''' Plain currency record whose fields start as 0, False or empty.
''' </summary>
Public Class Moneda
    Public Property Id As Integer
    Public Property Codigo As String
    ''' <summary>
    ''' Inside the class, the name Moneda refers to this property, not the type.
    ''' </summary>
    Public Property Moneda As String
    Public Property Decimales As Integer
    Public Property PorDefecto As Boolean
    Public Property Cotizacion As Decimal

    Public Sub New()
        Me.Id = 0
        Me.Codigo = ""
        Me.Moneda = ""
        Me.Decimales = 0
        Me.PorDefecto = False
        Me.Cotizacion = 0.0
    End Sub

End Class
