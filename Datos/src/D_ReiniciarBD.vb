' Resets data after activation. It deletes every invoice, credit note and payment complement,
' zeroes the folio counters in the Folios row with Id 1, and deletes two client rows identified by
' fixed RFC values. One connection is opened first and carries all five statements in order. There
' is no transaction, so if a statement fails, the earlier ones stay applied and the later ones
' never run, because each Catch rethrows.
Imports System.Data
Imports System.Data.OleDb

Public Class D_ReiniciarBD
    Inherits Conexion

    Public Function ReiniciarBD_Post_Activacion() As Boolean
        Dim SQL As String
        Dim res As Boolean = True

        ConexionBase.Open()

        Try
            SQL = "DELETE FROM Facturas"
            Using cmd = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            res = False
            Throw ex
        End Try

        Try
            SQL = "DELETE FROM NotasDeCredito"
            Using cmd = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            res = False
            Throw ex
        End Try

        Try
            SQL = "DELETE FROM ComplementosPagos"
            Using cmd = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            res = False
            Throw ex
        End Try

        Try
            SQL = "UPDATE Folios SET UltimoFolioNotaDeVenta=0, UltimoFolioFactura=0, UltimoFolioNotaCredito=0, UltimoFolioComplementoPago=0 WHERE Id = 1"
            Using cmd = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            res = False
            Throw ex
        End Try

        Try
            SQL = "DELETE FROM Clientes WHERE (RFC = 'EMP010101AB1') OR (RFC = 'PERE800101AB2')"
            Using cmd = New OleDbCommand(SQL, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            res = False
            Throw ex
        End Try

        ConexionBase.Close()

        ' True comes back only after all five statements ran; a failed step leaves through its
        ' exception instead.
        Return res

    End Function

End Class
