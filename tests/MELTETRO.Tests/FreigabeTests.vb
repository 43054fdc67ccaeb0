''' <summary>Results submission, locking and releasing questions, the solution display, About.</summary>
Public Class FreigabeTests

    Private Shared Function Uebermittlung() As frmUebermittlungErgebnisse
        Dim frm As New frmUebermittlungErgebnisse(True, FormWindowState.Normal, 500, 700, 10, 10)
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub PassOnLink_CopiesTheEncodedLink_AndAppendsTheNext()
        NeuerProgrammstart()
        ' The place holds a space, "#", "&" and an umlaut, so the link must percent-encode them:
        ' "ö" becomes %C3%B6 as UTF-8, a space %20, "#" %23, "&" %26; the ";" between question
        ' codes becomes %3B.
        Dim objHeft As New Aufgabenheft(True, True) With {.Ort = "Köln #2 & Bonn", .Datum = "14.12.2026", .Pruefer = "E. Muster"}
        objHeft.Fragen.Add(New Frage With {.Kuerzel = "A01-M1"})
        objHeft.Fragen.Add(New Frage With {.Kuerzel = "B02-F1"})
        ' Saving gives the booklet the HeftNr and HeftGUID that the link carries.
        objHeft.SpeichernInDB()
        Dim frm As frmUebermittlungErgebnisse = Uebermittlung()
        frm.txtPruefungNr.Text = objHeft.HeftNr.ToString
        Assert.Single(MitDialogen(Sub() frm.bntLinkWeitergeben.PerformClick()))
        Dim strLink As String = "http://scc.publisher.example/index.php?ahnr=" & objHeft.HeftNr & "&ahguid=" & objHeft.HeftGUID &
            "&ahtyp=F&port=K%C3%B6ln%20%232%20%26%20Bonn&pdat=14.12.2026&ppruefer=E.%20Muster&fragen=A01-M1%3BB02-F1"
        Assert.Equal(strLink, Clipboard.GetText)
        ' A second click adds the link to what is already on the clipboard, separated by CRLF,
        ' instead of replacing it.
        MitDialogen(Sub() frm.bntLinkWeitergeben.PerformClick())
        Assert.Equal(strLink & vbCrLf & strLink, Clipboard.GetText)
        frm.Close()
    End Sub

    <Theory>
    <InlineData("abc", "Dies ist keine gültige Aufgabenheft-Nummer.")>
    <InlineData("0", "Dies ist keine gültige Aufgabenheft-Nummer.")>
    <InlineData("", "Dies ist keine gültige Aufgabenheft-Nummer.")>
    <InlineData("7", "Aufgabenheft Nummer 7 existiert nicht.")>
    Public Sub Submit_WithAWrongNumber_SaysWhy(ByVal strNr As String, ByVal strMeldung As String)
        NeuerProgrammstart()
        Dim frm As frmUebermittlungErgebnisse = Uebermittlung()
        frm.txtPruefungNr.Text = strNr
        frm.btnUebermitteln.PerformClick()
        ' xUnit's StartsWith takes the expected prefix first, so the label only has to begin with
        ' the message.
        Assert.StartsWith(strMeldung, frm.lblError.Text)
        ' After the error the form stays enabled, so the user can correct the number.
        Assert.True(frm.Enabled)
        frm.Close()
    End Sub

    <Fact>
    Public Sub LockAndRelease_FromTheMainWindow()
        Dim objAttendant As Attendant = NeuerProgrammstart()
        Dim frm As New frmAuswahl
        frm.Show()
        ' Locking with nothing selected shows exactly one dialog.
        Assert.Single(MitDialogen(Sub() frm.btnFrageSperren.PerformClick()))
        Dim zeile = Zeilen(frm.edtAufgabenheft)(0)
        zeile.Item1.SelectedIndex = 1
        ' Index 2 of the question box is A01-M1, after "Leer" and A01-F1, so this click locks
        ' A01-M1.
        zeile.Item2.SelectedIndex = 2
        Assert.Single(MitDialogen(Sub() frm.btnFrageSperren.PerformClick()))
        Dim lstAngeboten As New List(Of String)
        ' The handler closes any dialog that is not the release form; on the release form it
        ' records the offered codes, then releases A01-M1.
        Dim lstDialoge = MitDialogen(Sub() frm.btnFrageFreigeben.PerformClick(),
                                     Sub(dlg)
                                         If TypeOf dlg IsNot frmFrageFreigeben Then dlg.Close() : Return
                                         Dim frmFreigeben As frmFrageFreigeben = dlg
                                         lstAngeboten.AddRange(frmFreigeben.cbxGesperrteFragen.Items.Cast(Of String))
                                         frmFreigeben.cbxGesperrteFragen.SelectedItem = "A01-M1"
                                         frmFreigeben.btnOK.PerformClick()
                                     End Sub)
        ' The seeded lock on A01-F2 and the new one on A01-M1 are both offered.
        Assert.Equal({"A01-F2", "A01-M1"}, lstAngeboten)
        Assert.Equal(2, lstDialoge.Count)
        Dim objGesperrt As New ListFragen
        objAttendant.Store.LiesGesperrteFragen(objGesperrt)
        ' After the release only the seeded lock remains in the store.
        Assert.Equal("A01-F2", objGesperrt.GetSerialised)
        frm.Close()
    End Sub

    <Fact>
    Public Sub LockAndRelease_CountOneMatchingRow()
        Dim objStore As ObjectStore = NeuerAttendant().Store
        ' Both calls return True only when a row matched, so unknown codes and Nothing give False.
        Assert.True(objStore.FrageSperren(New Frage With {.Kuerzel = "C03-F1"}))
        Assert.False(objStore.FrageSperren(New Frage With {.Kuerzel = "Z99-F1"}))
        Dim objGesperrt As New ListFragen
        objStore.LiesGesperrteFragen(objGesperrt)
        ' The list holds the seeded A01-F2 and the new C03-F1.
        Assert.Equal("A01-F2;C03-F1", objGesperrt.GetSerialised)
        Assert.True(objStore.FrageFreigeben("C03-F1"))
        Assert.False(objStore.FrageFreigeben("Z99-F1"))
        Assert.False(objStore.FrageFreigeben(Nothing))
    End Sub

    <Fact>
    Public Sub ReleaseKey_AWrongOneIsRefused_AndTheSolutionStaysHidden()
        Dim objAttendant As Attendant = NeuerProgrammstart()
        Assert.False(objAttendant.Freigabe)
        Assert.False(objAttendant.PasswortPruefen("FALSCH"))
        Dim frm As New frmAuswahl
        frm.Show()
        Assert.False(frm.btnLoesung.Enabled)
        ' The handler types the wrong key into the first TextBox and presses the accept button; a
        ' dialog with no accept button, such as the message that follows, is closed.
        Dim lstDialoge = MitDialogen(Sub() frm.btnFreigabe.PerformClick(),
                                     Sub(dlg)
                                         Dim txt As TextBox = dlg.Controls.OfType(Of TextBox).FirstOrDefault
                                         If txt IsNot Nothing Then txt.Text = "FALSCH"
                                         If dlg.AcceptButton IsNot Nothing Then dlg.AcceptButton.PerformClick() Else dlg.Close()
                                     End Sub)
        ' Two dialogs appear, the key entry and one more, and the release stays off.
        Assert.Equal(2, lstDialoge.Count)
        Assert.False(objAttendant.Freigabe)
        Assert.False(frm.btnLoesung.Enabled)
        frm.Close()
    End Sub

    <Fact>
    Public Sub About_ShowsEditionAndVersion_AndTheHasherHashesTheText()
        NeuerProgrammstart()
        Using frm As New frmAbout
            ' The title ends with the assembly's own version number.
            Assert.Equal("SOLMEVIO Dokument 017 - Version " & GetType(frmAbout).Assembly.GetName.Version.ToString, frm.lblAppTitle.Text)
        End Using
        Using frm As New frmHasher
            frm.Show()
            frm.TextBox1.Text = "GEHEIM"
            frm.Button1.PerformClick()
            ' The form's output must equal what SecurePasswordHasher.DoHash returns for the same
            ' text, and it must not be empty.
            Assert.Equal(New SecurePasswordHasher().DoHash("GEHEIM"), frm.TextBox2.Text)
            Assert.NotEqual("", frm.TextBox2.Text)
        End Using
    End Sub
End Class
