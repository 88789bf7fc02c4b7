' Reads, inserts, deletes and lists rows of the ComplementoPagos_Detalles table through OleDb.
' Each row ties a payment complement (Id_ComplementoPago) to an invoice record (Id_Factura) and
' holds its installment number, UUID, series, folio, date, amounts and balances. Every method uses
' the ConexionBase connection inherited from Conexion: it opens the connection just before
' executing and closes it on the normal path and again in Finally, so the connection is closed
' after each call and the next call can open it. Insertar writes a ComplementoPago_Detalles
' entity, Cargar rebuilds one from a row by Id, and Listar returns the details of one complement
' as a DataTable.
Imports System.Data
Imports System.Data.OleDb
Imports Entidades

Public Class D_ComplementoPago_Detalles
    Inherits Conexion


    ''' <summary>
    ''' Returns a new entity even when no row has Id = xId_CP_Det, with every property left at its
    ''' entity default, so a caller can only tell a miss by checking the returned Id. Exceptions
    ''' from opening or reading are rethrown after Finally closes the connection.
    ''' </summary>
    Public Function Cargar(ByVal xId_CP_Det As Integer) As ComplementoPago_Detalles

        Dim sql As String

        sql = "SELECT * FROM ComplementoPagos_Detalles WHERE Id = @Id"

        Try
            Dim obj As New ComplementoPago_Detalles
            Using cmd As New OleDbCommand(sql, ConexionBase)
                cmd.CommandType = CommandType.Text
                ' OleDb binds parameters by position, not by name, so the order of AddWithValue
                ' calls must match the order of placeholders in the SQL; here there is only one.
                cmd.Parameters.AddWithValue("@Id", xId_CP_Det)
                ' Open throws if ConexionBase is already open, which is why every method in the
                ' class closes it before returning or failing.
                ConexionBase.Open()

                'ExecuteReader
                Using dr As OleDbDataReader = cmd.ExecuteReader

                    If (dr.HasRows) Then
                        ' Each pass writes into the same obj, so if more than one row matched, the
                        ' last row read is returned.
                        While dr.Read

                            With obj

                                ' IIf evaluates both branches, so the column is read twice. A
                                ' column that is DBNull or not numeric falls back to 0, because
                                ' IsNumeric(DBNull.Value) is False. The Object result is converted
                                ' to the property type on assignment.
                                .Id = IIf(
                                IsNumeric(dr.Item("Id")),
                                dr.Item("Id"), 0
                                )

                                .Id_ComplementoPago = IIf(
                                IsNumeric(dr.Item("Id_ComplementoPago")),
                                dr.Item("Id_ComplementoPago"), 0
                                )

                                .Id_Factura = IIf(
                                IsNumeric(dr.Item("Id_Factura")),
                                dr.Item("Id_Factura"), 0
                                )

                                .NumParcialidad = IIf(
                                IsNumeric(dr.Item("NumParcialidad")),
                                dr.Item("NumParcialidad"), 0
                                )

                                ' Text columns are checked with IsDBNull only, so a NULL becomes
                                ' an empty string while stored text is kept as it is.
                                .UUID = IIf(
                                IsDBNull(dr.Item("UUID")) = False,
                                dr.Item("UUID"), ""
                                )

                                .Serie = IIf(
                                IsDBNull(dr.Item("Serie")) = False,
                                dr.Item("Serie"), ""
                                )

                                .Folio = IIf(
                                IsNumeric(dr.Item("Folio")),
                                dr.Item("Folio"), 0
                                )

                                ' A NULL or non-date Fecha is replaced by the current time, so a
                                ' missing date cannot be told apart from one stamped at load time.
                                .Fecha = IIf(
                                IsDate(dr.Item("Fecha")),
                                dr.Item("Fecha"), Now
                                )

                                .Total = IIf(
                                IsNumeric(dr.Item("Total")),
                                dr.Item("Total"), 0
                                )

                                .Moneda = IIf(
                                IsDBNull(dr.Item("Moneda")) = False,
                                dr.Item("Moneda"), ""
                                )

                                .Cot = IIf(
                                IsNumeric(dr.Item("Cot")),
                                dr.Item("Cot"), 0
                                )

                                .SaldoAnterior = IIf(
                                IsNumeric(dr.Item("SaldoAnterior")),
                                dr.Item("SaldoAnterior"), 0
                                )

                                .SaldoPagado = IIf(
                                IsNumeric(dr.Item("SaldoPagado")),
                                dr.Item("SaldoPagado"), 0
                                )

                                .SaldoInsoluto = IIf(
                                IsNumeric(dr.Item("SaldoInsoluto")),
                                dr.Item("SaldoInsoluto"), 0
                                )

                                .ImporteCobrado = IIf(
                                IsNumeric(dr.Item("ImporteCobrado")),
                                dr.Item("ImporteCobrado"), 0
                                )



                            End With ' Fin With

                        End While 'Fin While

                    End If 'Fin If

                End Using 'Fin Using

            End Using 'Fin Using

            ' Closing here and again in Finally does no harm, since Close on an already closed
            ' OleDbConnection does nothing.
            ConexionBase.Close()

            Return obj

        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try
    End Function

    ''' <summary>
    ''' Inserts one detail row. Id is not written, so its value comes from the database side.
    ''' Returns True once ExecuteNonQuery completes, and any failure surfaces as an exception rather
    ''' than as False.
    ''' </summary>
    Public Function Insertar(ByVal Obj As ComplementoPago_Detalles) As Boolean

        Dim sql As String

        sql = "INSERT INTO ComplementoPagos_Detalles (Id_ComplementoPago, Id_Factura, NumParcialidad, " &
              " UUID, Serie, Folio, Fecha, Total, Moneda, Cot, SaldoAnterior, SaldoPagado, SaldoInsoluto, ImporteCobrado) " &
              "VALUES (@Id_ComplementoPago, @Id_Factura, @NumParcialidad, @UUID, @Serie, @Folio, @Fecha, @Total, @Moneda, @Cot, @SaldoAnterior, @SaldoPagado, @SaldoInsoluto, @ImporteCobrado)"

        Try
            ConexionBase.Open()
            Using cmd As New OleDbCommand(sql, ConexionBase)
                cmd.CommandType = CommandType.Text

                ' The fourteen parameters follow the exact column order of the VALUES list.
                ' Because OleDb matches by position, reordering these lines without reordering the
                ' SQL would store values in the wrong columns, for example Serie into UUID.
                cmd.Parameters.AddWithValue("@Id_ComplementoPago", Obj.Id_ComplementoPago)
                cmd.Parameters.AddWithValue("@Id_Factura", Obj.Id_Factura)
                cmd.Parameters.AddWithValue("@NumParcialidad", Obj.NumParcialidad)
                cmd.Parameters.AddWithValue("@UUID", Obj.UUID)
                cmd.Parameters.AddWithValue("@Serie", Obj.Serie)
                cmd.Parameters.AddWithValue("@Folio", Obj.Folio)
                cmd.Parameters.AddWithValue("@Fecha", Obj.Fecha)
                cmd.Parameters.AddWithValue("@Total", Obj.Total)
                cmd.Parameters.AddWithValue("@Moneda", Obj.Moneda)
                cmd.Parameters.AddWithValue("@Cot", Obj.Cot)
                cmd.Parameters.AddWithValue("@SaldoAnterior", Obj.SaldoAnterior)
                cmd.Parameters.AddWithValue("@SaldoPagado", Obj.SaldoPagado)
                cmd.Parameters.AddWithValue("@SaldoInsoluto", Obj.SaldoInsoluto)
                cmd.Parameters.AddWithValue("@ImporteCobrado", Obj.ImporteCobrado)

                cmd.ExecuteNonQuery()

            End Using
            ConexionBase.Close()

            Return True
        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes the detail row with the given Id. Returns True even when no row matched, because the
    ''' affected-row count from ExecuteNonQuery is not checked.
    ''' </summary>
    Public Function Eliminar(ByVal xId_CP_Detalle As Integer) As Boolean

        Dim sql As String

        sql = "DELETE FROM ComplementoPagos_Detalles WHERE Id = @Id"

        Try
            ConexionBase.Open()
            Using cmd As New OleDbCommand(sql, ConexionBase)
                cmd.CommandType = CommandType.Text
                cmd.Parameters.AddWithValue("@Id", xId_CP_Detalle)

                cmd.ExecuteNonQuery()

            End Using
            ConexionBase.Close()

            Return True
        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the detail rows of one payment complement without the Id, Id_ComplementoPago and
    ''' Id_Factura columns, so the result can be shown but its rows cannot be passed back to Cargar
    ''' or Eliminar.
    ''' </summary>
    Public Function Listar(ByVal xId_ComplementoPago As Integer) As DataTable

        Dim sql As String

        ' Serie & Folio sorts by the concatenated text, so with Serie "A", folio 10 ("A10") comes
        ' before folio 9 ("A9"). Fecha and UUID only break ties.
        sql = "SELECT Serie, Folio, Fecha, Total, Moneda, Cot, UUID, NumParcialidad, " &
            "SaldoAnterior, SaldoPagado, SaldoInsoluto, ImporteCobrado " &
            "FROM ComplementoPagos_Detalles " &
            "WHERE (Id_ComplementoPago=@Id_ComplementoPago) " &
            "ORDER BY Serie & Folio, Fecha, UUID"

        Try
            Dim dr As OleDbDataReader

            ' Cargar los Registros
            Using tabla As New DataTable()

                Using cmd As New OleDbCommand(sql, ConexionBase)
                    cmd.CommandType = CommandType.Text
                    cmd.Parameters.AddWithValue("@Id_ComplementoPago", xId_ComplementoPago)

                    ConexionBase.Open()
                    ' dr is declared outside the command's Using so that tabla.Load can read it
                    ' after the command is disposed. The connection must still be open while Load
                    ' runs, which is why Close comes after it.
                    dr = cmd.ExecuteReader

                End Using
                tabla.Load(dr)
                ConexionBase.Close()

                Return tabla

            End Using

        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try
    End Function

End Class
