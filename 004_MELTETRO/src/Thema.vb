''' <summary>
''' Represents a topic inside a Sachgebiet, with a short code, a description and a list of Lernziel
''' entries. The constructor creates that list with this topic as Parent, and the list is loaded
''' when Lernziele is first read. Setting Sachgebiet also makes that area this topic's Parent.
''' </summary>
Public Class Thema
    Inherits SCCDataEntity
    Implements IThema

    Private m_Beschreibung As String
    Private m_Kuerzel As String
    Private m_Lernziele As IListLernziele
    Private m_Sachgebiet As ISachgebiet


    Public Property Beschreibung As String Implements IThema.Beschreibung
        Get
            Beschreibung = m_Beschreibung
        End Get
        Set(value As String)
            m_Beschreibung = value
        End Set
    End Property

    Public Property Kuerzel As String Implements IThema.Kuerzel
        Get
            Kuerzel = m_Kuerzel
        End Get
        Set(value As String)
            m_Kuerzel = value
        End Set
    End Property

    Public Property Lernziele As IListLernziele Implements IThema.Lernziele
        Get
            ' A list without a Store is given this topic's Store before Load, so it loads from the
            ' same Store as the topic.
            If Not DirectCast(m_Lernziele, SCCDataEntity).IsLoaded Then
                If DirectCast(m_Lernziele, SCCDataEntity).Store Is Nothing Then DirectCast(m_Lernziele, SCCDataEntity).Store = Me.Store
                DirectCast(m_Lernziele, SCCDataEntity).Load()
            End If

            Return m_Lernziele
        End Get
        Set(value As IListLernziele)
            m_Lernziele = value
        End Set
    End Property

    Public Property Sachgebiet As ISachgebiet Implements IThema.Sachgebiet
        Get
            Sachgebiet = m_Sachgebiet
        End Get
        Set(value As ISachgebiet)
            m_Sachgebiet = value
            ' DirectCast requires an SCCDataEntity; a value of any other type raises
            ' InvalidCastException.
            Me.Parent = DirectCast(value, SCCDataEntity)
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        m_Lernziele = New ListLernziele
        DirectCast(m_Lernziele, SCCDataEntity).Parent = Me
    End Sub

End Class
