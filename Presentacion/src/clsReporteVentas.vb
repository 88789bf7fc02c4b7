''' <summary>
''' One row of the sales report. The amounts are Decimal, so sums stay exact to the cent.
''' </summary>
Public Class clsReporteVentas

    ''' <summary>
    ''' Backing field for Id; it stays 0 until set, and the class never checks that two rows get
    ''' different values.
    ''' </summary>
    Private _Id As Integer
    Public Property Id() As Integer
        Get
            Return _Id
        End Get
        Set(ByVal value As Integer)
            _Id = value
        End Set
    End Property


    ''' <summary>
    ''' Each private field below is read and written only through its matching property, which
    ''' passes values through unchanged, with no validation or trimming.
    ''' </summary>
    Private _Fecha As Date
    Private _Cliente As String
    Private _RFC As String
    ''' <summary>
    ''' Comprobante and Folio are kept as text, so a value such as "0012" keeps its leading zeros
    ''' and compares as text, where "10" comes before "9".
    ''' </summary>
    Private _Comprobante As String
    Private _Folio As String
    ''' <summary>
    ''' No property relates these amounts to each other or rejects negatives, so a SubTotal of
    ''' 100.00 with IVA 16.00 keeps exactly those values.
    ''' </summary>
    Private _SubTotal As Decimal
    Private _IVA As Decimal
    ''' <summary>
    ''' Retention amounts are stored with whatever sign the caller gives; the class does not
    ''' subtract them from anything.
    ''' </summary>
    Private _IVA_RET As Decimal
    Private _ISR_RET As Decimal
    Private _Total As Decimal
    Private _FP As String
    Private _MP As String
    Private _Status As String

    ''' <summary>
    ''' Left unset, this holds the Date default (Date.MinValue), not an empty value.
    ''' </summary>
    Public Property Fecha() As Date
        Get
            Return _Fecha
        End Get
        Set(ByVal value As Date)
            _Fecha = value
        End Set
    End Property

    Public Property Cliente() As String
        Get
            Return _Cliente
        End Get
        Set(ByVal value As String)
            _Cliente = value
        End Set
    End Property

    Public Property RFC() As String
        Get
            Return _RFC
        End Get
        Set(ByVal value As String)
            ' Nothing is accepted here and later reads return Nothing, so code that formats the
            ' row must handle it.
            _RFC = value
        End Set
    End Property


    Public Property Comprobante() As String
        Get
            Return _Comprobante
        End Get
        Set(ByVal value As String)
            _Comprobante = value
        End Set
    End Property

    Public Property Folio() As String
        Get
            Return _Folio
        End Get
        Set(ByVal value As String)
            _Folio = value
        End Set
    End Property

    Public Property SubTotal() As Decimal
        Get
            Return _SubTotal
        End Get
        Set(ByVal value As Decimal)
            _SubTotal = value
        End Set
    End Property


    Public Property IVA() As Decimal
        Get
            Return _IVA
        End Get
        Set(ByVal value As Decimal)
            _IVA = value
        End Set
    End Property

    Public Property IVA_RET() As Decimal
        Get
            Return _IVA_RET
        End Get
        Set(ByVal value As Decimal)
            _IVA_RET = value
        End Set
    End Property

    Public Property ISR_RET() As Decimal
        Get
            Return _ISR_RET
        End Get
        Set(ByVal value As Decimal)
            _ISR_RET = value
        End Set
    End Property

    ''' <summary>
    ''' Not computed from SubTotal, IVA, IVA_RET and ISR_RET; the caller must keep them consistent.
    ''' </summary>
    Public Property Total() As Decimal
        Get
            Return _Total
        End Get
        Set(ByVal value As Decimal)
            _Total = value
        End Set
    End Property

    Public Property FP() As String
        Get
            Return _FP
        End Get
        Set(ByVal value As String)
            ' FP and MP accept any string; no list of allowed codes is checked here.
            _FP = value
        End Set
    End Property

    Public Property MP() As String
        Get
            Return _MP
        End Get
        Set(ByVal value As String)
            _MP = value
        End Set
    End Property

    Public Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal value As String)
            ' Status is free text, and the class enforces no fixed set of values.
            _Status = value
        End Set
    End Property

    ''' <summary>
    ''' Leaves every field at its type default: strings Nothing, amounts 0.
    ''' </summary>
    Public Sub New()

    End Sub

End Class
