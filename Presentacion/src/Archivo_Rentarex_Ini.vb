''' <summary>
''' Resolves StringDeConexion when constructed. Each line of gArchivoIni holds one database path. If
''' the path cannot be settled, the program ends instead of returning.
''' </summary>
Public Class Archivo_Rentarex_Ini
    Public ReadOnly Property StringDeConexion As String
    Public Sub New()
        If Not ExisteRentarexIni() Then
            ' el archivo no existe. Se crea, asignando la única base disponible por defecto
            If Not CrearRentarexIni() Then
                End
            End If
            ' A freshly created file holds exactly one path, so it is read as the single entry.
            _StringDeConexion = LeerUnicaBD()
        Else
            ' The line count decides the path. One line is used directly. More lines open
            ' frmElegirBD, and the choice is read back from gStr_seleccionado.
            If GetCantBD() = 1 Then
                ' sólo hay una base de datos disponible
                _StringDeConexion = LeerUnicaBD()
            Else
                ' estén mapeadas varias bases de datos. Se solicita al usuario que elija la que desea usar
                frmElegirBD.ShowDialog()
                ' An empty selection counts as a cancelled choice and ends the program.
                If gStr_seleccionado <> "" Then
                    _StringDeConexion = Get_String_De_Conexion(gStr_seleccionado)
                Else
                    ' Se canceló la elección de la BD
                    MsgBox("Se produjo un error con el archivo " & gArchivoIni, vbInformation, "Error al seleccionar base de datos")
                    End
                End If

            End If
        End If
    End Sub

    Private Function ExisteRentarexIni() As Boolean
        If IO.File.Exists(gArchivoIni) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The old file is deleted first so the new one holds only the default path, because AppendText
    ''' would otherwise add to old content. On failure the partial file is removed and False is
    ''' returned.
    ''' </summary>
    Private Function CrearRentarexIni() As Boolean
        If IO.File.Exists(gArchivoIni) Then
            IO.File.Delete(gArchivoIni)
        End If

        Try
            Using sw As IO.StreamWriter = IO.File.AppendText(gArchivoIni)
                sw.Write(Application.StartupPath & "\RentarexCBB_CFDI4.mdb" & vbCrLf)
                sw.Flush()
                sw.Close()
            End Using
            Return True
        Catch ex As Exception
            MsgBox("Error al crear archivo de configuración. " & vbCrLf & ex.Message, MsgBoxStyle.Information, "Error al crear la configuración del sistema.")
            If IO.File.Exists(gArchivoIni) Then
                IO.File.Delete(gArchivoIni)
            End If
            Return False
        End Try

    End Function

    Private Function GetCantBD() As Integer
        ' A trailing line break adds no extra entry, so the file written by CrearRentarexIni counts
        ' as 1. Blank lines in between do count.
        Dim Bases() As String = IO.File.ReadAllLines(gArchivoIni)
        Return Bases.Length
    End Function

    Private Function LeerUnicaBD() As String

        Dim PathBD As String = My.Computer.FileSystem.ReadAllText(gArchivoIni)

        ' eliminar saltos de línea y retornos de carro
        PathBD = Replace(PathBD, vbCrLf, "")
        PathBD = Replace(PathBD, vbLf, "")

        ' If the mapped path is missing, the settings file is deleted and the program ends, so the
        ' next start recreates it with the default path.
        If IO.File.Exists(PathBD) Then
            Return Get_String_De_Conexion(PathBD)
        Else
            ' la base de datos mapeada en el archivo de inicio no existe
            MsgBox("Error de configuración en el archivo " & gArchivoIni & "." & vbCrLf & vbCrLf & "No se encontró la base de datos " & PathBD, vbCritical, gNombrePrograma)
            MsgBox("Rentarex CBB® - CFDI 4.0 borrará el actual archivo de configuración y se reiniciará", vbCritical, "Error de Configuración")
            IO.File.Delete(gArchivoIni)
            End
        End If

    End Function

    ''' <summary>
    ''' Ends the program if the file is missing. Otherwise it returns a Jet 4.0 string with the path
    ''' in double quotes. For example, C:\Datos\a.mdb gives Provider=Microsoft.Jet.OLEDB.4.0;Data
    ''' Source="C:\Datos\a.mdb".
    ''' </summary>
    Private Function Get_String_De_Conexion(PathBase As String) As String

        Dim DirectorioDB As String
        Dim NombreArchivoDB As String
        Dim StrConexion As String

        ' eliminar saltos de línea y retornos de carro
        PathBase = Replace(PathBase, vbCrLf, "")

        If Not IO.File.Exists(PathBase) Then
            ' no existe la base de datos
            MsgBox("No se encontró la base de datos " & PathBase, vbCritical, gNombrePrograma)
            End
        Else
            ' armar string de conexión
            DirectorioDB = IO.Path.GetDirectoryName(PathBase)
            NombreArchivoDB = IO.Path.GetFileName(PathBase)
            StrConexion = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
            StrConexion = StrConexion & Chr(34)
            StrConexion = String.Format("{0}{1}\", StrConexion, DirectorioDB)
            StrConexion = String.Format("{0}{1}", StrConexion, NombreArchivoDB)
            StrConexion = String.Format("{0}{1}", StrConexion, Chr(34))
            StrConexion = Replace(StrConexion, vbCrLf, "")
            Return StrConexion
        End If
    End Function
End Class
