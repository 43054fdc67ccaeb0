''' <summary>The booklet editor: its rows, the question boxes and the selections.</summary>
Public Class EditorTests

    <Fact>
    Public Sub Editor_BuildsOneColumnPerArea_WithItsRowCount()
        ' The editor is built directly on a fresh catalogue, with no main window.
        Dim edt As EditorAufgabenheft = NeuerEditor()
        Dim lstZeilen = Zeilen(edt)
        ' The 70 rows are split across the areas; box names carry the area letter, so H has 7 rows
        ' and G has 2.
        Assert.Equal(70, lstZeilen.Count)
        Assert.Equal(7, lstZeilen.Where(Function(z) z.Item1.Name.StartsWith("cbxLernziele_H_")).Count)
        Assert.Equal(2, lstZeilen.Where(Function(z) z.Item2.Name.StartsWith("cbxFragen_G_")).Count)
        ' "Leer", the area's 15 Lernziele, "Zufallswert"
        Assert.Equal(17, lstZeilen(0).Item1.Items.Count)
    End Sub

    <Fact>
    Public Sub ChoosingALernziel_OffersItsQuestions_WithoutLockedOnes()
        Dim zeile = Zeilen(NeuerEditor())(0)
        ' Index 1 is the first Lernziel after "Leer"; its question box lists "Leer", then the
        ' unlocked questions, then "Zufallswert", so the locked A01-F2 is left out. Going back to
        ' index 0 empties the question box.
        zeile.Item1.SelectedIndex = 1
        Assert.Equal({"Leer", "A01-F1", "A01-M1", "Zufallswert"}, zeile.Item2.Items.Cast(Of Object).Select(Function(o) o.ToString))
        zeile.Item1.SelectedIndex = 0
        Assert.Empty(zeile.Item2.Items)
    End Sub

    <Fact>
    Public Sub RandomFillFK_Gives32To35TypM_WithNoLernzielTwiceInAnArea()
        Dim edt As EditorAufgabenheft = NeuerEditor()
        ' The fill is random, so five runs check the count range and the per-area rule more than
        ' once.
        For iDurchlauf As Integer = 1 To 5
            Dim iAnzahlM As Integer = edt.AuswahlAlleZufallFK()
            Assert.InRange(iAnzahlM, 32, 35)
            Dim lstFragen = Alle(Of IFrage)(edt.AuswahlFragen).ToList
            Assert.Equal(70, lstFragen.Count)
            Assert.Equal(iAnzahlM, lstFragen.Where(Function(f) f.Typ = "M").Count)
            For Each grp In lstFragen.GroupBy(Function(f) f.Lernziel.Thema.Sachgebiet.Kuerzel)
                ' If the distinct count equals the group count, no Lernziel appears twice within
                ' one area.
                Assert.Equal(grp.Count, grp.Select(Function(f) f.Lernziel).Distinct.Count)
            Next
        Next
    End Sub

    <Fact>
    Public Sub RandomFillMA_RepeatsNoLernzielOrQuestion_AndAuswahlAufhebenClearsIt()
        Dim edt As EditorAufgabenheft = NeuerEditor()
        ' Rows that draw a Lernziel whose questions are all locked draw again.
        For Each objLernziel As ILernziel In ErsteLernziele(edt.Sachgebiete).Take(3)
            Alle(Of IFrage)(objLernziel.Fragen).ForEach(Sub(f) f.Gesperrt = True)
        Next
        ' The first three Lernziele of A1 have only locked questions, but the fill must still
        ' succeed and not return -1.
        Assert.NotEqual(-1, edt.AuswahlAlleZufallMA())
        Dim lstFragen = Alle(Of IFrage)(edt.AuswahlFragen).ToList
        Assert.Equal(70, lstFragen.Count)
        ' The MA fill is stricter than FK: all 70 Lernziele differ across the whole booklet, not
        ' just within each area.
        Assert.Equal(70, lstFragen.Select(Function(f) f.Lernziel).Distinct.Count)
        Assert.False(lstFragen.Any(Function(f) f.Gesperrt))
        edt.AuswahlAufheben()
        Assert.Equal(0, edt.AuswahlFragen.Count)
        ' After AuswahlAufheben no Lernziel box has a selection and every question box is empty.
        Assert.True(Zeilen(edt).All(Function(z) z.Item1.SelectedIndex = -1 AndAlso z.Item2.Items.Count = 0))
    End Sub

    <Fact>
    Public Sub AuswahlFragen_ListsByAreaThenRow_SkippingEmptyRows()
        Dim lstZeilen = Zeilen(NeuerEditor())
        ' The rows are chosen in reverse order, yet the result follows row order; rows 0 and 2 may
        ' hold the same question, and row 6 lies in area B.
        For Each iZeile As Integer In {6, 2, 0}
            lstZeilen(iZeile).Item1.SelectedIndex = 1
            lstZeilen(iZeile).Item2.SelectedIndex = 1
        Next
        ' Row 1 has a Lernziel but "Leer" as its question, so it adds nothing to the result.
        lstZeilen(1).Item1.SelectedIndex = 1
        lstZeilen(1).Item2.SelectedIndex = 0
        ' The editor is found three Parent steps up from a row's Lernziel box.
        Dim edt As EditorAufgabenheft = lstZeilen(0).Item1.Parent.Parent.Parent
        Assert.Equal("A01-F1;A01-F1;B01-F1", edt.AuswahlFragen.GetSerialised)
    End Sub
End Class
