' Reads and writes the line items (conceptos) of an invoice in the Facturas_Conceptos table
' through OLE DB, using the ConexionBase connection inherited from Conexion. Listar returns every
' line of one invoice as a DataTable, Cargar fills a single Facturas_Conceptos entity by its Id,
' Insertar stores one entity and Eliminar deletes one row by Id. Each method opens the shared
' connection itself and closes it in Finally, so calls must run one after another: opening a
' connection that is already open makes OleDbConnection throw.
Imports Datos.Conexion
Imports System.Data.OleDb
Imports Entidades

Public Class D_Facturas_Conceptos
	Inherits Conexion

	''' <summary>
	''' Returns all lines whose Id_Factura matches, with the columns named in the query; if the
	''' invoice has no lines, the table still has those columns but no rows.
	''' </summary>
	Public Function Listar(ByVal id_factura As Integer) As DataTable
		' The integer is turned into text inside the SQL, so id_factura = 12 gives "WHERE
		' Id_Factura = 12".
		Dim sql As String = "SELECT Id, Id_Factura, Codigo, NoIdentificacion, ClaveProdServ, " &
			"ClaveUnidad, UnidadMedida, Concepto, ObjImponible, PrecioUnitario, Cantidad, SubTotal1, " &
			"Descuento, SubTotalFinal, IVA_Trasladado, IVA_Retenido, ISR_Retenido, TotalFinal, " &
			"Tasa_IVA_Trasladado, Tasa_IVA_Retenido, Tasa_ISR_Retenido, Base_IVA_Trasladado, Base_IVA_Retenido, " &
			"Base_ISR_Retenido, Traslada_IVA, Retiene_IVA, Retiene_ISR, IVA_Exento " &
			"FROM Facturas_Conceptos WHERE Id_Factura = " & id_factura.ToString

		Try
			Dim dr As OleDbDataReader
			Dim dt As New DataTable
			Dim oCommand As New OleDbCommand(sql, ConexionBase)
			oCommand.CommandType = CommandType.Text
			ConexionBase.Open()
			dr = oCommand.ExecuteReader
			' Load reads the reader through to its end, so the table holds every row before the
			' connection is closed.
			dt.Load(dr)
			ConexionBase.Close()
			Return dt

		Catch ex As Exception
			Throw ex
		Finally
			' Runs after the close in the Try as well, and closing an OleDbConnection that is
			' already closed does nothing, so the connection ends up closed on both the success
			' path and the error path.
			ConexionBase.Close()
		End Try
	End Function


	''' <summary>
	''' Returns True once the row is written; any database error leaves through the Catch, so False
	''' is never returned. Id is not in the column list, and the entity's Id is not sent.
	''' </summary>
	Public Function Insertar(ByVal Obj As Facturas_Conceptos) As Boolean
		Dim sql As String = "INSERT INTO Facturas_Conceptos " &
			"(Id_Factura, Codigo, NoIdentificacion, ClaveProdServ, " &
			"ClaveUnidad, UnidadMedida, Concepto, ObjImponible, PrecioUnitario, Cantidad, SubTotal1, " &
			"Descuento, SubTotalFinal, IVA_Trasladado, IVA_Retenido, ISR_Retenido, TotalFinal, " &
			"Tasa_IVA_Trasladado, Tasa_IVA_Retenido, Tasa_ISR_Retenido, Base_IVA_Trasladado, Base_IVA_Retenido, " &
			"Base_ISR_Retenido, Traslada_IVA, Retiene_IVA, Retiene_ISR, IVA_Exento) " &
			"VALUES  " &
			"(@Id_Factura, @Codigo, @NoIdentificacion, @ClaveProdServ, @ClaveUnidad, " &
			"@UnidadMedida, @Concepto, @ObjImponible, @PrecioUnitario, @Cantidad, @SubTotal1, @Descuento, " &
			"@SubTotalFinal, @IVA_Trasladado, @IVA_Retenido, @ISR_Retenido, @TotalFinal, @Tasa_IVA_Trasladado, " &
			"@Tasa_IVA_Retenido, @Tasa_ISR_Retenido, @Base_IVA_Trasladado, @Base_IVA_Retenido, @Base_ISR_Retenido, " &
			"@Traslada_IVA, @Retiene_IVA, @Retiene_ISR, @IVA_Exento) "

		Try
			Dim oCommand As New OleDbCommand(sql, ConexionBase)
			oCommand.CommandType = CommandType.Text
			' OLE DB binds parameters by position, not by name, so these AddWithValue calls must
			' stay in the same order as the placeholders in VALUES; reordering them would put
			' values into the wrong columns.
			oCommand.Parameters.AddWithValue("@Id_Factura", Obj.Id_Factura)
			oCommand.Parameters.AddWithValue("@Codigo", Obj.Codigo)
			oCommand.Parameters.AddWithValue("@NoIdentificacion", Obj.NoIdentificacion)
			oCommand.Parameters.AddWithValue("@ClaveProdServ", Obj.ClaveProdServ)
			oCommand.Parameters.AddWithValue("@ClaveUnidad", Obj.ClaveUnidad)
			oCommand.Parameters.AddWithValue("@UnidadMedida", Obj.UnidadMedida)
			oCommand.Parameters.AddWithValue("@Concepto", Obj.Concepto)
			oCommand.Parameters.AddWithValue("@ObjImponible", Obj.ObjImponible)
			oCommand.Parameters.AddWithValue("@PrecioUnitario", Obj.PrecioUnitario)
			oCommand.Parameters.AddWithValue("@Cantidad", Obj.Cantidad)
			oCommand.Parameters.AddWithValue("@SubTotal1", Obj.SubTotal1)
			oCommand.Parameters.AddWithValue("@Descuento", Obj.Descuento)
			oCommand.Parameters.AddWithValue("@SubTotalFinal", Obj.SubTotalFinal)
			oCommand.Parameters.AddWithValue("@IVA_Trasladado", Obj.IVA_Trasladado)
			oCommand.Parameters.AddWithValue("@IVA_Retenido", Obj.IVA_Retenido)
			oCommand.Parameters.AddWithValue("@ISR_Retenido", Obj.ISR_Retenido)
			oCommand.Parameters.AddWithValue("@TotalFinal", Obj.TotalFinal)
			oCommand.Parameters.AddWithValue("@Tasa_IVA_Trasladado", Obj.Tasa_IVA_Trasladado)
			oCommand.Parameters.AddWithValue("@Tasa_IVA_Retenido", Obj.Tasa_IVA_Retenido)
			oCommand.Parameters.AddWithValue("@Tasa_ISR_Retenido", Obj.Tasa_ISR_Retenido)
			oCommand.Parameters.AddWithValue("@Base_IVA_Trasladado", Obj.Base_IVA_Trasladado)
			oCommand.Parameters.AddWithValue("@Base_IVA_Retenido", Obj.Base_IVA_Retenido)
			oCommand.Parameters.AddWithValue("@Base_ISR_Retenido", Obj.Base_ISR_Retenido)
			oCommand.Parameters.AddWithValue("@Traslada_IVA", Obj.Traslada_IVA)
			oCommand.Parameters.AddWithValue("@Retiene_IVA", Obj.Retiene_IVA)
			oCommand.Parameters.AddWithValue("@Retiene_ISR", Obj.Retiene_ISR)
			oCommand.Parameters.AddWithValue("@IVA_Exento", Obj.IVA_Exento)
			ConexionBase.Open()
			oCommand.ExecuteNonQuery()
			Return True
		Catch ex As Exception
			Throw ex
		Finally
			ConexionBase.Close()
		End Try
	End Function


	''' <summary>
	''' When no row has this Id, the newly constructed entity is returned without any field set from
	''' the database. If several rows matched, each pass of the loop would overwrite the fields, so
	''' the last row read would win.
	''' </summary>
	Public Function Cargar(ByVal Id As Integer) As Facturas_Conceptos
		' Id = 5 gives "WHERE (Id = 5)".
		Dim sql As String = "SELECT * " &
			"FROM Facturas_Conceptos WHERE (Id = " & Id.ToString & ")"
		Try
			Dim Obj As New Facturas_Conceptos
			Dim oCommand As New OleDbCommand(sql, ConexionBase)
			oCommand.CommandType = CommandType.Text
			ConexionBase.Open()
			Using dr As OleDbDataReader = oCommand.ExecuteReader
				If (dr.HasRows) Then
					While dr.Read()

						With Obj
							' IsNumeric is False for DBNull, so a NULL numeric column becomes 0.
							' For example, a NULL Descuento is loaded as 0, not as an error.
							.Id = IIf(IsNumeric(dr("Id")), dr("Id"), 0)
							.Id_Factura = IIf(IsNumeric(dr("Id_Factura")), dr("Id_Factura"), 0)
							' Text columns use an explicit DBNull test instead, so a NULL Codigo
							' becomes an empty string.
							.Codigo = IIf(Not IsDBNull(dr("Codigo")), dr("Codigo"), "")
							.NoIdentificacion = IIf(Not IsDBNull(dr("NoIdentificacion")), dr("NoIdentificacion"), "")
							.ClaveProdServ = IIf(Not IsDBNull(dr("ClaveProdServ")), dr("ClaveProdServ"), "")
							.ClaveUnidad = IIf(Not IsDBNull(dr("ClaveUnidad")), dr("ClaveUnidad"), "")
							.UnidadMedida = IIf(Not IsDBNull(dr("UnidadMedida")), dr("UnidadMedida"), "")
							.Concepto = IIf(Not IsDBNull(dr("Concepto")), dr("Concepto"), "")
							.ObjImponible = IIf(Not IsDBNull(dr("ObjImponible")), dr("ObjImponible"), "")
							.PrecioUnitario = IIf(IsNumeric(dr("PrecioUnitario")), dr("PrecioUnitario"), 0)
							.Cantidad = IIf(IsNumeric(dr("Cantidad")), dr("Cantidad"), 0)
							.SubTotal1 = IIf(IsNumeric(dr("SubTotal1")), dr("SubTotal1"), 0)
							.Descuento = IIf(IsNumeric(dr("Descuento")), dr("Descuento"), 0)
							.SubTotalFinal = IIf(IsNumeric(dr("SubTotalFinal")), dr("SubTotalFinal"), 0)
							.IVA_Trasladado = IIf(IsNumeric(dr("IVA_Trasladado")), dr("IVA_Trasladado"), 0)
							.IVA_Retenido = IIf(IsNumeric(dr("IVA_Retenido")), dr("IVA_Retenido"), 0)
							.ISR_Retenido = IIf(IsNumeric(dr("ISR_Retenido")), dr("ISR_Retenido"), 0)
							.TotalFinal = IIf(IsNumeric(dr("TotalFinal")), dr("TotalFinal"), 0)
							.Tasa_IVA_Trasladado = IIf(IsNumeric(dr("Tasa_IVA_Trasladado")), dr("Tasa_IVA_Trasladado"), 0)
							.Tasa_IVA_Retenido = IIf(IsNumeric(dr("Tasa_IVA_Retenido")), dr("Tasa_IVA_Retenido"), 0)
							.Tasa_ISR_Retenido = IIf(IsNumeric(dr("Tasa_ISR_Retenido")), dr("Tasa_ISR_Retenido"), 0)
							.Base_IVA_Trasladado = IIf(IsNumeric(dr("Base_IVA_Trasladado")), dr("Base_IVA_Trasladado"), 0)
							.Base_IVA_Retenido = IIf(IsNumeric(dr("Base_IVA_Retenido")), dr("Base_IVA_Retenido"), 0)
							.Base_ISR_Retenido = IIf(IsNumeric(dr("Base_ISR_Retenido")), dr("Base_ISR_Retenido"), 0)
							' The flag columns go through the same numeric test, so a NULL flag is
							' loaded as 0.
							.Traslada_IVA = IIf(IsNumeric(dr("Traslada_IVA")), dr("Traslada_IVA"), 0)
							.Retiene_IVA = IIf(IsNumeric(dr("Retiene_IVA")), dr("Retiene_IVA"), 0)
							.Retiene_ISR = IIf(IsNumeric(dr("Retiene_ISR")), dr("Retiene_ISR"), 0)
							.IVA_Exento = IIf(IsNumeric(dr("IVA_Exento")), dr("IVA_Exento"), 0)
						End With
					End While
				End If
			End Using
			ConexionBase.Close()
			Return Obj
		Catch ex As Exception
			Throw ex
		Finally
			ConexionBase.Close()
		End Try
	End Function


	''' <summary>
	''' Returns True even when no row has this Id, because the affected-row count from
	''' ExecuteNonQuery is not checked.
	''' </summary>
	Public Function Eliminar(ByVal Id As Integer) As Boolean
		Dim sql As String = "DELETE FROM Facturas_Conceptos WHERE Id = @ID"
		Try
			Dim oCommand As New OleDbCommand(sql, ConexionBase)
			oCommand.CommandType = CommandType.Text
			' This value is bound to the single placeholder, so the Id never becomes part of the
			' SQL text.
			oCommand.Parameters.AddWithValue("@ID", Id)
			ConexionBase.Open()
			oCommand.ExecuteNonQuery()
			ConexionBase.Close()
			Return True
		Catch ex As Exception
			Throw ex
		Finally
			ConexionBase.Close()
		End Try
	End Function

End Class
