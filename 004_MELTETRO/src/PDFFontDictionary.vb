''' <summary>
''' PDF font dictionary object that sets its type name to "Font"; Write returns an empty string.
''' </summary>
Public Class PDFFontDictionary
    Inherits PDFObject

    Public Sub New()
        MyBase.New()
        m_Type.Characters = "Font"
    End Sub

    Public Overrides Function Write() As String
        Return ""
    End Function

End Class
