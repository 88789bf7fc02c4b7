' Creates a new Access database by copying a template .mdb from the application's startup folder
' into a chosen folder under a typed name, then appends the new path to the file named by
' gArchivoIni. The create handler runs SePuedeCopiar first, and the copy and append happen only
' when it returns True. The name box filters keystrokes as they are typed. Both the create and
' exit handlers call Select on frmBaseDatos and then dispose this form.
Option Strict On

Imports System.IO


Public Class frmNuevaBD

    Private Sub btSelCarpeta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelCarpeta.Click

        Dim miFolderBrowser As New FolderBrowserDialog

        If miFolderBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtCarpeta.Text = miFolderBrowser.SelectedPath
        End If
    End Sub


    ''' <summary>
    ''' Returns False for Nothing and for any character in GetInvalidFileNameChars.
    ''' </summary>
    Public Function EsNombreDeArchivoValido(NombreArchivo As String) As Boolean 'valida que el nombre no tenga caracteres invalidos

        Dim i As Char
        Dim Simbolos() As Char = System.IO.Path.GetInvalidFileNameChars
        If NombreArchivo Is Nothing Then
            Return False
        End If

        ' InStr returns a 1-based position, or 0 when the character is absent; for "a:b" the ':'
        ' is found at 2, so the name is rejected.
        For Each i In Simbolos
            If InStr(NombreArchivo, i) > 0 Then
                Return False
            End If
        Next i

        Return True
    End Function

    Private Function SePuedeCopiar() As Boolean

        If Trim(txtCarpeta.Text) = "" Then
            MsgBox("Debe seleccionar la carpeta destino", MsgBoxStyle.Information, "Validación de Datos.")
            btSelCarpeta.Focus()
            Return False
        End If

        If Trim(txtBaseDeDatos.Text) = "" Then
            MsgBox("Debe ingresar el nombre de la base de datos del nuevo emisor.", MsgBoxStyle.Information, "Validación de Datos.")
            txtBaseDeDatos.Focus()
            Return False
        End If

        If EsNombreDeArchivoValido(txtBaseDeDatos.Text) = False Then
            MsgBox("El nombre de la base de datos del nuevo emisor tiene caracteres no válidos.", MsgBoxStyle.Information, "Validación de Datos.")
            txtBaseDeDatos.Focus()
            Return False
        End If

        ' Text that is pasted rather than typed can still contain spaces. Writing the result back
        ' to the text box matters because CrearBD_Click rebuilds the path from it; "mi base"
        ' becomes "mi_base.mdb".
        txtBaseDeDatos.Text = Replace(txtBaseDeDatos.Text, " ", "_")

        Dim NuevaBaseDeDatos As String = txtCarpeta.Text & "\" & txtBaseDeDatos.Text & ".mdb"

        If System.IO.File.Exists(NuevaBaseDeDatos) Then
            MsgBox("En la carpeta seleccionada ya existe una base de datos con el nombre " & NuevaBaseDeDatos, MsgBoxStyle.Information, "Validación de Datos.")
            txtBaseDeDatos.Focus()
            Return False
        End If

        If MsgBox("¿Confirma crear la base de datos del nuevo emisor?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Confirmar Operación.") = MsgBoxResult.No Then
            Return False
        End If

        Return True
    End Function

    Private Sub CrearBD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CrearBD.Click

        If Not SePuedeCopiar() Then
            Exit Sub
        End If

        Dim BaseDeDatosOriginal As String = Application.StartupPath & "\RentarexCBB_CFDI4_Template.mdb"
        ' This must produce the same path that SePuedeCopiar checked, so it depends on that
        ' method's edit of txtBaseDeDatos.
        Dim NuevaBaseDeDatos As String = txtCarpeta.Text & "\" & txtBaseDeDatos.Text & ".mdb"

        ' File.Copy without the overwrite argument throws if the target exists, so the earlier
        ' existence check is what guards this call.
        System.IO.File.Copy(BaseDeDatosOriginal, NuevaBaseDeDatos)

        ' Passing True opens the file for appending, so each new database adds to the end.
        ' WriteLine plus vbNewLine leaves an empty line after every entry.
        Using mStreamNuevoEmisor As StreamWriter = New StreamWriter(gArchivoIni, True)
            mStreamNuevoEmisor.WriteLine(NuevaBaseDeDatos & vbNewLine)
            mStreamNuevoEmisor.Flush()
            mStreamNuevoEmisor.Close()
        End Using

        MsgBox("Sistema Actualizado", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, "Nuevo Emisor.")

        frmBaseDatos.Select()
        Dispose()
    End Sub

    Private Sub txtBaseDeDatos_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBaseDeDatos.KeyPress

        If CStr(e.KeyChar) = Chr(8) Then 'permitir el backspace
            Exit Sub
        End If

        Dim caracteres As String = "abcdefghijklmnñopqrstuvwxyz1234567890_"
        Dim i As Integer
        Dim ENC As Boolean = False

        ' Mid is 1-based, hence the loop from 1 to Length. Only the comparison is lowercased, so a
        ' typed 'N' matches "n" and is kept as 'N'.
        For i = 1 To caracteres.Length
            If e.KeyChar.ToString.ToLower = Mid(caracteres, i, 1) Then
                ENC = True
                Exit For
            End If
        Next

        If ENC = False Then
            ' Any key not in the allowed set, such as '-' or a space, is replaced by ChrW(0).
            e.KeyChar = ChrW(0)
        End If

    End Sub

    ''' <summary>
    ''' Leaves without copying or writing anything.
    ''' </summary>
    Private Sub btSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalir.Click
        frmBaseDatos.Select()
        Dispose()
    End Sub
End Class
