' STAND-IN: replaces System.Data.OleDb, which Mono does not implement ("OleDb is not implemented").
' Only the members the program's files call are here. Each one hands on to SQLite through Mono's
' Mono.Data.Sqlite, so the program's .dat database files are SQLite files. It keeps the Jet
' behaviour the callers rely on: "Provider=...;Data Source=..." strings with |DataDirectory|,
' "?" and "@name" parameters bound by position, and SELECT @@IDENTITY.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace OleDb

    Public Enum OleDbType
        VarChar = 200
    End Enum

    Public Class OleDbConnection
        Private m_ConnectionString As String
        Private m_Inner As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            m_ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return m_ConnectionString
            End Get
            Set(ByVal value As String)
                If State = ConnectionState.Open Then
                    Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                End If
                m_ConnectionString = value
            End Set
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                If m_Inner Is Nothing Then Return ConnectionState.Closed
                Return m_Inner.State
            End Get
        End Property

        Friend ReadOnly Property Inner As SqliteConnection
            Get
                Return m_Inner
            End Get
        End Property

        ''' <summary>
        ''' Opens the file named by Data Source. Jet's other keys (Mode, User Id, passwords) are
        ''' ignored. Only the Jet and ACE providers, or none, are stood in for.
        ''' </summary>
        Public Sub Open()
            ' Read as a connection string, so a quoted value may hold ';' and quotes.
            Dim csb As New System.Data.Common.DbConnectionStringBuilder With {.ConnectionString = If(m_ConnectionString, "")}
            Dim objWert As Object = Nothing
            Dim strProvider As String = If(csb.TryGetValue("provider", objWert), CStr(objWert), "")
            Dim strFile As String = If(csb.TryGetValue("data source", objWert), CStr(objWert), "")
            If strProvider <> "" AndAlso Not strProvider.StartsWith("Microsoft.Jet.OLEDB", StringComparison.OrdinalIgnoreCase) _
                AndAlso Not strProvider.StartsWith("Microsoft.ACE.OLEDB", StringComparison.OrdinalIgnoreCase) Then
                Throw New InvalidOperationException("The '" & strProvider & "' provider is not registered on the local machine.")
            End If
            Dim strDataDirectory As String = CStr(AppDomain.CurrentDomain.GetData("DataDirectory"))
            If strDataDirectory Is Nothing Then strDataDirectory = AppDomain.CurrentDomain.BaseDirectory
            strFile = strFile.Replace("|DataDirectory|", strDataDirectory).Replace("\"c, Path.DirectorySeparatorChar)
            If Not File.Exists(strFile) Then Throw New FileNotFoundException("Could not find file '" & strFile & "'.", strFile)
            m_Inner = New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = strFile}.ConnectionString)
            m_Inner.Open()
        End Sub

        Public Sub Close()
            If m_Inner IsNot Nothing Then m_Inner.Close()
            m_Inner = Nothing
        End Sub
    End Class

    Public Class OleDbParameter
        Public Property Value As Object

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType, ByVal size As Integer, ByVal sourceColumn As String)
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Items As New List(Of OleDbParameter)

        Public Function Add(ByVal value As OleDbParameter) As OleDbParameter
            Items.Add(value)
            Return value
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Return Add(New OleDbParameter With {.Value = value})
        End Function
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Me.CommandText = cmdText
            Me.Connection = connection
        End Sub

        ''' <summary>
        ''' Jet binds by position, whatever the names: every "?" and "@name" becomes a positional
        ''' "?", and @@IDENTITY the last autonumber of this connection.
        ''' </summary>
        Private Function Prepare() As SqliteCommand
            If Connection Is Nothing OrElse Connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("The command requires an open connection. The connection's current state is closed.")
            End If
            Dim strSQL As String = Regex.Replace(CommandText, "'[^']*'|@@IDENTITY|@\w+|\?",
                Function(m As Match)
                    If m.Value.StartsWith("'") Then Return m.Value
                    If m.Value.ToUpperInvariant = "@@IDENTITY" Then Return "last_insert_rowid()"
                    Return "?"
                End Function, RegexOptions.IgnoreCase)
            Dim cmd As New SqliteCommand(strSQL, Connection.Inner)
            For Each p As OleDbParameter In Parameters.Items
                cmd.Parameters.Add(New SqliteParameter With {.Value = If(p.Value, DBNull.Value)})
            Next
            Return cmd
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Prepare().ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Prepare().ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Return Prepare().ExecuteScalar()
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly m_Inner As SqliteDataReader

        Friend Sub New(ByVal inner As SqliteDataReader)
            m_Inner = inner
        End Sub

        Public Function Read() As Boolean
            Return m_Inner.Read()
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return m_Inner.HasRows
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return m_Inner(name)
            End Get
        End Property

        Public Sub Close()
            m_Inner.Close()
        End Sub
    End Class

End Namespace
