' Persists the line items of credit notes through an OleDb connection inherited from the base
' class, covering the usual operations: list by parent note, insert, update, delete and load one
' row by its key. Every method opens the shared ConexionBase itself, runs one parameterized
' command, and closes the connection both on the success path and again in Finally, so the
' connection is closed between calls. Failures are rethrown to the caller rather than turned into
' a False result. Parameter binding relies on OleDb's positional matching, so the order of
' AddWithValue calls must follow the order of placeholders in each SQL string.
Imports System.Data.OleDb
Imports Entidades

''' <summary>
''' Data-access class for the NotasDeCredito_Conceptos table; it holds no state of its own and
''' shares the inherited ConexionBase across all of its methods.
''' </summary>
Public Class D_NotasDeCredito_Conceptos
    Inherits Conexion

    ''' <summary>
    ''' Returns every concept row whose Id_NotaDeCredito equals the given value, loaded into a new
    ''' DataTable; when nothing matches, the table comes back with its columns and zero rows.
    ''' </summary>
    Public Function Listar(ByVal Id_NotaCredito As Integer) As DataTable
        Dim Lista As New DataTable
        Dim Cmd As OleDbCommand
        Dim Dr As OleDbDataReader
        Dim SQL As String

        ' The explicit column list fixes the DataTable's column names and order for callers,
        ' unlike Cargar, which uses SELECT *.
        SQL = "SELECT Id, Id_NotaDeCredito, Codigo, NoIdentificacion, ClaveProdServ, ClaveUnidad, UnidadMedida, Concepto, ObjImponible, PrecioUnitario, Cantidad, SubTotal1, Descuento, SubTotalFinal, IVA_Trasladado, IVA_Retenido, ISR_Retenido, TotalFinal, Tasa_IVA_Trasladado, Tasa_IVA_Retenido, Tasa_ISR_Retenido, Base_IVA_Trasladado, Base_IVA_Retenido, Base_ISR_Retenido, Traslada_IVA, Retiene_IVA, Retiene_ISR, IVA_Exento FROM NotasDeCredito_Conceptos WHERE Id_NotaDeCredito = @Id_NotaDeCredito"

        Try

            Cmd = New OleDbCommand(SQL, ConexionBase)
            Cmd.CommandType = CommandType.Text
            ' OleDb binds parameters by position, not by name, so this single value fills the only
            ' placeholder in the WHERE clause.
            Cmd.Parameters.AddWithValue("@Id_NotaDeCredito", Id_NotaCredito)

            ConexionBase.Open()
            Dr = Cmd.ExecuteReader()
            ' Load reads all rows from the reader before the connection is closed on the next
            ' line.
            Lista.Load(Dr)
            ConexionBase.Close()

            Return Lista

        Catch ex As Exception
            Throw ex
        Finally
            ' Closing an already closed OleDb connection does nothing, so this second Close is
            ' harmless on success and still releases the connection when an exception skips the
            ' earlier one.
            ConexionBase.Close()
        End Try


    End Function

    ''' <summary>
    ''' Inserts one concept row built from Obj. Id is not sent, so the table must supply its own
    ''' key. The result is True once the command completes; any database error reaches the caller as
    ''' an exception, not as False.
    ''' </summary>
    Public Function Insertar(Obj As NotasDeCredito_Conceptos) As Boolean
        Dim Sql As String
        ' The column list, the VALUES placeholders and the AddWithValue calls below must stay in
        ' the same order, because OleDb matches parameters by position.
        Sql = "INSERT INTO NotasDeCredito_Conceptos (Id_NotaDeCredito, Codigo, NoIdentificacion, ClaveProdServ, ClaveUnidad, UnidadMedida, Concepto, ObjImponible, PrecioUnitario, Cantidad, SubTotal1, Descuento, SubTotalFinal, IVA_Trasladado, IVA_Retenido, ISR_Retenido, TotalFinal, Tasa_IVA_Trasladado, Tasa_IVA_Retenido, Tasa_ISR_Retenido, Base_IVA_Trasladado, Base_IVA_Retenido, Base_ISR_Retenido, Traslada_IVA, Retiene_IVA, Retiene_ISR, IVA_Exento) VALUES (@Id_NotaDeCredito, @Codigo, @NoIdentificacion, @ClaveProdServ, @ClaveUnidad, @UnidadMedida, @Concepto, @ObjImponible, @PrecioUnitario, @Cantidad, @SubTotal1, @Descuento, @SubTotalFinal, @IVA_Trasladado, @IVA_Retenido, @ISR_Retenido, @TotalFinal, @Tasa_IVA_Trasladado, @Tasa_IVA_Retenido, @Tasa_ISR_Retenido, @Base_IVA_Trasladado, @Base_IVA_Retenido, @Base_ISR_Retenido, @Traslada_IVA, @Retiene_IVA, @Retiene_ISR, @IVA_Exento) "


        Try
            ConexionBase.Open()

            Using Cmd As OleDbCommand = New OleDbCommand(Sql, ConexionBase)
                Cmd.CommandType = CommandType.Text
                ' Each value is passed with the type of its property, since AddWithValue infers
                ' the OleDb type from the runtime value; adding or moving a column means inserting
                ' its AddWithValue call at the matching position in this sequence.
                Cmd.Parameters.AddWithValue("@Id_NotaDeCredito", Obj.Id_NotaDeCredito)
                Cmd.Parameters.AddWithValue("@Codigo", Obj.Codigo)
                Cmd.Parameters.AddWithValue("@NoIdentificacion", Obj.NoIdentificacion)
                Cmd.Parameters.AddWithValue("@ClaveProdServ", Obj.ClaveProdServ)
                Cmd.Parameters.AddWithValue("@ClaveUnidad", Obj.ClaveUnidad)
                Cmd.Parameters.AddWithValue("@UnidadMedida", Obj.UnidadMedida)
                Cmd.Parameters.AddWithValue("@Concepto", Obj.Concepto)
                Cmd.Parameters.AddWithValue("@ObjImponible", Obj.ObjImponible)
                Cmd.Parameters.AddWithValue("@PrecioUnitario", Obj.PrecioUnitario)
                Cmd.Parameters.AddWithValue("@Cantidad", Obj.Cantidad)
                Cmd.Parameters.AddWithValue("@SubTotal1", Obj.SubTotal1)
                Cmd.Parameters.AddWithValue("@Descuento", Obj.Descuento)
                Cmd.Parameters.AddWithValue("@SubTotalFinal", Obj.SubTotalFinal)
                Cmd.Parameters.AddWithValue("@IVA_Trasladado", Obj.IVA_Trasladado)
                Cmd.Parameters.AddWithValue("@IVA_Retenido", Obj.IVA_Retenido)
                Cmd.Parameters.AddWithValue("@ISR_Retenido", Obj.ISR_Retenido)
                Cmd.Parameters.AddWithValue("@TotalFinal", Obj.TotalFinal)
                Cmd.Parameters.AddWithValue("@Tasa_IVA_Trasladado", Obj.Tasa_IVA_Trasladado)
                Cmd.Parameters.AddWithValue("@Tasa_IVA_Retenido", Obj.Tasa_IVA_Retenido)
                Cmd.Parameters.AddWithValue("@Tasa_ISR_Retenido", Obj.Tasa_ISR_Retenido)
                Cmd.Parameters.AddWithValue("@Base_IVA_Trasladado", Obj.Base_IVA_Trasladado)
                Cmd.Parameters.AddWithValue("@Base_IVA_Retenido", Obj.Base_IVA_Retenido)
                Cmd.Parameters.AddWithValue("@Base_ISR_Retenido", Obj.Base_ISR_Retenido)
                Cmd.Parameters.AddWithValue("@Traslada_IVA", Obj.Traslada_IVA)
                Cmd.Parameters.AddWithValue("@Retiene_IVA", Obj.Retiene_IVA)
                Cmd.Parameters.AddWithValue("@Retiene_ISR", Obj.Retiene_ISR)
                Cmd.Parameters.AddWithValue("@IVA_Exento", Obj.IVA_Exento)
                Cmd.ExecuteNonQuery()
            End Using

            ConexionBase.Close()
            ' True is returned without checking the affected-row count from ExecuteNonQuery.
            Return True

        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try


    End Function

    ''' <summary>
    ''' Overwrites every stored column of the row whose Id equals Obj.Id, including
    ''' Id_NotaDeCredito, so a concept can be moved to a different credit note. It returns True even
    ''' when no row matches, because the affected-row count is ignored.
    ''' </summary>
    Public Function Actualizar(Obj As NotasDeCredito_Conceptos) As Boolean
        Dim Sql As String
        ' The WHERE placeholder comes last in the text, so its value must also be the last
        ' parameter added.
        Sql = "UPDATE NotasDeCredito_Conceptos SET " & " Id_NotaDeCredito = @Id_NotaDeCredito, Codigo = @Codigo, NoIdentificacion = @NoIdentificacion, ClaveProdServ = @ClaveProdServ, ClaveUnidad = @ClaveUnidad, UnidadMedida = @UnidadMedida, Concepto = @Concepto, ObjImponible = @ObjImponible, PrecioUnitario = @PrecioUnitario, Cantidad = @Cantidad, SubTotal1 = @SubTotal1, Descuento = @Descuento, SubTotalFinal = @SubTotalFinal, IVA_Trasladado = @IVA_Trasladado, IVA_Retenido = @IVA_Retenido, ISR_Retenido = @ISR_Retenido, TotalFinal = @TotalFinal, Tasa_IVA_Trasladado = @Tasa_IVA_Trasladado, Tasa_IVA_Retenido = @Tasa_IVA_Retenido, Tasa_ISR_Retenido = @Tasa_ISR_Retenido, Base_IVA_Trasladado = @Base_IVA_Trasladado, Base_IVA_Retenido= @Base_IVA_Retenido, Base_ISR_Retenido = @Base_ISR_Retenido, Traslada_IVA = @Traslada_IVA, Retiene_IVA = @Retiene_IVA, Retiene_ISR = @Retiene_ISR, IVA_Exento = @IVA_Exento" & " WHERE Id = @Id"

        Try
            ConexionBase.Open()

            Using Cmd As OleDbCommand = New OleDbCommand(Sql, ConexionBase)
                Cmd.CommandType = CommandType.Text
                Cmd.Parameters.AddWithValue("@Id_NotaDeCredito", Obj.Id_NotaDeCredito)
                Cmd.Parameters.AddWithValue("@Codigo", Obj.Codigo)
                Cmd.Parameters.AddWithValue("@NoIdentificacion", Obj.NoIdentificacion)
                Cmd.Parameters.AddWithValue("@ClaveProdServ", Obj.ClaveProdServ)
                Cmd.Parameters.AddWithValue("@ClaveUnidad", Obj.ClaveUnidad)
                Cmd.Parameters.AddWithValue("@UnidadMedida", Obj.UnidadMedida)
                Cmd.Parameters.AddWithValue("@Concepto", Obj.Concepto)
                Cmd.Parameters.AddWithValue("@ObjImponible", Obj.ObjImponible)
                Cmd.Parameters.AddWithValue("@PrecioUnitario", Obj.PrecioUnitario)
                Cmd.Parameters.AddWithValue("@Cantidad", Obj.Cantidad)
                Cmd.Parameters.AddWithValue("@SubTotal1", Obj.SubTotal1)
                Cmd.Parameters.AddWithValue("@Descuento", Obj.Descuento)
                Cmd.Parameters.AddWithValue("@SubTotalFinal", Obj.SubTotalFinal)
                Cmd.Parameters.AddWithValue("@IVA_Trasladado", Obj.IVA_Trasladado)
                Cmd.Parameters.AddWithValue("@IVA_Retenido", Obj.IVA_Retenido)
                Cmd.Parameters.AddWithValue("@ISR_Retenido", Obj.ISR_Retenido)
                Cmd.Parameters.AddWithValue("@TotalFinal", Obj.TotalFinal)
                Cmd.Parameters.AddWithValue("@Tasa_IVA_Trasladado", Obj.Tasa_IVA_Trasladado)
                Cmd.Parameters.AddWithValue("@Tasa_IVA_Retenido", Obj.Tasa_IVA_Retenido)
                Cmd.Parameters.AddWithValue("@Tasa_ISR_Retenido", Obj.Tasa_ISR_Retenido)
                Cmd.Parameters.AddWithValue("@Base_IVA_Trasladado", Obj.Base_IVA_Trasladado)
                Cmd.Parameters.AddWithValue("@Base_IVA_Retenido", Obj.Base_IVA_Retenido)
                Cmd.Parameters.AddWithValue("@Base_ISR_Retenido", Obj.Base_ISR_Retenido)
                Cmd.Parameters.AddWithValue("@Traslada_IVA", Obj.Traslada_IVA)
                Cmd.Parameters.AddWithValue("@Retiene_IVA", Obj.Retiene_IVA)
                Cmd.Parameters.AddWithValue("@Retiene_ISR", Obj.Retiene_ISR)
                Cmd.Parameters.AddWithValue("@IVA_Exento", Obj.IVA_Exento)
                ' Added last to line up with the trailing WHERE Id = @Id. If it were added before
                ' @IVA_Exento, positional binding would write the Id into IVA_Exento and filter on
                ' the IVA_Exento value instead.
                Cmd.Parameters.AddWithValue("@Id", Obj.Id)
                Cmd.ExecuteNonQuery()
            End Using

            ConexionBase.Close()
            ' Reaching this line only means the UPDATE ran without error, not that a row changed.
            Return True

        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try


    End Function

    ''' <summary>
    ''' Deletes the concept with the given Id and returns True whether zero or one row was removed;
    ''' errors propagate as exceptions.
    ''' </summary>
    Public Function Eliminar(ByVal Id As Integer) As Boolean
        Dim Sql As String
        Sql = "DELETE FROM NotasDeCredito_Conceptos WHERE Id = @ID"

        Try


            Using Cmd As OleDbCommand = New OleDbCommand(Sql, ConexionBase)
                Cmd.CommandType = CommandType.Text
                Cmd.Parameters.AddWithValue("@ID", Id)
                ' Here the connection is opened after the command is built, which works the same
                ' as opening it first, since only ExecuteNonQuery needs it open.
                ConexionBase.Open()
                Cmd.ExecuteNonQuery()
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
    ''' Loads one concept by Id into a new NotasDeCredito_Conceptos. When no row matches, the object
    ''' is returned as the constructor left it rather than Nothing, so callers cannot tell a missing
    ''' row from a blank one by the return value alone.
    ''' </summary>
    Public Function Cargar(xId As Integer) As NotasDeCredito_Conceptos
        Dim Sql As String
        Dim Obj As New NotasDeCredito_Conceptos
        ' SELECT * is read by column name below, so the mapping does not depend on the table's
        ' column order, but every name used below must exist in the table.
        Sql = "SELECT * FROM NotasDeCredito_Conceptos WHERE Id = @Id"


        Try

            Using Cmd As OleDbCommand = New OleDbCommand(Sql, ConexionBase)
                Cmd.CommandType = CommandType.Text
                Cmd.Parameters.AddWithValue("@Id", xId)

                ConexionBase.Open()

                Using Dr As OleDbDataReader = Cmd.ExecuteReader
                    If Dr.HasRows = True Then
                        ' Each matching row overwrites the same Obj, so if the query ever returned
                        ' several rows the last one read would win.
                        While Dr.Read
                            With Obj
                                ' IsNumeric is False for DBNull, so a null numeric column falls
                                ' back to 0. IIf evaluates both branches before choosing, and the
                                ' Object it returns is converted to the property's type on
                                ' assignment.
                                .Id = IIf(IsNumeric(Dr.Item("Id")), Dr.Item("Id"), 0)
                                .Id_NotaDeCredito = IIf(IsNumeric(Dr.Item("Id_NotaDeCredito")), Dr.Item("Id_NotaDeCredito"), 0)
                                ' Text columns use an explicit DBNull test and become an empty
                                ' string when null.
                                .Codigo = IIf(IsDBNull(Dr.Item("Codigo")) = False, Dr.Item("Codigo"), "")
                                .NoIdentificacion = IIf(IsDBNull(Dr.Item("NoIdentificacion")) = False, Dr.Item("NoIdentificacion"), "")
                                .ClaveProdServ = IIf(IsDBNull(Dr.Item("ClaveProdServ")) = False, Dr.Item("ClaveProdServ"), "")
                                .ClaveUnidad = IIf(IsDBNull(Dr.Item("ClaveUnidad")) = False, Dr.Item("ClaveUnidad"), "")
                                .UnidadMedida = IIf(IsDBNull(Dr.Item("UnidadMedida")) = False, Dr.Item("UnidadMedida"), "")
                                .Concepto = IIf(IsDBNull(Dr.Item("Concepto")) = False, Dr.Item("Concepto"), "")
                                .ObjImponible = IIf(IsDBNull(Dr.Item("ObjImponible")) = False, Dr.Item("ObjImponible"), "")
                                ' Example: a row with PrecioUnitario NULL and Cantidad 3 loads as
                                ' PrecioUnitario 0 and Cantidad 3. A non-numeric text value in a
                                ' numeric column would also become 0 instead of raising an error.
                                .PrecioUnitario = IIf(IsNumeric(Dr.Item("PrecioUnitario")), Dr.Item("PrecioUnitario"), 0)
                                .Cantidad = IIf(IsNumeric(Dr.Item("Cantidad")), Dr.Item("Cantidad"), 0)
                                .SubTotal1 = IIf(IsNumeric(Dr.Item("SubTotal1")), Dr.Item("SubTotal1"), 0)
                                .Descuento = IIf(IsNumeric(Dr.Item("Descuento")), Dr.Item("Descuento"), 0)
                                .SubTotalFinal = IIf(IsNumeric(Dr.Item("SubTotalFinal")), Dr.Item("SubTotalFinal"), 0)
                                .IVA_Trasladado = IIf(IsNumeric(Dr.Item("IVA_Trasladado")), Dr.Item("IVA_Trasladado"), 0)
                                .IVA_Retenido = IIf(IsNumeric(Dr.Item("IVA_Retenido")), Dr.Item("IVA_Retenido"), 0)
                                .ISR_Retenido = IIf(IsNumeric(Dr.Item("ISR_Retenido")), Dr.Item("ISR_Retenido"), 0)
                                .TotalFinal = IIf(IsNumeric(Dr.Item("TotalFinal")), Dr.Item("TotalFinal"), 0)
                                .Tasa_IVA_Trasladado = IIf(IsNumeric(Dr.Item("Tasa_IVA_Trasladado")), Dr.Item("Tasa_IVA_Trasladado"), 0)
                                .Tasa_IVA_Retenido = IIf(IsNumeric(Dr.Item("Tasa_IVA_Retenido")), Dr.Item("Tasa_IVA_Retenido"), 0)
                                .Tasa_ISR_Retenido = IIf(IsNumeric(Dr.Item("Tasa_ISR_Retenido")), Dr.Item("Tasa_ISR_Retenido"), 0)
                                .Base_IVA_Trasladado = IIf(IsNumeric(Dr.Item("Base_IVA_Trasladado")), Dr.Item("Base_IVA_Trasladado"), 0)
                                .Base_IVA_Retenido = IIf(IsNumeric(Dr.Item("Base_IVA_Retenido")), Dr.Item("Base_IVA_Retenido"), 0)
                                .Base_ISR_Retenido = IIf(IsNumeric(Dr.Item("Base_ISR_Retenido")), Dr.Item("Base_ISR_Retenido"), 0)
                                .Traslada_IVA = IIf(IsNumeric(Dr.Item("Traslada_IVA")), Dr.Item("Traslada_IVA"), 0)
                                .Retiene_IVA = IIf(IsNumeric(Dr.Item("Retiene_IVA")), Dr.Item("Retiene_IVA"), 0)
                                .Retiene_ISR = IIf(IsNumeric(Dr.Item("Retiene_ISR")), Dr.Item("Retiene_ISR"), 0)
                                .IVA_Exento = IIf(IsNumeric(Dr.Item("IVA_Exento")), Dr.Item("IVA_Exento"), 0)
                            End With
                        End While
                    End If
                End Using
            End Using

            ConexionBase.Close()

            ' Obj is returned after both Using blocks have disposed the reader and command and the
            ' connection has been closed.
            Return Obj
        Catch ex As Exception
            Throw ex
        Finally
            ConexionBase.Close()
        End Try


    End Function

End Class
