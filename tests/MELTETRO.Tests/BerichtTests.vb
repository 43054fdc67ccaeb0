''' <summary>The report jobs through the report-engine stand-in: the booklet and the full catalogue.</summary>
Public Class BerichtTests

    Private Shared Function Bericht(ByVal objAttendant As Attendant, ByVal strDatei As String) As String
        Return File.ReadAllText(objAttendant.DBFile.Replace("\"c, "/"c).Replace("SGUFK.dat", "Berichte/" & strDatei))
    End Function

    <Fact>
    Public Sub PrintBooklet_ShowsQuestionsSheetAndMatrix_WithTheBookletsFields()
        Dim objAttendant As Attendant = NeuerProgrammstart()
        Dim frm As New frmAuswahl
        frm.Show()
        frm.btnZufall.PerformClick()
        frm.txtOrt.Text = "Essen"
        frm.txtPruefer.Text = "Max Muster"
        MitDialogen(Sub() frm.btnAufgabenheftErstellen.PerformClick())
        Dim strVorschau As String = Nothing
        Dim lstDialoge = MitDialogen(Sub() frm.btnDrucken.PerformClick(),
                                     Sub(dlg)
                                         Dim ctl = dlg.Controls.OfType(Of evrilix.ListLabel18.ListLabelPreviewControl).First
                                         strVorschau = String.Join(vbLf, ctl.Inhalt.Items.Cast(Of String))
                                         ctl.Schliessen.PerformClick()
                                     End Sub)
        Assert.Equal({"SOLMEVIO-Prüfung gemäß Dokument 017 01/2025 < < Aufgabenheft > >"}, lstDialoge)
        Assert.Equal(3, Regex.Matches(strVorschau, "Kopfdaten.HeftNr = 0001").Count)
        Assert.Contains("Kopfdaten.Ort = Essen", strVorschau)
        Assert.Contains("Kopfdaten.Pruefer = Max Muster", strVorschau)
        Assert.Contains("Kopfdaten.Datum = " & vbLf, strVorschau)
        Assert.Contains("Optionen.b_Freigabe = False", strVorschau)
        Assert.Equal(3 * 70, Regex.Matches(strVorschau, "\[Frage \d+\]").Count)
        Assert.Contains("[Frage 70]", strVorschau)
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
        Dim iLoesungen As Integer = strVorschau.IndexOf("[Variablen]", 10)
        Assert.True(iLoesungen > 0)
        Assert.Equal(421, Regex.Matches(strVorschau.Substring(0, iLoesungen), "\[SCCFragen \d+\]").Count)
        Assert.Equal(421, Regex.Matches(strVorschau.Substring(iLoesungen), "\[SCCFragen \d+\]").Count)
        Assert.Contains("FrageKurz = N12-M1", strVorschau)
        Assert.Contains("Katalogtitel = Führungskräfte der operativen Ebene", strVorschau)
        frm.Close()
    End Sub

    <Fact>
    Public Sub PageBreakFunction_IsTrueOnlyForAQuestionThatDoesNotFit()
        Dim objAttendant As Attendant = NeuerAttendant()
        Dim objHeft As New Aufgabenheft(True, True)
        objHeft.Fragen.Add(Alle(Of IFrage)(Alle(Of ILernziel)(Alle(Of IThema)(NeueSachgebiete(objAttendant).ItemAt(0).Themen)(0).Lernziele)(0).Fragen)(0))
        Dim strBerichte As String = Path.GetDirectoryName(objAttendant.DBFile.Replace("\"c, "/"c)) & "/Berichte/"
        Dim strLayout As String = strBerichte & "Umbruch.lst"
        File.WriteAllText(strLayout, File.ReadAllText(strBerichte & "AufgabenheftFragen.lst") & "Seitenumbruch(Nr, 1000)" & vbLf & "Seitenumbruch(Nr, 1000000)" & vbLf)
        Dim objBericht As New repAufgabenheftFragenLL(strLayout, objHeft)
        objBericht.BerichtVorschau()
        Dim strVorschau As String = File.ReadAllText(strBerichte & "Umbruch.ll")
        Assert.Contains("Seitenumbruch(Nr, 1000) = True", strVorschau)
        Assert.Contains("Seitenumbruch(Nr, 1000000) = False", strVorschau)
        Assert.Contains("Kopfdaten.Titel = SOLMEVIO-Prüfung von Führungskräften der operativen Ebene", strVorschau)
        Assert.Contains("Kopfdaten.HeftTyp = F", strVorschau)
    End Sub
End Class
