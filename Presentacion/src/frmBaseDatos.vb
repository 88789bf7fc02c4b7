' Lets the user keep a list of database files, held as one full path per line in the file named by
' gArchivoIni and read back through Obtener_ListaDeBasesDeDatos. Each path is shown as a row split
' into file name and folder. Adding a file appends its path to the list, and removing one drops
' the matching paths. Either way the file is then rewritten and the view reloaded. The selected
' row's path is kept in a field between the selection event and the remove button. The database
' named in the current connection string is refused for removal.
Imports Negocio

Public Class frmBaseDatos

    ''' <summary>
    ''' Set only by the selection handler, in the folder + "\" + name form, and read by the remove
    ''' button to decide which list entries to drop.
    ''' </summary>
    Private strBaseSeleccionada As String

    Private Sub frmBaseDatos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MostrarDatos()

    End Sub

#Region "Funciones Generales"

    ''' <summary>
    ''' ConfigurarListView runs first because ListView.Clear drops columns as well as rows, so
    ''' calling this again after any change rebuilds the view from the current list without leaving
    ''' duplicate rows.
    ''' </summary>
    Private Sub MostrarDatos()
        Call ConfigurarListView()
        Call LeerArchivoIni()
    End Sub

    Private Sub ConfigurarListView()
        'limpiamos el control
        ListView1.Clear()
        'estableicmeos las propiedades del control
        ListView1.View = View.Details
        ListView1.FullRowSelect = True

        'establecemos las columnas
        ListView1.Columns.Add("Base de Datos", 200) '0
        ListView1.Columns.Add("Carpeta", 80, HorizontalAlignment.Left) '1

        'estableicmeos las propiedades del control
        ListView1.HeaderStyle = ColumnHeaderStyle.Clickable
        Call AjustarAncho()
    End Sub

    ''' <summary>
    ''' Overrides the widths given when the columns were added. A 500-pixel control gets 100 for the
    ''' name and 400 for the folder.
    ''' </summary>
    Private Sub AjustarAncho()
        ' ConfigurarListView always adds both columns before this runs, so the check guards the
        ' index 1 access only against a view with no columns.
        If ListView1.Columns.Count > 0 Then
            ListView1.Columns(0).Width = CInt(ListView1.Width * 1 / 5)
            ListView1.Columns(1).Width = CInt(ListView1.Width * 4 / 5)
        End If
    End Sub

    Private Sub LeerArchivoIni()
        Dim ListaBasesDisponibles As List(Of String) = Obtener_ListaDeBasesDeDatos()
        Dim strCarpeta As String
        Dim strNombre As String

        ' A path with no folder part yields a folder of Nothing, and the second column is then
        ' empty.
        For Each itm As String In ListaBasesDisponibles
            strNombre = System.IO.Path.GetFileName(itm)
            strCarpeta = System.IO.Path.GetDirectoryName(itm)

            Dim t = New ListViewItem(strNombre)
            t.SubItems.Add(strCarpeta)
            ListView1.Items.Add(t)
        Next
    End Sub

#End Region

#Region "Acciones Sobre los Controles"

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        ' Gives focus back to frmSetUp, then disposes this form, which closes it.
        frmSetUp.Select()
        Me.Dispose()
    End Sub

    Private Sub btNuevaBD_Click(sender As Object, e As EventArgs) Handles btNuevaBD.Click
        ' ShowDialog blocks until the other form closes, so the reload below picks up anything it
        ' added.
        frmNuevaBD.ShowDialog()
        MostrarDatos()
    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        If ListView1.SelectedItems.Count > 0 Then
            Dim objSeleccionado As ListViewItem = ListView1.SelectedItems(0)
            ' Rebuilds the full path as folder + "\" + file name, the form the connection string is
            ' built in; the removal compares each list entry rebuilt the same way.
            strBaseSeleccionada = objSeleccionado.SubItems(1).Text & "\" & objSeleccionado.Text

            If strBaseSeleccionada <> "" Then
                btBorrarBD.Enabled = True
            Else
                btBorrarBD.Enabled = False
            End If

        End If
    End Sub

    Private Sub btBorrarBD_Click(sender As Object, e As EventArgs) Handles btBorrarBD.Click
        'primero comparamos la base de datos
        Dim strBaseActual As String = gStringConexion
        ' Reduces the connection string to the bare path. `Provider=Microsoft.Jet.OLEDB.4.0;Data
        ' Source="C:\D\a.mdb"` becomes `C:\D\a.mdb`, which can match strBaseSeleccionada.
        strBaseActual = Replace(strBaseActual, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=", "")
        strBaseActual = Replace(strBaseActual, """", "")


        If strBaseActual = strBaseSeleccionada Then
            MsgBox("No puede quitar la base de datos de la sesión de trabajo actual.", MsgBoxStyle.Information, "Validación de Datos.")
            Exit Sub
        End If


        If MsgBox("¿Confirma quitar de la lista la base de datos de emisor seleccionada?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Confirmar Operación") = MsgBoxResult.No Then
            Exit Sub
        End If


        '1 Leemos la lista de archivos
        Dim lstEmisores As List(Of String) = Obtener_ListaDeBasesDeDatos()

        'creamos una lista auciliar
        Dim lstAuxiliar = New List(Of String)

        ' Keeps the original order and drops every entry that matches, so a path listed twice
        ' disappears completely.
        For Each itm As String In lstEmisores
            If IO.Path.GetDirectoryName(itm) & "\" & IO.Path.GetFileName(itm) <> strBaseSeleccionada Then
                lstAuxiliar.Add(itm)
            End If
        Next

        ' The file is deleted and then re-created one appended line at a time. If nothing remains
        ' in the list, no file exists afterwards.
        If System.IO.File.Exists(gArchivoIni) Then
            System.IO.File.Delete(gArchivoIni)
        End If


        For Each itm As String In lstAuxiliar
            ' The append flag makes each line follow the previous one. Because the file was
            ' deleted just before, the loop produces a full rewrite and not an extension of the
            ' old contents.
            Using sw As New System.IO.StreamWriter(gArchivoIni, True)
                sw.WriteLine(itm)
                sw.Flush()
                sw.Close()
            End Using
        Next

        MostrarDatos()
        MsgBox("La base de datos seleccionada se ha quitado de las opciones del sistema.", MsgBoxStyle.Information, "Configuración del sistema.")

    End Sub

    Private Sub btBuscar_Click(sender As Object, e As EventArgs) Handles btBuscar.Click
        Dim strCarpetaInicial As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim strNombre As String = "RentarexCBB_CFDI4.mdb"
        Dim strNuevaBaseSeleccionada As String

        Using dialogo As New OpenFileDialog()
            dialogo.InitialDirectory = strCarpetaInicial
            dialogo.Filter = "Archivos MDB|*.mdb"

            ' The file name is pre-filled only when that file actually sits on the desktop.
            ' Otherwise the dialog opens with no name.
            If IO.File.Exists(IO.Path.Combine(strCarpetaInicial, strNombre)) Then
                dialogo.FileName = strNombre
            End If

            Dim res As DialogResult = dialogo.ShowDialog()
            If res = DialogResult.OK Then
                strNuevaBaseSeleccionada = dialogo.FileName
                ' Paths are compared as whole strings, so the same file reached through a
                ' differently written path is not recognised as already present.
                If ExisteEntreLosActuales(strNuevaBaseSeleccionada) = True Then
                    MsgBox("El archivo seleccionado ya existe como una base de datos de un emisor registrado en el sistema.", MsgBoxStyle.Information, "Validación de Datos.")
                    Exit Sub ' como ya existe ya no lo agregamos
                End If

                'hasta aca ya existe la base nueva, la agregamos a la lista
                Dim lstEmisores As List(Of String) = Obtener_ListaDeBasesDeDatos()
                ' The new path goes at the end, so it appears as the last row after the reload.
                lstEmisores.Add(strNuevaBaseSeleccionada)

                If System.IO.File.Exists(gArchivoIni) Then
                    System.IO.File.Delete(gArchivoIni)
                End If


                For Each itm As String In lstEmisores
                    Using sw As New System.IO.StreamWriter(gArchivoIni, True)
                        sw.WriteLine(itm)
                        sw.Flush()
                        sw.Close()
                    End Using
                Next

                MostrarDatos()
                ' The button pressed in this message is not used.
                MsgBox("Sistema Actualizado", MsgBoxStyle.Information + MsgBoxStyle.OkCancel, "Nuevo Emisor.")
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Reads the list fresh from the file on each call and stops at the first entry equal to the
    ''' given path.
    ''' </summary>
    Private Function ExisteEntreLosActuales(strArchivoElegido As String) As Boolean
        Dim ListaBasesDisponibles As List(Of String) = Obtener_ListaDeBasesDeDatos()
        Dim blnResultado As Boolean = False

        For Each itm As String In ListaBasesDisponibles
            If itm = strArchivoElegido Then
                blnResultado = True
                Exit For
            End If
        Next

        Return blnResultado
    End Function

    Private Sub btExportarConceptos_Click(sender As Object, e As EventArgs) Handles btExportarConceptos.Click

        ' Opens the export form modally. Nothing in this list changes afterwards, so no reload
        ' follows.
        frmExportarConceptos.ShowDialog()

    End Sub

#End Region

End Class
