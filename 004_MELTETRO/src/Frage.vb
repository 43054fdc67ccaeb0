''' <summary>
''' Represents one question with its short code, text, type, correct answer, lock flag and list of
''' answer choices, and ties it to its Lernziel. The answer list is created in the constructor and
''' loaded from a store only when it is first read. Setting Lernziel also makes that Lernziel this
''' entity's Parent.
''' </summary>
Public Class Frage
    Inherits SCCDataEntity
    Implements IFrage

    Private m_AuswahlAntworten As IListAntworten
    Private m_Kuerzel As String
    Private m_Lernziel As ILernziel
    Private m_RichtigeAntwort As String
    Private m_Text As String
    Private m_Typ As String
    Private m_Gesperrt As Boolean

    Public Property AuswahlAntworten As IListAntworten Implements IFrage.AuswahlAntworten
        Get
            ' Lazy load: when the list reports it is not loaded, it takes this question's Store if
            ' it has none of its own, then loads; Load is skipped whenever IsLoaded reports True.
            If Not DirectCast(m_AuswahlAntworten, SCCDataEntity).IsLoaded Then
                If DirectCast(m_AuswahlAntworten, SCCDataEntity).Store Is Nothing Then DirectCast(m_AuswahlAntworten, SCCDataEntity).Store = Me.Store
                DirectCast(m_AuswahlAntworten, SCCDataEntity).Load()
            End If

            Return m_AuswahlAntworten
        End Get
        Set(value As IListAntworten)
            m_AuswahlAntworten = value
        End Set
    End Property

    Public Property Kuerzel As String Implements IFrage.Kuerzel
        Get
            Kuerzel = m_Kuerzel
        End Get
        Set(value As String)
            m_Kuerzel = value
        End Set
    End Property

    Public Property Lernziel As ILernziel Implements IFrage.Lernziel
        Get
            Lernziel = m_Lernziel
        End Get
        Set(value As ILernziel)
            m_Lernziel = value
            ' DirectCast requires an SCCDataEntity, so a value of any other type raises
            ' InvalidCastException, while Nothing sets Parent to Nothing.
            Me.Parent = DirectCast(value, SCCDataEntity)
        End Set
    End Property

    Public Property RichtigeAntwort As String Implements IFrage.RichtigeAntwort
        Get
            RichtigeAntwort = m_RichtigeAntwort
        End Get
        Set(value As String)
            m_RichtigeAntwort = value
        End Set
    End Property

    Public Property Text As String Implements IFrage.Text
        Get
            Text = m_Text
        End Get
        Set(value As String)
            m_Text = value
        End Set
    End Property

    Public Property Typ As String Implements IFrage.Typ
        Get
            Typ = m_Typ
        End Get
        Set(value As String)
            m_Typ = value
        End Set
    End Property

    Public Property Gesperrt As Boolean Implements IFrage.Gesperrt
        Get
            Gesperrt = m_Gesperrt
        End Get
        Set(value As Boolean)
            m_Gesperrt = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Kuerzel must be set first, because calling ToString on a Nothing Kuerzel raises
        ' NullReferenceException.
        ToString = m_Kuerzel.ToString
    End Function

    Public Sub New()
        MyBase.New()
        m_AuswahlAntworten = New ListAntworten
        ' Links the empty answer list back to this question before any lazy load can run.
        DirectCast(m_AuswahlAntworten, SCCDataEntity).Parent = Me
    End Sub

End Class
