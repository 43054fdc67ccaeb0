Option Strict Off
Option Explicit On
Option Compare Binary

Public Class ListThemen
    Inherits SCCDataEntity
    Implements IListThemen

#Region "Fields"

    Public m_dict As New Dictionary(Of Integer, IThema)

#End Region

#Region "Methods"

    ''' <summary>
    ''' Adds a Thema to the list
    ''' </summary>
    ''' <param name="Element">The Thema to be added</param>
    Public Sub Add(ByVal Element As IThema) Implements IListThemen.Add
        m_dict.Add(CType(Element, SCCDataEntity).IntID, Element)
    End Sub

    ''' <summary>
    ''' Adds a Thema to the list with a specific Key
    ''' </summary>
    ''' <param name="Element">The Thema to be added</param>
    ''' <param name="Key">the Key to be added</param>
    Public Sub Add(ByVal Element As IThema, ByVal Key As Integer) Implements IListThemen.Add
        m_dict.Add(Key, Element)
    End Sub

    ''' <summary>
    ''' Clears the list
    ''' </summary>
    Public Sub Clear() Implements IListThemen.Clear
        m_dict.clear()
    End Sub

    ''' <summary>
    ''' Returns whether the Element contains ...
    ''' </summary>
    ''' <param name="Element">The Thema to check for</param>
    ''' <returns>Instance Boolean</returns>
    Public Function Contains(ByVal Element As IThema) As Boolean Implements IListThemen.Contains
        Return m_dict.Values.Contains(Element)
    End Function

    ''' <summary>
    ''' Returns whether the Element contains key ...
    ''' </summary>
    ''' <param name="Key">The Thema to check for</param>
    ''' <returns>Instance Boolean</returns>
    Public Function Contains(ByVal Key As Integer) As Boolean Implements IListThemen.Contains
        Return m_dict.Keys.Contains(Key)
    End Function

    ''' <summary>
    ''' Count the elements
    ''' </summary>
    ReadOnly Property Count() As Integer Implements IListThemen.Count
        Get
            Return m_dict.Count
        End Get
    End Property

    ''' <summary>
    ''' Implementation of IEnumerable, enabling for each loop
    ''' </summary>
    Function GetEnumerator() As IEnumerator Implements IListThemen.GetEnumerator
        GetEnumerator = New ListThemenEnum(m_dict)
    End Function

    ''' <summary>
    ''' Returns an item
    ''' </summary>
    ''' <param name="Key">The key</param>
    ReadOnly Property Item(ByVal Key As Integer) As IThema
        Get
            Return m_dict.Item(Key)
        End Get
    End Property

    ''' <summary>
    ''' Removes a Thema from the list
    ''' </summary>
    ''' <param name="Element">The Thema to be removed</param>
    Public Sub Remove(ByVal Element As IThema) Implements IListThemen.Remove
        m_dict.Remove(CType(Element, SCCDataEntity).IntID)
    End Sub

    ''' <summary>
    ''' Removes a Thema from the list
    ''' </summary>
    ''' <param name="Key">The key of the Thema to be removed</param>
    Public Sub Remove(ByVal Key As Integer) Implements IListThemen.Remove
        m_dict.Remove(Key)
    End Sub

#End Region

#Region "implementing IComparer Interface"

    'possible to implement IEnumarable, IComparer & INotifyCollectionChanged

#End Region

#Region "Enumerator"

    ''' <summary>
    ''' Inner Class ListThemenEnum
    ''' </summary>
    ''' <remarks>
    ''' This class could be an internal class, and only be created by
    ''' the implementation of IEnumerable of its outer class.
    ''' It is possible, that by giving the Enumerator a reference to 
    ''' the Element, that the Iteration process doesn't need to go over 
    ''' casting the Elements Interface.
    ''' 
    ''' </remarks>
    Private Class ListThemenEnum
        Implements IEnumerator

        Private m_dicMyElements As Dictionary(Of Integer, IThema)
        Private m_Position As Integer = -1

        Public Sub New(ByVal list As Dictionary(Of Integer, IThema))
            m_dicMyElements = list
        End Sub

        Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
            m_Position = m_Position + 1
            Return (m_Position < m_dicMyElements.Count)

        End Function

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            m_Position = -1
        End Sub

        Public ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
            Get
                Try
                    Return m_dicMyElements.Values(m_Position)

                Catch ex As System.IndexOutOfRangeException
                    Throw New System.InvalidOperationException
                End Try
            End Get
        End Property
    End Class

#End Region

#Region "retrieving by subkeys"

    Public Function jr_GetThemaByThemaNr(ByVal ThemaNr As Integer) As IThema Implements IListThemen.jr_GetThemaByThemaNr
        Return m_dict(ThemaNr)
    End Function

#End Region

End Class
