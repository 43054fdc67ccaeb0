Option Strict Off
Option Explicit On
Option Compare Binary

Public Class ListFragen
    Inherits SCCDataEntity
    Implements IListFragen
    Implements System.ComponentModel.IListSource

#Region "Fields"

    Public m_list As New List(Of IFrage)

#End Region

#Region "Methods"

    '''
    ''' Adds a Frage to the list
    '''
    ''' <param name="Element"></param>
    Public Sub Add(ByVal Element As IFrage) Implements IListFragen.Add
        m_list.Add(Element)
    End Sub

    '''
    ''' Clears the list
    '''
    Public Sub Clear() Implements IListFragen.Clear
        m_list.Clear()
    End Sub

    '''
    ''' Returns whether the Element contains ...
    '''
    ''' <param name="Element">The Frage to check for</param>
    ''' <Returns>Instance Boolean</Returns>
    Public Function Contains(ByVal Element As IFrage) As Boolean Implements IListFragen.Contains
        Return m_list.Contains(Element)
    End Function

    '''
    ''' Count the elements
    '''
    ReadOnly Property Count() As Integer Implements IListFragen.Count
        Get
            Return m_list.Count
        End Get
    End Property

    '''
    ''' Implementation of IEnumerable, enabling for each loop
    '''
    Function GetEnumerator() As IEnumerator Implements IListFragen.GetEnumerator
        Return New ListFragenEnum(m_list)
    End Function

    '''
    ''' Returns an item
    '''
    ''' <param name="Index">The index</param>
    Default ReadOnly Property Item(ByVal Index As Integer) As IFrage Implements IListFragen.Item
        Get
            Return m_list(Index)
        End Get
    End Property

    '''
    ''' Removes a Frage from the list
    '''
    ''' <param name="Element">The Frage to be removed</param>
    Public Sub Remove(ByVal Element As IFrage) Implements IListFragen.Remove
        m_list.Remove(Element)
    End Sub

#End Region

#Region "implementing IComparer Interface"

    'possible to implement IEnumarable, IComparer & INotifyCollectionChanged

#End Region

#Region "Enumerator"

    '''
    ''' Inner Class ListFragenEnum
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
    Private Class ListFragenEnum
        Implements IEnumerator

        Private m_dicMyElements As List(Of IFrage)
        Private m_Position As Integer = -1

        Public Sub New(ByVal list As List(Of IFrage))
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
                    Return m_dicMyElements.Item(m_Position)

                Catch ex As System.IndexOutOfRangeException
                    Throw New System.InvalidOperationException
                End Try
            End Get
        End Property
    End Class

#End Region

#Region "retrieving by subkeys"

    Public Function jr_GetFrageByFrageNr(ByVal FrageNr As Integer) As IFrage Implements IListFragen.jr_GetFrageByFrageNr
        Return m_list.Where(Function(r) CType(r, SCCDataEntity).IntID = FrageNr).FirstOrDefault
    End Function

    Public Sub New()
        MyBase.New()

    End Sub

    Public ReadOnly Property ContainsListCollection() As Boolean Implements System.ComponentModel.IListSource.ContainsListCollection
        Get
            Return False
        End Get
    End Property

    Public Function GetList() As System.Collections.IList Implements System.ComponentModel.IListSource.GetList
        Dim blret As New System.ComponentModel.BindingList(Of Frage)
        For Each oFrage As Frage In m_list
            blret.Add(oFrage)
        Next

        Return blret

    End Function

    Public Function GetSerialised() As String Implements IListFragen.GetSerialised
        Dim sRet As String = ""
        For Each oFrage As IFrage In m_list
            sRet += oFrage.Kuerzel & ";"
        Next
        If sRet.Length > 0 Then
            sRet = sRet.Substring(0, sRet.Length - 1)
        End If
        Return sRet
    End Function

    Public Function GetRandomizedOrder() As List(Of IFrage) Implements IListFragen.GetRandomizedOrder
        'again method is assumed to be called on prepared list, with ItemAt(index) beeing unique
        ' A copy is shuffled, so the list keeps its own order.
        Dim lstFragen As New List(Of IFrage)(m_list)
        lstFragen.Sort(New Randomizer(Of IFrage))
        Return lstFragen
    End Function

#End Region

End Class
