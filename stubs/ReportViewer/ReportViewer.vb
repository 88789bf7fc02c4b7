' Stand-in for Microsoft.Reporting.WinForms.ReportViewer, used because the real ReportViewer is not
' served for Linux/Mono. RefreshReport shows the report's title, its parameters and one grid of rows
' per data source; the RDLC layout is not drawn. Its toolbar button exports to PDF, named after
' DisplayName, as the real viewer's export does.
Namespace Microsoft.Reporting.WinForms

    Public Enum DisplayMode
        Normal
        PrintLayout
    End Enum

    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly body As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.White}
        Private WithEvents exportButton As New Button With {.Text = "Exportar a PDF", .Dock = DockStyle.Top, .Height = 26}

        Public ReadOnly Property LocalReport As New LocalReport()
        Public ReadOnly Property ServerReport As New ServerReport()
        Public Property ProcessingMode As ProcessingMode = ProcessingMode.Local

        Public Sub New()
            Controls.Add(body)
            Controls.Add(exportButton)
        End Sub

        Private Sub exportButton_Click(sender As Object, e As EventArgs) Handles exportButton.Click
            Using dlg As New SaveFileDialog With {.Filter = "PDF (*.pdf)|*.pdf", .FileName = LocalReport.DisplayName & ".pdf"}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                IO.File.WriteAllBytes(dlg.FileName, LocalReport.Render("PDF", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
            End Using
        End Sub

        Public Sub SetDisplayMode(mode As DisplayMode)
            ' The stand-in draws a single layout, so the mode is accepted and ignored.
        End Sub

        Public Sub RefreshReport()
            body.SuspendLayout()
            For Each c As Control In body.Controls.Cast(Of Control)().ToList()
                c.Dispose()
            Next
            AddTop(New Label With {.Text = LocalReport.DisplayName, .Font = New Font(Font.FontFamily, 12, FontStyle.Bold), .Height = 28})
            If LocalReport.Parameters.Count > 0 Then
                Dim lines = LocalReport.Parameters.Select(Function(p) p.Name & ": " & p.Value).ToArray()
                AddTop(New Label With {.Text = String.Join(vbCrLf, lines), .Height = 6 + lines.Length * (Font.Height + 2)})
            End If
            For Each ds In LocalReport.DataSources
                Dim columns As List(Of String) = Nothing
                Dim rows = ds.Rows(columns)
                Dim table As New DataTable(ds.Name)
                For Each col In columns
                    table.Columns.Add(col, GetType(String))
                Next
                For Each r In rows
                    table.Rows.Add(r)
                Next
                AddTop(New Label With {.Text = ds.Name & " (" & rows.Count & ")", .Font = New Font(Font, FontStyle.Bold), .Height = 22})
                Dim grid As New DataGridView With {.ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                                   .RowHeadersVisible = False, .BackgroundColor = Color.White, .DataSource = table}
                grid.Height = grid.ColumnHeadersHeight + Math.Min(rows.Count, 15) * grid.RowTemplate.Height + 22
                AddTop(grid)
                AddHandler grid.DataBindingComplete, Sub() grid.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            Next
            body.ResumeLayout()
        End Sub

        ' Controls docked at the top stack in the order they are added.
        Private Sub AddTop(c As Control)
            c.Dock = DockStyle.Top
            body.Controls.Add(c)
            c.BringToFront()
        End Sub
    End Class

End Namespace
