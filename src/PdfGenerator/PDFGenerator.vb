Namespace Cylaza.Mediware.PdfGenerator
    ''' <summary>PDF output of the larger program; the list page only creates one.</summary>
    Public Class PDFGenerator
    End Class
End Namespace
