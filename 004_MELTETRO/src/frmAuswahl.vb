''' <summary>
''' Main window: hosts the booklet editor and starts each job of the program from its toolbar.
''' </summary>
Public Class frmAuswahl

    Private Sub frmAuswahl_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With My.Application.Attendant
            Me.Text = .AppTitle
            .Connect()
            ' Without the database there is nothing to choose from; the window stays open so the
            ' user can read the message and quit.
            If .DBFileNotFound Then
                For Each objItem As ToolStripItem In tsMain.Items
                    objItem.Enabled = objItem Is btnBeenden
                Next
                MessageBox.Show("Die Datenbank " & .DBFile & " wurde nicht gefunden.", .AppTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            .Store.InitAppData()
            Dim objSachgebiete As New ListSachgebiete With {.Store = My.Application.Attendant.Store}
            objSachgebiete.Load()
            edtAufgabenheft.Sachgebiete = objSachgebiete
        End With
        LoesungsanzeigeAktualisieren()
    End Sub

    Private Sub edtAufgabenheft_SelectedLernzielChanged(ByVal objLernziel As ILernziel) Handles edtAufgabenheft.SelectedLernzielChanged
        If objLernziel Is Nothing Then
            txtAnzeige.Text = ""
        Else
            txtAnzeige.Text = "Lernziel " & objLernziel.Kuerzel & ": " & objLernziel.Beschreibung
        End If
    End Sub

    ''' <summary>
    ''' Shows the question's text and its answers below the Lernziel line.
    ''' </summary>
    Private Sub edtAufgabenheft_SelectedFrageChanged(ByVal objFrage As IFrage) Handles edtAufgabenheft.SelectedFrageChanged
        Dim strLernziel As String = txtAnzeige.Lines.FirstOrDefault
        txtAnzeige.Text = strLernziel
        If objFrage Is Nothing Then Return
        txtAnzeige.AppendText(vbCrLf & "Frage " & objFrage.Kuerzel & ": " & objFrage.Text)
        For Each objAntwort As IAntwort In objFrage.AuswahlAntworten
            txtAnzeige.AppendText(vbCrLf & "   " & objAntwort.Kuerzel & ") " & objAntwort.Text)
        Next
        If m_bLoesungAnzeigen Then txtAnzeige.AppendText(vbCrLf & "Richtige Antwort: " & objFrage.RichtigeAntwort)
    End Sub

    ''' <summary>
    ''' Fills every row at random, with the quotas of the edition. The events stay quiet while the
    ''' boxes are filled.
    ''' </summary>
    Private Sub btnZufall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnZufall.Click
        Dim iErgebnis As Integer
        Me.Cursor = Cursors.WaitCursor
        edtAufgabenheft.bInit = True
        If My.Application.Attendant.Führungskräfte Then
            iErgebnis = edtAufgabenheft.AuswahlAlleZufallFK()
        Else
            iErgebnis = edtAufgabenheft.AuswahlAlleZufallMA()
        End If
        edtAufgabenheft.bInit = False
        Me.Cursor = Cursors.Default
        If iErgebnis = -1 Then
            MessageBox.Show("Die Zufallsauswahl konnte nicht vollständig erstellt werden. Bitte versuchen Sie es erneut.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub btnAuswahlAufheben_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAuswahlAufheben.Click
        edtAufgabenheft.AuswahlAufheben()
    End Sub

    ''' <summary>
    ''' The booklet last created or loaded; the print jobs print it.
    ''' </summary>
    Private m_Aufgabenheft As Aufgabenheft

    ''' <summary>
    ''' Saves the chosen questions as a new booklet: in the editor's order as FragenSortiert, which
    ''' loading gives back to the editor, and in random order as Fragen, the order they are printed in.
    ''' </summary>
    Private Sub btnAufgabenheftErstellen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAufgabenheftErstellen.Click
        Dim objAuswahl As IListFragen = edtAufgabenheft.AuswahlFragen
        If objAuswahl.Count = 0 Then
            MessageBox.Show("Bitte wählen Sie zuerst die Fragen des Aufgabenheftes aus.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim objHeft As New Aufgabenheft(My.Application.Attendant.Führungskräfte, True)
        For Each objFrage As IFrage In objAuswahl
            objHeft.FragenSortiert.Add(objFrage)
        Next
        For Each objFrage As IFrage In objHeft.FragenSortiert.GetRandomizedOrder()
            objHeft.Fragen.Add(objFrage)
        Next
        objHeft.Ort = txtOrt.Text
        objHeft.Datum = txtDatum.Text
        objHeft.Pruefer = txtPruefer.Text
        objHeft.SpeichernInDB()
        m_Aufgabenheft = objHeft
        txtHeftNr.Text = objHeft.HeftNr.ToString
        MessageBox.Show("Das Aufgabenheft wurde unter der Nummer " & objHeft.HeftNr & " gespeichert.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' True when a booklet has been created or loaded; otherwise the user is told to do that first.
    ''' </summary>
    Private Function AufgabenheftVorhanden() As Boolean
        If m_Aufgabenheft Is Nothing Then
            MessageBox.Show("Bitte erstellen oder laden Sie zuerst ein Aufgabenheft.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        Return m_Aufgabenheft IsNot Nothing
    End Function

    Private Sub btnVorschau_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnVorschau.Click
        If Not AufgabenheftVorhanden() Then Return
        Using frm As New frmDruckenAufgabenheft
            frm.Aufgabenheft = m_Aufgabenheft
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Loads the booklet whose number is entered and shows its questions in the editor again.
    ''' </summary>
    Private Sub btnAufgabenheftLaden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAufgabenheftLaden.Click
        Dim iHeftNr As Integer
        Dim objHeft As New Aufgabenheft(My.Application.Attendant.Führungskräfte, False)
        If Not Integer.TryParse(txtHeftNr.Text, iHeftNr) OrElse Not My.Application.Attendant.Store.LoadData(objHeft, iHeftNr) Then
            MessageBox.Show("Aufgabenheft Nummer " & txtHeftNr.Text & " existiert nicht.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Dim bHatGesperrteFragen As Boolean = False
        My.Application.Attendant.Store.LiesFragenZuAufgabenheft(objHeft, bHatGesperrteFragen)
        edtAufgabenheft.AuswahlSetzen(objHeft.FragenSortiert)
        m_Aufgabenheft = objHeft
        txtOrt.Text = objHeft.Ort
        txtDatum.Text = objHeft.Datum
        txtPruefer.Text = objHeft.Pruefer
        If bHatGesperrteFragen Then
            MessageBox.Show("Das Aufgabenheft enthält gesperrte Fragen.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Prints the booklet through the report engine: questions, multiple-choice sheet and solution
    ''' matrix in one preview.
    ''' </summary>
    Private Sub btnDrucken_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDrucken.Click
        If Not AufgabenheftVorhanden() Then Return
        Using frm As New frmDruckenAufgabenheftLL3(Me.WindowState, Me.Height, Me.Width, Me.Top, Me.Left)
            frm.Aufgabenheft = m_Aufgabenheft
            If Not frm.Cancelled Then frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnGesamtkatalog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGesamtkatalog.Click
        Me.Cursor = Cursors.WaitCursor
        Using frm As New frmDruckenGesamtkatalog(My.Application.Attendant.Führungskräfte, Me.WindowState, Me.Height, Me.Width, Me.Top, Me.Left)
            Me.Cursor = Cursors.Default
            If Not frm.Cancelled Then frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnErgebnisseUebermitteln_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnErgebnisseUebermitteln.Click
        Using frm As New frmUebermittlungErgebnisse(My.Application.Attendant.Führungskräfte, Me.WindowState, Me.Height, Me.Width, Me.Top, Me.Left)
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Locks the selected question in the database; the editor keeps offering it until the next start.
    ''' </summary>
    Private Sub btnFrageSperren_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFrageSperren.Click
        Dim objFrage As Frage = TryCast(edtAufgabenheft.SelectedFrage, Frage)
        If objFrage Is Nothing Then
            MessageBox.Show("Bitte wählen Sie zuerst eine Frage aus.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf My.Application.Attendant.Store.FrageSperren(objFrage) Then
            MessageBox.Show("Die Frage " & objFrage.Kuerzel & " ist gesperrt.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnFrageFreigeben_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFrageFreigeben.Click
        Dim objGesperrteFragen As New ListFragen
        My.Application.Attendant.Store.LiesGesperrteFragen(objGesperrteFragen)
        Using frm As New frmFrageFreigeben
            frm.GesperrteFragen = objGesperrteFragen
            If frm.ShowDialog(Me) = DialogResult.OK AndAlso My.Application.Attendant.Store.FrageFreigeben(frm.Input) Then
                MessageBox.Show("Die Frage " & frm.Input & " ist wieder freigegeben.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Whether the correct answer of the selected question is shown; only while the solution display
    ''' is released.
    ''' </summary>
    Private m_bLoesungAnzeigen As Boolean

    Private Sub LoesungsanzeigeAktualisieren()
        Dim bFreigabe As Boolean = My.Application.Attendant.Freigabe
        m_bLoesungAnzeigen = m_bLoesungAnzeigen And bFreigabe
        btnLoesung.Enabled = bFreigabe
        btnLoesung.Image = If(Not bFreigabe, My.Resources.loesung_anzeigen_disabled, If(m_bLoesungAnzeigen, My.Resources.loesung_verbergen, My.Resources.loesung_anzeigen))
        btnLoesung.Text = If(m_bLoesungAnzeigen, "Lösung verbergen", "Lösung anzeigen")
        btnFreigabe.Image = If(bFreigabe, My.Resources.loesungsanzeige_verbergen, My.Resources.loesungsanzeige_freigeben)
        btnFreigabe.Text = If(bFreigabe, "Freigabe aufheben", "Lösungsanzeige freigeben")
        edtAufgabenheft_SelectedFrageChanged(edtAufgabenheft.SelectedFrage)
    End Sub

    Private Sub btnLoesung_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoesung.Click
        m_bLoesungAnzeigen = Not m_bLoesungAnzeigen
        LoesungsanzeigeAktualisieren()
    End Sub

    ''' <summary>
    ''' Releases the solution display with a key the user enters, checked by PasswortPruefen, or
    ''' withdraws the release again.
    ''' </summary>
    Private Sub btnFreigabe_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFreigabe.Click
        With My.Application.Attendant
            If .Freigabe Then
                .FreigabeSchreiben(False)
                .Freigabe = False
            ElseIf .PasswortPruefen(InputBox("Bitte geben Sie den Freigabeschlüssel ein.", Me.Text)) AndAlso .FreigabeSchreiben(True) Then
                .Freigabe = True
            Else
                MessageBox.Show("Der Freigabeschlüssel ist ungültig.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End With
        LoesungsanzeigeAktualisieren()
    End Sub

    Private Sub btnInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInfo.Click
        Using dlg As New frmAbout
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnBeenden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBeenden.Click
        Me.Close()
    End Sub
End Class
