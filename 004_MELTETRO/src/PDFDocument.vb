''' <summary>
''' Top-level PDF document that creates its single catalog in the constructor and exposes it
''' read-only.
''' </summary>
Public Class PDFDocument
    Private m_Catalog As PDFDocumentCatalog

    Public ReadOnly Property Catalog As PDFDocumentCatalog
        Get
            Catalog = m_Catalog
        End Get
    End Property

    Public Sub New()
        MyBase.New()
        m_Catalog = New PDFDocumentCatalog
    End Sub

End Class
