' Declares a data entity that holds a name, a version and a type as strings.
Imports System.IO.IsolatedStorage

Public Interface IDBVersionInfo
    Inherits ISCCDataEntity
    Property Name As String
    Property Version As String
    Property Typ As String
End Interface
