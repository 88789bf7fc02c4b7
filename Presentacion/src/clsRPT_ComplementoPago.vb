''' <summary>
''' Holds the text and image data for one payment-complement report, each value a read-write
''' property over a private field with no validation or conversion.
''' </summary>
Public Class clsRPT_ComplementoPago
    ''' <summary>
    ''' No field has an initializer, so every string and byte array stays Nothing until the caller
    ''' assigns it, and a report reading an unset property gets Nothing rather than an empty string.
    ''' </summary>
    Private _Folio As String
    Public Property Folio() As String
        Get
            Return _Folio
        End Get
        Set(ByVal value As String)
            _Folio = value
        End Set
    End Property

    Private _EmisorNombre As String
    Public Property EmisorNombre() As String
        Get
            Return _EmisorNombre
        End Get
        Set(ByVal value As String)
            _EmisorNombre = value
        End Set
    End Property

    Private _EmisorDomicilio As String
    Public Property EmisorDomicilio() As String
        Get
            Return _EmisorDomicilio
        End Get
        Set(ByVal value As String)
            _EmisorDomicilio = value
        End Set
    End Property

    Private _EmisorDatosFiscales As String
    Public Property EmisorDatosFiscales() As String
        Get
            Return _EmisorDatosFiscales
        End Get
        Set(ByVal value As String)
            _EmisorDatosFiscales = value
        End Set
    End Property

    Private _ReceptorNombre As String
    Public Property ReceptorNombre() As String
        Get
            Return _ReceptorNombre
        End Get
        Set(ByVal value As String)
            _ReceptorNombre = value
        End Set
    End Property

    Private _ReceptorDomicilio As String
    Public Property ReceptorDomicilio() As String
        Get
            Return _ReceptorDomicilio
        End Get
        Set(ByVal value As String)
            _ReceptorDomicilio = value
        End Set
    End Property

    Private _ReceptorDatosFiscales As String
    Public Property ReceptorDatosFiscales() As String
        Get
            Return _ReceptorDatosFiscales
        End Get
        Set(ByVal value As String)
            _ReceptorDatosFiscales = value
        End Set
    End Property

    Private _FormaDePago As String
    Public Property FormaDePago() As String
        Get
            Return _FormaDePago
        End Get
        Set(ByVal value As String)
            _FormaDePago = value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the array reference it receives without copying, so later changes to the
    ''' caller's array show through byteArrLogo.
    ''' </summary>
    Private _byteArrLogo As Byte()
    Public Property byteArrLogo() As Byte()
        Get
            Return _byteArrLogo
        End Get
        Set(ByVal value As Byte())
            _byteArrLogo = value
        End Set
    End Property

    ''' <summary>
    ''' Like byteArrLogo, the getter returns the stored array itself, so a consumer that modifies it
    ''' changes this object's data.
    ''' </summary>
    Private _byteArrQR As Byte()
    Public Property byteArrQR() As Byte()
        Get
            Return _byteArrQR
        End Get
        Set(ByVal value As Byte())
            _byteArrQR = value
        End Set
    End Property

    Private _CFDI_Relacionados As String
    Public Property CFDI_Relacionados() As String
        Get
            Return _CFDI_Relacionados
        End Get
        Set(ByVal value As String)
            _CFDI_Relacionados = value
        End Set
    End Property

    Private _LeyendaCFDI As String
    Public Property LeyendaCFDI() As String
        Get
            Return _LeyendaCFDI
        End Get
        Set(ByVal value As String)
            _LeyendaCFDI = value
        End Set
    End Property

    Private _Contacto As String
    Public Property Contacto() As String
        Get
            Return _Contacto
        End Get
        Set(ByVal value As String)
            _Contacto = value
        End Set
    End Property

    Private _NombreComercial As String
    Public Property NombreComercial() As String
        Get
            Return _NombreComercial
        End Get
        Set(ByVal value As String)
            _NombreComercial = value
        End Set
    End Property

    Private _Slogan As String
    Public Property Slogan() As String
        Get
            Return _Slogan
        End Get
        Set(ByVal value As String)
            _Slogan = value
        End Set
    End Property


End Class
