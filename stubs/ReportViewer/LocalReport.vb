' Stand-in for Microsoft.Reporting.WinForms (LocalReport and its data), used because the real
' ReportViewer is not served for Linux/Mono. It does not read the RDLC: it lists the report's
' parameters and data rows, and Render("PDF") writes them to a real PDF through PdfSharpCore.
Imports System.ComponentModel
Imports System.IO
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Pdf

Namespace Microsoft.Reporting.WinForms

    Public Enum ProcessingMode
        Local
        Remote
    End Enum

    Public Class ReportParameter
        Public Property Name As String
        Public Property Value As String

        Public Sub New(name As String, value As String)
            Me.Name = name
            Me.Value = value
        End Sub
    End Class

    Public Class ReportDataSource
        Public Property Name As String
        Public Property Value As Object

        Public Sub New()
        End Sub

        Public Sub New(name As String, dataSourceValue As Object)
            Me.Name = name
            Value = dataSourceValue
        End Sub

        ' The rows as text: column names and one String() per row. A DataTable gives its columns;
        ' any other list (array, List, BindingSource) gives the public properties of its items.
        Friend Function Rows(ByRef columns As List(Of String)) As List(Of String())
            columns = New List(Of String)
            Dim result As New List(Of String())
            Dim table As DataTable = TryCast(Value, DataTable)
            If table Is Nothing AndAlso TypeOf Value Is DataView Then table = CType(Value, DataView).ToTable()
            If table IsNot Nothing Then
                For Each col As DataColumn In table.Columns
                    columns.Add(col.ColumnName)
                Next
                For Each row As DataRow In table.Rows
                    If row.RowState <> DataRowState.Deleted Then result.Add(row.ItemArray.Select(Function(v) AsText(v)).ToArray())
                Next
                Return result
            End If
            Dim items As IEnumerable = TryCast(Value, IEnumerable)
            If items Is Nothing OrElse TypeOf Value Is String Then items = If(Value Is Nothing, New Object() {}, New Object() {Value})
            Dim props As PropertyDescriptorCollection = Nothing
            For Each item In items
                If item Is Nothing Then Continue For
                If props Is Nothing Then
                    props = TypeDescriptor.GetProperties(item)
                    For Each p As PropertyDescriptor In props
                        columns.Add(p.Name)
                    Next
                End If
                Dim values As New List(Of String)
                For Each p As PropertyDescriptor In props
                    Try
                        values.Add(AsText(p.GetValue(item)))
                    Catch ex As Exception
                        values.Add("")
                    End Try
                Next
                result.Add(values.ToArray())
            Next
            Return result
        End Function

        Private Shared Function AsText(v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If TypeOf v Is Byte() Then Return "(" & CType(v, Byte()).Length & " bytes)"
            Return v.ToString()
        End Function
    End Class

    Public Class ReportDataSourceCollection
        Inherits System.Collections.ObjectModel.Collection(Of ReportDataSource)
    End Class

    Public Class Warning
    End Class

    Public Class ServerReport
        Public Property BearerToken As String
    End Class

    Public Class LocalReport
        Public ReadOnly Property DataSources As New ReportDataSourceCollection()
        Public Property DisplayName As String = ""
        Public Property EnableExternalImages As Boolean
        ' Stored only: the stand-in does not read report definitions.
        Public Property ReportEmbeddedResource As String
        Friend ReadOnly Parameters As New List(Of ReportParameter)

        ''' <summary>
        ''' The real LocalReport throws when a parameter name is not defined in the report; this
        ''' stub checks names against no definition, so it stores any name, and a repeated name
        ''' replaces the earlier entry.
        ''' </summary>
        Public Sub SetParameters(parameters As IEnumerable(Of ReportParameter))
            For Each p In parameters
                Me.Parameters.RemoveAll(Function(x) x.Name = p.Name)
                Me.Parameters.Add(p)
            Next
        End Sub

        ' Only "PDF" is rendered: a page flow of the title, the parameters and every data source's rows.
        Public Function Render(format As String, deviceInfo As String, ByRef mimeType As String, ByRef encoding As String,
                               ByRef fileNameExtension As String, ByRef streams As String(), ByRef warnings As Warning()) As Byte()
            ' The real Render also produces formats such as Excel, Word and Image; in this stub
            ' every format other than PDF throws NotSupportedException.
            If Not String.Equals(format, "PDF", StringComparison.OrdinalIgnoreCase) Then
                Throw New NotSupportedException("Formato de exportación no soportado: " & format)
            End If
            ' deviceInfo is ignored here, while the real Render reads settings such as page size
            ' and margins from it.
            mimeType = "application/pdf"
            encoding = Nothing
            fileNameExtension = "pdf"
            streams = New String() {}
            warnings = New Warning() {}

            Dim doc As New PdfDocument()
            doc.Info.Title = DisplayName
            Dim options As New XPdfFontOptions(PdfFontEncoding.Unicode)
            Dim font As New XFont("DejaVu Sans", 8, XFontStyle.Regular, options)
            Dim bold As New XFont("DejaVu Sans", 11, XFontStyle.Bold, options)
            Const Margin As Double = 40
            Dim page As PdfPage = doc.AddPage()
            Dim gfx As XGraphics = XGraphics.FromPdfPage(page)
            Dim width As Double = page.Width.Point - 2 * Margin
            Dim y As Double = Margin

            Dim writeLine = Sub(text As String, f As XFont)
                                For Each part In Wrap(If(text, ""), f, gfx, width)
                                    If y + f.Height > page.Height.Point - Margin Then
                                        gfx.Dispose()
                                        page = doc.AddPage()
                                        gfx = XGraphics.FromPdfPage(page)
                                        y = Margin
                                    End If
                                    gfx.DrawString(part, f, XBrushes.Black, New XRect(Margin, y, width, f.Height), XStringFormats.TopLeft)
                                    y += f.Height * 1.2
                                Next
                            End Sub

            writeLine(DisplayName, bold)
            For Each p In Parameters
                writeLine(p.Name & ": " & p.Value, font)
            Next
            For Each ds In DataSources
                Dim columns As List(Of String) = Nothing
                Dim rows = ds.Rows(columns)
                writeLine("", font)
                writeLine(ds.Name & " (" & rows.Count & ")", bold)
                writeLine(String.Join(" | ", columns), font)
                For Each r In rows
                    writeLine(String.Join(" | ", r), font)
                Next
            Next
            gfx.Dispose()

            Using ms As New MemoryStream()
                doc.Save(ms, False)
                Return ms.ToArray()
            End Using
        End Function

        ' Splits a text into lines that fit the width: at embedded line breaks, and at a space where it can.
        Private Shared Function Wrap(text As String, f As XFont, gfx As XGraphics, width As Double) As List(Of String)
            Dim result As New List(Of String)
            For Each para In text.Replace(vbCr, "").Split(ChrW(10))
                Dim line As String = para
                Dim w As Double = gfx.MeasureString(line, f).Width
                Do While line.Length > 1 AndAlso w > width
                    Dim cut As Integer = Math.Max(1, CInt(Math.Floor(line.Length * width / w)))
                    Do While cut > 1 AndAlso gfx.MeasureString(line.Substring(0, cut), f).Width > width
                        cut -= 1
                    Loop
                    Dim space As Integer = line.LastIndexOf(" "c, cut)
                    If space > 0 Then cut = space
                    result.Add(line.Substring(0, cut))
                    line = line.Substring(cut).TrimStart()
                    w = gfx.MeasureString(line, f).Width
                Loop
                result.Add(line)
            Next
            Return result
        End Function
    End Class

End Namespace
