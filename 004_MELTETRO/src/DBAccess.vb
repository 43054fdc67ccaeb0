''' <summary>
''' Orders items by a salted hash of their hash codes. Sorting with one instance gives a shuffled
''' order that stays the same for that instance, and each new instance draws its own salt from the
''' shared Random. SCCDataEntity is the base of stored entities. It keeps an ID, a loaded flag, a
''' parent and an ObjectStore, and its Load, Save and Delete forward to that store.
''' </summary>
Public Class Randomizer(Of T)
    Implements IComparer(Of T)

    Private Shared Salter As New Random
    Private Salt As Integer = Salter.Next(Integer.MinValue, Integer.MaxValue)
    Private Shared sha As New System.Security.Cryptography.SHA1CryptoServiceProvider

    Private Function HashNSalt(ByVal x As Integer) As Integer
        ' SHA-1 yields 20 bytes, so the loop XORs five 32-bit words, at offsets 0, 4, 8, 12 and
        ' 16, into one integer before the salt is applied.
        Dim rets As Byte() = sha.ComputeHash(BitConverter.GetBytes(x))
        Dim reti As Integer = 0
        For i As Integer = 0 To rets.Length - 1 Step 4
            reti = reti Xor BitConverter.ToInt32(rets, i)
        Next
        Return reti Xor Salt
    End Function

    Public Function Compare(ByVal x As T, ByVal y As T) As Integer Implements System.Collections.Generic.IComparer(Of T).Compare
        ' Items with equal hash codes always compare as equal, so they keep no defined order
        ' against each other.
        Return HashNSalt(x.GetHashCode).CompareTo(HashNSalt(y.GetHashCode))
    End Function
End Class

Public Class SCCDataEntity
    Implements ISCCDataEntity

    Private m_Store As ObjectStore
    Private m_Parent As SCCDataEntity
    Private m_IsLoaded As Boolean
    Private m_IntID As Integer

    Public Property IntID() As Integer Implements ISCCDataEntity.IntID
        Get
            Return m_IntID
        End Get
        Set(ByVal value As Integer)
            m_IntID = value
        End Set
    End Property

    Public Function Load() As Boolean
        ' Without a store, Load, Save and Delete return False rather than throwing.
        If m_Store Is Nothing Then Return False
        Return m_Store.LoadData(Me, m_Parent)
    End Function

    Public Function Save() As Boolean
        If m_Store Is Nothing Then Return False
        Return m_Store.SaveData(Me)
    End Function

    Public Function Delete() As Boolean
        If m_Store Is Nothing Then Return False
        Return m_Store.Delete(Me)
    End Function

    Public Property IsLoaded() As Boolean Implements ISCCDataEntity.IsLoaded
        Get
            Return m_IsLoaded
        End Get

        Set(ByVal value As Boolean)
            m_IsLoaded = value
        End Set
    End Property

    Public Property Parent() As SCCDataEntity
        Get
            Return m_Parent
        End Get

        Set(ByVal value As SCCDataEntity)
            m_Parent = value
        End Set
    End Property

    Public Property Store() As ObjectStore Implements ISCCDataEntity.Store
        Get
            Return m_Store
        End Get

        Set(ByVal value As ObjectStore)
            m_Store = value
        End Set
    End Property

End Class
