' Copies product rows from a user-chosen Access database into this program's billing concepts. The
' user picks the .mdb file with btSelBD, which puts its path in txtPath. btMigrar rejects a blank
' path and then calls ProcesarArticulos. That method reads the rows, asks for confirmation, and
' builds and inserts one concept per row, showing progress on Barra and lblCartel.
Imports Entidades

Public Class frmExportarConceptos

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        frmBaseDatos.Select()
        Me.Dispose()
    End Sub
    Private Sub btSelBD_Click(sender As Object, e As EventArgs) Handles btSelBD.Click
        Dim strArchivo As String
        Dim objFile As OpenFileDialog = New OpenFileDialog
        objFile.Filter = "Base de Datos MS-Access (*.mdb)|*.mdb|Todos los archivos (*.*)|*.*"
        objFile.Multiselect = False
        ' CheckFileExists is off, so a path to a file that does not exist can still end up in
        ' txtPath.
        objFile.CheckFileExists = False
        objFile.Title = "Seleccione la base de datos de Rentarex CBB® - Cuentas Claras"
        objFile.ShowDialog()

        ' Cancelling the dialog leaves FileName empty, so the previously chosen path stays in
        ' txtPath.
        If (objFile.FileName <> "") Then
            strArchivo = objFile.FileName
            txtPath.Text = strArchivo
        End If

    End Sub
    Private Sub ProcesarArticulos()
        Dim strDBOrigen As String = txtPath.Text
        Dim tbl As DataTable
        Dim intCuantos As Integer = 0
        Dim objConversor As New Negocio.N_Conexion_CuentasClaras()
        Dim dImporteConIVA As Decimal, dPrecio_SIN_IVA As Decimal

        Try
            ' If the read returns Nothing or throws, the import stops before anything is inserted;
            ' an exception's message is shown to the user.
            tbl = objConversor.Get_DT_Articulos(strDBOrigen)
            If tbl Is Nothing Then Exit Sub
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        If MsgBox("Se detectaron " & tbl.Rows.Count.ToString & " conceptos para exportar. ¿Desea iniciar la exportación de datos?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, gNombrePrograma) = MsgBoxResult.No Then Exit Sub

        lblCartel.Visible = True
        Barra.Minimum = 0
        ' Maximum equals the row count and Value rises by one per row, so the bar is full exactly
        ' at the last row.
        Barra.Maximum = tbl.Rows.Count
        Barra.Value = 0
        Barra.Visible = True

        Try
            Cursor.Current = Cursors.WaitCursor
            Dim objConcepto As New Negocio.N_Conceptos()

            For Each row As DataRow In tbl.Rows
                Barra.Value += 1
                Dim pCproducto As New Conceptos
                With pCproducto
                    lblCartel.Text = Barra.Value.ToString & " -> " & row("Articulo") & " " & row("Codigo") & " " & row("ClaveProdServ")
                    ' The label is repainted explicitly because the loop keeps the UI thread busy.
                    lblCartel.Refresh()

                    .Id = 0
                    .Codigo = row("Codigo").ToString()
                    .NoIdentificacion = row("Codigo").ToString()
                    .ClaveProdServ = row("ClaveProdServ").ToString()
                    .ClaveUnidad = row("ClaveUnidad").ToString()
                    .Unidad = row("Unidad").ToString()
                    .Concepto = row("Articulo").ToString()

                    .CuentaPredial = ""
                    ' Every imported concept gets these same fixed tax settings: IVA transferred
                    ' at 0.16 and no withholding of IVA or ISR.
                    .ObjetoImp = "02"
                    .IVA_Excento = False
                    .Traslada_IVA = True
                    .Retiene_IVA = False
                    .Retiene_ISR = False
                    .TasaOCUota_TrasladoIVA = CDec(0.16)
                    .TasaOCUota_RetensionIVA = CDec(0)
                    .TasaOCUota_Retension_ISR = CDec(0)

                    ' A null Precio becomes zero. The source price is treated as pre-tax, and the
                    ' sale price adds 16%, so a price of 100 gives 100 + 100 × 0.16 = 116.
                    dPrecio_SIN_IVA = If(IsDBNull(row("Precio")), 0D, CDec(row("Precio")))
                    .PrecioSinImpuestos = dPrecio_SIN_IVA
                    dImporteConIVA = CDec(dPrecio_SIN_IVA + dPrecio_SIN_IVA * 0.16)
                    .PrecioUnitarioDeVenta = dImporteConIVA

                End With

                ' A row whose Codigo already exists is skipped and not counted. intCuantos counts
                ' only successful inserts, so the final total can be lower than the row count the
                ' user confirmed.
                If objConcepto.ExisteCodigo(pCproducto.Codigo, 0) Then

                Else
                    If objConcepto.Insertar(pCproducto) Then intCuantos += 1
                End If
                pCproducto = Nothing
            Next

            Barra.Visible = False
            Cursor.Current = Cursors.Default
            MsgBox("Fin de la exportación. Se migraron " & CStr(intCuantos) & " conceptos de facturación.", MsgBoxStyle.Information, gNombrePrograma)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
            lblCartel.Visible = False
            Barra.Visible = False
        End Try


    End Sub

    Private Sub btMigrar_Click(sender As Object, e As EventArgs) Handles btMigrar.Click
        If Trim(txtPath.Text) = "" Then
            MsgBox("Debe seleccionar la base de datos de Rentarex CFDI 3.3 - Cuentas Claras que quiere migrar.", MsgBoxStyle.Information, gNombrePrograma)
            Exit Sub
        End If

        ProcesarArticulos()
    End Sub
End Class
