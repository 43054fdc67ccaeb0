Option Strict Off
Option Explicit On
Option Compare Binary

Public Class ListSachgebiete
    Inherits SCCDataEntity
    Implements IListSachgebiete

#Region "Fields"

    Public m_dict As New Dictionary(Of Integer, ISachgebiet)

#End Region

#Region "Methods"

    '''
    ''' Adds a Sachgebiet to the list
    '''
    ''' <param name="Element">The Sachgebiet to be added</param>
    Public Sub Add(ByVal Element As ISachgebiet) Implements IListSachgebiete.Add
        m_dict.Add(CType(Element, SCCDataEntity).IntID, Element)
    End Sub

    '''
    ''' Adds a Sachgebiet to the list with a specific Key
    '''
    ''' <param name="Element">The Sachgebiet to be added</param>
    ''' <param name="Key">the Key to be added</param>
    Public Sub Add(ByVal Element As ISachgebiet, ByVal Key As Integer) Implements IListSachgebiete.Add
        m_dict.Add(Key, Element)
    End Sub

    '''
    ''' Clears the list
    '''
    Public Sub Clear() Implements IListSachgebiete.Clear
        m_dict.clear()
    End Sub

    '''
    ''' Returns whether the Element contains ...
    '''
    ''' <param name="Element">The Sachgebiet to check for</param>
    ''' <Returns>Instance Boolean</Returns>
    Public Function Contains(ByVal Element As ISachgebiet) As Boolean Implements IListSachgebiete.Contains
        Return m_dict.Values.Contains(Element)
    End Function

    '''
    ''' Returns whether the Element contains key ...
    '''
    ''' <param name="Key">The Sachgebiet to check for</param>
    ''' <Returns>Instance Boolean</Returns>
    Public Function Contains(ByVal Key As Integer) As Boolean Implements IListSachgebiete.Contains
        Return m_dict.Keys.Contains(Key)
    End Function

    '''
    ''' Count the elements
    '''
    ReadOnly Property Count() As Integer Implements IListSachgebiete.Count
        Get
            Return m_dict.Count
        End Get
    End Property

    '''
    ''' Implementation of IEnumerable, enabling for each loop
    '''
    Function GetEnumerator() As IEnumerator Implements IListSachgebiete.GetEnumerator
        Return New ListSachgebieteEnum(m_dict)
    End Function

    '''
    ''' Returns an item at Index
    '''
    ''' <param name="index">The index</param>
    ReadOnly Property ItemAt(index As Integer) As ISachgebiet Implements IListSachgebiete.ItemAt
        Get
            Return m_dict.Values.ElementAt(index)
        End Get
    End Property

    '''
    ''' Returns an Item
    '''
    ''' <param name="Key">The key</param>
    ReadOnly Property Item(ByVal Key As Integer) As ISachgebiet
        Get
            Return m_dict.Item(Key)
        End Get
    End Property

    '''
    ''' Removes a Sachgebiet from the list
    '''
    ''' <param name="Element">The Sachgebiet to be removed</param>
    Public Sub Remove(ByVal Element As ISachgebiet) Implements IListSachgebiete.Remove
        m_dict.Remove(CType(Element, SCCDataEntity).IntID)
    End Sub

    '''
    ''' Removes a Sachgebiet from the list
    '''
    ''' <param name="Key">The key of the Sachgebiet to be removed</param>
    Public Sub Remove(ByVal Key As Integer) Implements IListSachgebiete.Remove
        m_dict.Remove(Key)
    End Sub

#End Region

#Region "implementing IComparer Interface"

    'possible to implement IEnumarable, IComparer & INotifyCollectionChanged

#End Region

#Region "Enumerator"

    '''
    ''' Inner Class ListSachgebieteEnum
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
    Private Class ListSachgebieteEnum
        Implements IEnumerator

        Private m_dicMyElements As Dictionary(Of Integer, ISachgebiet)
        Private m_Position As Integer = -1

        Public Sub New(ByVal list As Dictionary(Of Integer, ISachgebiet))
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

    Public Function jr_GetSachgebietBySachgebietNr(ByVal SachgebietNr As Integer) As ISachgebiet Implements IListSachgebiete.jr_GetSachgebietBySachgebietNr
        Return m_dict(SachgebietNr)
    End Function

#End Region

End Class
