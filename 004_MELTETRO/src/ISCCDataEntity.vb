''' <summary>
''' What every entity and list of the catalogue carries: its number, whether it is loaded, and
''' the store it is loaded from. SCCDataEntity implements it.
''' </summary>
Public Interface ISCCDataEntity
    Property IntID As Integer
    Property IsLoaded As Boolean
    Property Store As ObjectStore
End Interface
