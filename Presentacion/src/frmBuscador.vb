' Offers a record picker over a grid filled before the form loads. The user searches by typing in
' a text box or directly into the grid, and the chosen row's value is left in the shared
' gId_Seleccionado, where -1 means nothing was chosen. Every search goes through dgvBusca, which
' matches text cleaned by NormalizarTexto against a Like pattern, then selects the first matching
' row and records its value. The closing paths return focus to FormularioSeleccionado, so the
' caller must set it before showing the form. Option Compare Text makes Like and string
' comparisons case-insensitive.
Option Compare Text

Imports System.Globalization
Imports System.Text

Public Class frmBuscador
    Property FormularioSeleccionado As Windows.Forms.Form
    Private Sub frmBuscador_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Grilla.Columns(0).Visible = False
        Grilla.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Grilla.RowsDefaultCellStyle.BackColor = Color.Bisque
        Grilla.AlternatingRowsDefaultCellStyle.BackColor = Color.Beige

        LeerColumnas()
        ' Reset so that an earlier value is not returned if the user closes without choosing.
        gId_Seleccionado = -1
        txtCadena.Text = ""
        Dim lsRegistros As String
        If Grilla.Rows.Count = 1 Then
            lsRegistros = "1 Registro."
        Else
            lsRegistros = Grilla.Rows.Count.ToString & " Registros."
        End If

        lblCantRegistros.Text = lsRegistros


    End Sub
    Private Sub LeerColumnas()
        ' "TODAS" comes first, and dgvBusca reads it, or an empty name, as "search every visible
        ' column". The id column is left out of the list.
        Dim lstColumnas As New List(Of String) From {"TODAS"}
        For Each columna As DataGridViewColumn In Grilla.Columns
            If Not columna.Name.ToLower = "id" Then
                lstColumnas.Add(columna.Name)
            End If
        Next
        cmbColumnas.DataSource = lstColumnas
    End Sub

    Private Sub btSalir_Click(sender As Object, e As EventArgs) Handles btSalir.Click
        gId_Seleccionado = -1
        ' Throws if the caller never set FormularioSeleccionado.
        FormularioSeleccionado.Select()
        Me.Dispose()
    End Sub

    Private Sub btAceptar_Click(sender As Object, e As EventArgs) Handles btAceptar.Click
        Try
            ' The first selected cell's value becomes the result. An empty selection throws, and
            ' the Catch reports -1 with a beep.
            If Grilla.Rows.Count > 0 Then gId_Seleccionado = Grilla.SelectedCells(0).Value
            FormularioSeleccionado.Select()
            Me.Dispose()
        Catch ex As Exception
            gId_Seleccionado = -1
            Beep()
        End Try

    End Sub

    Private Sub Grilla_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grilla.CellDoubleClick
        gId_Seleccionado = Grilla.SelectedCells(0).Value
        FormularioSeleccionado.Select()
        Me.Dispose()
    End Sub

    Private Sub txtCadena_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCadena.KeyPress
        ' Enter closes only when the text is not blank and the last search found a positive id,
        ' which stays as the result.
        If Asc(e.KeyChar) = Keys.Return And Trim(Me.txtCadena.Text) <> "" And gId_Seleccionado > 0 Then
            Me.Dispose()
        End If
    End Sub
    Private Sub txtCadena_TextChanged(sender As Object, e As EventArgs) Handles txtCadena.TextChanged
        dgvBusca(txtCadena.Text, cmbColumnas.Text, Grilla)
    End Sub
    Private Sub txtCadena_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCadena.KeyDown
        ' Moving above the first row or below the last puts the index out of range, and the error
        ' jumps to L2 so the key does nothing.
        On Error GoTo L2
        Select Case e.KeyCode
            Case Keys.F3
                dgvBusca(txtCadena.Text, cmbColumnas.Text, Grilla, True)

            Case Keys.Down
                Grilla.CurrentCell = Grilla.Rows(Grilla.CurrentRow.Index + 1).Cells(Grilla.CurrentCell.ColumnIndex)

            Case Keys.Up
                Grilla.CurrentCell = Grilla.Rows(Grilla.CurrentRow.Index - 1).Cells(Grilla.CurrentCell.ColumnIndex)

            Case Else
        End Select

L2:

    End Sub
    ''' <summary>
    ''' Returns True on a match. pbnext resumes the search just after the current row, which F3 uses
    ''' for "find next".
    ''' </summary>
    Private Function dgvBusca(pstexto As String, pscolumna As String, ByRef pdgv As DataGridView, Optional pbnext As Boolean = False) As Boolean
        Try


            If pstexto = String.Empty Then
                gId_Seleccionado = -1
                Grilla.ClearSelection()
                Exit Function
            End If

            If pdgv.RowCount = 0 Then
                gId_Seleccionado = -1
                Beep()
                Exit Function
            End If

            pdgv.ClearSelection()

            ' For example, "Canción " becomes "*cancion*", which matches "la canción" anywhere in
            ' a cell. Typed ?, # or [ keep their Like meaning.
            pstexto = "*" & NormalizarTexto(pstexto) & "*"

            Dim liBusca As Integer = 0

            If pbnext Then liBusca = pdgv.CurrentRow.Index + 1

            Dim liFila As Integer = 0
            Dim liColumna As Integer = 0


            If pscolumna = String.Empty Or pscolumna = "TODAS" Then

                For liFila = liBusca To pdgv.RowCount - 1
                    For liColumna = 0 To pdgv.ColumnCount - 1
                        If pdgv.Columns(liColumna).Visible = True Then
                            ' Within each row, columns are tried left to right, so the first hit
                            ' in row order wins. Hidden columns are skipped. A cell whose Value is
                            ' Nothing throws at ToString, and the Catch returns False.
                            If NormalizarTexto(pdgv.Item(liColumna, liFila).Value.ToString) Like pstexto Then
                                pdgv.Rows(liFila).Selected = True
                                pdgv.CurrentCell = pdgv.Item(liColumna, liFila)
                                gId_Seleccionado = Grilla.SelectedCells(0).Value
                                Return True

                            End If

                        End If
                    Next

                Next

            Else


                For liFila = liBusca To pdgv.RowCount - 1
                    If NormalizarTexto(pdgv.Rows(liFila).Cells(pscolumna).Value.ToString) Like pstexto Then
                        pdgv.Rows(liFila).Selected = True
                        pdgv.CurrentCell = pdgv.Rows(liFila).Cells(pscolumna)
                        gId_Seleccionado = Grilla.SelectedCells(0).Value
                        Return True
                    End If
                Next
            End If
            ' Reached when no row from liBusca to the end matched. The search does not wrap to the
            ' top.
            gId_Seleccionado = -1
            Beep()
            Return False
        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Holds the type-ahead buffer and the time of its last key.
    ''' </summary>
    Dim lsbusca As String = ""
    Dim ltime As Date
    Private Sub Grilla_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Grilla.KeyPress
        If e.KeyChar.ToString < " " Then Exit Sub

        ' Keys typed within 750 ms extend the buffer. For example, "c" then "a" 300 ms later
        ' searches for "ca", while a longer pause restarts with "a". ltime starts at Date's
        ' default, so the first key always starts a new buffer.
        If ltime.AddMilliseconds(750) < Now Then
            lsbusca = e.KeyChar.ToString
        Else
            lsbusca &= e.KeyChar.ToString
        End If

        If Grilla.CurrentCell Is Nothing Then
            Beep()
            Exit Sub
        End If
        ' Searches from the top, only in the current cell's column.
        dgvBusca(lsbusca, Grilla.Columns(Grilla.CurrentCell.ColumnIndex).Name, Grilla)
        ltime = Now

    End Sub

    Private Sub Grilla_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Grilla.KeyDown
        If e.KeyCode = Keys.F3 And lsbusca <> "" Then
            ' Repeats the buffer from the next row, but in the column chosen in the combo rather
            ' than the current cell's column.
            dgvBusca(lsbusca, cmbColumnas.Text, Grilla, True)
            e.SuppressKeyPress = True

        ElseIf e.KeyCode = Keys.F4 And lsbusca <> "" Then
            MsgBox("Ultima búsqueda: " & Chr(34) & lsbusca & Chr(34), MsgBoxStyle.Information)
            e.SuppressKeyPress = True
        End If

    End Sub
    ''' <summary>
    ''' FormKD splits accented letters into a base letter plus combining marks, and the mark
    ''' categories below are dropped. For example, " Ñandú" becomes "nandu".
    ''' </summary>
    Public Function NormalizarTexto(pstexto As String) As String
        pstexto = pstexto.Trim.ToLower
        Dim str As New StringBuilder()
        Dim stFormKD = pstexto.Normalize(NormalizationForm.FormKD)
        For i As Integer = 0 To stFormKD.Length - 1
            Dim ch As Char = stFormKD(i)
            Dim uc As UnicodeCategory = CharUnicodeInfo.GetUnicodeCategory(ch)
            If uc = UnicodeCategory.NonSpacingMark Then
            ElseIf uc = UnicodeCategory.SpacingCombiningMark Then
            ElseIf uc = UnicodeCategory.EnclosingMark Then
            Else
                str.Append(ch)
            End If
        Next
        NormalizarTexto = str.ToString()
    End Function

    Private Sub Grilla_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grilla.CellContentClick
        ' A single click records the value without closing.
        If Grilla.Rows.Count > 0 Then gId_Seleccionado = Grilla.SelectedCells(0).Value

    End Sub

    Private Sub cmbColumnas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbColumnas.SelectedIndexChanged
        ' Reruns the current text from the top in the newly chosen column.
        dgvBusca(txtCadena.Text, cmbColumnas.Text, Grilla)

    End Sub
End Class
