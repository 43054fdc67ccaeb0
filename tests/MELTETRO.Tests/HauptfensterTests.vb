''' <summary>The jobs started from the main window, as a user starts them.</summary>
Public Class HauptfensterTests

    Private Shared Function Starte() As frmAuswahl
        NeuerProgrammstart()
        Dim frm As New frmAuswahl
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub Start_FillsTheEditorWithEveryArea()
        Dim frm As frmAuswahl = Starte()
        Assert.Equal("SOLMEVIO Dokument 017 01/2025", frm.Text)
        ' A started window has one Lernziel box for each of the 70 rows.
        Assert.Equal(70, frm.edtAufgabenheft.getComboboxenLernziele.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Start_WithoutDatabase_SaysSo_AndOffersOnlyQuit()
        Dim objAttendant As Attendant = NeuerProgrammstart()
        ' The file is deleted after the program start but before Show, so Show finds no database.
        File.Delete(objAttendant.DBFile.Replace("\"c, "/"c))
        Dim frm As New frmAuswahl
        ' Show reports the missing database in one dialog captioned with AppTitle, leaves only
        ' Quit enabled and builds no rows.
        Dim lstDialoge As List(Of String) = MitDialogen(Sub() frm.Show())
        Assert.Equal({objAttendant.AppTitle}, lstDialoge)
        Assert.False(frm.btnZufall.Enabled)
        Assert.True(frm.btnBeenden.Enabled)
        Assert.Empty(frm.edtAufgabenheft.getComboboxenLernziele)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ChoosingLernzielAndQuestion_ShowsTheirTextAndAnswers()
        Dim frm As frmAuswahl = Starte()
        Dim zeile = Zeilen(frm.edtAufgabenheft)(0)
        ' Choosing a Lernziel alone already shows its text; the question choice below adds the
        ' question and its answers, indented.
        zeile.Item1.SelectedIndex = 1
        Assert.StartsWith("Lernziel A01: Lernziel 1 im Sachgebiet Rechtsgrundlagen", frm.txtAnzeige.Text)
        zeile.Item2.SelectedIndex = 2
        Assert.Equal({"Lernziel A01: Lernziel 1 im Sachgebiet Rechtsgrundlagen",
                      "Frage A01-M1: Welche Aussage zu Lernziel 1 im Sachgebiet Rechtsgrundlagen trifft zu (M)?",
                      "   a) Antwort a zu Frage A01-M1",
                      "   b) Antwort b zu Frage A01-M1",
                      "   c) Antwort c zu Frage A01-M1"}, frm.txtAnzeige.Lines)
        frm.Close()
    End Sub

    <Fact>
    Public Sub Quit_ClosesTheWindow()
        Dim frm As frmAuswahl = Starte()
        frm.btnBeenden.PerformClick()
        ' Quit disposes the window, not just hides it.
        Assert.True(frm.IsDisposed)
    End Sub
End Class
