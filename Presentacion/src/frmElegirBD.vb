Imports System.IO

Public Class frmElegirBD
    Private Sub frmElegirBD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Makes the form visible before the list is filled.
        Show()

        ConfigurarListView()

        LeerIni()

    End Sub
    ''' <summary>
    ''' Clear() also removes the designer's columns and items, so both columns are added again here.
    ''' </summary>
    Private Sub ConfigurarListView()
        ' Limpiar el ListView antes de configurarlo
        ListView1.Clear()

        ' Configurar el ListView
        ListView1.View = View.Details
        ListView1.FullRowSelect = True
        ListView1.HideSelection = False
        ListView1.MultiSelect = False

        ' Agregar las columnas
        ListView1.Columns.Add("Base de Datos", 200)
        ListView1.Columns.Add("Carpeta", 80, HorizontalAlignment.Left)

        ListView1.HeaderStyle = ColumnHeaderStyle.Clickable ' Habilitar clic en las cabeceras de columna

        ' Autoajustar el ancho de las columnas
        AjustarAncho()
    End Sub


    Private Sub AjustarAncho()
        ' Establecer el ancho de la primera columna como un quinto del ancho del ListView
        If ListView1.Columns.Count > 0 Then
            ' The designer width of 797 gives 159 and 638 pixels; these values replace the 200 and
            ' 80 given when the columns were added.
            ListView1.Columns(0).Width = CInt(ListView1.Width * 1 / 5)
            ListView1.Columns(1).Width = CInt(ListView1.Width * 4 / 5)
            ' La segunda columna ocupa cuatro quintas partes del ancho del ListView.
        End If
    End Sub


    Private Sub LeerIni()
        ' Obtener la lista de rutas completas
        Dim listaBasesDatos As List(Of String) = mod_General.Obtener_ListaDeBasesDeDatos()

        ' Llenar el ListView con los elementos
        For Each file As String In listaBasesDatos
            ' Extraer solo el nombre del archivo de la base de datos
            Dim db As String = Path.GetFileName(file)

            ' Extraer solo el nombre de la carpeta
            Dim carpeta As String = Path.GetDirectoryName(file)

            ' Crear un nuevo elemento de ListView
            Dim item As New ListViewItem(db)

            ' Agregar el subelemento a la ListViewItem
            item.SubItems.Add(carpeta)

            ' Agregar la ListViewItem al ListView
            ListView1.Items.Add(item)
        Next

    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        ' Deselecting also raises this event with no selection; the label and gStr_seleccionado
        ' keep the last pick.
        If ListView1.SelectedItems.Count > 0 Then
            Dim selectedItem As ListViewItem = ListView1.SelectedItems(0)
            ' Rebuilds the full path from the folder column and the file name.
            Dim db As String = selectedItem.SubItems(1).Text & "\" & selectedItem.Text ' Acceder al texto del subelemento
            lblBaseDeDatos.Text = db

            gStr_seleccionado = db

        End If
    End Sub

    Private Sub btIniciarSesion_Click(sender As Object, e As EventArgs) Handles btIniciarSesion.Click
        Dispose()
    End Sub

    ''' <summary>
    ''' An empty label leaves gStr_seleccionado unchanged.
    ''' </summary>
    Private Sub frmElegirBD_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        If lblBaseDeDatos.Text <> "" Then
            gStr_seleccionado = lblBaseDeDatos.Text
        End If

    End Sub


End Class
