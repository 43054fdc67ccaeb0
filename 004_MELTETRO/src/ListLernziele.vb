Option Strict Off
Option Explicit On
Option Compare Binary

Public Class ListLernziele
    Inherits SCCDataEntity
    Implements IListLernziele

#Region "Fields"

    Public m_dict As New Dictionary(Of Integer, ILernziel)

#End Region

#Region "Methods"

    '''
    ''' Adds a Lernziel to the list
    '''
    ''' <param name="Element"></param>
    Public Sub Add(ByVal Element As ILernziel) Implements IListLernziele.Add
        m_dict.Add(CType(Element, SCCDataEntity).IntID, Element)
    End Sub

    '''
    ''' Adds a Lernziel to the list with a specific Key
    '''
    ''' <param name="Element"></param>
    ''' <param name="Key">the Key to be added</param>
    Public Sub Add(ByVal Element As ILernziel, ByVal Key As Integer) Implements IListLernziele.Add
        m_dict.Add(Key, Element)
    End Sub

    '''
    ''' Clears the list
    '''
    Public Sub Clear() Implements IListLernziele.Clear
        m_dict.clear()
    End Sub

    '''
    ''' Returns whether the Element contains ...
    '''
    ''' <param name="Element">The Lernziel to check for</param>
    ''' <Returns>Instance Boolean</Returns>
    Public Function Contains(ByVal Element As ILernziel) As Boolean Implements IListLernziele.Contains
        Return m_dict.Values.Contains(Element)
    End Function

    '''
    ''' Returns whether the Element contains key ...
    '''
    ''' <param name="Key">The Lernziel to check for</param>
    ''' <Returns>Instance Boolean</Returns>
    Public Function Contains(ByVal Key As Integer) As Boolean Implements IListLernziele.Contains
        Return m_dict.Keys.Contains(Key)
    End Function

    '''
    ''' Count the elements
    '''
    ReadOnly Property Count() As Integer Implements IListLernziele.Count
        Get
            Return m_dict.Count
        End Get
    End Property

    '''
    ''' Implementation of IEnumerable, enabling for each loop
    '''
    Function GetEnumerator() As IEnumerator Implements IListLernziele.GetEnumerator
        Return New ListLernzieleEnum(m_dict)
    End Function

    '''
    ''' Returns an item
    '''
    ''' <param name="Key">The key</param>
    ReadOnly Property Item(ByVal Key As Integer) As ILernziel
        Get
            Return m_dict.Item(Key)
        End Get
    End Property

    '''
    ''' Removes a Lernziel from the list
    '''
    ''' <param name="Element">The Lernziel to be removed</param>
    Public Sub Remove(ByVal Element As ILernziel) Implements IListLernziele.Remove
        m_dict.Remove(CType(Element, SCCDataEntity).IntID)
    End Sub

    '''
    ''' Removes a Lernziel from the list
    '''
    ''' <param name="Key">The key of the Lernziel to be removed</param>
    Public Sub Remove(ByVal Key As Integer) Implements IListLernziele.Remove
        m_dict.Remove(Key)
    End Sub

#End Region

#Region "implementing IComparer Interface"

    'possible to implement IEnumarable, IComparer & INotifyCollectionChanged

#End Region

#Region "Enumerator"

    '''
    ''' Inner Class ListLernzieleEnum
    '''
    ''' <Remarks>
    ''' This Class could be an internal Class, and only be created by
    ''' the Implementation of IEnumerable of its outer Class.
    ''' It is possible, that by giving the Enumerator a reference to 
    ''' the Element, that the Iteration process doesn't need to go over 
    ''' Upcasting the Elements Interface.
    ''' 
    ''' 
    ''' </Remarks>
    Private Class ListLernzieleEnum
        Implements IEnumerator

        Private m_dicMyElements As Dictionary(Of Integer, ILernziel)
        Private m_Position As Integer = -1

        Public Sub New(ByVal list As Dictionary(Of Integer, ILernziel))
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

    Public Function jr_GetLernzielByLernzielNr(ByVal LernzielNr As Integer) As ILernziel Implements IListLernziele.jr_GetLernzielByLernzielNr
        Return m_dict(LernzielNr)
    End Function

#End Region

End Class
