''' <summary>
''' PDF document catalog object that sets its type name to "Catalog", owns a page tree created in
''' the constructor and holds a settable version string. Write returns an empty string.
''' </summary>
Public Class PDFDocumentCatalog
    Inherits PDFObject

    Private m_Version As String
    Private m_Pages As PDFPageTree

    Public Property Version As String
        Get
            Version = m_Version
        End Get
        Set(value As String)
            m_Version = value
        End Set
    End Property

    Public ReadOnly Property PageTree As PDFPageTree
        Get
            PageTree = m_Pages
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        m_Type.Characters = "Catalog"
        m_Pages = New PDFPageTree
    End Sub

    Public Overrides Function Write() As String
        Return ""
    End Function

End Class
