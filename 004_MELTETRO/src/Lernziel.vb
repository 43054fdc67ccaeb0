''' <summary>
''' Represents a learning goal with a short code and description that belongs to a Thema and owns a
''' list of Frage entries. The question list is created empty in the constructor and filled from a
''' store the first time Fragen is read. Assigning Thema also sets Parent to it.
''' </summary>
Public Class Lernziel
    Inherits SCCDataEntity
    Implements ILernziel

    Private m_Beschreibung As String
    Private m_Fragen As IListFragen
    Private m_Kuerzel As String
    Private m_Thema As IThema

    Public Property Beschreibung As String Implements ILernziel.Beschreibung
        Get
            Beschreibung = m_Beschreibung
        End Get
        Set(value As String)
            m_Beschreibung = value
        End Set
    End Property

    Public Property Fragen As IListFragen Implements ILernziel.Fragen
        Get
            ' Same lazy pattern: the list takes this Lernziel's Store only if it has none, and
            ' Load runs whenever IsLoaded reports False.
            If Not DirectCast(m_Fragen, SCCDataEntity).IsLoaded Then
                If DirectCast(m_Fragen, SCCDataEntity).Store Is Nothing Then DirectCast(m_Fragen, SCCDataEntity).Store = Me.Store
                DirectCast(m_Fragen, SCCDataEntity).Load()
            End If

            Return m_Fragen
        End Get
        Set(value As IListFragen)
            m_Fragen = value
        End Set
    End Property

    Public Property Kuerzel As String Implements ILernziel.Kuerzel
        Get
            Kuerzel = m_Kuerzel
        End Get
        Set(value As String)
            m_Kuerzel = value
        End Set
    End Property

    Public Property Thema As IThema Implements ILernziel.Thema
        Get
            Thema = m_Thema
        End Get
        Set(value As IThema)
            m_Thema = value
            ' Keeps the typed reference and the general Parent link in step; a value that is not
            ' an SCCDataEntity raises InvalidCastException.
            Me.Parent = DirectCast(value, SCCDataEntity)
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Requires Kuerzel to be set; a Nothing value raises NullReferenceException.
        ToString = m_Kuerzel.ToString
    End Function

    Public Sub New()
        MyBase.New()
        m_Fragen = New ListFragen
        DirectCast(m_Fragen, SCCDataEntity).Parent = Me
    End Sub

End Class
