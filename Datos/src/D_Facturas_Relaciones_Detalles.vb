' Inserts one row into Facturas_Relaciones_Detalles that adds an invoice to a relation, using the
' ConexionBase inherited from Conexion.
Imports Entidades
Imports System.Data.OleDb

Public Class D_Facturas_Relaciones_Detalles
    Inherits Conexion   'Implementa la clase Conexión

    Public Function Insertar(Obj As Facturas_Relaciones_Detalles) As Boolean
        Dim Consulta As String =
"INSERT INTO Facturas_Relaciones_Detalles (Id_Facturas_Relaciones, Id_Factura) VALUES  (@Id_Facturas_Relaciones, @Id_Factura)"
        Try
            ConexionBase.Open()
            Using Comando As New OleDbCommand(Consulta, ConexionBase)
                Comando.CommandType = CommandType.Text

                ' OleDb binds by position, so the parameters follow the placeholder order in the
                ' INSERT.
                Comando.Parameters.AddWithValue("@Id_Facturas_Relaciones", Obj.Id_Facturas_Relaciones)
                Comando.Parameters.AddWithValue("@Id_Factura", Obj.Id_Factura)

                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            Throw ex
        Finally
            ' Closes the connection on both the success path and the rethrow path.
            ConexionBase.Close()
        End Try
    End Function


End Class
