' Stand-in for iTextSharp's PdfReader and text extraction, used because iTextSharp is not served
' here. It reads the PDF with PdfPig and rebuilds the text the way iTextSharp's
' SimpleTextExtractionStrategy does: glyphs in drawing order, a line break where the baseline
' changes, a space where a gap on the same line is wider than half a space.
Imports UglyToad.PdfPig
Imports UglyToad.PdfPig.Content

Namespace iTextSharp.text.pdf

    Public Class PdfReader
        Friend ReadOnly Document As PdfDocument

        Public Sub New(filename As String)
            Document = PdfDocument.Open(filename)
        End Sub

        Public ReadOnly Property NumberOfPages As Integer
            Get
                Return Document.NumberOfPages
            End Get
        End Property

        Public Sub Close()
            Document.Dispose()
        End Sub
    End Class

End Namespace

Namespace iTextSharp.text.pdf.parser

    Public Interface ITextExtractionStrategy
        Function GetResultantText() As String
    End Interface

    Public Class SimpleTextExtractionStrategy
        Implements ITextExtractionStrategy

        Private ReadOnly result As New System.Text.StringBuilder()
        Private last As Letter

        Friend Sub RenderLetter(l As Letter)
            If last IsNot Nothing Then
                If Math.Abs(l.StartBaseLine.Y - last.EndBaseLine.Y) > 1 Then
                    result.Append(ChrW(10))
                ElseIf result.Length > 0 AndAlso result(result.Length - 1) <> " "c AndAlso Not l.Value.StartsWith(" ") _
                       AndAlso l.StartBaseLine.X - last.EndBaseLine.X > l.PointSize * 0.14 Then
                    ' 0.14 em is about half the width of a space in the usual fonts.
                    result.Append(" "c)
                End If
            End If
            result.Append(l.Value)
            last = l
        End Sub

        Public Function GetResultantText() As String Implements ITextExtractionStrategy.GetResultantText
            Return result.ToString()
        End Function
    End Class

    Public NotInheritable Class PdfTextExtractor
        Private Sub New()
        End Sub

        ' pageNumber counts from 1, as in iTextSharp.
        Public Shared Function GetTextFromPage(reader As PdfReader, pageNumber As Integer, strategy As ITextExtractionStrategy) As String
            Dim simple = TryCast(strategy, SimpleTextExtractionStrategy)
            If simple Is Nothing Then Throw New NotSupportedException("Only SimpleTextExtractionStrategy is supported.")
            For Each l In reader.Document.GetPage(pageNumber).Letters
                simple.RenderLetter(l)
            Next
            Return simple.GetResultantText()
        End Function
    End Class

End Namespace
