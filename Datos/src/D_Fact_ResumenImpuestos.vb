' Reads and writes the per-invoice tax summary rows in Fact_ResumenImpuestos over OleDb, where
' each row holds one tax (IVA or ISR), a kind marker (TRAS, RET or EXENTO), a rate, a base and a
' tax amount. Hacer_ResumenImpuestos builds those rows by grouping the invoice's
' Facturas_Conceptos lines with Access SQL (DISTINCTROW, GROUP BY with HAVING) and stores them
' through Insertar; the other query methods read them back as DataTables, sums, counts, yes/no
' flags, a combined rate factor and rate-times-amount figures. Every method works on the inherited
' ConexionBase connection, opening it around its own command and closing it again on success and
' in its Catch. All of them except Insertar call Open without checking its state, so the
' connection must be closed when they are called. The invoice Id is an Integer concatenated into
' most SQL text, while Insertar, Actualizar and Eliminar pass their values as positional OleDb
' parameters.
Imports Entidades
Imports System.Data.OleDb


''' <summary>
''' Holds no fields of its own; all database access goes through ConexionBase from Datos.Conexion.
''' </summary>
Public Class D_Fact_ResumenImpuestos
    Inherits Datos.Conexion


#Region "Metodos basicos"
    ''' <summary>
    ''' Adds one summary row from Obj's six values; Id is not in the column list, so the table
    ''' itself supplies it. Returns True on success, and on failure closes the connection and
    ''' rethrows, so it never returns False.
    ''' </summary>
    Public Function Insertar(Obj As Fact_ResumenImpuestos) As Boolean
        Dim Cadena As String

        Cadena = "INSERT INTO Fact_ResumenImpuestos " &
                 "(Id_Factura, Impuesto, Tras_Ret, Tasa, Base, Total_Impuestos) " &
                 "VALUES  (@Id_Factura, @Impuesto, @Tras_Ret, @Tasa, @Base, @Total_Impuestos)"

        Try
            ' Only this method checks the state before opening, so it still runs if a caller left
            ' the connection open.
            If ConexionBase.State = ConnectionState.Closed Then
                ConexionBase.Open()
            End If
            Dim oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                                        .CommandType = CommandType.Text
                                    }
            ' OleDb binds parameters by position, not by name, so these calls must follow the
            ' order of the placeholders in the VALUES list.
            oleDbCommand1.Parameters.AddWithValue("@Id_Factura", Obj.Id_Factura)
            oleDbCommand1.Parameters.AddWithValue("@Impuesto", Obj.Impuesto)
            oleDbCommand1.Parameters.AddWithValue("@Tras_Ret", Obj.Tras_Ret)
            oleDbCommand1.Parameters.AddWithValue("@Tasa", Obj.Tasa)
            oleDbCommand1.Parameters.AddWithValue("@Base", Obj.Base)
            oleDbCommand1.Parameters.AddWithValue("@Total_Impuestos", Obj.Total_Impuestos)
            oleDbCommand1.ExecuteNonQuery()
            ' Closing after every command keeps the shared connection closed between calls, which
            ' the methods that open it unconditionally depend on.
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ' Closed before rethrowing so a failed insert does not leave the shared connection
            ' open for the next call.
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Overwrites every column except Id in the row whose Id equals Obj.Id; a missing Id changes
    ''' nothing and still returns True, because the count returned by ExecuteNonQuery is not
    ''' checked.
    ''' </summary>
    Public Function Actualizar(Obj As Fact_ResumenImpuestos) As Boolean
        Dim Cadena As String

        Cadena = "UPDATE Fact_ResumenImpuestos SET " &
                 "Id_Factura = @Id_Factura, " &
                 "Impuesto = @Impuesto, " &
                 "Tras_Ret = @Tras_Ret, " &
                 "Tasa = @Tasa, " &
                 "Base = @Base, " &
                 "Total_Impuestos = @Total_Impuestos " &
                 "WHERE Id = @Id"

        Try
            ' Opens without a state check, so the connection must be closed when this is called.
            ConexionBase.Open()
            Dim oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                                        .CommandType = CommandType.Text
                                    }
            oleDbCommand1.Parameters.AddWithValue("@Id_Factura", Obj.Id_Factura)
            oleDbCommand1.Parameters.AddWithValue("@Impuesto", Obj.Impuesto)
            oleDbCommand1.Parameters.AddWithValue("@Tras_Ret", Obj.Tras_Ret)
            oleDbCommand1.Parameters.AddWithValue("@Tasa", Obj.Tasa)
            oleDbCommand1.Parameters.AddWithValue("@Base", Obj.Base)
            oleDbCommand1.Parameters.AddWithValue("@Total_Impuestos", Obj.Total_Impuestos)
            ' @Id is added last because it is the last placeholder in the statement; with
            ' positional binding, moving it earlier would shift every value into the wrong column.
            oleDbCommand1.Parameters.AddWithValue("@Id", Obj.Id)

            oleDbCommand1.ExecuteNonQuery()
            ConexionBase.Close()

            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns the row with the given Id; when none matches, the caller gets the object exactly as
    ''' constructed rather than Nothing, and if several rows matched, the last one read would fill
    ''' X.
    ''' </summary>
    Public Function Cargar(Id As Integer) As Fact_ResumenImpuestos
        ' Id is an Integer, so the concatenated text is always a bare number such as 42 or -1.
        Dim Cadena As String = "SELECT * FROM Fact_ResumenImpuestos WHERE (Id = " & Id.ToString & ")"

        Try
            Dim X As New Fact_ResumenImpuestos
            Dim oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                .CommandType = CommandType.Text
                }

            ConexionBase.Open()
            ' The connection has to stay open while the reader runs; the Using disposes the reader
            ' before Close below.
            Using drd As OleDb.OleDbDataReader = oleDbCommand1.ExecuteReader()
                If drd.HasRows Then
                    While drd.Read
                        With X
                            ' IIf evaluates both branches, which does no harm here because
                            ' drd.Item returns DBNull for a null column rather than throwing;
                            ' IsNumeric(DBNull) is False, so a null Id becomes 0.
                            .Id = IIf(IsNumeric(drd.Item("Id")), drd.Item("Id"), 0)
                            .Id_Factura = IIf(IsNumeric(drd.Item("Id_Factura")), drd.Item("Id_Factura"), 0)
                            ' Text columns are tested with IsDBNull instead, mapping null to an
                            ' empty string; IIf returns Object, and the assignment converts it to
                            ' the property's type.
                            .Impuesto = IIf(Not IsDBNull(drd.Item("Impuesto")), drd.Item("Impuesto"), "")
                            .Tras_Ret = IIf(Not IsDBNull(drd.Item("Tras_Ret")), drd.Item("Tras_Ret"), "")
                            .Tasa = IIf(IsNumeric(drd.Item("Tasa")), drd.Item("Tasa"), 0)
                            .Base = IIf(IsNumeric(drd.Item("Base")), drd.Item("Base"), 0)
                            .Total_Impuestos = IIf(IsNumeric(drd.Item("Total_Impuestos")), drd.Item("Total_Impuestos"), 0)
                        End With
                    End While
                End If
            End Using

            ConexionBase.Close()
            Return X

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Deletes by the row's own Id, not by invoice; a missing Id deletes nothing and still returns
    ''' True, and the only other outcome is a rethrown exception.
    ''' </summary>
    Public Function Eliminar(Id As Integer) As Boolean
        Dim Cadena As String

        ' Clearing a whole invoice's summary with this method needs one call per Id, for example
        ' the Ids returned by Get_Lista_ResumenImpuestos.
        Cadena = "DELETE FROM Fact_ResumenImpuestos WHERE Id = @ID"

        Try
            Dim oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                                                .CommandType = CommandType.Text
                                            }
            oleDbCommand1.Parameters.AddWithValue("@ID", Id)

            ConexionBase.Open()
            oleDbCommand1.ExecuteNonQuery()
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Lists every summary row of one invoice in reader order, using the same null-to-default
    ''' mapping as Cargar; an invoice with no rows gives an empty list, never Nothing.
    ''' </summary>
    Public Function Get_Lista_ResumenImpuestos(xId_Factura As Integer) As List(Of Fact_ResumenImpuestos)
        ' The invoice Id is an Integer, so the concatenated text is a bare number; no parameter is
        ' used.
        Dim Cadena As String = "SELECT * FROM Fact_ResumenImpuestos WHERE (Id_Factura = " & xId_Factura.ToString & ")"

        Try
            Dim Lista As New List(Of Fact_ResumenImpuestos)
            Dim oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                .CommandType = CommandType.Text
                }

            ConexionBase.Open()
            Using drd As OleDb.OleDbDataReader = oleDbCommand1.ExecuteReader()
                If drd.HasRows Then
                    While drd.Read
                        ' A new object is needed for every row; reusing one instance would make
                        ' every list entry the same reference holding the last row.
                        Dim X As New Fact_ResumenImpuestos

                        With X
                            .Id = IIf(IsNumeric(drd.Item("Id")), drd.Item("Id"), 0)
                            .Id_Factura = IIf(IsNumeric(drd.Item("Id_Factura")), drd.Item("Id_Factura"), 0)
                            .Impuesto = IIf(Not IsDBNull(drd.Item("Impuesto")), drd.Item("Impuesto"), "")
                            .Tras_Ret = IIf(Not IsDBNull(drd.Item("Tras_Ret")), drd.Item("Tras_Ret"), "")
                            .Tasa = IIf(IsNumeric(drd.Item("Tasa")), drd.Item("Tasa"), 0)
                            .Base = IIf(IsNumeric(drd.Item("Base")), drd.Item("Base"), 0)
                            .Total_Impuestos = IIf(IsNumeric(drd.Item("Total_Impuestos")), drd.Item("Total_Impuestos"), 0)
                        End With
                        Lista.Add(X)
                    End While
                End If
            End Using

            ConexionBase.Close()
            Return Lista

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Builds and stores the tax summary of one invoice in four read passes over Facturas_Conceptos
    ''' (exempt IVA, transferred IVA by rate, withheld IVA by rate, withheld ISR by rate), then
    ''' inserts the collected rows in that order. Each pass has its own Try, so a failed pass sets
    ''' the result to False while the later passes and the inserts still run, including rows added
    ''' before the failure. Nothing here removes rows already stored for the invoice; each call adds
    ''' the rows it builds.
    ''' </summary>
    Public Function Hacer_ResumenImpuestos(xIdFactura As Integer) As Boolean
        Dim Cadena As String = ""
        Dim Tasa As Decimal = 0
        Dim ImporteBase As Decimal = 0
        ' Impuesto is still 0 during the first pass, which is why exempt rows get a
        ' Total_Impuestos of 0.
        Dim Impuesto As Decimal = 0
        ' Starts True and turns False only when a pass fails; the insert loops never turn it False
        ' because Insertar returns True or throws, and a throw there leaves this method with the
        ' earlier inserts kept.
        Dim Resultado As Boolean = True

        ' Exempt rows and transferred rows both go into this list, so they are inserted together,
        ' exempt rows first.
        Dim Lista_IVA_Trasladado As New List(Of Fact_ResumenImpuestos)
        Dim Lista_IVA_Retenido As New List(Of Fact_ResumenImpuestos)
        Dim Lista_ISR_Retenido As New List(Of Fact_ResumenImpuestos)

        'ELABORAR LA LISTA CORRESPONDIENTE A LOS IVA EXENTOS
        Cadena = "SELECT DISTINCTROW Sum(Facturas_Conceptos.SubTotalFinal) AS SumaDeSubTotalFinal " &
        "FROM Facturas_Conceptos " &
        "GROUP BY Facturas_Conceptos.Id_Factura, Facturas_Conceptos.Traslada_IVA, Facturas_Conceptos.IVA_exento " &
        "HAVING (((Facturas_Conceptos.Id_Factura)=" & xIdFactura.ToString & ") And ((Facturas_Conceptos.Traslada_IVA)=False) And ((Facturas_Conceptos.IVA_exento)=True))"

        ' The query groups concept lines by invoice, Traslada_IVA and IVA_exento and keeps only
        ' this invoice's group with Traslada_IVA False and IVA_exento True, so it yields at most
        ' one row: the summed SubTotalFinal of those lines. Example: two such lines of 100 and 50
        ' give one row with Base 150, Tasa 0 and Total_Impuestos 0.
        Try
            Dim oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                .CommandType = CommandType.Text
                }

            ' Each pass opens and closes the shared connection itself, and its Catch closes it
            ' too, so a failed pass leaves it closed for the next one.
            ConexionBase.Open()
            Using drd As OleDb.OleDbDataReader = oleDbCommand1.ExecuteReader()
                If drd.HasRows Then
                    While drd.Read
                        ' A null or non-numeric sum becomes 0 and is then dropped by the
                        ' positive-base check below.
                        ImporteBase = IIf(IsNumeric(drd.Item("SumaDeSubTotalFinal")), drd.Item("SumaDeSubTotalFinal"), 0)

                        Dim x As New Fact_ResumenImpuestos

                        With x
                            .Id_Factura = xIdFactura
                            .Impuesto = "IVA"
                            .Tras_Ret = "EXENTO"
                            .Tasa = 0
                            .Base = ImporteBase
                            .Total_Impuestos = Impuesto
                        End With

                        ' Only a positive base is stored, so an invoice without exempt lines, or
                        ' whose exempt lines sum to 0 or less, gets no EXENTO row.
                        If ImporteBase > 0 Then
                            Lista_IVA_Trasladado.Add(x)
                        End If
                    End While
                End If
            End Using

            ConexionBase.Close()
        Catch ex As Exception
            ConexionBase.Close()
            ' Failures in the first two passes are shown in a message box; the last two passes
            ' only set Resultado to False.
            MsgBox(ex.Message)
            Resultado = False
        End Try

        'ELABORAR LA LISTA CORRESPONDIENTE A LOS IVA TRASLADADOS
        Cadena = "SELECT DISTINCTROW Facturas_Conceptos.Tasa_IVA_Trasladado AS Tasa, Sum(Facturas_Conceptos.Base_IVA_Trasladado) AS Total_Base, Sum(Facturas_Conceptos.IVA_Trasladado) AS Total_Impuesto " &
        "FROM Facturas_Conceptos " &
        "GROUP BY Facturas_Conceptos.Id_Factura, Facturas_Conceptos.Traslada_IVA, Facturas_Conceptos.Tasa_IVA_Trasladado " &
        "HAVING (((Facturas_Conceptos.Id_Factura)=" & xIdFactura.ToString & "))"

        ' This query groups by invoice, Traslada_IVA and Tasa_IVA_Trasladado but does not filter
        ' on Traslada_IVA, so lines with Traslada_IVA False form groups of their own and can yield
        ' a second row at the same rate. Example: lines at 0.16 with bases 100 and 200 and IVA of
        ' 16 and 32, all in one group, give one row with Tasa 0.16, Base 300 and Total_Impuestos
        ' 48.
        Try
            Dim oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                .CommandType = CommandType.Text
                }

            ConexionBase.Open()
            Using drd As OleDb.OleDbDataReader = oleDbCommand1.ExecuteReader()
                If drd.HasRows Then
                    While drd.Read
                        ' Tasa, ImporteBase and Impuesto are reassigned from every row, so nothing
                        ' left over from the first pass reaches these rows.
                        Tasa = IIf(IsNumeric(drd.Item("Tasa")), drd.Item("Tasa"), 0)
                        ImporteBase = IIf(IsNumeric(drd.Item("Total_Base")), drd.Item("Total_Base"), 0)
                        Impuesto = IIf(IsNumeric(drd.Item("Total_Impuesto")), drd.Item("Total_Impuesto"), 0)

                        Dim x As New Fact_ResumenImpuestos

                        With x
                            .Id_Factura = xIdFactura
                            .Impuesto = "IVA"
                            .Tras_Ret = "TRAS"
                            .Tasa = Tasa
                            .Base = ImporteBase
                            .Total_Impuestos = Impuesto
                        End With

                        ' Groups whose summed base is 0 or less, or null and so mapped to 0, are
                        ' left out of the summary.
                        If ImporteBase > 0 Then
                            Lista_IVA_Trasladado.Add(x)
                        End If
                    End While
                End If
            End Using

            ConexionBase.Close()
        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            Resultado = False
        End Try

        'ELABORAR LA LISTA CORRESPONDIENTE A LAS RETENCIONES DE IVA
        ImporteBase = 0
        Impuesto = 0
        Tasa = 0
        ' Same shape as the transferred-IVA query, grouped by Retiene_IVA and Tasa_IVA_Retenido
        ' and summing Base_IVA_Retenido and IVA_Retenido; the bracketed aliases are the names the
        ' reader reads below, so renaming one means changing both.
        Cadena = "SELECT DISTINCTROW Facturas_Conceptos.Tasa_IVA_Retenido AS Tasa, Sum(Facturas_Conceptos.Base_IVA_Retenido) AS [Total_Base], Sum(Facturas_Conceptos.IVA_Retenido) AS [Total_Impuesto] " &
        "FROM Facturas_Conceptos " &
        "GROUP BY Facturas_Conceptos.Id_Factura, Facturas_Conceptos.Retiene_IVA, Facturas_Conceptos.Tasa_IVA_Retenido " &
        "HAVING (((Facturas_Conceptos.Id_Factura)=" & xIdFactura.ToString & "))"

        Try
            Dim oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                .CommandType = CommandType.Text
                }

            ConexionBase.Open()
            Using drd As OleDb.OleDbDataReader = oleDbCommand1.ExecuteReader()
                If drd.HasRows Then
                    While drd.Read
                        Tasa = IIf(IsNumeric(drd.Item("Tasa")), drd.Item("Tasa"), 0)
                        ImporteBase = IIf(IsNumeric(drd.Item("Total_Base")), drd.Item("Total_Base"), 0)
                        Impuesto = IIf(IsNumeric(drd.Item("Total_Impuesto")), drd.Item("Total_Impuesto"), 0)

                        Dim x As New Fact_ResumenImpuestos

                        With x
                            .Id_Factura = xIdFactura
                            .Impuesto = "IVA"
                            ' RET is the marker that the read methods filter on, and
                            ' Obtener_Factor_Inverso subtracts the rate of every row carrying it.
                            .Tras_Ret = "RET"
                            .Tasa = Tasa
                            .Base = ImporteBase
                            .Total_Impuestos = Impuesto
                        End With

                        If ImporteBase > 0 Then
                            Lista_IVA_Retenido.Add(x)
                        End If
                    End While
                End If
            End Using

            ConexionBase.Close()
        Catch ex As Exception
            ConexionBase.Close()
            Resultado = False
        End Try

        'ELABORAR LA LISTA CORRESPONDIENTE A LAS RETENCIONES DE ISR
        ImporteBase = 0
        Impuesto = 0
        Tasa = 0
        ' Same pattern for ISR, grouped by Retiene_ISR and Tasa_ISR_Retenido; each group with a
        ' positive base becomes an ISR RET row.
        Cadena = "SELECT DISTINCTROW Facturas_Conceptos.Tasa_ISR_Retenido AS Tasa, Sum(Facturas_Conceptos.Base_ISR_Retenido) AS [Total_Base], Sum(Facturas_Conceptos.ISR_Retenido) AS [Total_Impuesto] " &
        "FROM Facturas_Conceptos " &
        "GROUP BY Facturas_Conceptos.Id_Factura, Facturas_Conceptos.Retiene_ISR, Facturas_Conceptos.Tasa_ISR_Retenido " &
        "HAVING (((Facturas_Conceptos.Id_Factura)=" & xIdFactura.ToString & "))"

        Try
            Dim oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                                        .CommandType = CommandType.Text
                                    }

            ConexionBase.Open()
            Using drd As OleDb.OleDbDataReader = oleDbCommand1.ExecuteReader()
                If drd.HasRows Then
                    While drd.Read
                        Tasa = IIf(IsNumeric(drd.Item("Tasa")), drd.Item("Tasa"), 0)
                        ImporteBase = IIf(IsNumeric(drd.Item("Total_Base")), drd.Item("Total_Base"), 0)
                        Impuesto = IIf(IsNumeric(drd.Item("Total_Impuesto")), drd.Item("Total_Impuesto"), 0)

                        Dim x As New Fact_ResumenImpuestos

                        With x
                            .Id_Factura = xIdFactura
                            .Impuesto = "ISR"
                            .Tras_Ret = "RET"
                            .Tasa = Tasa
                            .Base = ImporteBase
                            .Total_Impuestos = Impuesto
                        End With

                        If ImporteBase > 0 Then
                            Lista_ISR_Retenido.Add(x)
                        End If
                    End While
                End If
            End Using

            ConexionBase.Close()
        Catch ex As Exception
            ConexionBase.Close()
            Resultado = False
        End Try

        'INSERTAR TODAS LAS LISTAS
        For Each Item As Fact_ResumenImpuestos In Lista_IVA_Trasladado
            ' Insertar handles the connection itself; every pass above has closed it by this
            ' point, on success or failure.
            If Not Insertar(Item) Then
                Resultado = False
                Exit For
            End If
        Next

        ' Withheld IVA rows are inserted after every row of the first list, and withheld ISR rows
        ' come last.
        For Each Item As Fact_ResumenImpuestos In Lista_IVA_Retenido
            If Not Insertar(Item) Then
                Resultado = False
                Exit For
            End If
        Next

        For Each Item As Fact_ResumenImpuestos In Lista_ISR_Retenido
            If Not Insertar(Item) Then
                Resultado = False
                Exit For
            End If
        Next

        ' True means all four passes read without error, not that any row was stored: an invoice
        ' with no positive bases inserts nothing and still returns True.
        Return Resultado
    End Function


#Region "Querys para el XML de la factura"
    ''' <summary>
    ''' Returns Tasa, Base and Total_Impuestos of the invoice's IVA RET rows as a DataTable; an
    ''' invoice without such rows gives an empty table.
    ''' </summary>
    Public Function GetListaRetencionesIVA(xIdFactura As Integer) As DataTable
        Dim Cadena As String = "SELECT Tasa, Base, Total_Impuestos FROM Fact_ResumenImpuestos WHERE (Impuesto = 'IVA') AND (Tras_Ret = 'RET') AND (Id_factura = " & xIdFactura.ToString & ")"

        Try
            Dim DR As OleDbDataReader
            Using Dt As New DataTable
                Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                    ConexionBase.Open()

                    DR = oleDbCommand1.ExecuteReader()
                End Using

                ' Load has to run before Close, because closing the connection also closes the
                ' reader it is reading from.
                Dt.Load(DR)
                ConexionBase.Close()

                Return Dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same as GetListaRetencionesIVA, but for the ISR RET rows written by the fourth pass of
    ''' Hacer_ResumenImpuestos.
    ''' </summary>
    Public Function GetListaRetencionesISR(xIdFactura As Integer) As DataTable
        Dim Cadena As String = "SELECT Tasa, Base, Total_Impuestos FROM Fact_ResumenImpuestos WHERE (Impuesto = 'ISR') AND (Tras_Ret = 'RET') AND (Id_factura = " & xIdFactura.ToString & ")"

        Try
            Dim DR As OleDbDataReader
            Using Dt As New DataTable
                Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                    ConexionBase.Open()

                    DR = oleDbCommand1.ExecuteReader()
                End Using

                Dt.Load(DR)
                ConexionBase.Close()

                Return Dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns only the Base column of the invoice's exempt IVA rows; Hacer_ResumenImpuestos writes
    ''' at most one such row per call, always with Tasa 0, which the Tasa = 0 filter matches.
    ''' </summary>
    Public Function GetListaTrasladosIVAExentos(xIdFactura As Integer) As DataTable
        Dim Cadena As String = "SELECT Base FROM Fact_ResumenImpuestos WHERE (Impuesto = 'IVA') AND (Tasa = 0) AND (Tras_Ret = 'EXENTO') AND (Id_factura = " & xIdFactura.ToString & ")"

        Try
            Dim DR As OleDbDataReader
            Using Dt As New DataTable
                Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                    ConexionBase.Open()

                    DR = oleDbCommand1.ExecuteReader()
                End Using

                Dt.Load(DR)
                ConexionBase.Close()

                Return Dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' One row per stored transferred-IVA group; exempt rows are left out by the TRAS filter even
    ''' though Hacer_ResumenImpuestos collects them in the same list.
    ''' </summary>
    Public Function GetListaTrasladosIVA(xIdFactura As Integer) As DataTable
        Dim Cadena As String
        ' Callers get the columns Tasa, Base, Total_Impuestos and Tras_Ret.
        Cadena = "SELECT Tasa, Base, Total_Impuestos, Tras_Ret FROM Fact_ResumenImpuestos WHERE (Impuesto='IVA') AND (Id_factura=" & xIdFactura.ToString & ") AND (Tras_Ret ='TRAS')"
        Try
            Dim DR As OleDbDataReader
            Using Dt As New DataTable
                Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                    ConexionBase.Open()

                    DR = oleDbCommand1.ExecuteReader()
                End Using

                Dt.Load(DR)
                ConexionBase.Close()

                Return Dt
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Sums Total_Impuestos over the invoice's IVA TRAS rows. SUM over no rows still returns one
    ''' row holding null, which IsNumeric rejects, so such an invoice gives 0.
    ''' </summary>
    Public Function Total_IVA_Trasladado(Id_Factura As Integer) As Decimal
        Dim Cadena As String = "SELECT SUM(Total_Impuestos) as Total FROM Fact_ResumenImpuestos WHERE (Impuesto = 'IVA') AND (Tras_Ret = 'TRAS') AND (Id_factura = " & Id_Factura.ToString & ")"

        Try
            Dim Resultado As Decimal = 0

            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                .CommandType = CommandType.Text
                }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Resultado = IIf(IsNumeric(Drd.Item("Total")), Drd.Item("Total"), 0)
                        End While
                    End If
                End Using
            End Using


            ConexionBase.Close()

            Return Resultado

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same summing pattern for the ISR RET rows; for example, rows with 100 and 25.50 give 125.50.
    ''' </summary>
    Public Function TotalRetencionesISR(Id_Factura As Integer) As Decimal
        Dim Cadena As String = "SELECT SUM(Total_Impuestos) as Total FROM Fact_ResumenImpuestos WHERE (Impuesto = 'ISR') AND (Tras_Ret = 'RET') AND (Id_factura = " & Id_Factura.ToString & ")"

        Try
            Dim Resultado As Decimal = 0

            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Resultado = IIf(IsNumeric(Drd.Item("Total")), Drd.Item("Total"), 0)
                        End While
                    End If
                End Using
            End Using


            ConexionBase.Close()

            Return Resultado

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same pattern for the IVA RET rows; an invoice without them gives 0.
    ''' </summary>
    Public Function TotalRetencionesIVA(Id_Factura As Integer) As Decimal
        Dim Cadena As String = "SELECT SUM(Total_Impuestos) as Total FROM Fact_ResumenImpuestos WHERE (Impuesto = 'IVA') AND (Tras_Ret = 'RET') AND (Id_factura = " & Id_Factura.ToString & ")"

        Try
            Dim Resultado As Decimal = 0

            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Resultado = IIf(IsNumeric(Drd.Item("Total")), Drd.Item("Total"), 0)
                        End While
                    End If
                End Using
            End Using


            ConexionBase.Close()

            Return Resultado

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sums Base over IVA TRAS rows whose stored Tasa equals 0.16 exactly; with rows of base 300 at
    ''' 0.16 and 50 at 0.08, this returns 300.
    ''' </summary>
    Public Function TotalTrasladosBaseIVA16(Id_Factura As Integer) As Decimal
        Dim Cadena As String = "SELECT SUM(Base) AS Total FROM Fact_ResumenImpuestos WHERE (Impuesto = 'IVA') AND (Tras_Ret = 'TRAS') AND (Tasa = 0.16)  AND (Id_factura = " & Id_Factura.ToString & ")"

        Try
            Dim Resultado As Decimal = 0
            Dim oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                                        .CommandType = CommandType.Text
                                    }

            ConexionBase.Open()

            Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                If Drd.HasRows Then
                    While Drd.Read
                        Resultado = IIf(IsNumeric(Drd.Item("Total")), Drd.Item("Total"), 0)
                    End While
                End If
            End Using

            ConexionBase.Close()

            Return Resultado

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same for rate 0.08; with the rows above (300 at 0.16, 50 at 0.08), this returns 50.
    ''' </summary>
    Public Function TotalTrasladosBaseIVA8(Id_Factura As Integer) As Decimal
        Dim Cadena As String = "SELECT SUM(Base) as Total FROM Fact_ResumenImpuestos WHERE (Impuesto = 'IVA') AND (Tras_Ret = 'TRAS') AND (Tasa = 0.08)  AND (Id_factura = " & Id_Factura.ToString & ")"

        Try
            Dim Resultado As Decimal = 0

            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Resultado = IIf(IsNumeric(Drd.Item("Total")), Drd.Item("Total"), 0)
                        End While
                    End If
                End Using
            End Using


            ConexionBase.Close()

            Return Resultado

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same for rate 0; EXENTO rows also carry Tasa 0 but are excluded by the TRAS filter, and
    ''' TotalTrasladosBaseIVA_Exento sums those.
    ''' </summary>
    Public Function TotalTrasladosBaseIVA0(Id_Factura As Integer) As Decimal
        Dim Cadena As String = "SELECT SUM(Base) as Total FROM Fact_ResumenImpuestos WHERE (Impuesto = 'IVA') AND (Tras_Ret = 'TRAS') AND (Tasa = 0)  AND (Id_factura = " & Id_Factura.ToString & ")"

        Try
            Dim Resultado As Decimal = 0

            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Resultado = IIf(IsNumeric(Drd.Item("Total")), Drd.Item("Total"), 0)
                        End While
                    End If
                End Using
            End Using


            ConexionBase.Close()

            Return Resultado

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Sums the tax amount, not the base, of IVA TRAS rows at 0.16; a single row with Base 300 and
    ''' Total_Impuestos 48 gives 48.
    ''' </summary>
    Public Function TotalTrasladosImpuestoIVA16(Id_factura As Integer) As Decimal
        Dim Cadena As String = "SELECT SUM(Total_Impuestos) as Total FROM Fact_ResumenImpuestos WHERE (Impuesto = 'IVA') AND (Tras_Ret = 'TRAS') AND (Tasa = 0.16)  AND (Id_factura = " & Id_factura.ToString & ")"

        Try
            Dim Resultado As Decimal = 0

            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Resultado = IIf(IsNumeric(Drd.Item("Total")), Drd.Item("Total"), 0)
                        End While
                    End If
                End Using
            End Using


            ConexionBase.Close()

            Return Resultado

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same for rate 0.08; a single row with Base 50 and Total_Impuestos 4 gives 4.
    ''' </summary>
    Public Function TotalTrasladosImpuestoIVA8(Id_factura As Integer) As Decimal
        Dim Cadena As String = "SELECT SUM(Total_Impuestos) as Total FROM Fact_ResumenImpuestos WHERE (Impuesto = 'IVA') AND (Tras_Ret = 'TRAS') AND (Tasa = 0.08)  AND (Id_factura = " & Id_factura.ToString & ")"

        Try
            Dim Resultado As Decimal = 0

            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Resultado = IIf(IsNumeric(Drd.Item("Total")), Drd.Item("Total"), 0)
                        End While
                    End If
                End Using
            End Using


            ConexionBase.Close()

            Return Resultado

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same for rate 0; the result is the sum of the stored totals, not a product computed here.
    ''' </summary>
    Public Function TotalTrasladosImpuestoIVA0(Id_factura As Integer) As Decimal
        Dim Cadena As String = "SELECT SUM(Total_Impuestos) as Total FROM Fact_ResumenImpuestos WHERE (Impuesto = 'IVA') AND (Tras_Ret = 'TRAS') AND (Tasa = 0)  AND (Id_factura = " & Id_factura.ToString & ")"

        Try
            Dim Resultado As Decimal = 0

            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Resultado = IIf(IsNumeric(Drd.Item("Total")), Drd.Item("Total"), 0)
                        End While
                    End If
                End Using
            End Using

            ConexionBase.Close()

            Return Resultado

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Sums Base over the invoice's EXENTO IVA rows; Hacer_ResumenImpuestos writes those with Tasa
    ''' 0, so the Tasa = 0 filter keeps them.
    ''' </summary>
    Public Function TotalTrasladosBaseIVA_Exento(Id_Factura As Integer) As Decimal
        Dim Cadena As String = "SELECT SUM(Base) as Total FROM Fact_ResumenImpuestos WHERE (Impuesto = 'IVA') AND (Tras_Ret = 'EXENTO') AND (Tasa = 0)  AND (Id_factura = " & Id_Factura.ToString & ")"

        Try
            Dim Resultado As Decimal = 0

            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Resultado = IIf(IsNumeric(Drd.Item("Total")), Drd.Item("Total"), 0)
                        End While
                    End If
                End Using
            End Using

            ConexionBase.Close()

            Return Resultado

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
#End Region
    ''' <summary>
    ''' True when the invoice has no TRAS or RET summary rows. EXENTO rows are not counted, so an
    ''' invoice whose only row is exempt counts as having no tax, and so does an invoice whose
    ''' summary was never built.
    ''' </summary>
    Public Function Es_Factura_Sin_Impuesto(xIdFactura As Integer) As Boolean
        Dim Cadena As String = "SELECT Count(Id) AS Cuenta " &
                                "FROM Fact_ResumenImpuestos WHERE (((Id_Factura)=" & xIdFactura.ToString & ") " &
                                        "AND ((Tras_Ret)='TRAS' Or (Tras_Ret)='RET'))"

        Dim Cant As Integer = 0

        Try
            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            ' COUNT always returns exactly one row, so Cant ends up as the count
                            ' itself, 0 included.
                            Cant = IIf(IsNumeric(Drd.Item("Cuenta")), Drd.Item("Cuenta"), 0)
                        End While
                    End If
                End Using
            End Using

            ConexionBase.Close()

            If Cant = 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns 1 plus the rates of all TRAS rows minus the rates of all RET rows of the invoice.
    ''' Example: TRAS at 0.16 and ISR RET at 0.10 give 1 + 0.16 - 0.10 = 1.06, and 106 divided by it
    ''' gives 100. EXENTO rows change nothing, and an invoice with no rows gives 1.
    ''' </summary>
    Public Function Obtener_Factor_Inverso(xIdFactura As Integer) As Decimal
        Dim Cadena As String = "SELECT * FROM Fact_ResumenImpuestos WHERE (Id_Factura = " & xIdFactura.ToString & ")"

        Dim Factor As Decimal = 1
        Dim TrasRet As String = ""
        Dim Tasa As Decimal = 0

        Try
            Dim Dr As OleDbDataReader
            Using Dt As New DataTable
                'OBTENER UN DATA TABLE CON LOS IMPUESTOS
                Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                }

                    ConexionBase.Open()

                    Dr = oleDbCommand1.ExecuteReader()
                End Using
                ' The whole result is loaded before the connection is closed, so the loop below
                ' works only on the in-memory table.
                Dt.Load(Dr)
                ConexionBase.Close()

                'OBTENER EL FACTOR CORRESPONDIENTE
                For Each row As DataRow In Dt.Rows
                    TrasRet = row("Tras_Ret").ToString
                    ' A null Tasa cannot be converted to Decimal and throws, which sends the
                    ' method to the Catch and a result of 0.
                    Tasa = row("Tasa")

                    ' Rates add up row by row, so two TRAS rows at 0.16 from separate groups would
                    ' add 0.32.
                    If TrasRet = "TRAS" Then 'SUMAR IMPUESTO A TRASLADAR
                        Factor += Tasa
                    End If

                    If TrasRet = "RET" Then 'RESTAR LOS IMPUESTOS RETENIDOS
                        Factor -= Tasa
                    End If
                Next
            End Using

            Return Factor

        Catch ex As Exception
            ConexionBase.Close()
            MsgBox(ex.Message)
            ' Unlike most methods here, the error is shown and not rethrown, and 0 is returned in
            ' place of a factor; dividing a Decimal by this 0 would throw.
            Return 0
        End Try


    End Function
    ''' <summary>
    ''' True when the invoice has at least one IVA TRAS row stored with Tasa exactly 0.16.
    ''' </summary>
    Public Function TrasladaIVA16(xId_Factura As Integer) As Boolean
        Dim Cadena As String = "SELECT COUNT(Id) AS Cant " &
                               "FROM Fact_ResumenImpuestos " &
                               "WHERE (Id_Factura = " & xId_Factura.ToString & ") " &
                                "AND (Impuesto = 'IVA') " &
                                "AND (Tras_Ret = 'TRAS') " &
                                "AND (Tasa = 0.16)"
        ' Resultado starts True but is always overwritten from Cant, or never reached when the
        ' Catch rethrows, so the initial value is never returned.
        Dim Cant As Integer = 0
        Dim Resultado As Boolean = True

        Try
            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Cant = IIf(IsNumeric(Drd.Item("Cant")), Drd.Item("Cant"), 0)
                        End While
                    End If
                End Using
            End Using


            ConexionBase.Close()

            If Cant > 0 Then
                Resultado = True
            Else
                Resultado = False
            End If

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

        Return Resultado
    End Function
    ''' <summary>
    ''' Same check for rate 0.08.
    ''' </summary>
    Public Function TrasladaIVA8(xId_Factura As Integer) As Boolean
        Dim Cadena As String = "SELECT COUNT(Id) AS Cant " &
                               "FROM Fact_ResumenImpuestos " &
                               "WHERE (Id_Factura = " & xId_Factura.ToString & ") " &
                                "AND (Impuesto = 'IVA') " &
                                "AND (Tras_Ret = 'TRAS') " &
                                "AND (Tasa = 0.08)"
        Dim Cant As Integer = 0
        Dim Resultado As Boolean = True

        Try
            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Cant = IIf(IsNumeric(Drd.Item("Cant")), Drd.Item("Cant"), 0)
                        End While
                    End If
                End Using
            End Using


            ConexionBase.Close()

            If Cant > 0 Then
                Resultado = True
            Else
                Resultado = False
            End If

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

        Return Resultado
    End Function
    ''' <summary>
    ''' Same check for rate 0. The parameter has no declared type, so it is Object, and its ToString
    ''' text is what goes into the WHERE clause.
    ''' </summary>
    Public Function TrasladaIVA0(xId_Factura) As Boolean
        Dim Cadena As String = "SELECT COUNT(Id) AS Cant " &
                               "FROM Fact_ResumenImpuestos " &
                               "WHERE (Id_Factura = " & xId_Factura.ToString & ") " &
                                "AND (Impuesto = 'IVA') " &
                                "AND (Tras_Ret = 'TRAS') " &
                                "AND (Tasa = 0)"
        Dim Cant As Integer = 0
        Dim Resultado As Boolean = True

        Try
            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Cant = IIf(IsNumeric(Drd.Item("Cant")), Drd.Item("Cant"), 0)
                        End While
                    End If
                End Using
            End Using


            ConexionBase.Close()

            If Cant > 0 Then
                Resultado = True
            Else
                Resultado = False
            End If

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

        Return Resultado
    End Function


    ''' <summary>
    ''' True when any IVA RET row exists for the invoice, whatever its rate.
    ''' </summary>
    Public Function RetieneIVA(xId_factura As Integer) As Boolean
        Dim Cadena As String = "SELECT COUNT(Id) AS Cant " &
                               "FROM Fact_ResumenImpuestos " &
                               "WHERE (Id_Factura = " & xId_factura.ToString & ") " &
                                    "AND (Impuesto = 'IVA') " &
                                    "AND (Tras_Ret = 'RET')"
        Dim Cant As Integer = 0
        Dim Resultado As Boolean = True

        Try
            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Cant = IIf(IsNumeric(Drd.Item("Cant")), Drd.Item("Cant"), 0)
                        End While
                    End If
                End Using
            End Using


            ConexionBase.Close()

            If Cant > 0 Then
                Resultado = True
            Else
                Resultado = False
            End If

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

        Return Resultado
    End Function
    ''' <summary>
    ''' Same check for ISR RET rows.
    ''' </summary>
    Public Function RetieneISR(xId_factura As Integer) As Boolean
        Dim Cadena As String = "SELECT COUNT(Id) AS Cant " &
                               "FROM Fact_ResumenImpuestos " &
                               "WHERE (Id_Factura = " & xId_factura.ToString & ") " &
                                    "AND (Impuesto = 'ISR') " &
                                    "AND (Tras_Ret = 'RET')"
        Dim Cant As Integer = 0
        Dim Resultado As Boolean = True

        Try
            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                    .CommandType = CommandType.Text
                    }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Cant = IIf(IsNumeric(Drd.Item("Cant")), Drd.Item("Cant"), 0)
                        End While
                    End If
                End Using
            End Using


            ConexionBase.Close()

            If Cant > 0 Then
                Resultado = True
            Else
                Resultado = False
            End If

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try

        Return Resultado
    End Function
    ''' <summary>
    ''' Multiplies Monto by the rate of the invoice's ISR RET row and rounds to 2 decimals. With
    ''' several such rows each one overwrites ImporteDR, so the last row read decides the result; an
    ''' invoice without them gives 0.
    ''' </summary>
    Public Function Get_ImporteDR_ISR_Retenido(xId_Factura As Integer, Monto As Decimal) As Decimal
        Dim Cadena As String = "SELECT Tasa FROM Fact_ResumenImpuestos " &
                               "WHERE (Id_Factura = " & xId_Factura.ToString & ") " &
                                    "AND (Impuesto = 'ISR') " &
                                    "AND (Tras_Ret = 'RET')"


        Dim Tasa As Decimal = 0
        Dim ImporteDR As Decimal = 0

        Try
            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                .CommandType = CommandType.Text
                }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Tasa = IIf(IsNumeric(Drd.Item("Tasa")), Drd.Item("Tasa"), 0)

                            ImporteDR = Monto * Tasa
                            ' Math.Round with two digits uses banker's rounding, sending a
                            ' midpoint to the even cent: 1000 × 0.10 stays 100.00, while 0.125
                            ' becomes 0.12 and 0.135 becomes 0.14.
                            ImporteDR = Math.Round(ImporteDR, 2)
                        End While
                    End If
                End Using
            End Using

            ConexionBase.Close()

            Return ImporteDR

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex

        End Try
    End Function
    ''' <summary>
    ''' Like the ISR version, except that the products for all IVA RET rows are added together
    ''' instead of the last one being kept.
    ''' </summary>
    Public Function Get_ImporteDR_IVA_Retenido(xId_Factura As Integer, Monto As Decimal) As Decimal
        Dim Cadena As String = "SELECT Tasa FROM Fact_ResumenImpuestos " &
                               "WHERE (Id_Factura = " & xId_Factura.ToString & ") " &
                                    "AND (Impuesto = 'IVA') " &
                                    "AND (Tras_Ret = 'RET')"


        Dim Tasa As Decimal = 0
        Dim ImporteDR As Decimal = 0

        Try
            Using oleDbCommand1 = New OleDbCommand(Cadena, ConexionBase) With {
                .CommandType = CommandType.Text
                }

                ConexionBase.Open()

                Using Drd As OleDbDataReader = oleDbCommand1.ExecuteReader()

                    If Drd.HasRows Then
                        While Drd.Read
                            Tasa = IIf(IsNumeric(Drd.Item("Tasa")), Drd.Item("Tasa"), 0)

                            ImporteDR += (Monto * Tasa)
                            ' The running total is rounded after each addition. Example: Monto
                            ' 1000 with one row at 0.106667 gives 106.667, rounded to 106.67; rows
                            ' at 0.04 and 0.06 give 40 + 60 = 100.
                            ImporteDR = Math.Round(ImporteDR, 2)
                        End While
                    End If
                End Using
            End Using

            ConexionBase.Close()

            Return ImporteDR

        Catch ex As Exception
            ConexionBase.Close()
            Throw ex

        End Try
    End Function

End Class
