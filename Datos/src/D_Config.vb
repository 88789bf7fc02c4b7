' Reads and updates the single settings row, the Config record with Id 1, through the inherited
' OleDb connection. Both methods close the connection, show the error text in a message box and
' then rethrow, so a failure is shown to the user and still reaches the caller.
Imports Entidades
Imports System.Data.OleDb

Public Class D_Config : Inherits Conexion

    Public Function Actualizar(Obj As Config) As Boolean

        Dim _Query As String = "UPDATE Config " &
                               "SET General_Status = @Modo, " &
                               "ComprobantesPorListar = @ComprobantesPorListar, " &
                               "Habilitar_Resumen_Impuestos_Conceptos = @Habilitar_Resumen_Impuestos_Conceptos " &
                               "WHERE (Id=1)"

        Try
            Using _Cmd As New OleDbCommand(_Query, ConexionBase)
                _Cmd.CommandType = CommandType.Text
                ' OleDb binds by position, so these three values must follow the order of the SET
                ' clause.
                _Cmd.Parameters.AddWithValue("@Modo", Obj.Modo)
                _Cmd.Parameters.AddWithValue("@ComprobantesPorListar", Obj.ComprobantesPorListar)
                _Cmd.Parameters.AddWithValue("@Habilitar_Resumen_Impuestos_Conceptos", Obj.Habilitar_Resumen_Impuestos_Conceptos)
                ConexionBase.Open()
                _Cmd.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True 'Operación Exitosa!
        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw ex
        End Try
    End Function

    Public Function Cargar() As Config

        Dim _Query As String = "SELECT * FROM Config WHERE (Id = 1)"

        Try
            Dim _Obj As New Config
            Using _Cmd As New OleDbCommand(_Query, ConexionBase)
                _Cmd.CommandType = CommandType.Text
                ConexionBase.Open()
                Using _Dr As OleDbDataReader = _Cmd.ExecuteReader
                    If _Dr.HasRows Then
                        While _Dr.Read
                            With _Obj
                                .Modo = IIf(Not IsDBNull(_Dr.Item("GENERAL_STATUS")), _Dr("GENERAL_STATUS"), "DEMO")
                                .ComprobantesPorListar = IIf(Not IsDBNull(_Dr.Item("ComprobantesPorListar")), _Dr("ComprobantesPorListar"), "TODOS")
                                .Habilitar_Resumen_Impuestos_Conceptos = IIf(IsNumeric(_Dr.Item("Habilitar_Resumen_Impuestos_Conceptos")), _Dr("Habilitar_Resumen_Impuestos_Conceptos"), False)
                            End With
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return _Obj
        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Throw ex
        End Try
    End Function

End Class
