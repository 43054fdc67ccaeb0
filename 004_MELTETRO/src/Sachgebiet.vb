''' <summary>
''' Represents a subject area with a short code, a description, a planned number of exam questions
''' and its list of Thema entries. The constructor creates the topic list empty, with this area as
''' its Parent. The list is loaded the first time Themen is read, using this area's Store when the
''' list has none.
''' </summary>
Public Class Sachgebiet
    Inherits SCCDataEntity
    Implements ISachgebiet

    Private m_AnzPruefFragen As Integer
    Private m_Kuerzel As String
    Private m_Beschreibung As String
    Private m_Themen As IListThemen

    Public Property AnzahlPruefFragen As Integer Implements ISachgebiet.AnzahlPruefFragen
        Get
            AnzahlPruefFragen = m_AnzPruefFragen
        End Get
        Set(value As Integer)
            m_AnzPruefFragen = value
        End Set
    End Property

    Public Property Beschreibung As String Implements ISachgebiet.Beschreibung
        Get
            Beschreibung = m_Beschreibung
        End Get
        Set(value As String)
            m_Beschreibung = value
        End Set
    End Property

    Public Property Kuerzel As String Implements ISachgebiet.Kuerzel
        Get
            Kuerzel = m_Kuerzel
        End Get
        Set(value As String)
            m_Kuerzel = value
        End Set
    End Property

    Public Property Themen As IListThemen Implements ISachgebiet.Themen
        Get
            ' Loading waits until the list is first read and is skipped whenever IsLoaded is True,
            ' so repeated reads return the same list object.
            If Not DirectCast(m_Themen, SCCDataEntity).IsLoaded Then
                If DirectCast(m_Themen, SCCDataEntity).Store Is Nothing Then DirectCast(m_Themen, SCCDataEntity).Store = Me.Store
                DirectCast(m_Themen, SCCDataEntity).Load()
            End If

            Return m_Themen
        End Get
        Set(value As IListThemen)
            m_Themen = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        m_Themen = New ListThemen
        DirectCast(m_Themen, SCCDataEntity).Parent = Me
    End Sub

End Class
