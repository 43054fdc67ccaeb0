' Loads a question catalogue from an OleDb database into memory and serves it to the
' interface-based entity and list objects. InitAppData fills five cached lists in a fixed
' parent-to-child order, and each row's parent is resolved by number against the list loaded just
' before it. The LoadData overloads then dispatch on the runtime type name of the entity (and, for
' lists, of the parent) and mostly answer from these caches rather than the database. Version
' info, blocked questions and booklets are read directly, booklets from a second database;
' blocking and releasing a question write back to SCCFragen. Time spent in the direct reads
' accumulates in Zeit.
Imports CYRENO.DB.Connector.Interfaces
Imports OleDb

Public Class ObjectStore

    Implements CYRENO.DB.Connector.Interfaces.IObjectStore

#Region "Definitions"
    ' Database Connector
    Friend m_DBConnector As CYRENO.DB.Connector.DBConnector
    ' List members for access via SCC
    Friend jr_Sachgebiete As ListSachgebiete
    ''' <summary>
    ''' The jr_Lies* methods replace these lists wholesale, and each later list needs the earlier
    ''' ones loaded so it can resolve parent numbers into objects.
    ''' </summary>
    Friend jr_Themen As ListThemen
    Friend jr_Lernziele As ListLernziele
    Friend jr_Fragen As ListFragen
    Friend jr_Antworten As ListAntworten

#End Region

    Public Property DBConnector() As CYRENO.DB.Connector.DBConnector Implements CYRENO.DB.Connector.Interfaces.IObjectStore.DBConnector
        Get
            Return m_DBConnector
        End Get
        Set(value As CYRENO.DB.Connector.DBConnector)
            m_DBConnector = value
        End Set
    End Property
    ''' <summary>
    ''' Builds the whole in-memory cache in one pass and closes the shared connection at the end.
    ''' Callers of LoadData, LiesFragenZuAufgabenheft and the cache lookups depend on this having
    ''' run first.
    ''' </summary>
    Public Function InitAppData() As Boolean
        If Me.m_DBConnector.Connection.State <> ConnectionState.Open Then m_DBConnector.Connect()
        ' The order is required: Themen look up Sachgebiete, Lernziele look up Themen, Fragen look
        ' up Lernziele and Antworten look up Fragen. Swapping two calls would make a lookup run
        ' against a list that is still Nothing or out of date.
        jr_LiesSachgebiete()
        jr_LiesThemen()
        jr_LiesLernziele()
        jr_LiesFragen()
        jr_LiesAntworten()
        ' Later direct reads reopen the connection through their own State check, so closing it
        ' here is safe for them.
        m_DBConnector.Connection.Close()

        InitAppData = True
    End Function

#Region "SCC Read by reader"
    ''' <summary>
    ''' Running total of milliseconds spent in the timed direct reads, exposed through Zeit and
    ''' never reset.
    ''' </summary>
    Private m_Zeit As Integer = 0
    ''' <summary>
    ''' m_t1 and m_t2 are shared by all timed methods, so a measurement is only meaningful while a
    ''' single timed read runs at a time.
    ''' </summary>
    Private m_t1 As Integer
    Private m_t2 As Integer
    Private Function jr_LiesSachgebiete() As Boolean

        ' A fresh list replaces the previous one, so objects handed out earlier keep pointing at
        ' the old instances.
        jr_Sachgebiete = New ListSachgebiete
        If Me.m_DBConnector.Connection.State <> ConnectionState.Open Then m_DBConnector.Connect()
        Dim strSQL = "SELECT * FROM SCCSachgebiete ORDER BY SachgebietKurz ASC"
        ' The reader runs on the shared connection and is closed before the next method opens its
        ' own reader on it.
        Dim rdr As OleDbDataReader = New OleDbCommand() With {.CommandText = strSQL, .Connection = m_DBConnector.Connection}.ExecuteReader()

        While rdr.Read()
            Dim obj As ISachgebiet = New Sachgebiet
            ' The key column is read without a DBNull check, so every row must have a
            ' SachgebietNr.
            obj.IntID = rdr("SachgebietNr")
            ' Columns holding DBNull are skipped, which leaves the property at whatever default
            ' the new object has.
            If Not DBNull.Value.Equals(rdr("SachgebietKurz")) Then obj.Kuerzel = rdr("SachgebietKurz").ToString
            If Not DBNull.Value.Equals(rdr("SachgebietText")) Then obj.Beschreibung = rdr("SachgebietText").ToString
            If Not DBNull.Value.Equals(rdr("LZPruefZahl")) Then obj.AnzahlPruefFragen = CInt(rdr("LZPruefZahl"))
            obj.IsLoaded = True
            obj.Store = Me
            jr_Sachgebiete.Add(obj)
        End While
        rdr.Close()
        jr_Sachgebiete.IsLoaded = True

        Return True
    End Function

    Private Function jr_LiesThemen() As Boolean

        jr_Themen = New ListThemen
        If Me.m_DBConnector.Connection.State <> ConnectionState.Open Then m_DBConnector.Connect()
        Dim strSQL = "SELECT * FROM SCCThemen ORDER BY ThemaKurz ASC"
        Dim rdr As OleDbDataReader = New OleDbCommand() With {.CommandText = strSQL, .Connection = m_DBConnector.Connection}.ExecuteReader()

        While rdr.Read()
            Dim obj As IThema = New Thema
            obj.IntID = rdr("ThemaNr")
            If Not DBNull.Value.Equals(rdr("ThemaKurz")) Then obj.Kuerzel = rdr("ThemaKurz").ToString
            If Not DBNull.Value.Equals(rdr("ThemaText")) Then obj.Beschreibung = rdr("ThemaText").ToString
            obj.IsLoaded = True
            obj.Store = Me
            ' Passes the raw SachgebietNr column value to the lookup on the already loaded
            ' Sachgebiete list, which links each Thema to that shared parent instance.
            obj.Sachgebiet = jr_Sachgebiete.jr_GetSachgebietBySachgebietNr(rdr("SachgebietNr"))

            jr_Themen.Add(obj)
        End While
        rdr.Close()
        jr_Themen.IsLoaded = True

        Return True
    End Function

    Private Function jr_LiesLernziele() As Boolean

        jr_Lernziele = New ListLernziele
        If Me.m_DBConnector.Connection.State <> ConnectionState.Open Then m_DBConnector.Connect()
        Dim strSQL = "SELECT * FROM SCCLernziele ORDER BY LernzielKurz ASC"
        Dim rdr As OleDbDataReader = New OleDbCommand() With {.CommandText = strSQL, .Connection = m_DBConnector.Connection}.ExecuteReader()

        While rdr.Read()
            Dim obj As ILernziel = New Lernziel
            obj.IntID = rdr("LernzielNr")
            If Not DBNull.Value.Equals(rdr("LernzielKurz")) Then obj.Kuerzel = rdr("LernzielKurz").ToString
            If Not DBNull.Value.Equals(rdr("LernzielText")) Then obj.Beschreibung = rdr("LernzielText").ToString
            obj.IsLoaded = True
            obj.Store = Me
            ' Resolved against jr_Themen, so Themen must be loaded before Lernziele.
            obj.Thema = jr_Themen.jr_GetThemaByThemaNr(rdr("ThemaNr"))

            jr_Lernziele.Add(obj)
        End While
        rdr.Close()
        jr_Lernziele.IsLoaded = True

        Return True
    End Function

    Private Function jr_LiesFragen() As Boolean

        jr_Fragen = New ListFragen
        If Me.m_DBConnector.Connection.State <> ConnectionState.Open Then m_DBConnector.Connect()
        Dim strSQL = "SELECT * FROM SCCFragen ORDER BY FrageKurz ASC"
        Dim rdr As OleDbDataReader = New OleDbCommand() With {.CommandText = strSQL, .Connection = m_DBConnector.Connection}.ExecuteReader()

        While rdr.Read()
            Dim obj As IFrage = New Frage
            obj.IntID = rdr("FrageNr")
            If Not DBNull.Value.Equals(rdr("FrageKurz")) Then obj.Kuerzel = rdr("FrageKurz").ToString
            If Not DBNull.Value.Equals(rdr("FrageText")) Then obj.Text = rdr("FrageText").ToString
            If Not DBNull.Value.Equals(rdr("FrageTyp")) Then obj.Typ = rdr("FrageTyp").ToString
            If Not DBNull.Value.Equals(rdr("Richtig")) Then obj.RichtigeAntwort = rdr("Richtig").ToString
            ' CBool turns any nonzero value into True, so a stored 1 and a stored -1 both read as
            ' blocked, and 0 reads as free.
            If Not DBNull.Value.Equals(rdr("Gesperrt")) Then obj.Gesperrt = CBool(rdr("Gesperrt"))
            obj.IsLoaded = True
            obj.Store = Me
            ' Resolved against jr_Lernziele, so Lernziele must be loaded before Fragen.
            obj.Lernziel = jr_Lernziele.jr_GetLernzielByLernzielNr(rdr("LernzielNr"))

            jr_Fragen.Add(obj)
        End While
        rdr.Close()
        jr_Fragen.IsLoaded = True

        Return True
    End Function

    Private Function jr_LiesAntworten() As Boolean

        jr_Antworten = New ListAntworten
        If Me.m_DBConnector.Connection.State <> ConnectionState.Open Then m_DBConnector.Connect()
        Dim strSQL = "SELECT * FROM SCCAntworten ORDER BY AntwortNr ASC"
        Dim rdr As OleDbDataReader = New OleDbCommand() With {.CommandText = strSQL, .Connection = m_DBConnector.Connection}.ExecuteReader()

        While rdr.Read()
            Dim obj As IAntwort = New Antwort
            obj.IntID = rdr("AntwortNr")
            If Not DBNull.Value.Equals(rdr("AntwortKurz")) Then obj.Kuerzel = rdr("AntwortKurz").ToString
            If Not DBNull.Value.Equals(rdr("AntwortText")) Then obj.Text = rdr("AntwortText").ToString
            obj.IsLoaded = True
            obj.Store = Me
            ' Resolved against jr_Fragen, which is loaded just before the Antworten.
            obj.Frage = jr_Fragen.jr_GetFrageByFrageNr(rdr("FrageNr"))

            jr_Antworten.Add(obj)
        End While
        rdr.Close()
        jr_Antworten.IsLoaded = True

        Return True
    End Function
#End Region

    ''' <summary>
    ''' Chooses a loader from the list's runtime type name and, for child lists, checks that the
    ''' parent's type matches. A list paired with the wrong parent type returns False and nothing is
    ''' loaded.
    ''' </summary>
    Public Function LoadData(Entity As SCCDataEntity, Parent As SCCDataEntity) As Boolean Implements CYRENO.DB.Connector.Interfaces.IObjectStore.LoadData
        ' GetType.Name gives the concrete class name, for example "ListThemen", so the concrete
        ' names in each Case are the ones that match here.
        Select Case Entity.GetType.Name
            Case "ListAntworten", "IListAntworten"
                Select Case Parent.GetType.Name
                    Case "IFrage", "Frage"
                        Return LiesAntworten(Entity, Parent)
                    Case Else
                        Return False
                End Select

            Case "ListFragen", "IListFragen"
                Select Case Parent.GetType.Name
                    Case "ILernziel", "Lernziel"
                        Return LiesFragen(Entity, Parent)
                    Case Else
                        Return False
                End Select

            Case "ListLernziele", "IListLernziele"
                Select Case Parent.GetType.Name
                    Case "IThema", "Thema"
                        Return LiesLernziele(Entity, Parent)
                    Case Else
                        Return False
                End Select

            ' Sachgebiete are the top level, so Parent is not inspected and may be Nothing here.
            ' The other list branches call Parent.GetType and need a parent object.
            Case "ListSachgebiete", "IListSachgebiete"

                Return LiesSachgebiete(Entity, Nothing)

            Case "ListThemen", "IListThemen"
                Select Case Parent.GetType.Name
                    Case "ISachgebiet", "Sachgebiet"
                        Return LiesThemen(Entity, Parent)
                    Case Else
                        Return False
                End Select

            ' Version info takes no parent and no id, so 0 is passed through.
            Case "DBVersionInfo", "IDBVersionInfo"

                Return LiesDBVersionInfo(Entity, 0)
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Single-object overload keyed by the numeric id. Most branches answer from the cache, while
    ''' DBVersionInfo and Aufgabenheft read from the database.
    ''' </summary>
    Public Function LoadData(Entity As SCCDataEntity, id As Integer) As Boolean Implements CYRENO.DB.Connector.Interfaces.IObjectStore.LoadData
        Select Case Entity.GetType.Name
            Case "Antwort", "IAntwort"
                Return LiesAntwort(Entity, id)
            Case "Frage", "IFrage"
                Entity = LiesFrage(id)
                Return True
            Case "Lernziel", "ILernziel"
                Entity = LiesLernziel(id)
                Return True
            Case "Sachgebiet", "ISachgebiet"
                Entity = LiesSachgebiet(id)
                Return True
            Case "Thema", "IThema"
                Entity = LiesThema(id)
                Return True
            Case "DBVersionInfo", "IDBVersionInfo"

                Return LiesDBVersionInfo(Entity, 0)
            ' Passes on LiesAufgabenheft's result, which is False when no booklet row has this
            ' number.
            Case "Aufgabenheft", "IAufgabenheft"

                Return LiesAufgabenheft(Entity, id)
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Lookup by short code; only questions are supported, and every other type returns False.
    ''' </summary>
    Public Function LoadData(Entity As SCCDataEntity, Kuerzel As String) As Boolean
        Select Case Entity.GetType.Name
            Case "Frage", "IFrage"
                Entity = LiesFrageMitKuerzel(Kuerzel)
                Return True
            Case Else
                Return False
        End Select
    End Function


#Region "LoadData SCC"
    Private Function LiesAntworten(objListe As IListAntworten, objParent As IFrage) As Boolean
        ' Filters the cached answers in memory by comparing parent IntIDs rather than references,
        ' so a parent object from elsewhere still matches. For example, objParent.IntID = 7
        ' selects every cached answer whose Frage.IntID is 7.
        Dim lstAntworten = jr_Antworten.m_dict.Values.Where(Function(a) a.Frage.IntID = objParent.IntID).ToList
        For Each objAntwort As IAntwort In lstAntworten
            ' Re-points each cached child at the caller's parent instance, so after this the cache
            ' and the caller share that object.
            objAntwort.Frage = objParent
            ' objListe is appended to, not cleared, so loading into the same list twice adds the
            ' items again.
            objListe.Add(objAntwort)
        Next
        objListe.IsLoaded = True

        Return True
    End Function

    Private Function LiesFragen(objListe As IListFragen, objParent As ILernziel) As Boolean
        ' Same in-memory filter as for answers, but it walks m_list instead of a dictionary, which
        ' keeps the cached order by FrageKurz.
        Dim lstFragen = jr_Fragen.m_list.Where(Function(f) f.Lernziel.IntID = objParent.IntID).ToList
        For Each objFrage As IFrage In lstFragen
            objFrage.Lernziel = objParent
            objListe.Add(objFrage)
        Next
        objListe.IsLoaded = True

        Return True
    End Function

    ''' <summary>
    ''' Reads the database directly rather than the cache. It produces new Frage objects that are
    ''' separate from jr_Fragen and have no Lernziel set. The elapsed time is added to m_Zeit.
    ''' </summary>
    Public Function LiesGesperrteFragen(objListe As IListFragen) As Boolean
        m_t1 = My.Computer.Clock.TickCount()

        If Me.m_DBConnector.Connection.State <> ConnectionState.Open Then m_DBConnector.Connect()
        Dim strSQL = "SELECT * FROM SCCFragen WHERE Gesperrt = -1 ORDER BY FrageKurz ASC"
        Dim rdr As OleDbDataReader = New OleDbCommand() With {.CommandText = strSQL, .Connection = m_DBConnector.Connection}.ExecuteReader()

        While rdr.Read()
            Dim obj As IFrage = New Frage
            obj.IntID = rdr("FrageNr")
            If Not DBNull.Value.Equals(rdr("FrageKurz")) Then obj.Kuerzel = rdr("FrageKurz").ToString
            If Not DBNull.Value.Equals(rdr("FrageText")) Then obj.Text = rdr("FrageText").ToString
            If Not DBNull.Value.Equals(rdr("FrageTyp")) Then obj.Typ = rdr("FrageTyp").ToString
            If Not DBNull.Value.Equals(rdr("Richtig")) Then obj.RichtigeAntwort = rdr("Richtig").ToString
            If Not DBNull.Value.Equals(rdr("Gesperrt")) Then obj.Gesperrt = CBool(rdr("Gesperrt"))
            obj.IsLoaded = True
            obj.Store = Me

            objListe.Add(obj)
        End While
        rdr.Close()
        objListe.IsLoaded = True

        m_t2 = My.Computer.Clock.TickCount()
        ' For example, m_t1 = 1000 and m_t2 = 1250 add 250 milliseconds to the running total.
        m_Zeit += m_t2 - m_t1

        Return True
    End Function

    Private Function LiesLernziele(objListe As IListLernziele, objParent As IThema) As Boolean
        ' Filters the cached Lernziele by Thema.IntID and re-points each one at objParent, like
        ' LiesAntworten.
        Dim lstLernziele = jr_Lernziele.m_dict.Values.Where(Function(l) l.Thema.IntID = objParent.IntID).ToList
        For Each objLernziel As ILernziel In lstLernziele
            objLernziel.Thema = objParent
            objListe.Add(objLernziel)
        Next
        objListe.IsLoaded = True

        Return True
    End Function

    ''' <summary>
    ''' Copies every cached Sachgebiet into the list; objParent is not used.
    ''' </summary>
    Private Function LiesSachgebiete(objListe As IListSachgebiete, objParent As IThema) As Boolean
        For Each obj As ISachgebiet In jr_Sachgebiete
            objListe.Add(obj)
        Next
        objListe.IsLoaded = True

        Return True
    End Function

    Private Function LiesThemen(objListe As IListThemen, objParent As ISachgebiet) As Boolean
        ' Filters the cached Themen by Sachgebiet.IntID and re-points each one at objParent.
        Dim lstThemen = jr_Themen.m_dict.Values.Where(Function(t) t.Sachgebiet.IntID = objParent.IntID).ToList
        For Each objThema As IThema In lstThemen
            objThema.Sachgebiet = objParent
            objListe.Add(objThema)
        Next
        objListe.IsLoaded = True

        Return True
    End Function

    Private Function LiesAntwort(objElement As IAntwort, IntId As Integer) As Boolean
        objElement = jr_Antworten.m_dict.Values.Where(Function(a) a.IntID = IntId).FirstOrDefault
        objElement.IsLoaded = True
        objElement.Store = Me

        Return True
    End Function

    Private Function LiesFrage(IntId As Integer) As IFrage
        ' Linear search of the cached questions; with duplicate ids, the first one in FrageKurz
        ' order wins.
        Dim Frage As IFrage = jr_Fragen.m_list.Where(Function(f) f.IntID = IntId).FirstOrDefault
        Frage.IsLoaded = True
        Frage.Store = Me

        Return Frage
    End Function

    Private Function LiesFrageMitKuerzel(StrFragekurz As String) As IFrage
        ' Takes the first cached question whose Kuerzel equals the given text; the booklet loader
        ' resolves each stored short code through this.
        Dim Frage As IFrage = jr_Fragen.m_list.Where(Function(f) f.Kuerzel = StrFragekurz).FirstOrDefault
        Frage.IsLoaded = True
        Frage.Store = Me

        Return Frage
    End Function

    Private Function LiesLernziel(IntId As Integer) As ILernziel
        Dim objLernziel As ILernziel = jr_Lernziele.m_dict.Values.Where(Function(l) l.IntID = IntId).FirstOrDefault
        objLernziel.IsLoaded = True
        objLernziel.Store = Me

        Return objLernziel
    End Function

    Private Function LiesThema(IntId As Integer) As IThema
        Dim objThema As IThema = jr_Themen.m_dict.Values.Where(Function(t) t.IntID = IntId).FirstOrDefault
        objThema.IsLoaded = True
        objThema.Store = Me

        Return objThema
    End Function

    Private Function LiesSachgebiet(IntId As Integer) As ISachgebiet
        Dim objSachgebiet As ISachgebiet = jr_Sachgebiete.m_dict.Values.Where(Function(s) s.IntID = IntId).FirstOrDefault
        objSachgebiet.IsLoaded = True
        objSachgebiet.Store = Me

        Return objSachgebiet
    End Function

    ''' <summary>
    ''' Reads only the first row of the Info table; IntId is not used. If the table is empty, the
    ''' object stays unchanged and True is still returned.
    ''' </summary>
    Private Function LiesDBVersionInfo(objElement As IDBVersionInfo, IntId As Integer) As Boolean
        m_t1 = My.Computer.Clock.TickCount()

        If Me.m_DBConnector.Connection.State <> ConnectionState.Open Then m_DBConnector.Connect()
        Dim strSQL = "SELECT * FROM Info"
        Dim rdr As OleDbDataReader = New OleDbCommand() With {.CommandText = strSQL, .Connection = m_DBConnector.Connection}.ExecuteReader()

        If rdr.Read() Then
            If Not DBNull.Value.Equals(rdr("Name")) Then objElement.Name = rdr("Name").ToString
            If Not DBNull.Value.Equals(rdr("Typ")) Then objElement.Typ = rdr("Typ").ToString
            If Not DBNull.Value.Equals(rdr("Version")) Then objElement.Version = rdr("Version").ToString
            objElement.IsLoaded = True
            objElement.Store = Me
        End If
        rdr.Close()

        m_t2 = My.Computer.Clock.TickCount()
        m_Zeit += m_t2 - m_t1

        Return True
    End Function

    Private Function LiesAufgabenheft(objElement As IAufgabenheft, IntId As Integer) As Boolean
        m_t1 = My.Computer.Clock.TickCount()

        ' The booklets are kept in their own file, the one Aufgabenheft writes them to.
        Dim cnUSR As New OleDbConnection(My.Settings.connStrSCCUSR & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
        ' Uses its own connection, built from the settings string, instead of m_DBConnector. It is
        ' opened and closed within this method.
        cnUSR.Open()
        ' The numeric id goes straight into the text, so 12 gives "SELECT * FROM SCCAufgabenhefte
        ' WHERE HeftNr = 12".
        Dim strSQL = "SELECT * FROM SCCAufgabenhefte WHERE HeftNr = " & IntId
        Dim rdr As OleDbDataReader = New OleDbCommand() With {.CommandText = strSQL, .Connection = cnUSR}.ExecuteReader()

        ' With no matching row, the method leaves before the timing code runs, so this path adds
        ' nothing to m_Zeit.
        If Not rdr.HasRows Then cnUSR.Close() : Return False

        While rdr.Read
            ' IntID and HeftNr both come from the HeftNr column; if several rows match, the values
            ' of the last row remain.
            objElement.IntID = CInt(rdr("HeftNr"))
            objElement.HeftNr = CInt(rdr("HeftNr"))
            If Not DBNull.Value.Equals(rdr("HeftGUID")) Then objElement.HeftGUID = rdr("HeftGUID").ToString
            If Not DBNull.Value.Equals(rdr("Ort")) Then objElement.Ort = rdr("Ort").ToString
            If Not DBNull.Value.Equals(rdr("Datum")) Then objElement.Datum = rdr("Datum").ToString
            If Not DBNull.Value.Equals(rdr("Pruefer")) Then objElement.Pruefer = rdr("Pruefer").ToString
            If Not DBNull.Value.Equals(rdr("Bearbeitungsstand")) Then objElement.Bearbeitungsstand = rdr("Bearbeitungsstand").ToString
            If Not DBNull.Value.Equals(rdr("Titel")) Then objElement.Titel = rdr("Titel").ToString
            If Not DBNull.Value.Equals(rdr("Untertitel")) Then objElement.Untertitel = rdr("Untertitel").ToString
            If Not DBNull.Value.Equals(rdr("Seitentitel")) Then objElement.Seitentitel = rdr("Seitentitel").ToString
            If Not DBNull.Value.Equals(rdr("ArbeitsblattTitel")) Then objElement.ArbeitsblattTitel = rdr("ArbeitsblattTitel").ToString
            If Not DBNull.Value.Equals(rdr("LoesungsmatrixTitel")) Then objElement.LösungsmatrixTitel = rdr("LoesungsmatrixTitel").ToString

            ' Both question lists are kept as semicolon-separated short codes;
            ' LiesFragenZuAufgabenheft later splits them and turns them into objects.
            If Not DBNull.Value.Equals(rdr("Fragen")) Then objElement.ListeDerFragen = rdr("Fragen").ToString
            If Not DBNull.Value.Equals(rdr("FragenSortiert")) Then objElement.ListeDerFragenSortiert = rdr("FragenSortiert").ToString

            objElement.IsLoaded = True
            objElement.Store = Me
        End While
        cnUSR.Close()
        m_t2 = My.Computer.Clock.TickCount()
        m_Zeit += m_t2 - m_t1
        Return True
    End Function

    ''' <summary>
    ''' Resolves the booklet's stored short codes into cached Frage objects, so InitAppData must
    ''' have run. bHatGesperrteFragen is only ever set to True here, so the caller has to start it
    ''' at False.
    ''' </summary>
    Public Sub LiesFragenZuAufgabenheft(objAufgabenheft As Aufgabenheft, ByRef bHatGesperrteFragen As Boolean)
        ' For example, "F01;F07" gives two codes, which are looked up and added to Fragen in that
        ' order.
        Dim lstFragen() = objAufgabenheft.ListeDerFragen.Split(";"c)
        For Each strFrage As String In lstFragen
            Dim objFrage As IFrage = LiesFrageMitKuerzel(strFrage)
            If objFrage.Gesperrt Then bHatGesperrteFragen = True
            objAufgabenheft.Fragen.Add(objFrage)
        Next

        ' The sorted list is resolved the same way, but it does not affect bHatGesperrteFragen;
        ' only the unsorted list decides that flag.
        Dim lstFragenSortiert() = objAufgabenheft.ListeDerFragenSortiert.Split(";"c)
        For Each strFrage As String In lstFragenSortiert
            Dim objFrage As IFrage = LiesFrageMitKuerzel(strFrage)
            objAufgabenheft.FragenSortiert.Add(objFrage)
        Next
    End Sub
    ''' <summary>
    ''' Sets the Gesperrt column of the question's database row to 1, matched by short code. The
    ''' cached Frage objects are not changed here, and the connection is left open.
    ''' </summary>
    Public Function FrageSperren(objFrage As Frage) As Boolean
        If Me.m_DBConnector.Connection.State <> ConnectionState.Open Then
            m_DBConnector.Connect()
        End If

        ' OleDb binds "?" placeholders by position, so the parameter name passed below has no
        ' effect on the match.
        Dim cmd As New OleDbCommand("UPDATE SCCFragen SET Gesperrt = 1 WHERE FrageKurz = ?", m_DBConnector.Connection)
        ' A Kuerzel of Nothing is sent as an empty string instead.
        cmd.Parameters.AddWithValue("@FrageKurz", If(objFrage.Kuerzel, String.Empty))
        Dim Succs As Integer = cmd.ExecuteNonQuery()
        ' Returns True only when exactly one row changed; no match or several rows with the same
        ' short code give False.
        If Succs = 1 Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Counterpart of FrageSperren that writes 0, with the same positional parameter and
    ''' exactly-one-row result.
    ''' </summary>
    Public Function FrageFreigeben(FrageKuerzel As String) As Boolean
        If Me.m_DBConnector.Connection.State <> ConnectionState.Open Then
            m_DBConnector.Connect()
        End If

        Dim cmd As New OleDbCommand("UPDATE SCCFragen SET Gesperrt = 0 WHERE FrageKurz = ?", m_DBConnector.Connection)
        cmd.Parameters.AddWithValue("@FrageKurz", If(FrageKuerzel, String.Empty))
        Dim Succs As Integer = cmd.ExecuteNonQuery()
        If Succs = 1 Then Return True Else Return False
    End Function
#End Region

    Public Function SaveData(Entity As SCCDataEntity) As Boolean Implements CYRENO.DB.Connector.Interfaces.IObjectStore.SaveData
        Return False
    End Function

    Public Function Delete(Entity As SCCDataEntity) As Boolean Implements CYRENO.DB.Connector.Interfaces.IObjectStore.Delete
        Return False
    End Function

    ''' <summary>
    ''' Total milliseconds measured by the timed reads since this store was created.
    ''' </summary>
    Public ReadOnly Property Zeit() As Integer Implements CYRENO.DB.Connector.Interfaces.IObjectStore.Zeit
        Get
            Return m_Zeit
        End Get
    End Property

End Class
