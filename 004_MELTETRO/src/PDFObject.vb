''' <summary>
''' Base of the PDF objects: each has a PDF type name and writes itself as text.
''' </summary>
Public MustInherit Class PDFObject
    Protected m_Type As New PDFName

    Public MustOverride Function Write() As String

    Public Class PDFName
        Public Property Characters As String
    End Class
End Class
