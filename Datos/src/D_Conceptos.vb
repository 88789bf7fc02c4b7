' Reads and writes the Conceptos table through the inherited OleDb connection ConexionBase,
' returning counts, DataTables or filled Conceptos objects. Every method follows the same pattern:
' it opens the shared connection, runs one command, copies the results out, closes the connection
' and returns. On any exception it closes the connection before rethrowing, so the connection is
' left closed on both paths. Parameters are bound by position, because OleDb ignores the
' placeholder names, so each AddWithValue sequence must stay in the same order as its placeholders
' in the SQL text.
Imports System.Data.OleDb
Imports Entidades

Public Class D_Conceptos
    Inherits Conexion

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Returns the number of rows with a non-null id. The reader yields a single row, and if Cant
    ''' is not numeric the result falls back to 0.
    ''' </summary>
    Public Function GetCantidadConceptos() As Integer
        Dim Qry As String = "SELECT count(id) AS Cant from Conceptos"
        Dim Resultado As Integer

        Try
            Using Comando As New Data.OleDb.OleDbCommand(Qry, ConexionBase)
                Comando.CommandType = System.Data.CommandType.Text
                ConexionBase.Open()
                Using DR As Data.OleDb.OleDbDataReader = Comando.ExecuteReader()
                    If DR.HasRows = True Then
                        While DR.Read
                            ' IIf evaluates both branches and returns Object, so the count is
                            ' converted to Integer on assignment.
                            Resultado = IIf(IsNumeric(DR("Cant")) = True, DR("Cant"), 0)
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
    ''' Returns every concept as a DataTable, sorted by Codigo and then Concepto, with the price
    ''' columns but without the tax flags that Cargar reads.
    ''' </summary>
    Public Function ListarConceptos() As DataTable
        Dim Qry As String = "SELECT Id, Codigo, NoIdentificacion, ClaveProdServ, ClaveUnidad, Unidad, Concepto, PrecioSinImpuestos, PrecioUnitarioDeVenta FROM Conceptos ORDER BY Codigo, Concepto"
        Try
            Using Tabla As New DataTable
                Dim DR As OleDbDataReader
                Using Comando As New Data.OleDb.OleDbCommand(Qry, ConexionBase)
                    Comando.CommandType = CommandType.Text
                    ConexionBase.Open()
                    DR = Comando.ExecuteReader()
                End Using
                ' Load pulls the rows from the reader while ConexionBase is still open. The
                ' connection must be closed only after this call, or the reader would have nothing
                ' to read from.
                Tabla.Load(DR)
                ConexionBase.Close()
                Return Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns one page of rows from ConceptosOrdenados, with pages numbered from 1. The whole
    ''' source is read into memory and the rows outside the page are removed on the client, so the
    ''' cost grows with the table size, not the page size. The row order is whatever
    ''' ConceptosOrdenados returns, because the query adds no ORDER BY.
    ''' </summary>
    Public Function Listar(Pagina As Integer, TamPagina As Integer) As DataTable
        Dim Qry As String = "SELECT Id, Codigo, NoIdentificacion, ClaveProdServ, ClaveUnidad, " _
                            & "Unidad, Concepto, PrecioSinImpuestos, PrecioUnitarioDeVenta " _
                            & "FROM ConceptosOrdenados"
        Dim Registro As Integer = 0
        ' Zero-based bounds of the page, inclusive. For Pagina=2 and TamPagina=10, Inicio=20-10=10
        ' and Fin=20-1=19, so rows 10 to 19 are kept. For Pagina=1 they are 0 to 9. If Pagina is 0
        ' or less, Fin is negative and no row is kept.
        Dim Inicio As Integer = (Pagina * TamPagina) - TamPagina
        Dim Fin As Integer = (Pagina * TamPagina) - 1

        Try
            Using Tabla As New DataTable
                Dim DR As OleDbDataReader
                Using Comando As New Data.OleDb.OleDbCommand(Qry, ConexionBase)
                    Comando.CommandType = CommandType.Text
                    ConexionBase.Open()
                    DR = Comando.ExecuteReader()
                End Using
                Tabla.Load(DR)
                ConexionBase.Close()

                For Each myRow As DataRow In Tabla.Rows
                    ' The empty Then branch keeps rows inside the range. Only rows outside it are
                    ' marked for deletion.
                    If Registro >= Inicio And Registro <= Fin Then

                    Else
                        ' Delete on a freshly loaded, unchanged row only marks it as Deleted and
                        ' leaves it in Rows, so the For Each can keep enumerating without a
                        ' collection-modified error.
                        myRow.Delete()

                    End If
                    Registro += 1
                Next
                ' AcceptChanges is what physically removes the rows marked as deleted. Without it,
                ' the returned table would still hold every row, with the out-of-page ones in the
                ' Deleted state.
                Tabla.AcceptChanges()
                Return Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Finds concepts where valor appears anywhere in Codigo, Concepto, ClaveProdServ, ClaveUnidad
    ''' or Unidad, and returns them sorted by those columns.
    ''' </summary>
    Public Function Buscar(valor As String) As DataTable
        Dim Qry As String = "SELECT Id, Codigo, NoIdentificacion, ClaveProdServ, ClaveUnidad, " _
                            & "Unidad, Concepto, PrecioSinImpuestos, PrecioUnitarioDeVenta " _
                            & "FROM Conceptos " _
                            & "WHERE (Codigo Like @Valor1) " _
                            & "OR (Concepto LIKE @Valor2) " _
                            & "OR (ClaveProdServ LIKE @Valor3) " _
                            & "OR (ClaveUnidad LIKE @Valor4) " _
                            & "OR (Unidad LIKE @Valor5) " _
                            & "ORDER BY Codigo, ClaveProdServ, ClaveUnidad, Unidad, Concepto"
        ' Surrounding valor with % matches it as a substring. An empty valor gives "%%", which
        ' matches every row where at least one of the five columns is not null, because LIKE never
        ' matches a null.
        Dim Patron As String = "%" & valor & "%"
        Try
            Using Tabla As New DataTable
                Dim DR As OleDbDataReader
                Using Comando As New Data.OleDb.OleDbCommand(Qry, ConexionBase)
                    Comando.CommandType = CommandType.Text
                    ' The same pattern is added five times because OleDb binds by position: each
                    ' of the five placeholders consumes its own parameter, even though they all
                    ' carry the same value.
                    Comando.Parameters.AddWithValue("@Valor1", Patron)
                    Comando.Parameters.AddWithValue("@Valor2", Patron)
                    Comando.Parameters.AddWithValue("@Valor3", Patron)
                    Comando.Parameters.AddWithValue("@Valor4", Patron)
                    Comando.Parameters.AddWithValue("@Valor5", Patron)
                    ConexionBase.Open()
                    DR = Comando.ExecuteReader()
                End Using
                Tabla.Load(DR)
                ConexionBase.Close()
                Return Tabla
            End Using
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads one concept by Id with every column, including the tax flags and rates.
    ''' </summary>
    Public Function Cargar(id As Integer) As Conceptos
        ' The id is concatenated into the SQL text rather than bound as a parameter. Being an
        ' Integer, it contributes only its digits and sign.
        Dim Qry As String = "SELECT * FROM Conceptos WHERE (Id=" & id.ToString & ")"
        Dim Resultado As Conceptos

        Try
            ' The object is created before the query runs, so when no row matches, the caller gets
            ' a new Conceptos with none of these assignments applied instead of Nothing.
            Resultado = New Conceptos
            Using Comando As New Data.OleDb.OleDbCommand(Qry, ConexionBase)
                Comando.CommandType = CommandType.Text
                ConexionBase.Open()
                Using Dr As Data.OleDb.OleDbDataReader = Comando.ExecuteReader()
                    If Dr.HasRows = True Then
                        While Dr.Read
                            With Resultado
                                ' Each text field falls back to "" and each numeric field to 0
                                ' when the column is DBNull. IsNumeric(DBNull) is False, so the
                                ' numeric checks also catch nulls. The flag fields fall back to
                                ' False.
                                .Id = IIf(IsNumeric(Dr("Id")) = True, Dr("Id"), 0)
                                .Codigo = IIf(IsDBNull(Dr("Codigo")) = False, Dr("Codigo"), "")
                                .NoIdentificacion = IIf(IsDBNull(Dr("NoIdentificacion")) = False, Dr("NoIdentificacion"), "")
                                .ClaveProdServ = IIf(IsDBNull(Dr("ClaveProdServ")) = False, Dr("ClaveProdServ"), "")
                                .ClaveUnidad = IIf(IsDBNull(Dr("ClaveUnidad")) = False, Dr("ClaveUnidad"), "")
                                .Unidad = IIf(IsDBNull(Dr("Unidad")) = False, Dr("Unidad"), "")
                                .Concepto = IIf(IsDBNull(Dr("Concepto")) = False, Dr("Concepto"), "")
                                .CuentaPredial = IIf(IsDBNull(Dr("CuentaPredial")) = False, Dr("CuentaPredial"), "")
                                .ObjetoImp = IIf(IsDBNull(Dr("ObjetoImp")) = False, Dr("ObjetoImp"), "")
                                .PrecioSinImpuestos = IIf(IsNumeric(Dr("PrecioSinImpuestos")) = True, Dr("PrecioSinImpuestos"), 0)
                                .IVA_Excento = IIf(IsNumeric(Dr("IVA_Excento")) = True, Dr("IVA_Excento"), 0)
                                ' IsNumeric is used as the null test for these flag columns. A
                                ' null value yields False, and a non-null value is assigned
                                ' through late-bound conversion to the property's type.
                                .Traslada_IVA = IIf(IsNumeric(Dr("Traslada_IVA")) = True, Dr("Traslada_IVA"), False)
                                .Retiene_IVA = IIf(IsNumeric(Dr("Retiene_IVA")) = True, Dr("Retiene_IVA"), False)
                                .Retiene_ISR = IIf(IsNumeric(Dr("Retiene_ISR")) = True, Dr("Retiene_ISR"), False)
                                .TasaOCUota_TrasladoIVA = IIf(IsNumeric(Dr("TasaOCUota_TrasladoIVA")) = True, Dr("TasaOCUota_TrasladoIVA"), 0)
                                .TasaOCUota_RetensionIVA = IIf(IsNumeric(Dr("TasaOCUota_RetensionIVA")) = True, Dr("TasaOCUota_RetensionIVA"), 0)
                                .TasaOCUota_Retension_ISR = IIf(IsNumeric(Dr("TasaOCUota_Retension_ISR")) = True, Dr("TasaOCUota_Retension_ISR"), 0)
                                .PrecioUnitarioDeVenta = IIf(IsNumeric(Dr("PrecioUnitarioDeVenta")) = True, Dr("PrecioUnitarioDeVenta"), 0)
                            End With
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
    ''' Inserts a new row built from Obj. Id is not in the column list, so the database assigns it.
    ''' The method returns True when the command completes, and any failure surfaces as an exception
    ''' rather than as False.
    ''' </summary>
    Public Function Insertar(Obj As Conceptos) As Boolean
        Dim Qry As String = "INSERT INTO Conceptos (Codigo, NoIdentificacion, ClaveProdServ, " _
            & "ClaveUnidad, Unidad, Concepto, CuentaPredial, ObjetoImp, PrecioSinImpuestos, " _
            & "IVA_Excento, Traslada_IVA, Retiene_IVA, Retiene_ISR, TasaOCUota_TrasladoIVA, " _
            & "TasaOCUota_RetensionIVA, TasaOCUota_Retension_ISR, PrecioUnitarioDeVenta) " _
            & "VALUES (@Codigo, @NoIdentificacion, @ClaveProdServ, " _
            & "@ClaveUnidad, @Unidad, @Concepto, @CuentaPredial, @ObjetoImp, @PrecioSinImpuestos, " _
            & "@IVA_Excento, @Traslada_IVA, @Retiene_IVA, @Retiene_ISR, @TasaOCUota_TrasladoIVA, " _
            & "@TasaOCUota_RetensionIVA, @TasaOCUota_Retension_ISR, @PrecioUnitarioDeVenta)"

        Try
            ' The connection is opened before the command is built. This works as long as it is
            ' open by the time ExecuteNonQuery runs.
            ConexionBase.Open()
            Using Comando As New Data.OleDb.OleDbCommand(Qry, ConexionBase)
                Comando.CommandType = System.Data.CommandType.Text
                ' These seventeen parameters must be added in the same order as the VALUES list
                ' above, since OleDb matches them by position, not by name.
                Comando.Parameters.AddWithValue("@Codigo", Obj.Codigo)
                Comando.Parameters.AddWithValue("@NoIdentificacion", Obj.NoIdentificacion)
                Comando.Parameters.AddWithValue("@ClaveProdServ", Obj.ClaveProdServ)
                Comando.Parameters.AddWithValue("@ClaveUnidad", Obj.ClaveUnidad)
                Comando.Parameters.AddWithValue("@Unidad", Obj.Unidad)
                Comando.Parameters.AddWithValue("@Concepto", Obj.Concepto)
                Comando.Parameters.AddWithValue("@CuentaPredial", Obj.CuentaPredial)
                Comando.Parameters.AddWithValue("@ObjetoImp", Obj.ObjetoImp)
                Comando.Parameters.AddWithValue("@PrecioSinImpuestos", Obj.PrecioSinImpuestos)
                Comando.Parameters.AddWithValue("@IVA_Excento", Obj.IVA_Excento)
                Comando.Parameters.AddWithValue("@Traslada_IVA", Obj.Traslada_IVA)
                Comando.Parameters.AddWithValue("@Retiene_IVA", Obj.Retiene_IVA)
                Comando.Parameters.AddWithValue("@Retiene_ISR", Obj.Retiene_ISR)
                Comando.Parameters.AddWithValue("@TasaOCUota_TrasladoIVA", Obj.TasaOCUota_TrasladoIVA)
                Comando.Parameters.AddWithValue("@TasaOCUota_RetensionIVA", Obj.TasaOCUota_RetensionIVA)
                Comando.Parameters.AddWithValue("@TasaOCUota_Retension_ISR", Obj.TasaOCUota_Retension_ISR)
                Comando.Parameters.AddWithValue("@PrecioUnitarioDeVenta", Obj.PrecioUnitarioDeVenta)
                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Overwrites every editable column of the row whose Id equals Obj.Id. If no row has that Id,
    ''' zero rows are affected and the method still returns True.
    ''' </summary>
    Public Function Actualizar(Obj As Conceptos) As Boolean
        Dim Qry As String = "UPDATE Conceptos SET " _
            & "Codigo = @Codigo, " _
            & "NoIdentificacion = @NoIdentificacion, " _
            & "ClaveProdServ = @ClaveProdServ, " _
            & "ClaveUnidad = @ClaveUnidad, " _
            & "Unidad = @Unidad, " _
            & "Concepto = @Concepto, " _
            & "CuentaPredial = @CuentaPredial, " _
            & "ObjetoImp = @ObjetoImp, " _
            & "PrecioSinImpuestos = @PrecioSinImpuestos, " _
            & "IVA_Excento = @IVA_Excento, " _
            & "Traslada_IVA = @Traslada_IVA, " _
            & "Retiene_IVA = @Retiene_IVA, " _
            & "Retiene_ISR = @Retiene_ISR, " _
            & "TasaOCUota_TrasladoIVA = @TasaOCUota_TrasladoIVA, " _
            & "TasaOCUota_RetensionIVA = @TasaOCUota_RetensionIVA, " _
            & "TasaOCUota_Retension_ISR = @TasaOCUota_Retension_ISR, " _
            & "PrecioUnitarioDeVenta = @PrecioUnitarioDeVenta " _
            & "WHERE Id = @ID"

        Try
            Using Comando As New Data.OleDb.OleDbCommand(Qry, ConexionBase)
                Comando.CommandType = System.Data.CommandType.Text
                Comando.Parameters.AddWithValue("@Codigo", Obj.Codigo)
                Comando.Parameters.AddWithValue("@NoIdentificacion", Obj.NoIdentificacion)
                Comando.Parameters.AddWithValue("@ClaveProdServ", Obj.ClaveProdServ)
                Comando.Parameters.AddWithValue("@ClaveUnidad", Obj.ClaveUnidad)
                Comando.Parameters.AddWithValue("@Unidad", Obj.Unidad)
                Comando.Parameters.AddWithValue("@Concepto", Obj.Concepto)
                Comando.Parameters.AddWithValue("@CuentaPredial", Obj.CuentaPredial)
                Comando.Parameters.AddWithValue("@ObjetoImp", Obj.ObjetoImp)
                Comando.Parameters.AddWithValue("@PrecioSinImpuestos", Obj.PrecioSinImpuestos)
                Comando.Parameters.AddWithValue("@IVA_Excento", Obj.IVA_Excento)
                Comando.Parameters.AddWithValue("@Traslada_IVA", Obj.Traslada_IVA)
                Comando.Parameters.AddWithValue("@Retiene_IVA", Obj.Retiene_IVA)
                Comando.Parameters.AddWithValue("@Retiene_ISR", Obj.Retiene_ISR)
                Comando.Parameters.AddWithValue("@TasaOCUota_TrasladoIVA", Obj.TasaOCUota_TrasladoIVA)
                Comando.Parameters.AddWithValue("@TasaOCUota_RetensionIVA", Obj.TasaOCUota_RetensionIVA)
                Comando.Parameters.AddWithValue("@TasaOCUota_Retension_ISR", Obj.TasaOCUota_Retension_ISR)
                Comando.Parameters.AddWithValue("@PrecioUnitarioDeVenta", Obj.PrecioUnitarioDeVenta)
                ' @ID is added last because its placeholder is the last one in the SQL, after the
                ' SET list. Moving this line earlier would shift every value one column over.
                Comando.Parameters.AddWithValue("@ID", Obj.Id)
                ConexionBase.Open()
                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Deletes the row with the given Id. It returns True even when no such row exists, since the
    ''' affected-row count is not checked.
    ''' </summary>
    Public Function Eliminar(Id As Integer) As Boolean
        Dim Sql As String = "DELETE FROM Conceptos WHERE Id = @ID"
        Try
            Using Comando As New OleDbCommand(Sql, ConexionBase)
                Comando.CommandType = CommandType.Text
                Comando.Parameters.AddWithValue("@ID", Id)
                ConexionBase.Open()
                Comando.ExecuteNonQuery()
            End Using
            ConexionBase.Close()
            Return True
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reports whether any row other than the one with Id xid already uses codigo, so a record
    ''' being edited does not collide with its own code. For example, if "A1" belongs to Id 5,
    ''' ExisteCodigo("A1", 5) is False and ExisteCodigo("A1") is True.
    ''' </summary>
    Public Function ExisteCodigo(codigo As String, Optional xid As Integer = 0) As Boolean
        Dim Qry As String = "SELECT Id FROM Conceptos WHERE (Codigo = @Codigo) AND (Id <> @Id)"

        Try
            Dim returnValue As Boolean = False
            Using comando As New Data.OleDb.OleDbCommand(Qry, ConexionBase)
                comando.CommandType = System.Data.CommandType.Text
                comando.Parameters.AddWithValue("@Codigo", codigo)
                ' The name "@id" differs in case from "@Id" in the SQL. It still binds correctly
                ' because OleDb fills the placeholders in the order the parameters were added.
                comando.Parameters.AddWithValue("@id", xid)
                ConexionBase.Open()
                Using dr As Data.OleDb.OleDbDataReader = comando.ExecuteReader()
                    If dr.HasRows = True Then
                        ' Any row returned means the code is taken. The loop just sets the same
                        ' flag once per match.
                        While dr.Read
                            returnValue = True
                        End While
                    End If
                End Using
            End Using
            ConexionBase.Close()
            Return returnValue
        Catch ex As Exception
            ConexionBase.Close()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads a concept by Codigo using the same field mapping and null fallbacks as Cargar,
    ''' returning a new object with no fields assigned when nothing matches. If several rows share
    ''' the code, each one overwrites the previous, so the last row read wins.
    ''' </summary>
    Public Function CargarPorCodigo(CodigoConceto As String) As Conceptos
        Dim Qry As String = "SELECT * FROM Conceptos WHERE (Codigo = @Codigo)"
        Dim Resultado As Conceptos

        Try
            Resultado = New Conceptos
            Using Comando As New Data.OleDb.OleDbCommand(Qry, ConexionBase)
                Comando.CommandType = Data.CommandType.Text
                Comando.Parameters.AddWithValue("@Codigo", CodigoConceto)
                ConexionBase.Open()
                Using dr As Data.OleDb.OleDbDataReader = Comando.ExecuteReader()
                    If dr.HasRows = True Then
                        While dr.Read
                            With Resultado
                                .Id = IIf(IsNumeric(dr("Id")) = True, dr("Id"), 0)
                                .Codigo = IIf(IsDBNull(dr("Codigo")) = False, dr("Codigo"), "")
                                .NoIdentificacion = IIf(IsDBNull(dr("NoIdentificacion")) = False, dr("NoIdentificacion"), "")
                                .ClaveProdServ = IIf(IsDBNull(dr("ClaveProdServ")) = False, dr("ClaveProdServ"), "")
                                .ClaveUnidad = IIf(IsDBNull(dr("ClaveUnidad")) = False, dr("ClaveUnidad"), "")
                                .Unidad = IIf(IsDBNull(dr("Unidad")) = False, dr("Unidad"), "")
                                .Concepto = IIf(IsDBNull(dr("Concepto")) = False, dr("Concepto"), "")
                                .CuentaPredial = IIf(IsDBNull(dr("CuentaPredial")) = False, dr("CuentaPredial"), "")
                                .ObjetoImp = IIf(IsDBNull(dr("ObjetoImp")) = False, dr("ObjetoImp"), "")
                                .PrecioSinImpuestos = IIf(IsNumeric(dr("PrecioSinImpuestos")) = True, dr("PrecioSinImpuestos"), 0)
                                .IVA_Excento = IIf(IsNumeric(dr("IVA_Excento")) = True, dr("IVA_Excento"), 0)
                                .Traslada_IVA = IIf(IsNumeric(dr("Traslada_IVA")) = True, dr("Traslada_IVA"), False)
                                .Retiene_IVA = IIf(IsNumeric(dr("Retiene_IVA")) = True, dr("Retiene_IVA"), False)
                                .Retiene_ISR = IIf(IsNumeric(dr("Retiene_ISR")) = True, dr("Retiene_ISR"), False)
                                .TasaOCUota_TrasladoIVA = IIf(IsNumeric(dr("TasaOCUota_TrasladoIVA")) = True, dr("TasaOCUota_TrasladoIVA"), 0)
                                .TasaOCUota_RetensionIVA = IIf(IsNumeric(dr("TasaOCUota_RetensionIVA")) = True, dr("TasaOCUota_RetensionIVA"), 0)
                                .TasaOCUota_Retension_ISR = IIf(IsNumeric(dr("TasaOCUota_Retension_ISR")) = True, dr("TasaOCUota_Retension_ISR"), 0)
                                .PrecioUnitarioDeVenta = IIf(IsNumeric(dr("PrecioUnitarioDeVenta")) = True, dr("PrecioUnitarioDeVenta"), 0)
                            End With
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
    ''' Returns the CuentaPredial of the concept with the given code. It returns "" when no row
    ''' matches or the column is null, and the last row read when the code is duplicated.
    ''' </summary>
    Public Function GetPredial(CodigoConcepto As String) As String
        Dim Qry As String = "SELECT CuentaPredial AS Predial FROM Conceptos WHERE Codigo=@Codigo"
        Dim Resultado As String

        Try
            Resultado = ""
            Using Comando As New Data.OleDb.OleDbCommand(Qry, ConexionBase)
                Comando.CommandType = System.Data.CommandType.Text
                Comando.Parameters.AddWithValue("@Codigo", CodigoConcepto)
                ConexionBase.Open()
                Using Dr As Data.OleDb.OleDbDataReader = Comando.ExecuteReader()
                    If Dr.HasRows = True Then
                        While Dr.Read
                            Resultado = IIf(IsDBNull(Dr("Predial")) = False, Dr("Predial"), "")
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

End Class
