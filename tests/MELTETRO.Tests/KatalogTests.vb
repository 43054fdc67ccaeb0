''' <summary>Attendant.Connect, InitAppData and LoadData on the seeded catalogue.</summary>
Public Class KatalogTests

    <Fact>
    Public Sub Connect_ReadsTheInfoRow_AndAMissingFileSetsDBFileNotFound()
        ' The new folder is found through XDG_CONFIG_HOME, which NeuerDatenordner sets before
        ' Attendant connects.
        NeuerDatenordner()
        Dim objAttendant As New Attendant
        objAttendant.Connect()
        Assert.False(objAttendant.DBFileNotFound)
        Dim objInfo As New DBVersionInfo
        ' Row 0 is the info row; its ToString joins version and description with " - ".
        Assert.True(objAttendant.Store.LoadData(objInfo, 0))
        Assert.Equal("2.0 - SCC: Fragenkatalog Beispiel", objInfo.ToString)

        ' The connection is closed before the file is deleted, so the delete is not blocked by an
        ' open handle.
        objAttendant.DBConnector.Connection.Close()
        File.Delete(objAttendant.DBFile.Replace("\"c, "/"c))
        objAttendant.Connect()
        ' Connecting to a missing file sets the flag instead of throwing.
        Assert.True(objAttendant.DBFileNotFound)
    End Sub

    <Fact>
    Public Sub InitAppData_LinksAreaToAnswer_AndLoadServesEachList()
        Dim objSachgebiete As ListSachgebiete = NeueSachgebiete(NeuerAttendant())
        Assert.Equal(14, objSachgebiete.Count)
        Dim objSachgebiet As ISachgebiet = objSachgebiete.ItemAt(0)
        Assert.Equal({"A", "Rechtsgrundlagen", "5"}, {objSachgebiet.Kuerzel, objSachgebiet.Beschreibung, objSachgebiet.AnzahlPruefFragen.ToString})
        Dim objThema As IThema = Alle(Of IThema)(objSachgebiet.Themen).First
        Assert.Equal("A1", objThema.Kuerzel)
        Assert.Equal(2, objSachgebiet.Themen.Count)
        Dim objLernziel As ILernziel = Alle(Of ILernziel)(objThema.Lernziele).First
        Assert.Equal(8, objThema.Lernziele.Count)
        Assert.Equal({"A01-F1", "A01-F2", "A01-M1"}, Alle(Of IFrage)(objLernziel.Fragen).Select(Function(f) f.Kuerzel))
        ' Position 1 is A01-F2, which the seed marks locked; it is loaded all the same.
        Dim objFrage As IFrage = objLernziel.Fragen(1)
        Assert.True(objFrage.Gesperrt)
        Assert.Equal({"a", "b", "c"}, Alle(Of IAntwort)(objFrage.AuswahlAntworten).Select(Function(a) a.Kuerzel))
        ' The links from answer up to area lead back to the very same area object, so the tree is
        ' joined in both directions.
        Assert.Same(objSachgebiet, objFrage.AuswahlAntworten.ItemAt(0).Frage.Lernziel.Thema.Sachgebiet)
    End Sub

    <Fact>
    Public Sub ListAntworten_AsIList_ReadsAndInsertsByPosition()
        Dim objFrage As IFrage = Alle(Of IFrage)(ErsteLernziele(NeueSachgebiete(NeuerAttendant()))(0).Fragen)(0)
        Dim lstAntworten As IList = objFrage.AuswahlAntworten
        Assert.Same(objFrage.AuswahlAntworten.ItemAt(1), lstAntworten(1))
        Dim lstNeu As IList = New ListAntworten
        ' The inserts build [c], then [a, c], then [a, c, b], which shows that Insert places each
        ' item by position.
        lstNeu.Insert(0, lstAntworten(2))
        lstNeu.Insert(0, lstAntworten(0))
        lstNeu.Insert(2, lstAntworten(1))
        Assert.Equal({"a", "c", "b"}, Alle(Of IAntwort)(lstNeu).Select(Function(a) a.Kuerzel))
    End Sub

    <Fact>
    Public Sub ListFragen_SerialisesKuerzel_AndRandomOrderKeepsTheQuestions()
        Dim objAttendant As Attendant = NeuerAttendant()
        Dim objFragen As New ListFragen
        ' An empty list serialises to an empty string.
        Assert.Equal("", objFragen.GetSerialised)
        Dim lstAlle As List(Of IFrage) = Alle(Of ISachgebiet)(NeueSachgebiete(objAttendant)).SelectMany(Function(s) Alle(Of IThema)(s.Themen)) _
            .SelectMany(Function(t) Alle(Of ILernziel)(t.Lernziele)).SelectMany(Function(l) Alle(Of IFrage)(l.Fragen)).ToList
        For Each objFrage As IFrage In lstAlle.Take(3)
            objFragen.Add(objFrage)
        Next
        ' Codes are joined with ";" in the order they were added.
        Assert.Equal("A01-F1;A01-F2;A01-M1", objFragen.GetSerialised)
        For Each objFrage As IFrage In lstAlle.Skip(3)
            objFragen.Add(objFrage)
        Next
        Dim lstZufall As List(Of IFrage) = objFragen.GetRandomizedOrder
        ' After sorting, both lists hold the same questions; the next assertion checks that the
        ' random order differs from the catalogue order.
        Assert.Equal(lstAlle.OrderBy(Function(f) f.Kuerzel), lstZufall.OrderBy(Function(f) f.Kuerzel))
        Assert.NotEqual(lstAlle.Select(Function(f) f.Kuerzel), lstZufall.Select(Function(f) f.Kuerzel))
    End Sub
End Class
