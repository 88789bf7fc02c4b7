' Holds the default tax rates or quotas: Traslado_IVA, Retension_IVA, Retension_ISR, Traslado_IEPS
' and retension_IEPS. They are kept as the single row with Id 1 in TasasOCUotas_Default. Cargar
' reads that row into an entity, and Actualizar overwrites it. Both methods open and close the
' inherited ConexionBase themselves, including when an error occurs.
Imports Entidades
Imports System.Data.OleDb

Public Class D_TasasOCUotas_Default
    Inherits Conexion

    ''' <summary>
    ''' Overwrites the fixed row Id 1. If that row does not exist, nothing is updated and True is
    ''' still returned, because ExecuteNonQuery's count is ignored.
    ''' </summary>
    Public Function Actualizar(Objeto As TasasOCUotas_Default) As Boolean
        Dim Sql As String = "UPDATE TasasOCUotas_Default SET Traslado_IVA = @Traslado_IVA, Retension_IVA = @Retension_IVA, Retension_ISR = @Retension_ISR, Traslado_IEPS = @Traslado_IEPS, retension_IEPS = @retension_IEPS WHERE Id = 1"
        Try

            Using Cmd = New OleDbCommand(Sql, Conexion.ConexionBase)
                Cmd.CommandType = CommandType.Text
                ' The five AddWithValue calls follow the SET order exactly, because OleDb fills
                ' placeholders by position.
                Cmd.Parameters.AddWithValue("@Traslado_IVA", Objeto.Traslado_IVA)
                Cmd.Parameters.AddWithValue("@Retension_IVA", Objeto.Retension_IVA)
                Cmd.Parameters.AddWithValue("@Retension_ISR", Objeto.Retension_ISR)
                Cmd.Parameters.AddWithValue("@Traslado_IEPS", Objeto.Traslado_IEPS)
                Cmd.Parameters.AddWithValue("@retension_IEPS", Objeto.Retension_IEPS)
                Conexion.ConexionBase.Open()
                Cmd.ExecuteNonQuery()
            End Using
            Conexion.ConexionBase.Close()
            Return True
        Catch ex As Exception
            Conexion.ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads the Id 1 row. When the row is missing, every rate keeps the new entity's initial
    ''' value.
    ''' </summary>
    Public Function Cargar() As TasasOCUotas_Default
        Dim Sql As String = "SELECT Traslado_IVA, Retension_IVA, Retension_ISR, Traslado_IEPS, retension_IEPS FROM TasasOCUotas_Default WHERE (Id=1)"
        Try
            Dim Obj As New TasasOCUotas_Default
            Using Cmd = New OleDbCommand(Sql, Conexion.ConexionBase)
                Cmd.CommandType = CommandType.Text
                Conexion.ConexionBase.Open()
                Using Dr = Cmd.ExecuteReader
                    If Dr.HasRows Then
                        Do While Dr.Read
                            With Obj
                                ' A null or non-numeric column becomes 0, so a blank rate in the
                                ' table reads as a zero rate.
                                .Retension_IEPS = IIf(IsNumeric(Dr!retension_IEPS), Dr!retension_IEPS, 0)
                                .Retension_ISR = IIf(IsNumeric(Dr!Retension_ISR), Dr!Retension_ISR, 0)
                                .Retension_IVA = IIf(IsNumeric(Dr!Retension_IVA), Dr!Retension_IVA, 0)
                                .Traslado_IEPS = IIf(IsNumeric(Dr!Traslado_IEPS), Dr!Traslado_IEPS, 0)
                                .Traslado_IVA = IIf(IsNumeric(Dr!Traslado_IVA), Dr!Traslado_IVA, 0)
                            End With
                        Loop
                    End If
                End Using
            End Using
            Conexion.ConexionBase.Close()
            Return Obj
        Catch ex As Exception
            Conexion.ConexionBase.Close()
            Throw ex
        End Try
    End Function
End Class
