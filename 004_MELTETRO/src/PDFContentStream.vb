''' <summary>
''' PDF content stream object whose Write returns an empty string.
''' </summary>
Public Class PDFContentStream
    Inherits PDFObject

    Public Sub New()
        MyBase.New()
    End Sub
    Public Overrides Function Write() As String
        Return ""
    End Function
End Class
