Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Tests DBConnector: connection strings built from file headers and flags, connecting through the
''' OleDb classes onto SQLite files, version comparison, provider defaults, OLE DB provider lookup
''' and the Access login dialog.
''' </summary>
Public Class DBConnectorTests

    ''' <summary>A file whose bytes 4 to 18 hold the given engine signature.</summary>
    Private Shared Function HeaderFile(ByVal strSignature As String) As String
        ' Every byte outside the signature stays zero: the buffer has 64 bytes, and the ASCII text
        ' is copied starting at offset 4. For example, "Standard Jet DB" has 15 characters and
        ' fills bytes 4 to 18.
        Dim strFile As String = Path.GetTempFileName()
        Dim arrBytes(63) As Byte
        Text.Encoding.ASCII.GetBytes(strSignature).CopyTo(arrBytes, 4)
        File.WriteAllBytes(strFile, arrBytes)
        Return strFile
    End Function

    ''' <summary>
    ''' Only the provider and the file are set, so Exclusive, ReadOnly and the credentials keep
    ''' their defaults. The no-flags case below expects no Mode at all.
    ''' </summary>
    Private Shared Function AccessConnector(ByVal strFile As String) As DBConnector
        Return New DBConnector With {.Provider = ProviderEnum.Jet, .Filename = strFile}
    End Function

    ''' <summary>Makes strFile an SQLite file with one row in Info.</summary>
    Private Shared Function SqliteFile(ByVal strFile As String) As String
        ' The file is written through Mono.Data.Sqlite directly, turning the empty temp file into
        ' a database with an Info table. OleDbConnection.Open needs the file to exist and reads it
        ' as SQLite.
        Using cn As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = strFile}.ConnectionString)
            cn.Open()
            Using cmd As New SqliteCommand("CREATE TABLE Info(Name TEXT, Version TEXT); INSERT INTO Info VALUES('Katalog', '2.0')", cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Return strFile
    End Function

    <Fact>
    Public Sub Connect_OpensSqliteFile_AndReadsARowBack()
        Dim strFile As String = SqliteFile(Path.GetTempFileName())
        Dim objConnector As DBConnector = AccessConnector(strFile)

        ' Connect hands back the same object it keeps in Connection, already open.
        Dim cn As OleDb.OleDbConnection = objConnector.Connect()

        Assert.Same(objConnector.Connection, cn)
        Assert.Equal(ConnectionState.Open, cn.State)
        Dim cmd As New OleDb.OleDbCommand("SELECT Version FROM Info WHERE Name = ?", cn)
        ' The name "@Name" does not have to match the "?" in the SQL, because parameters bind by
        ' position. The single value fills the single placeholder.
        cmd.Parameters.AddWithValue("@Name", "Katalog")
        Dim rdr As OleDb.OleDbDataReader = cmd.ExecuteReader()
        Assert.True(rdr.Read())
        Assert.Equal("2.0", rdr("Version"))
    End Sub

    ''' <summary>
    ''' The provider comes from the header signature. A SQLite header yields an empty provider
    ''' ("Provider = ;"), which OleDbConnection.Open accepts as no provider.
    ''' </summary>
    <Theory>
    <InlineData("Standard Jet DB", "Provider = Microsoft.Jet.OLEDB.4.0;")>
    <InlineData("STANDARD ACE DB", "Provider = Microsoft.ACE.OLEDB.12.0;")>
    <InlineData("SQLite format 3", "Provider = ;")>
    Public Sub AccessString_TakesTheProviderFromTheFileHeader(ByVal strSignature As String, ByVal strExpected As String)
        Dim strFile As String = HeaderFile(strSignature)
        Assert.Equal(strExpected & "Data Source=" & strFile & ";", AccessConnector(strFile).GetConnectionString())
    End Sub

    <Fact>
    Public Sub AccessString_ForAMissingFile_Throws()
        ' The missing file is reported while the string is being built, before any connection
        ' exists.
        Assert.Throws(Of FileNotFoundException)(Function() AccessConnector("/nonexistent/SGUFK.dat").GetConnectionString())
    End Sub

    ''' <summary>
    ''' Mode is added after Data Source only when at least one flag is set. The expected values are
    ''' 12 for Exclusive, 1 for ReadOnly and 13 for both.
    ''' </summary>
    <Theory>
    <InlineData(True, False, "Mode=12;")>
    <InlineData(False, True, "Mode=1;")>
    <InlineData(True, True, "Mode=13;")>
    <InlineData(False, False, "")>
    Public Sub AccessString_Mode_FollowsExclusiveAndReadOnly(ByVal bExclusive As Boolean, ByVal bReadOnly As Boolean, ByVal strMode As String)
        Dim strFile As String = HeaderFile("Standard Jet DB")
        Dim objConnector As DBConnector = AccessConnector(strFile)
        objConnector.Exclusive = bExclusive
        objConnector.ReadOnly = bReadOnly
        Assert.Equal("Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & strFile & ";" & strMode, objConnector.GetConnectionString())
    End Sub

    <Fact>
    Public Sub AccessString_AddsUserAndPassword()
        Dim objConnector As DBConnector = AccessConnector(HeaderFile("Standard Jet DB"))
        objConnector.UserName = "admin"
        objConnector.Password = "geheim"
        ' The credentials come last, User Id before the Jet password key, each ending with ';'.
        Assert.EndsWith(";User Id=admin;Jet OLEDB:Database Password=geheim;", objConnector.GetConnectionString())
    End Sub

    <Fact>
    Public Sub Connect_FileAndPasswordWithSemicolonOrQuote_StayOneValue()
        ' Both the directory name (';' and a non-ASCII letter) and the password (';' and '"') need
        ' quoting. The GUID keeps the directory unique between runs.
        Dim strFile As String = SqliteFile(Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "Prüfung;" & Guid.NewGuid.ToString("N"))).FullName, "kat.dat"))
        Dim objConnector As DBConnector = AccessConnector(strFile)
        objConnector.Password = "ge;h""eim"

        Assert.Equal(ConnectionState.Open, objConnector.Connect().State)
        ' The string is parsed back the same way Open parses it, so each quoted value must come
        ' out whole.
        Dim csb As New Data.Common.DbConnectionStringBuilder With {.ConnectionString = objConnector.GetConnectionString()}
        Assert.Equal(strFile, csb("Data Source"))
        Assert.Equal("ge;h""eim", csb("Jet OLEDB:Database Password"))
    End Sub

    <Theory>
    <InlineData(AuthenticationEnum.Windows, "Integrated Security=SSPI;")>
    <InlineData(AuthenticationEnum.SQLServer, "User ID=sa;Password=pw;")>
    <InlineData(AuthenticationEnum.None, "")>
    Public Sub SQLServerString_FollowsAuthentication(ByVal enmAuthentication As AuthenticationEnum, ByVal strCredentials As String)
        ' For SQL Server the provider is SQLNCLI. Windows authentication adds Integrated Security,
        ' SQLServer adds the user and password, and None adds nothing. MultipleActiveResultSets
        ' always ends the string.
        Dim objConnector As New DBConnector With {.Provider = ProviderEnum.SQLServer, .Servername = "srv", .DatabaseName = "scc",
            .Authentication = enmAuthentication, .UserName = "sa", .Password = "pw"}
        Assert.Equal("Provider = SQLNCLI;Data Source=srv;Database=scc;" & strCredentials & "MultipleActiveResultSets=true;", objConnector.GetConnectionString())
    End Sub

    <Theory>
    <InlineData("1.2", "1.3", 1)>
    <InlineData("1.3", "1.2", -1)>
    <InlineData("4.0", "4.0", 0)>
    <InlineData("1.2", "1.2.0", 0)>
    <InlineData("1.2", "1.2.1", 1)>
    <InlineData("1.2.1", "1.2", -1)>
    <InlineData("1.beta", "1.9", -1)>
    Public Sub CmpVerString_ComparesPartByPart(ByVal str1 As String, ByVal str2 As String, ByVal iExpected As Integer)
        ' The result is 1 when the second version is higher and -1 when the first is. Missing
        ' parts count as equal to zero ("1.2" against "1.2.0" gives 0). "1.beta" against "1.9" is
        ' expected to give -1.
        Assert.Equal(iExpected, New DBConnector().CmpVerString(str1, str2))
    End Sub

    <Fact>
    Public Sub Provider_SetsDefaults_UntilTitleOrFilterAreSet()
        ' Setting Provider fills the title and filter with that provider's defaults.
        Dim objConnector As New DBConnector With {.Provider = ProviderEnum.Jet}
        Assert.Equal("Access-Datenbank öffnen", objConnector.TitleLoginDialog)
        Assert.Equal("Access|*.mdb;*.accdb|alle Dateien|*.*", objConnector.FilterFileSelect)
        objConnector.Provider = ProviderEnum.SQLServer
        Assert.Equal("Verbindung zu SQL Server", objConnector.TitleLoginDialog)
        objConnector.Provider = ProviderEnum.ODBC
        Assert.Equal("Verbindung zu ODBC-Datenquelle", objConnector.TitleLoginDialog)

        objConnector.TitleLoginDialog = "Katalog wählen"
        objConnector.FilterFileSelect = "Daten|*.dat"
        ' Once the title and filter hold custom values, setting Provider leaves them alone.
        objConnector.Provider = ProviderEnum.Jet
        Assert.Equal("Katalog wählen", objConnector.TitleLoginDialog)
        Assert.Equal("Daten|*.dat", objConnector.FilterFileSelect)

        objConnector.TitleLoginDialog = ""
        ' Clearing the title lets the next Provider assignment put the default back.
        objConnector.Provider = ProviderEnum.Jet
        Assert.Equal("Access-Datenbank öffnen", objConnector.TitleLoginDialog)
    End Sub

    <Fact>
    Public Sub OLEDBProvider_OutOfRange_GivesEmptyString()
        Dim objConnector As New DBConnector
        ' With no providers listed, index 0 and index -1 both return an empty string, whether read
        ' directly or through the IConnector default property.
        Assert.Equal(0, objConnector.CountOLEDBProviders)
        Assert.Equal("", objConnector.OLEDBProvider(0))
        Assert.Equal("", CType(objConnector, Interfaces.IConnector)(-1))
    End Sub

    ''' <summary>Fills the Access login dialog once it is shown, then presses OK or Cancel.</summary>
    Private Shared Function ShowAccessDialog(ByVal objConnector As DBConnector, ByVal bOK As Boolean) As DialogResult
        ' The handler starts as Nothing so the lambda can refer to itself and unhook itself.
        Dim hdl As EventHandler = Nothing
        hdl = Sub(sender, e)
                  Dim frm = Application.OpenForms.OfType(Of frmLoginDialogAccess).FirstOrDefault
                  ' Idle events also arrive before the modal dialog is shown, so the handler waits
                  ' until the form is visible. It then removes itself so the fields are filled
                  ' only once.
                  If frm Is Nothing OrElse Not frm.Visible Then Return
                  RemoveHandler Application.Idle, hdl
                  Dim arrText = frm.Controls.OfType(Of TextBox).ToArray
                  ' The first text box holds the file name and the second the password, as the
                  ' assertions that follow show.
                  arrText(0).Text = "/daten/neu.dat"
                  arrText(1).Text = "neu"
                  If bOK Then frm.AcceptButton.PerformClick() Else frm.CancelButton.PerformClick()
              End Sub
        AddHandler Application.Idle, hdl
        Return objConnector.ShowLoginDialog()
    End Function

    <Fact>
    Public Sub ShowLoginDialog_Access_WritesBackOnOK_AndKeepsValuesOnCancel()
        Dim objConnector As New DBConnector With {.Provider = ProviderEnum.Jet, .Filename = "/daten/alt.dat", .Password = "alt"}

        ' Cancel must leave the file name and password as they were. OK must write both dialog
        ' values back.
        Assert.Equal(DialogResult.Cancel, ShowAccessDialog(objConnector, False))
        Assert.Equal("/daten/alt.dat", objConnector.Filename)
        Assert.Equal("alt", objConnector.Password)

        Assert.Equal(DialogResult.OK, ShowAccessDialog(objConnector, True))
        Assert.Equal("/daten/neu.dat", objConnector.Filename)
        Assert.Equal("neu", objConnector.Password)
    End Sub
End Class
