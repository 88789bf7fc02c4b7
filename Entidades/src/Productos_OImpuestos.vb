''' <summary>
''' Holds a tax-object catalog entry; with no initializers, its strings start as Nothing.
''' </summary>
Public Class ObjetoImp

    Public Property Id As Integer

    Public Property Codigo As String

    Public Property Descripcion As String

End Class

''' <summary>
''' Default rates for each tax kind, each starting at zero.
''' </summary>
Public Class TasasOCUotas_Default

    Public Property Traslado_IVA As Decimal = 0

    Public Property Retension_IVA As Decimal = 0

    Public Property Retension_ISR As Decimal = 0

    Public Property Traslado_IEPS As Decimal = 0

    Public Property Retension_IEPS As Decimal = 0

End Class
