Option Strict Off
Option Explicit On
Option Compare Binary

''' <summary>
''' Holds an answer's short code and text and the question it belongs to. Setting Frage also sets
''' the inherited Parent, which Load passes to the object store.
''' </summary>
Public Class Antwort
    Inherits SCCDataEntity
    Implements IAntwort

    Private m_Frage As IFrage
    Private m_Kuerzel As String
    Private m_Text As String

#Region "Properties"

    Public Property Frage() As IFrage Implements IAntwort.Frage
        Get
            Return m_Frage
        End Get
        Set(ByVal value As IFrage)
            m_Frage = value
            ' With Option Strict Off this is a run-time cast, so a question that is not an
            ' SCCDataEntity throws here.
            Parent = value
        End Set
    End Property

    Public Property Kuerzel() As String Implements IAntwort.Kuerzel
        Get
            Return m_Kuerzel
        End Get
        Set(ByVal value As String)
            m_Kuerzel = value
        End Set
    End Property

    Public Property Text() As String Implements IAntwort.Text
        Get
            Return m_Text
        End Get
        Set(ByVal value As String)
            m_Text = value
        End Set
    End Property

#End Region

End Class
