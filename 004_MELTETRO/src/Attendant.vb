' Holds the application's central state: which program variant was compiled in, the database
' connector and object store it connects, and the registration status kept in the current user's
' registry. The constructor copies the compiled variant, wires the store to the connector and
' calls Init, which chooses the registry key, title, manual, database file and database password
' for that variant and then reads the registration. Connect must be called afterwards to open the
' database. Registration codes are checked against a list of stored hashes, and the machine-bound
' key is derived from the computer name and the assembly version.
Imports System.ComponentModel
Imports Microsoft.Win32
Imports CYRENO.DB.Connector

Public Class Attendant

#Region "Programmtyp"
    Public Enum Programmtyp
        <Description("Dokument 016")> Dokument016 = 1
        <Description("Dokument 017")> Dokument017 = 2
        <Description("Dokument 018")> Dokument018 = 3
    End Enum
#End Region

#Region "Properties"
    ''' <summary>
    ''' The variant built into this assembly; the constructor copies it into m_flgProgrammtyp, and
    ''' every variant-specific value in Init follows from it.
    ''' </summary>
    Private m_flgProgrammtypCompile As Programmtyp = Programmtyp.Dokument017
    Private m_gScale As Short
    Private m_DBConnector As CYRENO.DB.Connector.DBConnector
    Private m_Store As ObjectStore
    Private m_flgProgrammtyp As Programmtyp
    Private m_ExpectedDBVersion As String
    Private Const cRegSchluesselSCCFK As String = "SOFTWARE\Musterhaus\SCCFK\"
    Private Const cRegSchluesselSCCMA As String = "SOFTWARE\Musterhaus\SCCMA\"
    Private Const cRegVersionSCC As String = "2.0"
    Private Const cAppVersion As String = "01/2025"
    Private Const cRegPasswort As String = "LizenzInfo"
    ''' <summary>
    ''' Hashes of the valid registration codes; PasswortPruefen hashes the upper-cased input and
    ''' looks it up here.
    ''' </summary>
    Private HashList As New List(Of String) From {"MeQIJV2ZcRjZZiW3koXN1s6dx4kpban8WTYho5CJN+ZjZJ4q", "MeQIJV2ZcRjZZiW3koXN1qyrVQRmQZ5jmLFLrgnB33/IcfaU", "MeQIJV2ZcRjZZiW3koXN1iyubdAX1QRlmlcNlUK0stlcq0lf", _
      "MeQIJV2ZcRjZZiW3koXN1n6rFSBamcROWBk11i6TPZfgs55N",
      "MeQIJV2ZcRjZZiW3koXN1jvMOQ9tKsNWH9KemRLOOcmfY5Y9",
      "MeQIJV2ZcRjZZiW3koXN1l1TTXx06WAB7VZ8UYPp030g+Lup",
      "MeQIJV2ZcRjZZiW3koXN1mjXuV+dtGz1aCaA8evqw1Xzl47b",
      "MeQIJV2ZcRjZZiW3koXN1vLsMz83h5Msl3K7LtmDXhQM/Cki", _
      "MeQIJV2ZcRjZZiW3koXN1nKOSSUBzenkq1hTyjEAm/a47/4a",
     "MeQIJV2ZcRjZZiW3koXN1gBNlbqQQmMMwpO8VQMrOMgBUQpK",
     "MeQIJV2ZcRjZZiW3koXN1tA5IM/+nBVWblBMturMzUOdd1X1",
     "MeQIJV2ZcRjZZiW3koXN1las7H1NuzpSlR5/YK1zJgwonV0s",
     "MeQIJV2ZcRjZZiW3koXN1rV/RFiXb6Kd6vc6moAUqsf7OX1t",
     "MeQIJV2ZcRjZZiW3koXN1uiA0Vqss4LVNmbjxZ7ux+UtsX3l",
     "MeQIJV2ZcRjZZiW3koXN1qqFiG5bRoO05amp6KjJcsaGAwC2",
     "MeQIJV2ZcRjZZiW3koXN1gsbBiFucZVLt4oyK1lqaIoitbuL",
     "MeQIJV2ZcRjZZiW3koXN1uXcijl8HCzcMDIrq5PWeEZ9mw9A",
     "MeQIJV2ZcRjZZiW3koXN1p8m/SUnQu35tOl1IR80SjNfAFGU",
     "MeQIJV2ZcRjZZiW3koXN1uYPsBfQ4ymxttlBbiz99h2DuL44",
     "MeQIJV2ZcRjZZiW3koXN1g588gq8ab1iFCUROwD5o0NUrajj",
     "MeQIJV2ZcRjZZiW3koXN1ihfFcxgkKnPitJyviQ+GhGk0WE4",
     "MeQIJV2ZcRjZZiW3koXN1hdenqg2512csGfTCQGsFrgbVFVc",
     "MeQIJV2ZcRjZZiW3koXN1hXI0b+MTMYQh34pnzHgfPtG2Xtm",
     "MeQIJV2ZcRjZZiW3koXN1tsaWY9VFVqCVfOoS8bjAglirG4L",
     "MeQIJV2ZcRjZZiW3koXN1l/4dBSTsBr7ttpbH5Uo9p+vAXej",
     "MeQIJV2ZcRjZZiW3koXN1nIWNRxj4d6dtQF0VG61MQaL4sze",
     "MeQIJV2ZcRjZZiW3koXN1tboTUJzTXX2XB2JJP4maoPop2W+",
     "MeQIJV2ZcRjZZiW3koXN1jU+DLTYWwcY9vaY/Zb/XwGg8kBj",
     "MeQIJV2ZcRjZZiW3koXN1muIrQ4caDbruEMRXZZ/Yr6MZeOK",
     "MeQIJV2ZcRjZZiW3koXN1kxLAA0+PLTuxsr3xMvnL5RwnT81"}
#End Region
#Region "Konstanten"
    Private Const cDBPasswortTeil1FK As String = "Frei"
    Private Const cDBPasswortTeil1MA As String = "Teil"
    Private Const cDBPasswortTeil2 As Long = 2010
#End Region

#Region "Datenbanknamen"
    ''' <summary>
    ''' These are evaluated before the constructor body runs, so Init can already pick one of them;
    ''' the setting is appended directly, with no separator added after the folder.
    ''' </summary>
    Public DBNameFK As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectory & "\SGUFK.dat"
    Public DBNameMA As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectory & "\SGUMA.dat"
    Public DBNameUSR As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectory & "\SGUUSR.dat"
#End Region

#Region "Private Eigenschaften"
    Private m_AppTitle As String
    Private m_FusszeileBericht As String
    Private m_DateiHandbuch As String
    Private m_PfadDB As String
    Private m_flgDBFileNotFound As Boolean
    Private m_DBPasswort As String
    Private m_RegSchluesselSCC As String
    Private m_flgFreigabe As Boolean
#End Region

#Region "Public Properties"
    Public Property gscale As Short
        Get
            Return m_gScale
        End Get
        Set(value As Short)
            m_gScale = value
        End Set
    End Property

    Public Property DBFile As String
        Get
            Return m_PfadDB
        End Get
        Set(value As String)
            m_PfadDB = value
            ' Keeps the connector's file in step with the path; the connector exists from
            ' construction on, so this never meets Nothing.
            m_DBConnector.Filename = m_PfadDB
        End Set
    End Property


    Public ReadOnly Property DBFileNotFound As Boolean
        Get
            Return m_flgDBFileNotFound
        End Get
    End Property

    Public ReadOnly Property AppTitle As String
        Get
            Return m_AppTitle
        End Get
    End Property

    Public Property DBConnector As CYRENO.DB.Connector.DBConnector
        Get
            Return m_DBConnector
        End Get
        Set(value As CYRENO.DB.Connector.DBConnector)
            m_DBConnector = value
        End Set
    End Property
    Public Property Store As ObjectStore
        Get
            Return m_Store
        End Get
        Set(value As ObjectStore)
            m_Store = value
        End Set
    End Property

    Public ReadOnly Property Führungskräfte As Boolean
        Get
            ' True only for Dokument017; 016 and 018 both give False.
            Return (m_flgProgrammtyp = Programmtyp.Dokument017)
        End Get
    End Property

    Public ReadOnly Property Programm As Programmtyp
        Get
            Return m_flgProgrammtyp
        End Get
    End Property

    Public Property Freigabe As Boolean
        Get
            Return m_flgFreigabe
        End Get
        Set(value As Boolean)
            m_flgFreigabe = value
        End Set
    End Property
    Public Shared ReadOnly Property Dezimaltrennzeichen As String
        Get
            ' Follows the current thread culture, so the value can differ between machines and can
            ' change at run time.
            Return Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        End Get
    End Property
#End Region

    Public Sub New()
        ' Seeds the VB random generator once for the whole application.
        Randomize(My.Computer.Clock.TickCount)
        m_flgProgrammtyp = m_flgProgrammtypCompile
        ' The connection strings in My.Settings name |DataDirectory|, the folder of the DBName paths.
        AppDomain.CurrentDomain.SetData("DataDirectory", Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectory)
        ' The connector is created before the store receives it, and Init runs last because
        ' FreigabeLesen needs the registry key that Init sets first.
        m_DBConnector = New CYRENO.DB.Connector.DBConnector
        m_Store = New ObjectStore
        m_Store.DBConnector = m_DBConnector
        Init()
    End Sub

    Private Sub Init()

        m_RegSchluesselSCC = ""
        ' Dokument016 and Dokument018 share the registry key, manual, database file and password;
        ' only the title and report footer differ.
        Select Case m_flgProgrammtyp
            Case Programmtyp.Dokument016
                m_RegSchluesselSCC = cRegSchluesselSCCMA & cRegVersionSCC
                m_AppTitle = "SOLMEVIO Dokument 016 " & cAppVersion
                m_FusszeileBericht = "Erstellt mit der Software SOLMEVIO-Prüfungsfragen (Dokument 016) - Stand 01/2025"
                m_DateiHandbuch = "SGUMA.pdf"
                m_PfadDB = DBNameMA
                m_DBPasswort = cDBPasswortTeil1MA & (cDBPasswortTeil2 + 670).ToString & "MADB"

            Case Programmtyp.Dokument017

                m_RegSchluesselSCC = cRegSchluesselSCCFK & cRegVersionSCC
                m_AppTitle = "SOLMEVIO Dokument 017 " & cAppVersion
                m_FusszeileBericht = "Erstellt mit der Software SOLMEVIO-Prüfungsfragen (Dokument 017) - Stand 01/2025"
                m_DateiHandbuch = "SGUFK.pdf"
                m_PfadDB = DBNameFK
                m_DBPasswort = cDBPasswortTeil1FK & "_" & (cDBPasswortTeil2 + 6030).ToString & "Fest"

            Case Programmtyp.Dokument018
                m_RegSchluesselSCC = cRegSchluesselSCCMA & cRegVersionSCC
                m_AppTitle = "SOLMEVIO Dokument 018 " & cAppVersion
                m_FusszeileBericht = "Erstellt mit der Software SOLMEVIO-Prüfungsfragen (Dokument 018) - Stand 01/2025"
                m_DateiHandbuch = "SGUMA.pdf"
                m_PfadDB = DBNameMA
                m_DBPasswort = cDBPasswortTeil1MA & (cDBPasswortTeil2 + 670).ToString & "MADB"
        End Select
        ' Runs after the Select because it reads the registry key chosen above; an unknown variant
        ' leaves the key empty.
        m_flgFreigabe = FreigabeLesen()

    End Sub

    Public Sub Connect()
        ' A missing file sets DBFileNotFound and returns without connecting, so callers must check
        ' that flag before using the store.
        If Not IO.File.Exists(m_PfadDB) Then
            m_flgDBFileNotFound = True
            Exit Sub
        Else
            m_flgDBFileNotFound = False
        End If

        m_DBConnector.Provider = ProviderEnum.Jet
        m_DBConnector.Filename = m_PfadDB
        m_DBConnector.Password = m_DBPasswort
        m_DBConnector.Connect()
        ' Testen ob Connect erfolgreich
        Dim DBVersion As DBVersionInfo
        DBVersion = New DBVersionInfo
        ' Loading the version record with id 0 is the connection test; any failure from the
        ' connector or the load is passed to the caller.
        m_Store.LoadData(DBVersion, 0)
    End Sub

    Private Function FreigabeLesen() As Boolean

        Dim Passwort As String
        Dim Schluessel As String
        Dim regEintrag As RegistryKey

        Passwort = ""
        ' Any failure, such as a missing key (OpenSubKey gives Nothing) or a missing value
        ' (GetValueKind throws), lands in the Catch and leaves the result False.
        FreigabeLesen = False
        Try
            regEintrag = Registry.CurrentUser.OpenSubKey(m_RegSchluesselSCC, False)
            If regEintrag.GetValueKind(cRegPasswort) = RegistryValueKind.String Then
                Schluessel = regEintrag.GetValue(cRegPasswort).ToString
                ' Only the name-bound variant counts as a valid registration.
                Passwort = FreigabeSchluessel(True)
                If Schluessel = Passwort Then
                    FreigabeLesen = True
                End If
            End If
        Catch e As Exception
            ' ist im Falle eines Fehlers erstmal irrelevant
        End Try
    End Function

    ''' <summary>
    ''' Builds seven digits from the first seven characters of the computer name, then adds version
    ''' numbers to them. With vGueltig False the name digits are left out, so the key is the same on
    ''' every machine.
    ''' </summary>
    Private Function FreigabeSchluessel(vGueltig As Boolean) As String
        Dim Name As String, i As Integer, c As String, strSchluessel As String, VMajor As Integer, VMinor As Integer, VRevision As Integer
        Dim X0, Y0, D0 As Integer

        strSchluessel = ""
        Name = My.Computer.Name
        ' Each pass adds exactly one digit, so the string always has seven digits. Positions past
        ' the end of the name, and characters outside a–z and 0–9, fall to Case Else. Example:
        ' name "PC" gives p→2, c→1, and positions 3–7 give Int(i/2) = 1,2,2,3,3, so "2112233".
        For i = 1 To 7
            c = LCase(Mid(Name, i, 1))
            Select Case c
                Case "a", "b", "c", "d" : strSchluessel &= "1"
                Case "e", "f", "g", "h" : strSchluessel &= "2"
                Case "i", "j", "k", "l" : strSchluessel &= "3"
                Case "m", "n", "o", "p" : strSchluessel &= "2"
                Case "q", "r", "s", "t" : strSchluessel &= "3"
                Case "u", "v", "w", "x" : strSchluessel &= "1"
                Case "y", "z", "0", "1" : strSchluessel &= "3"
                Case "2", "3", "4", "5" : strSchluessel &= "1"
                Case "6", "7", "8", "9" : strSchluessel &= "2"
                Case Else : strSchluessel &= Int((i) / 2)
            End Select
        Next
        X0 = 2 : Y0 = 12 : D0 = 1432
        VMajor = My.Application.Info.Version.Major
        VMinor = My.Application.Info.Version.Minor
        VRevision = My.Application.Info.Version.Revision
        If vGueltig Then
            ' Digit 1, digits 2–3 and digits 4–7 are each read as numbers, offset by Major+2,
            ' Minor+12 and Revision+1432, and joined without padding. For "2112233" this gives
            ' (4+Major), (23+Minor) and (3665+Revision), so the key changes with each new version.
            strSchluessel = (CInt(Left(strSchluessel, 1)) + VMajor + X0).ToString() &
                           (CInt(Mid(strSchluessel, 2, 2)) + VMinor + Y0).ToString() &
                           (CInt(Mid(strSchluessel, 4, 4)) + VRevision + D0).ToString()
        Else
            strSchluessel = (VMajor + X0).ToString()
            strSchluessel &= (VMinor + Y0).ToString()
            strSchluessel &= (VRevision + D0).ToString()
        End If

        Return strSchluessel
    End Function

    Public Function PasswortPruefen(strPasswort As String) As Boolean
        Dim PwHasher As New SecurePasswordHasher
        Dim HashOfInput As String = PwHasher.DoHash(UCase(strPasswort))
        ' Matching is case-insensitive because the input is upper-cased before hashing.
        If HashList.Contains(HashOfInput) Then
            PasswortPruefen = True
        Else
            PasswortPruefen = False
        End If
    End Function

    Public Function FreigabeSchreiben(flgGueltig As Boolean) As Boolean
        Dim regEintrag As RegistryKey
        Try
            ' Opens the key for writing and creates it if it does not exist; any registry error
            ' makes the result False.
            regEintrag = Registry.CurrentUser.OpenSubKey(m_RegSchluesselSCC, True)
            If regEintrag Is Nothing Then
                regEintrag = Registry.CurrentUser.CreateSubKey(m_RegSchluesselSCC, RegistryKeyPermissionCheck.Default)
            End If
            ' The cached Freigabe flag is not updated here; callers set the property themselves.
            regEintrag.SetValue(cRegPasswort, FreigabeSchluessel(flgGueltig))
            FreigabeSchreiben = True
        Catch err As Exception
            FreigabeSchreiben = False
        End Try

    End Function


End Class
