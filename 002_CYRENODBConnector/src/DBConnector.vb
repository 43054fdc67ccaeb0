Imports CYRENO.DB.Connector.Interfaces
Imports OleDb
Imports System.IO
Imports System.Windows.Forms

Public Class DBConnector
    Implements IConnector


    Private m_AnzOLEDBProviders As Integer
    Private m_arrProviders() As String
    Private m_Authentication As AuthenticationEnum
    Private m_Connection As OleDbConnection
    Private m_ConnectionString As String
    Private m_DatabaseName As String
    Private m_Exclusive As Boolean = False
    Private m_Filename As String
    Private m_FilterFileSelect As String
    Private m_flgFilterFileSelectSet As Boolean = False
    Private m_flgTitleLoginDialogSet As Boolean = False
    ' Versionsabhängige Strings, da beim Upgrade der OLEDB-Provider 
    ' zu Microsoft Office Access 2007 neue Bezeichnungen vergeben wurden 
    Private m_OLEDBProvAccess As String = "Microsoft.ACE.OLEDB.12.0"
    Private m_OLEDBProvAccessVersIndep As String = "Microsoft.ACE.OLEDB"
    Private m_OLEDBProvJet As String = "Microsoft.Jet.OLEDB.4.0"
    Private m_OLEDBProvJetVersIndep As String = "Microsoft.Jet.OLEDB"

    Private m_OLEDBProvider As String
    Private m_OpenFileDialog As OpenFileDialog
    Private m_Password As String
    Private m_Provider As ProviderEnum = ProviderEnum.Unknown
    Private m_ReadOnly As Boolean = False
    Private m_Servername As String
    Private m_TitleLoginDialog As String
    Private m_Username As String


    Public Sub New()
        Try
            GetOLEDBProviders()
            m_Connection = New OleDbConnection
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BuildConnectionString()
        Select Case m_Provider
            Case ProviderEnum.Jet
                BuildConnectionStringAccess()
            Case ProviderEnum.SQLServer
                BuildConnectionStringSQLServer()
        End Select
    End Sub

    Private Sub BuildConnectionStringAccess()
        Dim nMode As Integer

        ' This must run before the string is built. It sets m_OLEDBProvider from the file header,
        ' so a SelectedOLEDBProvider value is overwritten, and it throws FileNotFoundException if
        ' the file is missing.
        GetOLEDBProviderAccess()
        m_ConnectionString = "Provider = " & m_OLEDBProvider & ";"
        m_ConnectionString = m_ConnectionString & "Data Source=" & QuoteConnectionValue(m_Filename) & ";"
        nMode = 0
        ' 12 = share exclusive, 1 = read
        If m_Exclusive Then nMode = nMode + 12
        If m_ReadOnly Then nMode = nMode + 1
        ' nMode is used as a Boolean, so Mode is left out when it is 0. Exclusive plus ReadOnly
        ' gives 12 + 1 = 13, written as "Mode=13;".
        If nMode Then m_ConnectionString = m_ConnectionString & "Mode=" & nMode.ToString & ";"
        If m_Username <> "" Then m_ConnectionString = m_ConnectionString & "User Id=" & QuoteConnectionValue(m_Username) & ";"
        If m_Password <> "" Then m_ConnectionString = m_ConnectionString & "Jet OLEDB:Database Password=" & QuoteConnectionValue(m_Password) & ";"
    End Sub

    ''' <summary>
    ''' A value that holds a ';', a quote or outer spaces is put in double quotes, its own double
    ''' quotes doubled, so that it stays one value of the connection string. Others stay as they are.
    ''' </summary>
    Private Shared Function QuoteConnectionValue(ByVal strValue As String) As String
        If strValue Is Nothing OrElse (strValue.IndexOfAny(New Char() {";"c, """"c, "'"c}) < 0 AndAlso strValue = strValue.Trim) Then Return strValue
        Return """" & strValue.Replace("""", """""") & """"
    End Function

    Private Sub BuildConnectionStringODBC()
    End Sub

    Private Sub BuildConnectionStringSQLServer()
        'ProgID des SQL Serverprovider in Variable SQLOLEDBprovider speichern
        m_OLEDBProvider = "SQLOLEDB"
        'ProgID des SQL Serverprovider in Variable SQLNCLIprovider speichern
        m_OLEDBProvider = "SQLNCLI"
        ' The provider here is always SQLNCLI, whatever SelectedOLEDBProvider held before.
        m_ConnectionString = "Provider = " & m_OLEDBProvider & ";"
        m_ConnectionString = m_ConnectionString & "Data Source=" & QuoteConnectionValue(m_Servername) & ";"
        m_ConnectionString = m_ConnectionString & "Database=" & QuoteConnectionValue(m_DatabaseName) & ";"
        ' Any other Authentication value adds no credentials to the string.
        Select Case m_Authentication
            Case AuthenticationEnum.Windows
                m_ConnectionString = m_ConnectionString & "Integrated Security=SSPI;"
            Case AuthenticationEnum.SQLServer
                m_ConnectionString = m_ConnectionString & "User ID=" & QuoteConnectionValue(m_Username) & ";"
                m_ConnectionString = m_ConnectionString & "Password=" & QuoteConnectionValue(m_Password) & ";"
        End Select
        m_ConnectionString = m_ConnectionString & "MultipleActiveResultSets=true;"
    End Sub

    ''' <summary>
    ''' compares two version-strings
    ''' </summary>
    ''' <param name="str1">first version-string</param>
    ''' <param name="str2">second version-string</param>
    ''' <returns>
    ''' -1, if version of str1 > version of str2, 
    ''' 0, if version of str1 = version of str2, 
    ''' 1, if version of str1 < version of str2
    ''' </returns>
    Public Function CmpVerString(ByVal str1 As String, _
                                 ByVal str2 As String) As Integer

        Dim arrVerStr1() As String
        Dim arrVerStr2() As String

        Dim flg As Boolean

        Dim idx As Integer
        Dim verInt1 As Integer
        Dim verInt2 As Integer

        ' The result stays 0 unless a compared part differs.
        CmpVerString = 0

        arrVerStr1 = Split(str1, ".")
        arrVerStr2 = Split(str2, ".")

        flg = True
        idx = 0
        Do While flg
            verInt1 = 0
            verInt2 = 0
            If idx <= UBound(arrVerStr1) Then
                If IsNumeric(arrVerStr1(idx)) Then
                    verInt1 = CInt(arrVerStr1(idx))
                Else
                    ' A part that is not numeric counts as 65535, so it ranks above ordinary
                    ' numeric parts.
                    verInt1 = 65535
                End If
            Else
                ' When either list runs out, this pass is still compared with the missing part
                ' counted as 0, and then the loop stops.
                flg = 0
            End If

            If idx <= UBound(arrVerStr2) Then
                If IsNumeric(arrVerStr2(idx)) Then
                    verInt2 = CInt(arrVerStr2(idx))
                Else
                    verInt2 = 65535
                End If
            Else
                flg = 0
            End If

            If verInt1 > verInt2 Then
                CmpVerString = -1
            End If
            If verInt1 < verInt2 Then
                CmpVerString = 1
            End If
            ' A nonzero result counts as True and ends the loop at the first differing part.
            If CmpVerString Then flg = 0
            idx = idx + 1
        Loop
    End Function

    Public Function Connect() As OleDbConnection Implements Interfaces.IConnector.Connect

        Select Case m_Provider
            Case ProviderEnum.Jet
                ConnectAccess()
                Connect = m_Connection

            Case ProviderEnum.SQLServer
                ConnectSQLServer()
                Connect = m_Connection

            ' Unknown and ODBC have no connect path and return Nothing.
            Case Else
                Connect = Nothing

        End Select

    End Function

    ''' <summary>
    ''' Calling this again while the connection is open throws, because OleDbConnection rejects a
    ''' ConnectionString change on an open connection.
    ''' </summary>
    Private Sub ConnectAccess()
        BuildConnectionStringAccess()

        ' The constructor swallows its exceptions, so m_Connection may still be Nothing here.
        If m_Connection Is Nothing Then
            m_Connection = New OleDbConnection
        End If
        m_Connection.ConnectionString = m_ConnectionString
        m_Connection.Open()
        Return
    End Sub

    Private Sub ConnectSQLServer()
        BuildConnectionStringSQLServer()

        If m_Connection Is Nothing Then
            m_Connection = New OleDbConnection
        End If
        m_Connection.ConnectionString = m_ConnectionString
        m_Connection.Open()
        Return
    End Sub

    ''' <summary>
    ''' triggers the process to get all installed OLE-DB-providers
    ''' </summary>
    Public Sub FindOLEDBProviders() Implements IConnector.FindOLEDBProviders
        GetOLEDBProviders()
    End Sub

    Public Function GetConnectionString() As String Implements IConnector.GetConnectionString
        ' For Unknown or ODBC the previous string, possibly Nothing, is returned. For Jet the
        ' file header is read, so a missing file throws.
        BuildConnectionString()
        GetConnectionString = m_ConnectionString
    End Function

    Private Sub GetOLEDBProviderAccess()
        Dim reader As BinaryReader
        Dim inByte As Byte
        Dim idx As Integer
        Dim strSig As String

        If Not File.Exists(m_Filename) Then
            Throw New System.IO.FileNotFoundException(m_Filename & " nicht gefunden.")
        End If

        ' open the access-file via binary-reader
        reader = New BinaryReader(File.Open(m_Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
        Try
            '   bypass first four byte
            reader.ReadBytes(4)

            ' get next 15 characters to strSig
            strSig = ""
            ' Header bytes 4 to 18 hold the engine signature. A file shorter than 19 bytes makes
            ' ReadByte throw EndOfStreamException; the file is closed all the same.
            For idx = 1 To 15
                inByte = reader.ReadByte
                strSig = strSig + Chr(inByte)
            Next
        Finally
            reader.Close()
        End Try

        ' check signature and based on signature determine ole-provider
        ' standard jet db: jet-provider
        ' standard ace db: office 2007 version of jet-provider
        m_OLEDBProvider = ""
        ' The check ignores case. Any other signature leaves m_OLEDBProvider empty, so the
        ' connection string gets "Provider = ;".
        If strSig.ToLower = "standard jet db" Then
            m_OLEDBProvider = m_OLEDBProvJet
        End If
        If strSig.ToLower = "standard ace db" Then
            m_OLEDBProvider = m_OLEDBProvAccess
        End If
    End Sub

    ''' <summary>
    ''' gets all OLE-DB-Providers; the routine is currently empty
    ''' </summary>
    Private Sub GetOLEDBProviders()
    End Sub

    ''' <summary>
    ''' defines, with which login-dialog the user database should be editted
    ''' </summary>
    Public Function ShowLoginDialog() As DialogResult Implements Connector.Interfaces.IConnector.ShowLoginDialog
        Select Case m_Provider
            Case ProviderEnum.Jet
                Return ShowLoginDlgJet()
            Case ProviderEnum.SQLServer
                Return ShowLoginDlgSQLServer()
            ' The ODBC dialog only returns its result. It writes back no property.
            Case ProviderEnum.ODBC
                Return ShowLoginDlgODBC()
            Case Else
                Return DialogResult.None
        End Select
    End Function

    ''' <summary>
    ''' opens the login dialog for Access databases
    ''' and writes back the filename- and password-property
    ''' </summary>
    Private Function ShowLoginDlgJet() As DialogResult
        Dim frm As New frmLoginDialogAccess
        Dim ret As DialogResult

        frm.Text = m_TitleLoginDialog
        ret = frm.ShowDialog()
        ' Only OK writes back. Cancel keeps the previous Filename and Password.
        If ret = DialogResult.OK Then
            m_Filename = frm.Filename
            m_Password = frm.Password
        End If
        frm.Dispose()
        ShowLoginDlgJet = ret
    End Function

    ''' <summary>
    ''' opens the login dialog for ODBC-Sources
    ''' </summary>
    Private Function ShowLoginDlgODBC() As DialogResult
        Dim frm As New frmLoginDialogODBC
        Dim ret As DialogResult

        frm.Text = m_TitleLoginDialog
        ret = frm.ShowDialog()
        frm.Dispose()
        ShowLoginDlgODBC = ret
    End Function

    ''' <summary>
    ''' opens the login dialog for SQLServer connections
    ''' and writes back the servername-, databasename-, username- and password-property
    ''' </summary>
    Private Function ShowLoginDlgSQLServer() As DialogResult
        Dim frm As New frmLoginDialogSQLServer
        Dim ret As DialogResult

        frm.Text = m_TitleLoginDialog
        ret = frm.ShowDialog()
        ' Authentication is copied too, and it decides later whether User ID and Password go into
        ' the string.
        If ret = DialogResult.OK Then
            m_Servername = frm.Servername
            m_DatabaseName = frm.Databasename
            m_Username = frm.UserName
            m_Authentication = frm.Authentication
            m_Password = frm.Password
        End If

        frm.Dispose()
        ShowLoginDlgSQLServer = ret
    End Function

    ''' <summary>
    ''' shows the openfiledialog for Access files
    ''' and writes back the Filename-property
    ''' </summary>
    ''' <returns>
    ''' returns the DialogResult
    ''' </returns>
    Public Function ShowOpenFileDialog() As DialogResult Implements IConnector.ShowOpenFileDialog
        Dim res As DialogResult = DialogResult.None

        ' For providers other than Jet no dialog is shown and None is returned.
        If m_Provider = ProviderEnum.Jet Then
            ' The dialog is created once and reused, so later calls keep its state, such as the
            ' last folder.
            If m_OpenFileDialog Is Nothing Then m_OpenFileDialog = New OpenFileDialog
            m_OpenFileDialog.Title = m_TitleLoginDialog
            m_OpenFileDialog.FileName = m_Filename
            m_OpenFileDialog.Filter = m_FilterFileSelect
            res = m_OpenFileDialog.ShowDialog()
            If res = DialogResult.OK Then
                m_Filename = m_OpenFileDialog.FileName
            End If
        End If
        ShowOpenFileDialog = res
    End Function

    ''' <summary>
    ''' bereitet die übergebene Versionsstring zur weiteren Verarbeitung auf:
    ''' es werden aus dem substrings "xxx.xxx.xxx" einzelne Elemente entfernt,
    ''' sofern die mit xxx bezeichneten Elemente nicht numerisch sind.
    ''' Der Versions-String "1.2.3.abc.abco.4" wird also überführt in "1.2.3.4"
    ''' </summary>
    Private Function SplitVersionString(ByVal strOLEDBProvider As String) As String
        Dim idx As Integer
        Dim arr() As String

        SplitVersionString = ""
        arr = Split(strOLEDBProvider, ".")
        ' Walking from the end and prepending keeps the original order. "Microsoft.Jet.OLEDB.4.0"
        ' becomes "4.0", and a string with no numeric part gives "".
        For idx = UBound(arr) To 0 Step -1
            If IsNumeric(arr(idx)) Then
                If SplitVersionString <> "" Then
                    SplitVersionString = "." & SplitVersionString
                End If
                SplitVersionString = arr(idx) & SplitVersionString
            End If
        Next idx
    End Function

    Public Property Authentication() As AuthenticationEnum Implements Interfaces.IConnector.Authentication
        Get
            Return m_Authentication
        End Get
        Set(ByVal Value As AuthenticationEnum)
            m_Authentication = Value
        End Set
    End Property

    Public ReadOnly Property Connection() As OleDb.OleDbConnection Implements Interfaces.IConnector.Connection
        Get
            Return m_Connection
        End Get
    End Property

    Public ReadOnly Property CountOLEDBProviders() As Integer Implements Interfaces.IConnector.CountOLEDBProviders
        Get
            Return m_AnzOLEDBProviders
        End Get
    End Property

    Public Property DatabaseName() As String Implements Interfaces.IConnector.DatabaseName
        Get
            Return m_DatabaseName
        End Get
        Set(ByVal Value As String)
            m_DatabaseName = Value
        End Set
    End Property

    Public Property Exclusive() As Boolean Implements Interfaces.IConnector.Exclusive
        Get
            Return m_Exclusive
        End Get
        Set(ByVal Value As Boolean)
            m_Exclusive = Value
        End Set
    End Property

    Public Property Filename() As String Implements Interfaces.IConnector.Filename
        Get
            Return m_Filename
        End Get
        Set(ByVal Value As String)
            m_Filename = Value
        End Set
    End Property

    Public Property FilterFileSelect() As String Implements Interfaces.IConnector.FilterFileSelect
        Get
            Return m_FilterFileSelect
        End Get
        Set(ByVal Value As String)
            m_FilterFileSelect = Value
            ' An empty filter clears the flag, so the next Provider assignment restores the
            ' default Access filter.
            If m_FilterFileSelect <> "" Then
                m_flgFilterFileSelectSet = True
            Else
                m_flgFilterFileSelectSet = False
            End If
        End Set
    End Property

    Public ReadOnly Property OLEDBProvider(ByVal Index As Integer) As String Implements Interfaces.IConnector.OLEDBProvider
        Get
            ' An index out of range returns "" instead of throwing.
            If Index >= 0 And Index < m_AnzOLEDBProviders Then
                OLEDBProvider = m_arrProviders(Index)
            Else
                OLEDBProvider = ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' gets/sets the password for a selected database
    ''' </summary>
    Public Property Password() As String Implements Interfaces.IConnector.Password
        Get
            Password = m_Password
        End Get
        Set(ByVal Value As String)
            m_Password = Value
        End Set
    End Property

    Public Property Provider() As ProviderEnum Implements Interfaces.IConnector.Provider
        Get
            Return m_Provider
        End Get
        Set(ByVal Value As ProviderEnum)
            m_Provider = Value

            ' Defaults apply only while no title or filter has been set explicitly. An explicit
            ' value survives later Provider changes, whether it was set before or after them.
            Select Case m_Provider
                Case ProviderEnum.Jet
                    If Not m_flgTitleLoginDialogSet Then
                        ' the title for the login-dialog hasn't been set yet
                        m_TitleLoginDialog = "Access-Datenbank öffnen"
                    End If
                    If Not m_flgFilterFileSelectSet Then
                        m_FilterFileSelect = "Access|*.mdb;*.accdb|alle Dateien|*.*"
                    End If
                Case ProviderEnum.SQLServer
                    If Not m_flgTitleLoginDialogSet Then
                        m_TitleLoginDialog = "Verbindung zu SQL Server"
                    End If
                ' ODBC gets no default file filter.
                Case ProviderEnum.ODBC
                    If Not m_flgTitleLoginDialogSet Then
                        m_TitleLoginDialog = "Verbindung zu ODBC-Datenquelle"
                    End If
            End Select

        End Set
    End Property

    Public Property [ReadOnly]() As Boolean Implements Interfaces.IConnector.ReadOnly
        Get
            [ReadOnly] = m_ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            m_ReadOnly = Value
        End Set
    End Property

    Public Property SelectedOLEDBProvider() As String Implements Interfaces.IConnector.SelectedOLEDBProvider
        Get
            Return m_OLEDBProvider
        End Get
        Set(ByVal Value As String)
            m_OLEDBProvider = Value
        End Set
    End Property

    Public Property Servername() As String Implements Interfaces.IConnector.Servername
        Get
            Servername = m_Servername
        End Get
        Set(ByVal Value As String)
            m_Servername = Value
        End Set
    End Property

    Public Property TitleLoginDialog() As String Implements Interfaces.IConnector.TitleLoginDialog
        Get
            Return m_TitleLoginDialog
        End Get
        Set(ByVal Value As String)
            m_TitleLoginDialog = Value
            ' An empty title clears the flag, so the next Provider assignment restores the
            ' provider's default title.
            If m_TitleLoginDialog <> "" Then
                m_flgTitleLoginDialogSet = True
            Else
                m_flgTitleLoginDialogSet = False
            End If
        End Set
    End Property

    Public Property UserName() As String Implements Interfaces.IConnector.UserName
        Get
            UserName = m_Username
        End Get
        Set(ByVal Value As String)
            m_Username = Value
        End Set
    End Property

End Class
