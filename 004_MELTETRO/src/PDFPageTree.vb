''' <summary>
''' The document's page tree; Write adds no text to the output.
''' </summary>
Public Class PDFPageTree
    Inherits PDFObject

    Public Sub New()
        MyBase.New()
        m_Type.Characters = "Pages"
    End Sub

    Public Overrides Function Write() As String
        Return ""
    End Function
End Class
