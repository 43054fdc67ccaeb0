Imports System.Drawing.Printing

''' <summary>Booklets: created from the selection, saved, loaded by number, previewed.</summary>
Public Class AufgabenheftTests

    ''' <summary>
    ''' Shows a new selection window so that its controls are live for PerformClick.
    ''' </summary>
    Private Shared Function Starte() As frmAuswahl
        Dim frm As New frmAuswahl
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub CreateThenLoadInANewWindow_GivesTheSameSelectionAndFields()
        NeuerProgrammstart()
        Dim frm As frmAuswahl = Starte()
        frm.btnZufall.PerformClick()
        frm.txtOrt.Text = "Köln #2"
        frm.txtDatum.Text = "14.12.2026"
        frm.txtPruefer.Text = "Erika Muster"
        ' Creating a booklet raises exactly one dialog and numbers the first booklet 1.
        Assert.Single(MitDialogen(Sub() frm.btnAufgabenheftErstellen.PerformClick()))
        Assert.Equal("1", frm.txtHeftNr.Text)
        ' The selection is saved in serialised form before the window closes, so a second window
        ' can be compared against it.
        Dim strAuswahl As String = frm.edtAufgabenheft.AuswahlFragen.GetSerialised
        frm.Close()

        Dim frm2 As frmAuswahl = Starte()
        frm2.txtHeftNr.Text = "1"
        ' Loading booklet 1 in a fresh window raises no dialog and restores the selection and all
        ' three text fields exactly.
        Assert.Empty(MitDialogen(Sub() frm2.btnAufgabenheftLaden.PerformClick()))
        Assert.Equal(strAuswahl, frm2.edtAufgabenheft.AuswahlFragen.GetSerialised)
        Assert.Equal({"Köln #2", "14.12.2026", "Erika Muster"}, {frm2.txtOrt.Text, frm2.txtDatum.Text, frm2.txtPruefer.Text})
        ' Datei > Schließen closes the preview.
        Dim bPerMenue As Boolean = False
        Assert.Single(MitDialogen(Sub() frm2.btnVorschau.PerformClick(),
                                  Sub(dlg)
                                      Dim bGeschlossen As Boolean = False
                                      ' The handler records whether the menu item really closed
                                      ' the preview. If it did not, the test closes the dialog
                                      ' itself, and the assertion below still fails.
                                      AddHandler dlg.FormClosing, Sub() bGeschlossen = True
                                      CType(dlg, frmDruckenAufgabenheft).MenDateiSchlieszen.PerformClick()
                                      bPerMenue = bGeschlossen
                                      If Not bGeschlossen Then dlg.Close()
                                  End Sub))
        Assert.True(bPerMenue)

        ' An unknown number and a non-numeric entry each raise one dialog.
        For Each strNr As String In {"2", "abc"}
            frm2.txtHeftNr.Text = strNr
            Assert.Single(MitDialogen(Sub() frm2.btnAufgabenheftLaden.PerformClick()))
        Next
        frm2.Close()
    End Sub

    <Fact>
    Public Sub PreviewAndCreate_WithoutBookletOrSelection_SayWhatIsMissing()
        NeuerProgrammstart()
        Dim frm As frmAuswahl = Starte()
        ' With neither a booklet nor a selection, each button raises one dialog and no booklet
        ' number is assigned.
        Assert.Single(MitDialogen(Sub() frm.btnVorschau.PerformClick()))
        Assert.Single(MitDialogen(Sub() frm.btnAufgabenheftErstellen.PerformClick()))
        Assert.Equal("", frm.txtHeftNr.Text)
        frm.Close()
    End Sub

    <Fact>
    Public Sub LoadedQuestions_ComeBackInOrder_FlagALockedOne_AndReturnToTheirRows()
        Dim objAttendant As Attendant = NeuerAttendant()
        Dim edt As EditorAufgabenheft = NeuerEditor(objAttendant)
        Dim objLernziel As ILernziel = ErsteLernziele(NeueSachgebiete(objAttendant))(0)
        Dim objHeft As New Aufgabenheft(True, True)
        ' The questions go into both lists in the same order. Saving assigns the HeftNr used to
        ' load the booklet back.
        For Each objFrage As IFrage In Alle(Of IFrage)(objLernziel.Fragen)
            objHeft.Fragen.Add(objFrage)
            objHeft.FragenSortiert.Add(objFrage)
        Next
        objHeft.SpeichernInDB()

        Dim objGeladen As New Aufgabenheft(True, False)
        objAttendant.Store.LoadData(objGeladen, objHeft.HeftNr)
        Dim bGesperrt As Boolean = False
        ' The flag comes back set because one question is locked. That question keeps its
        ' position, second, and its text starts with "Gesperrte Frage".
        objAttendant.Store.LiesFragenZuAufgabenheft(objGeladen, bGesperrt)
        Assert.True(bGesperrt)
        Assert.Equal({"A01-F1", "A01-F2", "A01-M1"}, Alle(Of IFrage)(objGeladen.Fragen).Select(Function(f) f.Kuerzel))
        Assert.StartsWith("Gesperrte Frage", objGeladen.Fragen(1).Text)

        edt.AuswahlSetzen(objGeladen.FragenSortiert)
        ' Putting the sorted list back into the editor fills the first three rows in order and
        ' leaves the fourth empty. An empty row has no selected item, which is read as "".
        Assert.Equal({"A01-F1", "A01-F2", "A01-M1", ""}, Zeilen(edt).Take(4).Select(Function(z) If(z.Item2.SelectedItem, "").ToString))
    End Sub

    <Fact>
    Public Sub Report_DrawsItsPages_AndStopsAfterTheLast()
        Dim objAttendant As Attendant = NeuerAttendant()
        Dim edt As EditorAufgabenheft = NeuerEditor(objAttendant)
        edt.AuswahlAlleZufallFK()
        Dim objHeft As New Aufgabenheft(True, False)
        For Each objFrage As IFrage In Alle(Of IFrage)(edt.AuswahlFragen)
            objHeft.Fragen.Add(objFrage)
        Next
        Dim objReport As New repAufgabenheft With {.Aufgabenheft = objHeft}
        Dim ctl As New PreviewPrintController
        objReport.PrintDoc.PrintController = ctl
        ' The preview controller collects the pages of the last print run, and the test expects at
        ' least three.
        objReport.PrintDoc.Print()
        Dim iSeiten As Integer = ctl.GetPreviewPageInfo.Length
        Assert.True(iSeiten >= 3)
        ' A second print run must produce the same page count, so the report has to start over
        ' from the first page each time.
        objReport.PrintDoc.Print()
        Assert.Equal(iSeiten, ctl.GetPreviewPageInfo.Length)
    End Sub
End Class
