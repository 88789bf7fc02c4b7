''' <summary>
''' Edits or creates one client record. Load reads Id_Parametro: a positive value loads the client
''' through N_Clientes and fills the controls, otherwise the form starts blank with a default
''' country. Accepting runs SePuedeGrabar, copies the controls into the shared oEntidad, then calls
''' Actualizar or Insertar and returns to frmCRUD_Clientes. The fiscal regime and CFDI use keep
''' their selected id in the Tag of their text box and are picked through frmBuscador, which reports
''' back through gId_Seleccionado. A PDF import fills RFC, name, postal code and address by cutting
''' the extracted text between fixed labels.
''' </summary>
Public Class frmEditarCliente
    Dim oNegocio As New Negocio.N_Clientes
    Dim oEntidad As New Entidades.Clientes
    ''' <summary>
    ''' The caller sets this before the form loads. A value above zero selects edit mode in Load and
    ''' Actualizar when saving; zero or less selects a new record and Insertar.
    ''' </summary>
    Dim _Id_Parametro As Integer
    Public Property Id_Parametro() As Integer
        Get
            Return _Id_Parametro
        End Get
        Set(ByVal value As Integer)
            _Id_Parametro = value
        End Set
    End Property

    ''' <summary>
    ''' Only direct children of the form are visited, so text boxes inside panels or group boxes
    ''' keep their values. Tag is cleared too because the catalog boxes hold their selected id
    ''' there, and SePuedeGrabar tests that Tag.
    ''' </summary>
    Private Sub LimpiarPantalla()
        For Each ctrl As Control In Me.Controls
            If TypeOf ctrl Is TextBox Then
                ctrl.Text = ""
                ctrl.Tag = ""
            End If
        Next
    End Sub
    Private Sub MostrarDatos()
        With oEntidad
            ' Both catalog lookups run first, each setting its box's Text to "code - description"
            ' and its Tag to the stored id.
            MostrarUsoCFDI(.Id_Uso_CFDI)
            MostrarRegimenFiscal(.Id_RegimenFiscal)
            txtCodigo.Text = .Codigo
            txtNombre.Text = .Nombre
            txtRFC.Text = .RFC
            txtNumRegIdTrib.Text = .NumRegIdTrib
            txtResidenciaFiscal.Text = .ResidenciaFiscal
            txtDomicilioFiscalReceptor.Text = .DomicilioFiscalReceptor
            txtCP_DomicilioFiscalReceptor.Text = .CP_DomicilioFiscalReceptor
            txtPais.Text = .Pais
            txtTelefono.Text = .Telefono
            txtCelular.Text = .Celular
            txtEmail.Text = .Email
            txtNotas.Text = .Notas
            txtContacto.Text = .Contacto
        End With
        txtCodigo.Focus()
    End Sub

    Private Sub frmEditarCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LimpiarPantalla()
        ' Shows today's date on every open, edit mode included.
        dtFechaAlta.Value = Date.Now
        If Id_Parametro > 0 Then
            ' Replaces the empty entity with the loaded one, so its Id is what ExisteCodigo later
            ' excludes from the duplicate check.
            oEntidad = oNegocio.Cargar(Id_Parametro)
            MostrarDatos()
        Else
            ' Default country, used only for a new client.
            txtPais.Text = "MÉXICO"
        End If
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Brings the client list forward before this form is disposed.
        frmCRUD_Clientes.Select()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, focusing the offending control
    ''' and returning False. The OkCancel answer is ignored, so either button leads to False. As a
    ''' side effect an empty CFDI-use Tag becomes "0", so the Int conversion when saving always gets
    ''' a number.
    ''' </summary>
    Private Function SePuedeGrabar() As Boolean
        If Trim(txtCodigo.Text) = "" Then
            MsgBox("El código de cliente es un dato obligatorio", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "validación de datos.")
            txtCodigo.Focus()
            Return False
        End If
        If Trim(txtNombre.Text) = "" Then
            MsgBox("El Nombre o Razón Social del cliente es un dato obligatorio", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "validación de datos.")
            txtNombre.Focus()
            Return False
        End If
        If Trim(txtRFC.Text) = "" Then
            MsgBox("El FRC es un dato obligatorio", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "validación de datos.")
            txtRFC.Focus()
            Return False
        End If
        ' Reached only with a non-empty RFC.
        If ValidarRFC(txtRFC.Text) = False Then
            MsgBox("El FRC ingresado no es válido. Verifique que lo haya ingresado correctamente.", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "validación de datos.")
            txtRFC.Focus()
            Return False
        End If
        If Trim(txtDomicilioFiscalReceptor.Text) = "" Then
            MsgBox("El domicilio fiscal un dato obligatorio", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "validación de datos.")
            txtDomicilioFiscalReceptor.Focus()
            Return False
        End If
        If Trim(txtCP_DomicilioFiscalReceptor.Text) = "" Then
            MsgBox("El CODIGO POSTAL del domicilio fiscal un dato obligatorio", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "validación de datos.")
            txtCP_DomicilioFiscalReceptor.Focus()
            Return False
        End If
        ' The Tag is tested rather than the Text, because only MostrarRegimenFiscal fills the Tag.
        ' LimpiarPantalla, a cancelled picker or a PDF import empties it.
        If Trim(txtId_RegimenFiscal.Tag) = "" Then
            MsgBox("El Régimen fiscal del receptor es un dato obligatorio", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "validación de datos.")
            btSelRegimenFiscal.Focus()
            Return False
        End If
        ' CFDI use is optional and is saved as 0 when none was chosen.
        If Trim(txtId_Uso_CFDI.Tag) = "" Then
            txtId_Uso_CFDI.Tag = "0"
        End If
        ' An empty email is accepted only when the user answers Yes.
        If Trim(txtEmail.Text) = "" Then
            Dim s As String = "El EMAIL del cliente se requiere para el envío de comprobantes fiscales." & vbLf
            s += "¿Confirma grabar los datos del cliente sin el email?"
            If MsgBox(s, MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Validación de Datos") = vbNo Then
                txtEmail.Focus()
                Return False
            End If
        Else
            Dim Cad, ArrCad(), Cadena As String
            Cad = txtEmail.Text
            Cad = Replace(Cad, ";", ",")
            ArrCad = Split(Cad, ",")
            Dim ClaseEmail As New clsEmail
            For Each Cadena In ArrCad
                If ClaseEmail.EsMailValido(Trim(Cadena)) = False Then
                    MsgBox("El correo " & Cadena & " no es una dirección de email válida", MsgBoxStyle.Information, "Validación de Datos")
                    txtEmail.Focus()
                    Return False
                End If
            Next
        End If
        ' The current record's Id is passed so that an unchanged code while editing does not count
        ' as a duplicate. For a new client it is the Id held by the freshly created entity.
        If oNegocio.ExisteCodigo(txtCodigo.Text, oEntidad.Id) = True Then
            MsgBox("El código de cliente ingresado ya existe en base de datos", MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "validación de datos.")
            txtCodigo.Focus()
            Return False
        End If
        ' Last step. Answering No cancels without moving focus.
        If MsgBox("¿Confirma grabar los datos del cliente actual?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmar Operación") = vbNo Then
            Return False
        End If
        Return True
    End Function
    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        If SePuedeGrabar() = False Then Exit Sub
        Try
            With oEntidad
                ' The Id comes from Id_Parametro, not from the loaded entity.
                .Id = Id_Parametro
                .Codigo = txtCodigo.Text
                .Nombre = txtNombre.Text
                .RFC = txtRFC.Text
                .NumRegIdTrib = txtNumRegIdTrib.Text
                .ResidenciaFiscal = txtResidenciaFiscal.Text
                .DomicilioFiscalReceptor = txtDomicilioFiscalReceptor.Text
                .CP_DomicilioFiscalReceptor = txtCP_DomicilioFiscalReceptor.Text
                .Pais = txtPais.Text
                .Telefono = txtTelefono.Text
                .Celular = txtCelular.Text
                .Email = txtEmail.Text
                .Notas = txtNotas.Text
                .Contacto = txtContacto.Text
                ' Both Tags hold numeric strings here: the regime was required to be non-empty and
                ' an empty CFDI use was set to "0".
                .Id_Uso_CFDI = Int(txtId_Uso_CFDI.Tag)
                .Id_RegimenFiscal = Int(txtId_RegimenFiscal.Tag)
            End With
            ' The form closes only when Actualizar or Insertar succeeds. A failure or an exception
            ' leaves it open, because Exit Sub skips the Dispose.
            If _Id_Parametro > 0 Then
                ' The update path is taken only for a positive Id_Parametro, matching how Load
                ' chose edit mode.
                If oNegocio.Actualizar(oEntidad) = True Then
                    MsgBox("Cliente actualizado.", MsgBoxStyle.Information, "Actualizar datos.")
                Else
                    MsgBox("Hubo un error al actualizar la base de datos de clientes.", MsgBoxStyle.Critical, "Actualizar datos.")
                    Exit Sub
                End If
            Else
                If oNegocio.Insertar(oEntidad) = True Then
                    MsgBox("Cliente registrado.", MsgBoxStyle.Information, "Agregar nuevos datos.")
                Else
                    MsgBox("Hubo un error al insertar información en la base de datos de clientes.", MsgBoxStyle.Critical, "Actualizar datos.")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            ' Any exception from the business layer is shown, and the form stays open with the
            ' user's input intact.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error al escribir base de datos.")
            Exit Sub
        End Try
        ' Reached only after a successful save.
        frmCRUD_Clientes.Select()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The default frmBuscador instance gets this form and the regime list as its grid source.
    ''' After the modal dialog closes, the choice is read from gId_Seleccionado. Zero or less clears
    ''' the selection, which SePuedeGrabar then rejects.
    ''' </summary>
    Private Sub btSelRegimenFiscal_Click(sender As Object, e As EventArgs) Handles btSelRegimenFiscal.Click
        Dim oNegocioR As New Negocio.N_RegimenFiscal
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = oNegocioR.Listar()
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            MostrarRegimenFiscal(gId_Seleccionado)
        Else
            txtId_RegimenFiscal.Text = ""
            txtId_RegimenFiscal.Tag = ""
        End If
    End Sub
    ''' <summary>
    ''' Loads the regime by id, stores the id as text in the Tag and "Codigo - Regimen" in the Text.
    ''' For id 5 the Tag becomes "5".
    ''' </summary>
    Private Sub MostrarRegimenFiscal(Id As Integer)
        Dim oNegocioR As New Negocio.N_RegimenFiscal
        Dim oEntidadR As Entidades.Regimen_Fiscal = oNegocioR.Cargar(Id)
        txtId_RegimenFiscal.Tag = Id.ToString
        txtId_RegimenFiscal.Text = oEntidadR.Codigo & " - " & oEntidadR.Regimen
    End Sub
    ''' <summary>
    ''' Same picker flow as the regime, but clearing here is allowed because CFDI use is optional.
    ''' </summary>
    Private Sub btSelUso_CFDI_Click(sender As Object, e As EventArgs) Handles btSelUso_CFDI.Click
        Dim oNegocioUCFDI As New Negocio.N_Uso_CFDI
        frmBuscador.FormularioSeleccionado = Me
        frmBuscador.Grilla.DataSource = oNegocioUCFDI.Listar()
        frmBuscador.ShowDialog()
        If gId_Seleccionado > 0 Then
            MostrarUsoCFDI(gId_Seleccionado)
        Else
            txtId_Uso_CFDI.Text = ""
            txtId_Uso_CFDI.Tag = ""
        End If
    End Sub
    ''' <summary>
    ''' Also called from MostrarDatos with whatever id was saved, including 0 when none was chosen.
    ''' </summary>
    Private Sub MostrarUsoCFDI(id As Integer)
        Dim oNegocioUCFDI As New Negocio.N_Uso_CFDI
        Dim oEntidadUCFDI As Entidades.Uso_CFDI = oNegocioUCFDI.Cargar(id)
        txtId_Uso_CFDI.Tag = id.ToString()
        txtId_Uso_CFDI.Text = oEntidadUCFDI.Codigo & " - " & oEntidadUCFDI.Uso
    End Sub

    ''' <summary>
    ''' Every page is read with the simple extraction strategy and concatenated. Line breaks are
    ''' then removed, and each field is taken as the text between two fixed labels.
    ''' </summary>
    Private Sub tbLeetConstanciaSAT_Click(sender As Object, e As EventArgs) Handles tbLeetConstanciaSAT.Click
        Dim RFC As String = ""
        Dim RazonSocial As String = ""
        Dim CodigoPostal As String = ""
        Dim Domicilio As String = ""

        Try
            Dim Cadena As String = ""
            ' Cancelling the dialog leaves every field untouched.
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim pdfreader As iTextSharp.text.pdf.PdfReader = New iTextSharp.text.pdf.PdfReader(OpenFileDialog1.FileName)
                Try
                    Dim PNumPaginas As Integer = pdfreader.NumberOfPages
                    For i As Integer = 1 To PNumPaginas
                        Dim its As iTextSharp.text.pdf.parser.ITextExtractionStrategy = New iTextSharp.text.pdf.parser.SimpleTextExtractionStrategy()
                        Dim s As String = iTextSharp.text.pdf.parser.PdfTextExtractor.GetTextFromPage(pdfreader, i, its)
                        Cadena += s
                    Next
                Finally
                    ' The reader is closed even when extraction throws, and the outer Catch then
                    ' shows the message.
                    pdfreader.Close()
                End Try
            Else
                Exit Sub
            End If
            ' CRLF is removed first and lone LF after it, so lines join with no separator. The
            ' markers therefore contain run-together text such as "socialidCIF: ".
            Cadena = Replace(Cadena, vbNewLine, "")
            Cadena = Replace(Cadena, vbLf, "")
            ' These three values are not trimmed, so spaces around them are kept.
            RFC = GetCadena_entre_CadA_y_CadB(Cadena, "CÉDULA DE IDENTIFICACIÓN FISCAL", "Registro Federal de Contribuyentes")
            RazonSocial = GetCadena_entre_CadA_y_CadB(Cadena, "Registro Federal de Contribuyentes", "Nombre, denominación o razón socialidCIF: ")
            CodigoPostal = GetCadena_entre_CadA_y_CadB(Cadena, "Código Postal:", "Tipo de Vialidad:")
            Domicilio = ConstruirDomicilio(Cadena)
            ' Runs only after the file was read. It overwrites these four fields, with empty
            ' strings when a marker was not found.
            txtRFC.Text = RFC
            txtNombre.Text = RazonSocial
            txtCP_DomicilioFiscalReceptor.Text = CodigoPostal
            txtDomicilioFiscalReceptor.Text = Domicilio
            ' The regime is cleared so the user must pick it again before saving.
            txtId_RegimenFiscal.Tag = ""
            txtId_RegimenFiscal.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error al leer Archivo PDF", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub
    ''' <summary>
    ''' Builds a one-line address from the street, numbers and place names in the extracted text.
    ''' </summary>
    Private Function ConstruirDomicilio(Cadena As String) As String
        Dim Domicilio As String = ""
        Dim Vialidad As String = GetCadena_entre_CadA_y_CadB(Cadena, "Nombre de Vialidad:", "Número Exterior:").Trim()
        Dim NumExt As String = GetCadena_entre_CadA_y_CadB(Cadena, "Número Exterior:", "Número Interior:").Trim()
        Dim NumInt As String = GetCadena_entre_CadA_y_CadB(Cadena, "Número Interior:", "Nombre de la Colonia:").Trim()
        Dim Localidad As String = GetCadena_entre_CadA_y_CadB(Cadena, "Nombre de la Localidad:", "Nombre del Municipio o Demarcación Territorial:").Trim()
        Dim Municipio As String = GetCadena_entre_CadA_y_CadB(Cadena, "Nombre del Municipio o Demarcación Territorial:", "Nombre de la Entidad Federativa:").Trim()
        Dim Estado As String = GetCadena_entre_CadA_y_CadB(Cadena, "Nombre de la Entidad Federativa:", "Entre Calle:").Trim()
        ' The catalogue placeholder is treated as no locality.
        If Localidad = "OTRA NO ESPECIFICADA EN ELCATALOGO" Then Localidad = ""

        Domicilio += Vialidad
        ' No number at all adds nothing.
        If NumExt = "" And NumInt = "" Then

        End If
        ' With only one number present it is printed without Ext./Int., e.g. street "JUAREZ" and
        ' NumExt "12" give "JUAREZ N° 12".
        If NumExt = "" And NumInt <> "" Then
            Domicilio += " N° " & NumInt
        End If
        If NumExt <> "" And NumInt = "" Then
            Domicilio += " N° " & NumExt
        End If
        If NumExt <> "" And NumInt <> "" Then
            Domicilio += " N° Ext. " & NumExt & " N° Int. " & NumInt
        End If
        ' Only adjacent names are compared, so an equal neighbour is printed once. With Localidad
        ' "" (placeholder removed) and Municipio = Estado = "PUEBLA", the third case applies and
        ' appends "  - PUEBLA". A locality equal to the state but not the municipality prints all
        ' three.
        If Localidad = Municipio And Municipio = Estado Then
            Domicilio += " " & Localidad
        End If
        If Localidad = Municipio And Municipio <> Estado Then
            Domicilio += " " & Localidad & " - " & Estado
        End If
        If Localidad <> Municipio And Municipio = Estado Then
            Domicilio += " " & Localidad & " - " & Municipio
        End If
        If Localidad <> Municipio And Municipio <> Estado Then
            Domicilio += " " & Localidad & " - " & Municipio & " - " & Estado
        End If

        Return Domicilio
    End Function
    ''' <summary>
    ''' Returns the untrimmed text between the first CadA and the next CadB after it. For "Código
    ''' Postal:06600Tipo de Vialidad:" with those two labels it returns "06600". The result is empty
    ''' for blank input or when either marker is missing.
    ''' </summary>
    Private Function GetCadena_entre_CadA_y_CadB(Cadena As String, CadA As String, CadB As String) As String
        If Trim(Cadena) = "" Then
            Return ""
        End If
        If Cadena.Contains(CadA) AndAlso Cadena.Contains(CadB) Then
            Dim startIndex As Integer = Cadena.IndexOf(CadA) + CadA.Length
            ' The search starts after CadA because Contains alone does not guarantee order. A CadB
            ' found only before CadA gives -1, and the next line then returns empty.
            Dim EndIndex As Integer = Cadena.IndexOf(CadB, startIndex)
            If EndIndex < 0 Then Return ""
            Return Cadena.Substring(startIndex, EndIndex - startIndex)
        Else
            Return ""
        End If
    End Function

End Class
