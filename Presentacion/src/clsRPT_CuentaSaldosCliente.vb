''' <summary>
''' Represents one row of a customer balance report: a name, a date, a folio and three amounts, each
''' held as a plain property.
''' </summary>
Public Class clsRPT_CuentaSaldosCliente
    Private _Nombre As String
    Private _Fecha As Date
    Private _Folio As String
    Private _Total As Decimal
    Private _Pagado As Decimal
    ''' <summary>
    ''' Saldo is stored as set, and nothing in the class keeps it equal to Total minus Pagado, so
    ''' the caller must compute it.
    ''' </summary>
    Private _Saldo As Decimal

    Public Property Nombre() As String
        Get
            Return _Nombre
        End Get
        Set(ByVal value As String)
            _Nombre = value
        End Set
    End Property

    Public Property Fecha() As Date
        Get
            Return _Fecha
        End Get
        Set(ByVal value As Date)
            _Fecha = value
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

    Public Property Total() As Decimal
        Get
            Return _Total
        End Get
        Set(ByVal value As Decimal)
            _Total = value
        End Set
    End Property

    Public Property Pagado() As Decimal
        Get
            Return _Pagado
        End Get
        Set(ByVal value As Decimal)
            _Pagado = value
        End Set
    End Property

    Public Property Saldo() As Decimal
        Get
            Return _Saldo
        End Get
        Set(ByVal value As Decimal)
            _Saldo = value
        End Set
    End Property

    ''' <summary>
    ''' Starts each row with empty strings, zero amounts and the local current time, so an unfilled
    ''' row carries no Nothing values.
    ''' </summary>
    Public Sub New()
        _Nombre = ""
        _Fecha = Date.Now
        _Folio = ""
        _Total = 0
        _Pagado = 0
        _Saldo = 0
    End Sub
End Class
