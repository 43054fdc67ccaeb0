''' <summary>
''' Holds a name, type and version string for a database entry and formats them on one line.
''' </summary>
Public Class DBVersionInfo
    Inherits SCCDataEntity
    Implements IDBVersionInfo

    Private m_Name As String
    Private m_Typ As String
    Private m_Version As String

    Public Property Name As String Implements IDBVersionInfo.Name
        Get
            Name = m_Name
        End Get
        Set(value As String)
            m_Name = value
        End Set
    End Property

    Public Property Typ As String Implements IDBVersionInfo.Typ
        Get
            Typ = m_Typ
        End Get
        Set(value As String)
            m_Typ = value
        End Set
    End Property

    Public Property Version As String Implements IDBVersionInfo.Version
        Get
            Version = m_Version
        End Get
        Set(value As String)
            m_Version = value
        End Set
    End Property

    ''' <summary>
    ''' Joins the fields as Version - Typ: Name; for Version "3", Typ "A" and Name "B" it returns "3
    ''' - A: B", and a field holding Nothing appears as empty text.
    ''' </summary>
    Public Overrides Function ToString() As String
        ToString = m_Version & " - " & m_Typ & ": " & m_Name
    End Function
End Class
