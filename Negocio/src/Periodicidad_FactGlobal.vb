' Computes three strings for the current billing period when the object is constructed: a
' periodicity code, a month code and the current year. The constructor loads the Emisor through
' N_Emisor and picks one of two paths by the code from GetCodigo_RegimenFiscal. The values reflect
' the clock at construction time and are not recomputed afterwards.
Imports Entidades

Public Class Periodicidad_FactGlobal
    Public Property Periodicidad As String
    Public Property Meses As String
    Public Property Año As String
    Public Sub New()
        Dim objN_Emisor As New N_Emisor
        ' Emisor is loaded before the branch but is read only on the Else path.
        Dim Emisor As Emisor = objN_Emisor.Cargar()
        ' With "621" the periodicity is fixed at "05" and the month code comes from the
        ' paired-month table. Otherwise the periodicity comes from the Emisor's stored id and the
        ' month code is the plain calendar month.
        If objN_Emisor.GetCodigo_RegimenFiscal() = "621" Then
            Periodicidad = "05"
            Meses = GetMesesPara_IncorporacionFiscal()
        Else
            Periodicidad = GetCodigoPeriodicidad(Emisor.Id_Periodicidad)
            Meses = GetMesesPara_LosOtrosRegimenes()
        End If
        Año = Date.Now.Year.ToString
    End Sub

    ''' <summary>
    ''' Loads the Periodicidad record for the given id and returns its Periodicidad string.
    ''' </summary>
    Private Function GetCodigoPeriodicidad(ByVal xId_Periodicidad As Integer) As String

        Dim objN_Periodicidad As New N_Periodicidad
        Dim Periodicidad As Periodicidad = objN_Periodicidad.Cargar(xId_Periodicidad)
        Return Periodicidad.Periodicidad

    End Function

    ''' <summary>
    ''' Returns the current month as two digits, so March gives "03". The empty string at the end is
    ''' reached only if no case matches.
    ''' </summary>
    Private Function GetMesesPara_LosOtrosRegimenes() As String

        Select Case Date.Now.Month
            Case 1
                Return "01"
            Case 2
                Return "02"
            Case 3
                Return "03"
            Case 4
                Return "04"
            Case 5
                Return "05"
            Case 6
                Return "06"
            Case 7
                Return "07"
            Case 8
                Return "08"
            Case 9
                Return "09"
            Case 10
                Return "10"
            Case 11
                Return "11"
            Case 12
                Return "12"
        End Select

        Return ""

    End Function

    ''' <summary>
    ''' Maps each pair of months to one code: January and February give "13", March and April give
    ''' "14", and so on up to November and December giving "18". For example, July (7) gives "16".
    ''' </summary>
    Private Function GetMesesPara_IncorporacionFiscal() As String

        Select Case Date.Now.Month
            Case 1
                Return "13"
            Case 2
                Return "13"
            Case 3
                Return "14"
            Case 4
                Return "14"
            Case 5
                Return "15"
            Case 6
                Return "15"
            Case 7
                Return "16"
            Case 8
                Return "16"
            Case 9
                Return "17"
            Case 10
                Return "17"
            Case 11
                Return "18"
            Case 12
                Return "18"
        End Select

        Return ""

    End Function

End Class
