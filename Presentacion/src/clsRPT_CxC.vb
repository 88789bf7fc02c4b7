''' <summary>
''' Holds one accounts-receivable summary row: a client name, a decimal balance and an integer
''' count, each a plain property.
''' </summary>
Public Class clsRPT_CxC
    Private _Cliente As String
    Private _Saldo As Decimal
    Private _CantFact As Integer

    Public Property Cliente() As String
        Get
            Return _Cliente
        End Get
        Set(ByVal value As String)
            _Cliente = value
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

    Public Property CantFact() As Integer
        Get
            Return _CantFact
        End Get
        Set(ByVal value As Integer)
            _CantFact = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to an empty name and zeros, so an unfilled row has no Nothing values.
    ''' </summary>
    Public Sub New()
        _Cliente = ""
        _Saldo = 0
        _CantFact = 0
    End Sub

End Class
