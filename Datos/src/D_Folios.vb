' Keeps document numbering in the single Folios row with Id 1. That row stores the last folio used
' and a series text for four document kinds: notas de venta, facturas, notas de crédito and
' complementos de pago. Cargar and Grabar read and write all eight columns at once through a
' Folios object. The Siguiente methods report the stored last folio plus one without changing
' anything. The ActualizarFolio methods add one to a stored counter inside the database, and the
' Get_Serie methods each return one series text. Every method opens the inherited ConexionBase and
' closes it before returning or rethrowing, and none shows a message.
Imports System.Data.OleDb
Imports Entidades
Public Class D_Folios
    Inherits Conexion

    ''' <summary>
    ''' Fills a Folios from row Id 1. When that row is missing, the new object is returned with no
    ''' field set.
    ''' </summary>
    Public Function Cargar() As Folios
        Dim SQL As String = "SELECT UltimoFolioNotaDeVenta, UltimoFolioFactura, UltimoFolioNotaCredito, UltimoFolioComplementoPago, SerieNotaDeVenta, SerieFactura, SerieNotaCredito, SerieComplementoPago FROM Folios WHERE (Id=1)"
        Try
            Dim Obj = New Folios
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = cmd.ExecuteReader
                    If dr.HasRows Then
                        While dr.Read
                            With Obj
                                ' IsNumeric is False for DBNull, so a null counter becomes 0. Null
                                ' series columns become empty strings in the lines below.
                                .UltimoFolioNotaDeVenta = CType(IIf(IsNumeric(dr("UltimoFolioNotaDeVenta")), dr("UltimoFolioNotaDeVenta"), 0), Integer)
                                .UltimoFolioFactura = CType(IIf(IsNumeric(dr("UltimoFolioFactura")), dr("UltimoFolioFactura"), 0), Integer)
                                .UltimoFolioNotaCredito = CType(IIf(IsNumeric(dr("UltimoFolioNotaCredito")), dr("UltimoFolioNotaCredito"), 0), Integer)
                                .UltimoFolioComplementoPago = CType(IIf(IsNumeric(dr("UltimoFolioComplementoPago")), dr("UltimoFolioComplementoPago"), 0), Integer)
                                .SerieNotaDeVenta = CType(IIf(Not IsDBNull(dr("SerieNotaDeVenta")), dr("SerieNotaDeVenta"), ""), String)
                                .SerieFactura = CType(IIf(Not IsDBNull(dr("SerieFactura")), dr("SerieFactura"), ""), String)
                                .SerieNotaCredito = CType(IIf(Not IsDBNull(dr("SerieNotaCredito")), dr("SerieNotaCredito"), ""), String)
                                .SerieComplementoPago = CType(IIf(Not IsDBNull(dr("SerieComplementoPago")), dr("SerieComplementoPago"), ""), String)
                            End With
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return Obj
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Overwrites all eight columns of row Id 1 from Objeto, so it can move a counter back or
    ''' forward. Parameters are added in the same order as the placeholders in the SET list because
    ''' OleDb binds by position, and reordering either side would write values into the wrong
    ''' columns. It returns True even when no row has Id 1.
    ''' </summary>
    Public Function Grabar(ByVal Objeto As Folios) As Boolean
        Dim SQL As String = "UPDATE Folios SET UltimoFolioNotaDeVenta = @ULTIMOFOLIONOTADEVENTA, UltimoFolioFactura = @ULTIMOFOLIOFACTURA, UltimoFolioNotaCredito= @ULTIMOFOLIONOTADECREDITO, UltimoFolioComplementoPago= @ULTIMOFOLIOCOMPLEMENTOPAGO, SerieNotaDeVenta= @SERIENOTADEVENTA, SerieFactura= @SERIEFACTURA, SerieNotaCredito = @SERIENOTACREDITO, SerieComplementoPago= @SERIECOMPLEMENTOPAGO WHERE Id = 1"
        Try
            Using Command As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                Command.CommandType = CommandType.Text
                Command.Parameters.AddWithValue("@ULTIMOFOLIONOTADEVENTA", Objeto.UltimoFolioNotaDeVenta)
                Command.Parameters.AddWithValue("@ULTIMOFOLIOFACTURA", Objeto.UltimoFolioFactura)
                Command.Parameters.AddWithValue("@ULTIMOFOLIONOTADECREDITO", Objeto.UltimoFolioNotaCredito)
                Command.Parameters.AddWithValue("@ULTIMOFOLIOCOMPLEMENTOPAGO", Objeto.UltimoFolioComplementoPago)
                Command.Parameters.AddWithValue("@SERIENOTADEVENTA", Objeto.SerieNotaDeVenta)
                Command.Parameters.AddWithValue("@SERIEFACTURA", Objeto.SerieFactura)
                Command.Parameters.AddWithValue("@SERIENOTACREDITO", Objeto.SerieNotaCredito)
                Command.Parameters.AddWithValue("@SERIECOMPLEMENTOPAGO", Objeto.SerieComplementoPago)
                ConexionBase.Open()
                Command.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the next nota de venta folio as the stored last folio plus one; for example, a
    ''' stored 41 gives 42. Nothing is written, so two calls without ActualizarFolioNotaDeVenta in
    ''' between return the same number.
    ''' </summary>
    Public Function SiguienteNotaDeVenta() As Integer
        Dim SQL As String = "SELECT UltimoFolioNotaDeVenta FROM Folios WHERE (Id=1)"
        Dim SigFolio As Integer = 0
        Try
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = cmd.ExecuteReader

                    If dr.HasRows Then
                        While dr.Read
                            ' A missing row, or a null or non-numeric value, leaves SigFolio at 0.
                            SigFolio = CType(IIf(IsNumeric(dr("UltimoFolioNotaDeVenta")), dr("UltimoFolioNotaDeVenta"), 0), Integer)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            ' The addition happens after the connection is closed and only in memory, so a read
            ' that found nothing still yields 1.
            SigFolio = SigFolio + 1
            Return SigFolio
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Computes the next factura folio the same way from UltimoFolioFactura: the stored value plus
    ''' one, or 1 when the row or the value is absent.
    ''' </summary>
    Public Function SiguienteFactura() As Integer
        Dim SQL As String = "SELECT UltimoFolioFactura FROM Folios WHERE (Id=1)"
        Dim SigFolio As Integer = 0
        Try
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = cmd.ExecuteReader

                    If dr.HasRows Then
                        While dr.Read
                            SigFolio = CType(IIf(IsNumeric(dr("UltimoFolioFactura")), dr("UltimoFolioFactura"), 0), Integer)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            SigFolio = SigFolio + 1
            Return SigFolio
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Computes the next nota de crédito folio from UltimoFolioNotaCredito with the same plus-one
    ''' and fall-back-to-1 rules. The stored counter only moves through ActualizarFolioNotadeCredito
    ''' or Grabar.
    ''' </summary>
    Public Function SiguienteNotadeCredito() As Integer
        Dim SQL As String = "SELECT UltimoFolioNotaCredito FROM Folios WHERE (Id=1)"
        Dim SigFolio As Integer = 0
        Try
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = cmd.ExecuteReader

                    If dr.HasRows Then
                        While dr.Read
                            SigFolio = CType(IIf(IsNumeric(dr("UltimoFolioNotaCredito")), dr("UltimoFolioNotaCredito"), 0), Integer)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            SigFolio = SigFolio + 1
            Return SigFolio
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Computes the next complemento de pago folio from UltimoFolioComplementoPago. Reading does
    ''' not reserve the number, so it stays the same until ActualizarFolioComplementoDePago runs.
    ''' </summary>
    Public Function SiguienteComplementoDePago() As Integer
        Dim SQL As String = "SELECT UltimoFolioComplementoPago FROM Folios WHERE (Id=1)"
        Dim SigFolio As Integer = 0
        Try
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = cmd.ExecuteReader

                    If dr.HasRows Then
                        While dr.Read
                            SigFolio = CType(IIf(IsNumeric(dr("UltimoFolioComplementoPago")), dr("UltimoFolioComplementoPago"), 0), Integer)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            SigFolio = SigFolio + 1
            Return SigFolio
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Increments the stored nota de venta counter in a single UPDATE, so the addition uses the
    ''' value in the database rather than one read earlier. For example, a stored 42 becomes 43, and
    ''' SiguienteNotaDeVenta then returns 44. It returns True even when no Id 1 row exists, since
    ''' the affected-row count is not read.
    ''' </summary>
    Public Function ActualizarFolioNotaDeVenta() As Boolean
        ' If the column is null, null plus one stays null in SQL, and SiguienteNotaDeVenta then
        ' treats it as 0 and returns 1.
        Dim SQL As String = "UPDATE Folios SET UltimoFolioNotaDeVenta = UltimoFolioNotaDeVenta + 1 WHERE Id = 1"
        Try
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Factura counterpart of ActualizarFolioNotaDeVenta: adds one to UltimoFolioFactura in row Id
    ''' 1 and returns True.
    ''' </summary>
    Public Function ActualizarFolioFactura() As Boolean
        Dim SQL As String = "UPDATE Folios SET UltimoFolioFactura = UltimoFolioFactura + 1 WHERE Id = 1"
        Try
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Adds one to UltimoFolioNotaCredito in row Id 1, so the number the next
    ''' SiguienteNotadeCredito call returns moves up by one.
    ''' </summary>
    Public Function ActualizarFolioNotadeCredito() As Boolean
        Dim SQL As String = "UPDATE Folios SET UltimoFolioNotaCredito = UltimoFolioNotaCredito + 1 WHERE (Id = 1)"
        Try
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Adds one to UltimoFolioComplementoPago in row Id 1, in the same single-statement way as the
    ''' other three counters.
    ''' </summary>
    Public Function ActualizarFolioComplementoDePago() As Boolean
        Dim SQL As String = "UPDATE Folios SET UltimoFolioComplementoPago = UltimoFolioComplementoPago + 1 WHERE (Id = 1)"
        Try
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the series text for notas de venta, or an empty string when row Id 1 is absent or
    ''' the column is null.
    ''' </summary>
    Public Function Get_Serie_NotasDeVentas() As String
        Dim SQL As String = "SELECT SerieNotaDeVenta FROM Folios WHERE (Id=1)"
        Dim SerieNotaVenta As String = ""
        Try
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = cmd.ExecuteReader

                    If dr.HasRows Then
                        While dr.Read
                            SerieNotaVenta = CType(IIf(Not IsDBNull(dr("SerieNotaDeVenta")), dr("SerieNotaDeVenta"), ""), String)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            Return SerieNotaVenta
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns the series text for facturas from SerieFactura, with the same empty-string fallback
    ''' for a missing row or null column.
    ''' </summary>
    Public Function Get_Serie_Facturas() As String
        Dim SQL As String = "SELECT SerieFactura FROM Folios WHERE (Id=1)"
        Dim SerieFactura As String = ""
        Try
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = cmd.ExecuteReader

                    If dr.HasRows Then
                        While dr.Read
                            SerieFactura = CType(IIf(Not IsDBNull(dr("SerieFactura")), dr("SerieFactura"), ""), String)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            Return SerieFactura
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns the series text for notas de crédito from SerieNotaCredito. A missing row or a null
    ''' value gives an empty string.
    ''' </summary>
    Public Function Get_Serie_NotasDeCredito() As String
        Dim SQL As String = "SELECT SerieNotaCredito FROM Folios WHERE (Id=1)"
        Dim SerieNotaCredito As String = ""
        Try
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = cmd.ExecuteReader

                    If dr.HasRows Then
                        While dr.Read
                            SerieNotaCredito = CType(IIf(Not IsDBNull(dr("SerieNotaCredito")), dr("SerieNotaCredito"), ""), String)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            Return SerieNotaCredito
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function
    ''' <summary>
    ''' Returns the series text for complementos de pago from SerieComplementoPago, with the same
    ''' fallback. It is read independently of the folio counters.
    ''' </summary>
    Public Function Get_Serie_ComplementoPago() As String
        Dim SQL As String = "SELECT SerieComplementoPago FROM Folios WHERE (Id=1)"
        Dim SerieComplementoPago As String = ""
        Try
            Using cmd As OleDbCommand = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using dr As OleDbDataReader = cmd.ExecuteReader

                    If dr.HasRows Then
                        While dr.Read
                            SerieComplementoPago = CType(IIf(Not IsDBNull(dr("SerieComplementoPago")), dr("SerieComplementoPago"), ""), String)
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()

            Return SerieComplementoPago
        Catch ex As Exception
            ConexionBase.Close()
            Throw (ex)
        End Try
    End Function
End Class
