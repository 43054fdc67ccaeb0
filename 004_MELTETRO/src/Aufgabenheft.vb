' Models one exam booklet and keeps it in memory: its type, titles, place, date, examiner and two
' question lists. It is written to the SCCAufgabenhefte table over OLE DB. The constructor fixes
' the type and default titles from bFK. When bNeuAnlage is set, it also inserts a new row at once
' with a fresh GUID and reads back the generated HeftNr. SpeichernInDB later writes every editable
' field into the row whose HeftNr matches, so HeftNr must hold the key of an existing row before
' that call. IstGespeichert becomes True after either database write, and nothing here resets it.
Imports OleDb

Public Class Aufgabenheft
    Inherits SCCDataEntity
    Implements IAufgabenheft
    ''' <summary>
    ''' Set once in the constructor; True selects type "F" and its titles, False selects type "M".
    ''' </summary>
    Dim m_flagFK As Boolean

    ''' <summary>
    ''' Key of the booklet's row; filled from the database identity on creation and used as the
    ''' WHERE filter of the UPDATE in SpeichernInDB.
    ''' </summary>
    Private m_HeftNr As Integer
    Private m_HeftGUID As String
    Private m_HeftTyp As String

    Private m_Ort As String
    Private m_Datum As String
    Private m_Bearbeitungsstand As String

    Private m_Titel As String
    Private m_Untertitel As String

    Private m_Seitentitel As String
    Private m_ArbeitsblattTitel As String
    Private m_LoesungsmatrixTitel As String
    Private m_Pruefer As String

    ''' <summary>
    ''' Both lists are created empty by the constructor, so SpeichernInDB can call GetSerialised on
    ''' them unless a caller assigns Nothing through the properties.
    ''' </summary>
    Private m_Fragen As IListFragen
    Private m_FragenSortiert As IListFragen

    ''' <summary>
    ''' These two strings are held in memory only; SpeichernInDB writes the serialised lists, not
    ''' these values.
    ''' </summary>
    Private m_ListeDerFragen As String
    Private m_ListeDerFragenSortiert As String

    ''' <summary>
    ''' Becomes True after the INSERT in the constructor or the UPDATE in SpeichernInDB; no property
    ''' setter clears it.
    ''' </summary>
    Private m_Gespeichert As Boolean

    Public Property Bearbeitungsstand As String Implements IAufgabenheft.Bearbeitungsstand
        Get
            Bearbeitungsstand = m_Bearbeitungsstand
        End Get
        Set(value As String)
            m_Bearbeitungsstand = value
        End Set
    End Property

    Public Property HeftNr As Integer Implements IAufgabenheft.HeftNr
        Get
            HeftNr = m_HeftNr
        End Get
        Set(value As Integer)
            m_HeftNr = value
        End Set
    End Property

    Public Property HeftGUID As String Implements IAufgabenheft.HeftGUID
        Get
            HeftGUID = m_HeftGUID
        End Get
        Set(value As String)
            m_HeftGUID = value
        End Set
    End Property

    Public Property HeftTyp As String Implements IAufgabenheft.HeftTyp
        Get
            HeftTyp = m_HeftTyp
        End Get
        Set(value As String)
            m_HeftTyp = value
        End Set
    End Property

    Public Property Datum As String Implements IAufgabenheft.Datum
        Get
            Datum = m_Datum
        End Get
        Set(value As String)
            m_Datum = value
        End Set
    End Property

    Public Property Ort As String Implements IAufgabenheft.Ort
        Get
            Ort = m_Ort
        End Get
        Set(value As String)
            m_Ort = value
        End Set
    End Property

    Public Property Seitentitel As String Implements IAufgabenheft.Seitentitel
        Get
            Seitentitel = m_Seitentitel
        End Get
        Set(value As String)
            m_Seitentitel = value
        End Set
    End Property

    Public Property Titel As String Implements IAufgabenheft.Titel
        Get
            Titel = m_Titel
        End Get
        Set(value As String)
            m_Titel = value
        End Set
    End Property

    Public Property Untertitel As String Implements IAufgabenheft.Untertitel
        Get
            Untertitel = m_Untertitel
        End Get
        Set(value As String)
            m_Untertitel = value
        End Set
    End Property

    Public Property ArbeitsblattTitel As String Implements IAufgabenheft.ArbeitsblattTitel
        Get
            ArbeitsblattTitel = m_ArbeitsblattTitel
        End Get
        Set(value As String)
            m_ArbeitsblattTitel = value
        End Set
    End Property

    Public Property LösungsmatrixTitel As String Implements IAufgabenheft.LösungsmatrixTitel
        Get
            LösungsmatrixTitel = m_LoesungsmatrixTitel
        End Get
        Set(value As String)
            m_LoesungsmatrixTitel = value
        End Set
    End Property

    Public Property Pruefer As String Implements IAufgabenheft.Pruefer
        Get
            Pruefer = m_Pruefer
        End Get
        Set(value As String)
            m_Pruefer = value
        End Set
    End Property

    Public Property Fragen As IListFragen Implements IAufgabenheft.Fragen
        Get
            Fragen = m_Fragen
        End Get
        Set(value As IListFragen)
            m_Fragen = value
        End Set
    End Property

    Public Property FragenSortiert As IListFragen Implements IAufgabenheft.FragenSortiert
        Get
            FragenSortiert = m_FragenSortiert
        End Get
        Set(value As IListFragen)
            m_FragenSortiert = value
        End Set
    End Property

    Public Property ListeDerFragen As String Implements IAufgabenheft.ListeDerFragen
        Get
            ListeDerFragen = m_ListeDerFragen
        End Get
        Set(value As String)
            m_ListeDerFragen = value
        End Set
    End Property

    Public Property ListeDerFragenSortiert As String Implements IAufgabenheft.ListeDerFragenSortiert
        Get
            ListeDerFragenSortiert = m_ListeDerFragenSortiert
        End Get
        Set(value As String)
            m_ListeDerFragenSortiert = value
        End Set
    End Property

    Public ReadOnly Property IstGespeichert As Boolean Implements IAufgabenheft.IstGespeichert
        Get
            IstGespeichert = m_Gespeichert
        End Get
    End Property

    ''' <summary>
    ''' bFK selects the booklet type and default titles, and bNeuAnlage decides whether a database
    ''' row is created right away. Example: New(True, True) gives HeftTyp "F", a new GUID, an
    ''' inserted row and HeftNr set to that row's identity. New(False, False) gives HeftTyp "M",
    ''' HeftNr 0 and no database access.
    ''' </summary>
    Public Sub New(ByVal bFK As Boolean, ByVal bNeuAnlage As Boolean)
        m_flagFK = bFK

        If m_flagFK Then
            m_HeftTyp = "F"
            m_Titel = "SOLMEVIO-Prüfung von Führungskräften der operativen Ebene"
            ' The subtitle breaks onto a second line between its two parts; both branches use the
            ' same text.
            m_Untertitel = "gemäß Dokument 017 des" & Environment.NewLine & "Normativen SCC-Regelwerkes"
        Else
            m_HeftTyp = "M"
            m_Titel = "SOLMEVIO-Prüfung von operativ tätigen Mitarbeitern"
            m_Untertitel = "gemäß Dokument 017 des" & Environment.NewLine & "Normativen SCC-Regelwerkes"
        End If

        ' The lists are created before any database work, so they exist even when no row is
        ' inserted.
        m_Fragen = New ListFragen
        m_FragenSortiert = New ListFragen

        If bNeuAnlage Then

            ' The GUID is generated before the INSERT so it can be stored with the new row.
            m_HeftGUID = Guid.NewGuid.ToString

            ' The connection string comes from the application settings with the Jet database
            ' password appended.
            Dim strConnString As String = My.Settings.connStrSCCUSR & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
            Dim connection As OleDb.OleDbConnection

            Dim command As OleDb.OleDbCommand
            Dim commandGetId As OleDb.OleDbCommand

            connection = New OleDb.OleDbConnection(strConnString)

            ' Only HeftGUID and HeftTyp are written on creation; SpeichernInDB fills the other
            ' columns later.
            command = New OleDb.OleDbCommand("INSERT INTO SCCAufgabenhefte(HeftGUID, HeftTyp) VALUES (@HeftGUID, @HeftTyp)", connection)
            ' OLE DB binds parameters by position rather than by name, so they must be added in
            ' the order their placeholders appear in the SQL.
            command.Parameters.AddWithValue("@HeftGUID", m_HeftGUID)
            command.Parameters.AddWithValue("@HeftTyp", m_HeftTyp)
            ' @@IDENTITY returns the last identity value generated on this connection, so it has
            ' to run on the same open connection directly after the INSERT.
            commandGetId = New OleDb.OleDbCommand("SELECT @@IDENTITY", connection)

            connection.Open()

            command.ExecuteNonQuery()
            ' ExecuteScalar returns an Object, which CInt turns into the integer key kept as
            ' HeftNr.
            m_HeftNr = CInt(commandGetId.ExecuteScalar())

            m_Gespeichert = True

            connection.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes every editable field and both serialised question lists into the existing row
    ''' identified by m_HeftNr. It creates no row itself, so HeftNr must come from the constructor's
    ''' INSERT or be set by the caller beforehand.
    ''' </summary>
    Public Sub SpeichernInDB() Implements IAufgabenheft.SpeichernInDB

        Dim strConnString As String = My.Settings.connStrSCCUSR & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        Dim connection As OleDb.OleDbConnection
        Dim command As OleDb.OleDbCommand

        connection = New OleDb.OleDbConnection(strConnString)

        ' The placeholders are listed in the same order as the parameters added below. Because OLE
        ' DB matches them by position, @HeftNr must be added last so it binds to the WHERE clause.
        command = New OleDb.OleDbCommand("UPDATE SCCAufgabenhefte SET Ort=@Ort, Datum=@Datum, Bearbeitungsstand=@Bearbeitungsstand, Titel=@Titel, Untertitel=@Untertitel, Seitentitel=@Seitentitel, ArbeitsblattTitel=@ArbeitsblattTitel, LoesungsmatrixTitel=@LoesungsmatrixTitel, Pruefer=@Pruefer, Fragen=@Fragen, FragenSortiert=@FragenSortiert WHERE HeftNr = @HeftNr", connection)

        Dim ortParameter As OleDb.OleDbParameter
        ortParameter = New OleDb.OleDbParameter("@Ort", OleDbType.VarChar, 255, "Ort")
        ' A field holding Nothing is sent as an empty string, so the column receives "" instead of
        ' a database null; every text parameter below follows the same rule.
        ortParameter.Value = IIf(IsNothing(m_Ort), "", m_Ort)
        command.Parameters.Add(ortParameter)

        Dim datumParameter As OleDb.OleDbParameter
        datumParameter = New OleDb.OleDbParameter("@Datum", OleDbType.VarChar, 255, "Datum")
        datumParameter.Value = IIf(IsNothing(m_Datum), "", m_Datum)
        command.Parameters.Add(datumParameter)

        Dim bearbeitungsstandParameter As OleDb.OleDbParameter
        bearbeitungsstandParameter = New OleDb.OleDbParameter("@Bearbeitungsstand", OleDbType.VarChar, 255, "Bearbeitungsstand")
        bearbeitungsstandParameter.Value = IIf(IsNothing(m_Bearbeitungsstand), "", m_Bearbeitungsstand)
        command.Parameters.Add(bearbeitungsstandParameter)

        Dim titelParameter As OleDb.OleDbParameter
        titelParameter = New OleDb.OleDbParameter("@Titel", OleDbType.VarChar, 255, "Titel")
        titelParameter.Value = IIf(IsNothing(m_Titel), "", m_Titel)
        command.Parameters.Add(titelParameter)

        Dim untertitelParameter As OleDb.OleDbParameter
        untertitelParameter = New OleDb.OleDbParameter("@Untertitel", OleDbType.VarChar, 255, "Untertitel")
        untertitelParameter.Value = IIf(IsNothing(m_Untertitel), "", m_Untertitel)
        command.Parameters.Add(untertitelParameter)

        Dim seitentitelParameter As OleDb.OleDbParameter
        seitentitelParameter = New OleDb.OleDbParameter("@Seitentitel", OleDbType.VarChar, 255, "Seitentitel")
        seitentitelParameter.Value = IIf(IsNothing(m_Seitentitel), "", m_Seitentitel)
        command.Parameters.Add(seitentitelParameter)

        Dim arbeitsblattTitelParameter As OleDb.OleDbParameter
        arbeitsblattTitelParameter = New OleDb.OleDbParameter("@ArbeitsblattTitel", OleDbType.VarChar, 255, "ArbeitsblattTitel")
        arbeitsblattTitelParameter.Value = IIf(IsNothing(m_ArbeitsblattTitel), "", m_ArbeitsblattTitel)
        command.Parameters.Add(arbeitsblattTitelParameter)

        Dim loesungsmatrixTitelParameter As OleDb.OleDbParameter
        loesungsmatrixTitelParameter = New OleDb.OleDbParameter("@LoesungsmatrixTitel", OleDbType.VarChar, 255, "LoesungsmatrixTitel")
        loesungsmatrixTitelParameter.Value = IIf(IsNothing(m_LoesungsmatrixTitel), "", m_LoesungsmatrixTitel)
        command.Parameters.Add(loesungsmatrixTitelParameter)

        Dim prueferParameter As OleDb.OleDbParameter
        prueferParameter = New OleDb.OleDbParameter("@Pruefer", OleDb.OleDbType.VarChar, 255, "Pruefer")
        prueferParameter.Value = IIf(IsNothing(m_Pruefer), "", m_Pruefer)
        command.Parameters.Add(prueferParameter)

        Dim fragenParameter As OleDb.OleDbParameter
        ' The question lists use a size of 1000 instead of 255, and their value is the string
        ' produced by GetSerialised.
        fragenParameter = New OleDb.OleDbParameter("@Fragen", OleDbType.VarChar, 1000, "Fragen")
        fragenParameter.Value = IIf(IsNothing(m_Fragen.GetSerialised), "", m_Fragen.GetSerialised)
        command.Parameters.Add(fragenParameter)

        Dim fragenSortiertParameter As OleDb.OleDbParameter
        fragenSortiertParameter = New OleDb.OleDbParameter("@FragenSortiert", OleDbType.VarChar, 1000, "FragenSortiert")
        fragenSortiertParameter.Value = IIf(IsNothing(m_FragenSortiert.GetSerialised), "", m_FragenSortiert.GetSerialised)
        command.Parameters.Add(fragenSortiertParameter)

        ' Added last so it matches the final placeholder, the one in the WHERE clause.
        command.Parameters.AddWithValue("@HeftNr", m_HeftNr)

        connection.Open()

        command.ExecuteNonQuery()
        connection.Close()

        ' Set only after ExecuteNonQuery returns; an exception from Open or from the UPDATE leaves
        ' the flag unchanged.
        m_Gespeichert = True

    End Sub

End Class
