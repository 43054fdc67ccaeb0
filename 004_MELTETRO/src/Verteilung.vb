''' <summary>
''' Holds a subject area name with a total question count and a second count, AnzahlFragenMA, all
''' freely settable.
''' </summary>
Public Class Verteilung
    Private m_Sachgebiet As String
    Private m_AnzahlFragenGesamt As Integer
    Private m_AnzahlFragenMA As Integer

    ''' <summary>
    ''' Only the area and the total count are set here; AnzahlFragenMA stays 0 until it is assigned.
    ''' </summary>
    Public Sub New(ByVal Sachgebiet As String, ByVal AnzahlFragenGesamt As Integer)
        m_Sachgebiet = Sachgebiet
        m_AnzahlFragenGesamt = AnzahlFragenGesamt
    End Sub

    Public Property Sachgebiet As String
        Get
            Sachgebiet = m_Sachgebiet
        End Get
        Set(value As String)
            m_Sachgebiet = value
        End Set
    End Property

    Public Property AnzahlFragenGesamt As Integer
        Get
            AnzahlFragenGesamt = m_AnzahlFragenGesamt
        End Get
        Set(value As Integer)
            m_AnzahlFragenGesamt = value
        End Set
    End Property

    Public Property AnzahlFragenMA As Integer
        Get
            AnzahlFragenMA = m_AnzahlFragenMA
        End Get
        Set(value As Integer)
            m_AnzahlFragenMA = value
        End Set
    End Property

End Class
