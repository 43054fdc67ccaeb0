Option Strict Off
Option Explicit On
Option Compare Binary

''' <summary>
''' Keeps answers in a dictionary keyed by their IntID and exposes them both by key and by position,
''' where a position is a value's place in the dictionary's enumeration. The typed Add, Remove,
''' Contains and GetEnumerator do the work, and the untyped collection, list and binding-list
''' members forward to them or walk the values themselves. Insert rebuilds the dictionary to place
''' an element at a position. The nested enumerator reads values by position from the dictionary it
''' was given.
''' </summary>
Public Class ListAntworten
    Inherits SCCDataEntity
    Implements IListAntworten

#Region "Fields"

    ''' <summary>
    ''' This field is public and Insert replaces it as a whole, so code holding the old dictionary,
    ''' such as an enumerator made earlier, keeps seeing the old contents.
    ''' </summary>
    Public m_dict As New Dictionary(Of Integer, IAntwort)

#End Region

#Region "Methods"

    '''
    ''' Adds a Antwort to the list
    '''
    ''' <param name="Element"></param>
    Public Sub Add(ByVal Element As IAntwort) Implements IListAntworten.Add
        ' The key is taken from the element's IntID, so the element must be an SCCDataEntity. A
        ' second answer with the same IntID makes Dictionary.Add throw an ArgumentException.
        m_dict.Add(CType(Element, SCCDataEntity).IntID, Element)
    End Sub

    '''
    ''' Adds a Antwort to the list with a specific Key
    '''
    ''' <param name="Element"></param>
    ''' <param name="Key">the Key to be added</param>
    Public Sub Add(ByVal Element As IAntwort, ByVal Key As Integer) Implements IListAntworten.Add
        ' Unlike the single-argument Add, this uses the caller's key and does not check it against
        ' IntID; a duplicate key still throws.
        m_dict.Add(Key, Element)
    End Sub

    '''
    ''' Clears the list
    '''
    Public Sub Clear() Implements IListAntworten.Clear
        m_dict.clear()
    End Sub

    '''
    ''' Returns whether the Element contains ...
    '''
    ''' <param name="Element">The Antwort to check for</param>
    ''' <Returns>Instance Boolean</Returns>
    Public Function Contains(ByVal Element As IAntwort) As Boolean Implements IListAntworten.Contains
        ' Scans the values using their equality, so the cost grows with the number of answers,
        ' unlike the key lookup below.
        Return m_dict.Values.Contains(Element)
    End Function

    '''
    ''' Returns whether the Element contains key ...
    '''
    ''' <param name="Key">The Antwort to check for</param>
    ''' <Returns>Instance Boolean</Returns>
    Public Function Contains(ByVal Key As Integer) As Boolean Implements IListAntworten.Contains
        Return m_dict.Keys.Contains(Key)
    End Function

    '''
    ''' Count the elements
    '''
    ReadOnly Property Count() As Integer
        Get
            Return m_dict.Count
        End Get
    End Property

    '''
    ''' Implementation of IEnumerable, enabling for each loop
    '''
    Function GetEnumerator() As IEnumerator Implements IListAntworten.GetEnumerator
        Return New ListAntwortenEnum(m_dict)
    End Function

    '''
    ''' Returns an item
    '''
    ''' <param name="Key">The key</param>
    ReadOnly Property Item(ByVal Key As Integer) As IAntwort
        Get
            ' Looks up by key, not by position, and a missing key throws KeyNotFoundException.
            Return m_dict.Item(Key)
        End Get
    End Property

    '''
    ''' Returns an item at Index
    '''
    ''' <param name="index">The index</param>
    ReadOnly Property ItemAt(index As Integer) As IAntwort Implements IListAntworten.ItemAt
        Get
            ' Counts through the values in enumeration order to reach the given position.
            Return m_dict.Values(index)
        End Get
    End Property

    '''
    ''' Removes a Antwort from the list
    '''
    ''' <param name="Element">The Antwort to be removed</param>
    Public Sub Remove(ByVal Element As IAntwort) Implements IListAntworten.Remove
        ' Removes by the element's IntID, so an answer added under a different key with the
        ' two-argument Add is not found here.
        m_dict.Remove(CType(Element, SCCDataEntity).IntID)
    End Sub

    '''
    ''' Removes a Antwort from the list
    '''
    ''' <param name="Key">The key of the Antwort to be removed</param>
    Public Sub Remove(ByVal Key As Integer) Implements IListAntworten.Remove
        m_dict.Remove(Key)
    End Sub

#End Region

#Region "implementing IComparer Interface"

    'possible to implement IEnumarable, IComparer & INotifyCollectionChanged

#End Region

#Region "unknown other Interfaces"

    Public Sub CopyTo(array As Array, index As Integer) Implements System.Collections.ICollection.CopyTo
        ' The array is written through IList, placing elements one after another from the given
        ' index; an array too short for index plus Count throws.
        Dim ae As IList = array
        For Each oEntry As IAntwort In m_dict.Values
            ae(index) = oEntry
            index += 1
        Next
    End Sub

    ''' <summary>
    ''' Private, so it is reachable only through ICollection, where it gives the same value as
    ''' Count.
    ''' </summary>
    Private ReadOnly Property Count1 As Integer Implements System.Collections.ICollection.Count
        Get
            Return m_dict.Count
        End Get
    End Property

    Public ReadOnly Property IsSynchronized As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property SyncRoot As Object Implements System.Collections.ICollection.SyncRoot
        Get
            Return Nothing
        End Get
    End Property

    Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Forwards to the typed GetEnumerator so both interfaces use ListAntwortenEnum.
        Return Me.GetEnumerator
    End Function

    Public Function Add1(value As Object) As Integer Implements System.Collections.IList.Add
        ' Goes through the typed Add, so an IntID already present throws. The returned Count - 1
        ' reports the new element as the last one.
        Me.Add(CType(value, IAntwort))
        '  Return position in list
        Return m_dict.Count - 1
    End Function

    Public Sub Clear1() Implements System.Collections.IList.Clear
        Me.Clear()
    End Sub

    Public Function Contains1(value As Object) As Boolean Implements System.Collections.IList.Contains
        ' The untyped value is converted to IAntwort before the value scan, and an object that
        ' isn't an answer fails this conversion.
        Dim oVal As IAntwort = value
        Return Me.Contains(oVal)
    End Function

    Public Function IndexOf(value As Object) As Integer Implements System.Collections.IList.IndexOf
        ' The counter starts at -1 and is incremented before each test, so the first value gets
        ' position 0, matching ItemAt.
        Dim iCount As Integer = -1
        For Each oAntwort As IAntwort In m_dict.Values
            iCount += 1
            If oAntwort.Equals(value) Then Return iCount
        Next
        Return -1
    End Function

    Public Sub Insert(index As Integer, value As Object) Implements System.Collections.IList.Insert
        ' Builds a new dictionary in the wanted order and swaps it in only at the end, so the old
        ' one is untouched if an Add throws partway.
        Dim dic As New Dictionary(Of Integer, IAntwort)
        Dim iCount As Integer = -1
        For Each oAntwort As IAntwort In m_dict.Values
            iCount += 1
            ' For example, with values A, B, calling Insert(1, C) copies A, then at position 1
            ' adds C before B, giving A, C, B.
            If Not iCount = index Then
                dic.Add(CType(oAntwort, SCCDataEntity).IntID, oAntwort)
            Else
                dic.Add(CType(value, SCCDataEntity).IntID, value)
                dic.Add(CType(oAntwort, SCCDataEntity).IntID, oAntwort)
            End If
        Next
        ' Index Count appends, as IList.Insert allows.
        If index = iCount + 1 Then dic.Add(CType(value, SCCDataEntity).IntID, value)
        ' Replacing the field leaves any enumerator already handed out reading the old dictionary.
        m_dict = dic
    End Sub

    Public ReadOnly Property IsFixedSize As Boolean Implements System.Collections.IList.IsFixedSize
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property IsReadOnly As Boolean Implements System.Collections.IList.IsReadOnly
        Get
            Return False
        End Get
    End Property

    Private Property Item1(index As Integer) As Object Implements System.Collections.IList.Item
        Get
            Return Me.ItemAt(index)
        End Get
        Set(value As Object)
        End Set
    End Property

    Public Sub Remove1(value As Object) Implements System.Collections.IList.Remove
        ' Removes by IntID, so the value must be an SCCDataEntity.
        Me.Remove(CType(value, SCCDataEntity).IntID)
    End Sub

    Public Sub RemoveAt(index As Integer) Implements System.Collections.IList.RemoveAt
    End Sub

    Public Sub AddIndex([property] As System.ComponentModel.PropertyDescriptor) Implements System.ComponentModel.IBindingList.AddIndex
    End Sub

    Public Function AddNew() As Object Implements System.ComponentModel.IBindingList.AddNew
        Return Nothing
    End Function

    Public ReadOnly Property AllowEdit As Boolean Implements System.ComponentModel.IBindingList.AllowEdit
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property AllowNew As Boolean Implements System.ComponentModel.IBindingList.AllowNew
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property AllowRemove As Boolean Implements System.ComponentModel.IBindingList.AllowRemove
        Get
            Return False
        End Get
    End Property

    Public Sub ApplySort([property] As System.ComponentModel.PropertyDescriptor, direction As System.ComponentModel.ListSortDirection) Implements System.ComponentModel.IBindingList.ApplySort

    End Sub

    Public Function Find([property] As System.ComponentModel.PropertyDescriptor, key As Object) As Integer Implements System.ComponentModel.IBindingList.Find
        ' Reads the named property by reflection from each answer's run-time type and compares it
        ' with Object.Equals. It returns the first matching position, or -1 if none matches.
        Dim iCount As Integer = -1
        For Each oAntwort As IAntwort In m_dict.Values
            iCount += 1
            If Object.Equals(oAntwort.GetType.GetProperty([property].Name).GetValue(oAntwort, Nothing), key) Then
                Return iCount
            End If
        Next
        Return -1
    End Function

    Public ReadOnly Property IsSorted As Boolean Implements System.ComponentModel.IBindingList.IsSorted
        Get
            Return True
        End Get
    End Property

    Public Event ListChanged As System.ComponentModel.ListChangedEventHandler Implements System.ComponentModel.IBindingList.ListChanged

    Public Sub RemoveIndex([property] As System.ComponentModel.PropertyDescriptor) Implements System.ComponentModel.IBindingList.RemoveIndex
    End Sub

    Public Sub RemoveSort() Implements System.ComponentModel.IBindingList.RemoveSort

    End Sub

    Public ReadOnly Property SortDirection As System.ComponentModel.ListSortDirection Implements System.ComponentModel.IBindingList.SortDirection
        Get
            Return System.ComponentModel.ListSortDirection.Ascending
        End Get
    End Property

    Public ReadOnly Property SortProperty As System.ComponentModel.PropertyDescriptor Implements System.ComponentModel.IBindingList.SortProperty
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property SupportsChangeNotification As Boolean Implements System.ComponentModel.IBindingList.SupportsChangeNotification
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property SupportsSearching As Boolean Implements System.ComponentModel.IBindingList.SupportsSearching
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property SupportsSorting() As Boolean Implements System.ComponentModel.IBindingList.SupportsSorting
        Get
            Return False
        End Get
    End Property

#End Region

#Region "Enumerator"

    '''
    ''' Inner Class ListAntwortenEnum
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
    Private Class ListAntwortenEnum
        Implements IEnumerator

        ''' <summary>
        ''' Shares the list's dictionary rather than copying it, so adds and removes made through
        ''' the list show up in a running enumeration.
        ''' </summary>
        Private m_dicMyElements As Dictionary(Of Integer, IAntwort)
        ''' <summary>
        ''' Starts before the first element, so MoveNext must be called once before Current is read.
        ''' </summary>
        Private m_Position As Integer = -1

        Public Sub New(ByVal list As Dictionary(Of Integer, IAntwort))
            m_dicMyElements = list
        End Sub

        Public Function MoveNext() As Boolean Implements System.Collections.IEnumerator.MoveNext
            m_Position = m_Position + 1
            ' Returns False once the position reaches Count; for an empty dictionary the first
            ' call already returns False.
            Return (m_Position < m_dicMyElements.Count)

        End Function

        Public Sub Reset() Implements System.Collections.IEnumerator.Reset
            m_Position = -1
        End Sub

        Public ReadOnly Property Current() As Object Implements System.Collections.IEnumerator.Current
            Get
                Try
                    ' Reads the value at the current position in enumeration order.
                    Return m_dicMyElements.Values(m_Position)

                Catch ex As System.IndexOutOfRangeException
                    Throw New System.InvalidOperationException
                End Try
            End Get
        End Property
    End Class

#End Region

#Region "retrieving by subkeys"

#End Region

End Class
