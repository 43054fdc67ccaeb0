Namespace Global.CYRENO.DB.Connector.Interfaces

    ''' <summary>
    ''' Loads, saves and deletes the program's data entities through a DBConnector.
    ''' </summary>
    Public Interface IObjectStore
        Property DBConnector As CYRENO.DB.Connector.DBConnector
        Function LoadData(Entity As Global.MELTETRO.SCCDataEntity, Parent As Global.MELTETRO.SCCDataEntity) As Boolean
        Function LoadData(Entity As Global.MELTETRO.SCCDataEntity, id As Integer) As Boolean
        Function SaveData(Entity As Global.MELTETRO.SCCDataEntity) As Boolean
        Function Delete(Entity As Global.MELTETRO.SCCDataEntity) As Boolean
        ReadOnly Property Zeit As Integer
    End Interface

End Namespace
