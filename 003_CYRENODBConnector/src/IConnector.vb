' Declares provider and authentication choices and the contract a database connector exposes:
' connection settings as properties, dialogs returning a DialogResult, provider listing, and
' methods yielding a connection string and an OleDbConnection.
Imports OleDb
Imports System.Windows.Forms

Public Enum ProviderEnum
    ''' <summary>
    ''' Unknown is zero, so an unassigned ProviderEnum holds it.
    ''' </summary>
    Unknown = 0
    Jet = 1
    SQLServer = 2
    ODBC = 3
End Enum

Public Enum AuthenticationEnum
    ''' <summary>
    ''' None is zero, so an unassigned AuthenticationEnum holds it.
    ''' </summary>
    None = 0
    Windows = 1
    SQLServer = 2
    Other = 3
End Enum

Namespace Interfaces
Public Interface IConnector
    Function Connect() As OleDbConnection
    Function ShowLoginDialog() As DialogResult
    Function ShowOpenFileDialog() As DialogResult
    Function GetConnectionString() As String
    Sub FindOLEDBProviders()
    ReadOnly Property Connection() As OleDbConnection
    ReadOnly Property CountOLEDBProviders() As Integer
    ''' <summary>
    ''' Default property, so a connector can be indexed directly by integer to read a provider name.
    ''' </summary>
    Default ReadOnly Property OLEDBProvider(ByVal Index As Integer) As String
    Property Authentication() As AuthenticationEnum
    Property DatabaseName() As String
    Property Exclusive() As Boolean
    Property Filename() As String
    Property FilterFileSelect() As String
    Property Password() As String
    Property Provider() As ProviderEnum
    ''' <summary>
    ''' Brackets are required because ReadOnly is a Visual Basic keyword.
    ''' </summary>
    Property [ReadOnly]() As Boolean
    Property SelectedOLEDBProvider() As String
    Property Servername() As String
    Property TitleLoginDialog() As String
    Property UserName() As String

End Interface
End Namespace
