''' <summary>The report jobs through the report-engine stand-in: the booklet and the full catalogue.</summary>
Public Class BerichtTests

    ''' <summary>
    ''' Reads a file from the Berichte folder that sits beside SGUFK.dat; backslashes become slashes
    ''' first, so the name swap also works on a Windows-style DBFile path.
    ''' </summary>
    Private Shared Function Bericht(ByVal objAttendant As Attendant, ByVal strDatei As String) As String
        Return File.ReadAllText(objAttendant.DBFile.Replace("\"c, "/"c).Replace("SGUFK.dat", "Berichte/" & strDatei))
    End Function

    <Fact>
    Public Sub PrintBooklet_ShowsQuestionsSheetAndMatrix_WithTheBookletsFields()
        Dim objAttendant As Attendant = NeuerProgrammstart()
        Dim frm As New frmAuswahl
        frm.Show()
        ' The random fill, the header fields and creating the booklet must all come before
        ' printing, because the print works on the booklet that btnAufgabenheftErstellen made from
        ' this selection; MitDialogen closes each dialog that the creation step opens.
        frm.btnZufall.PerformClick()
        frm.txtOrt.Text = "Essen"
        frm.txtPruefer.Text = "Max Muster"
        MitDialogen(Sub() frm.btnAufgabenheftErstellen.PerformClick())
        Dim strVorschau As String = Nothing
        ' The print opens one modal preview dialog; the handler joins the preview control's lines
        ' with LF into one text, then clicks its close button so the modal call returns.
        Dim lstDialoge = MitDialogen(Sub() frm.btnDrucken.PerformClick(),
                                     Sub(dlg)
                                         Dim ctl = dlg.Controls.OfType(Of evrilix.ListLabel18.ListLabelPreviewControl).First
                                         strVorschau = String.Join(vbLf, ctl.Inhalt.Items.Cast(Of String))
                                         ctl.Schliessen.PerformClick()
                                     End Sub)
        ' Only one dialog is captured, the preview, and its caption is the booklet's title.
        Assert.Equal({"SOLMEVIO-Prüfung gemäß Dokument 017 01/2025 < < Aufgabenheft > >"}, lstDialoge)
        ' The number appears once in each of the three printed parts: questions, answer sheet and
        ' solution matrix.
        Assert.Equal(3, Regex.Matches(strVorschau, "Kopfdaten.HeftNr = 0001").Count)
        Assert.Contains("Kopfdaten.Ort = Essen", strVorschau)
        Assert.Contains("Kopfdaten.Pruefer = Max Muster", strVorschau)
        ' The line must end right after "= ", so a booklet made without entering a date prints an
        ' empty date.
        Assert.Contains("Kopfdaten.Datum = " & vbLf, strVorschau)
        ' No release key was entered, so the release option stays False.
        Assert.Contains("Optionen.b_Freigabe = False", strVorschau)
        ' Question part: each question's code and text, its answers below; no object internals.
        Assert.Equal(70, Regex.Matches(strVorschau, "^[A-N]\d\d-[MF]\d  Welche Aussage .*\?$", RegexOptions.Multiline).Count)
        ' Each of the 70 questions has exactly three answers, a to c, giving 210 answer lines.
        Assert.Equal(3 * 70, Regex.Matches(strVorschau, "^  [a-c]  Antwort [a-c] zu Frage [A-N]\d\d-[MF]\d$", RegexOptions.Multiline).Count)
        Assert.DoesNotContain("IntID", strVorschau)
        ' Answer sheet: one line a question, empty circles for a to d and the points.
        Assert.Equal(70, Regex.Matches(strVorschau, "^\d+  \( \)  \( \)  \( \)  \( \)  \( \)$", RegexOptions.Multiline).Count)
        ' Solution matrix: the oval of the catalogue's correct answer is filled.
        Dim ds As New SCCDataSet(Global.MELTETRO.My.Settings.connStrSCCFK)
        ' Group 1 is the row number, group 2 the question code and group 3 the four answer ovals;
        ' the fifth oval must stay empty in the matrix as well.
        Dim lstZeilen = Regex.Matches(strVorschau, "^(\d+)  (\S+)  [MF]  (\(.\)  \(.\)  \(.\)  \(.\))  \( \)$", RegexOptions.Multiline).Cast(Of Match).ToList
        ' The rows must be numbered 1 to 70 in order, with no gap or repeat.
        Assert.Equal(Enumerable.Range(1, 70).Select(Function(i) i.ToString), lstZeilen.Select(Function(m) m.Groups(1).Value))
        For Each m As Match In lstZeilen
            ' The correct letter's position in "abcd" picks the filled oval; for example Richtig
            ' "b" gives 1, so the expected text is "( )  (X)  ( )  ( )".
            Dim iRichtig As Integer = "abcd".IndexOf(ds.SCCFragen.First(Function(r) r.FrageKurz = m.Groups(2).Value).Richtig)
            Assert.Equal(String.Join("  ", "abcd".Select(Function(c, i) If(i = iRichtig, "(X)", "( )"))), m.Groups(3).Value)
        Next
        frm.Close()
    End Sub

    <Fact>
    Public Sub FullCatalogue_ShowsEveryQuestion_ThenTheSolutions()
        Dim objAttendant As Attendant = NeuerProgrammstart()
        Dim frm As New frmAuswahl
        frm.Show()
        Dim strVorschau As String = Nothing
        MitDialogen(Sub() frm.btnGesamtkatalog.PerformClick(),
                    Sub(dlg)
                        Dim ctl = dlg.Controls.OfType(Of evrilix.ListLabel18.ListLabelPreviewControl).First
                        strVorschau = String.Join(vbLf, ctl.Inhalt.Items.Cast(Of String))
                        ctl.Schliessen.PerformClick()
                    End Sub)
        ' Searching from position 10 passes over a "[Variablen]" at the very start of the preview,
        ' so the index found is where the solution section begins.
        Dim iLoesungen As Integer = strVorschau.IndexOf("[Variablen]", 10)
        Assert.True(iLoesungen > 0)
        Dim strKatalog As String = strVorschau.Substring(0, iLoesungen)
        Assert.Contains("Katalogtitel = Führungskräfte der operativen Ebene", strKatalog)
        ' Area, topic, Lernziel, question and answer, each below the one it belongs to.
        Assert.Equal("ABCDEFGHIJKLMN", String.Concat(Regex.Matches(strKatalog, "^([A-N])  ", RegexOptions.Multiline).Cast(Of Match).Select(Function(m) m.Groups(1).Value)))
        ' The indent shows the nesting: area at 0 spaces, topic at 2, Lernziel at 4, question at
        ' 6, answer at 8; an optional page-break line may come before the question.
        Assert.Matches("\nN  [^\n]+\n  N1  [^\n]+\n    N01  [^\n]+\n(      Seitenumbruch[^\n]+\n)?      N01-F1  [^\n]+\n        a  Antwort a zu Frage N01-F1\n", strKatalog)
        ' The full catalogue lists all 421 questions, each with three answers.
        Assert.Equal(421, Regex.Matches(strKatalog, "^      [A-N]\d\d-[MF]\d  ", RegexOptions.Multiline).Count)
        Assert.Equal(3 * 421, Regex.Matches(strKatalog, "^        [a-c]  Antwort", RegexOptions.Multiline).Count)
        ' Then each question's correct answer.
        Assert.Equal(421, Regex.Matches(strVorschau.Substring(iLoesungen), "^[A-N]\d\d-[MF]\d  [a-c]$", RegexOptions.Multiline).Count)
        ' A01-F2 is locked in the seeded data, yet the full catalogue still lists it and its
        ' solution.
        Assert.Contains(vbLf & "A01-F2  a", strVorschau.Substring(iLoesungen))
        frm.Close()
    End Sub

    <Fact>
    Public Sub EachReport_CanBeShownAgainByTheSameInstance()
        Dim objAttendant As Attendant = NeuerProgrammstart()
        ' Without a main window, this test connects and loads the catalogue itself before the
        ' reports are built.
        objAttendant.Connect()
        objAttendant.Store.InitAppData()
        Dim objHeft As New Aufgabenheft(True, True)
        objHeft.Fragen.Add(Alle(Of IFrage)(ErsteLernziele(NeueSachgebiete(objAttendant))(0).Fragen)(0))
        ' The loop variable is typed Object, so BerichtVorschau is bound late; each report is
        ' previewed twice to show that a second preview on the same instance works.
        For Each objBericht As Object In {New repAufgabenheftFragenLL(objHeft), New repAufgabenheftMultChoiceLL(objHeft), New repAufgabenheftLösungsmatrixLL(objHeft), New repGesamtkatalogLL(True)}
            objBericht.BerichtVorschau()
            objBericht.BerichtVorschau()
        Next
    End Sub

    <Fact>
    Public Sub PageBreakFunction_IsTrueOnlyForAQuestionThatDoesNotFit()
        Dim objAttendant As Attendant = NeuerAttendant()
        Dim objHeft As New Aufgabenheft(True, True)
        objHeft.Fragen.Add(Alle(Of IFrage)(ErsteLernziele(NeueSachgebiete(objAttendant))(0).Fragen)(0))
        Dim strBerichte As String = Path.GetDirectoryName(objAttendant.DBFile.Replace("\"c, "/"c)) & "/Berichte/"
        Dim strLayout As String = strBerichte & "Umbruch.lst"
        ' The layout copy ends with two extra Seitenumbruch calls; the preview writes each
        ' expression with its computed value, which the assertions below read back.
        File.WriteAllText(strLayout, File.ReadAllText(strBerichte & "AufgabenheftFragen.lst") & "Seitenumbruch(Nr, 1000)" & vbLf & "Seitenumbruch(Nr, 1000000)" & vbLf)
        Dim objBericht As New repAufgabenheftFragenLL(strLayout, objHeft)
        objBericht.BerichtVorschau()
        ' The preview is written beside the layout, under the same name with the extension .ll.
        Dim strVorschau As String = File.ReadAllText(strBerichte & "Umbruch.ll")
        Assert.Contains("Seitenumbruch(Nr, 1000) = True", strVorschau)
        Assert.Contains("Seitenumbruch(Nr, 1000000) = False", strVorschau)
        Assert.Contains("Kopfdaten.Titel = SOLMEVIO-Prüfung von Führungskräften der operativen Ebene", strVorschau)
        Assert.Contains("Kopfdaten.HeftTyp = F", strVorschau)
    End Sub
End Class
