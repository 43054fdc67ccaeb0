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
            objHeft.Fragen.Add(objFrage)
        Next
        objHeft.Fragen.GetRandomizedOrder()
        objHeft.Ort = txtOrt.Text
        objHeft.Datum = txtDatum.Text
        objHeft.Pruefer = txtPruefer.Text
        objHeft.SpeichernInDB()
        m_Aufgabenheft = objHeft
        txtHeftNr.Text = objHeft.HeftNr.ToString
        MessageBox.Show("Das Aufgabenheft wurde unter der Nummer " & objHeft.HeftNr & " gespeichert.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnVorschau_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnVorschau.Click
        If m_Aufgabenheft Is Nothing Then
            MessageBox.Show("Bitte erstellen oder laden Sie zuerst ein Aufgabenheft.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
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

    Private Sub btnInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInfo.Click
        Using dlg As New frmAbout
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnBeenden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBeenden.Click
        Me.Close()
    End Sub
End Class
