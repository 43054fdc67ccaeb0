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

    Private Sub btnInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInfo.Click
        Using dlg As New frmAbout
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnBeenden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBeenden.Click
        Me.Close()
    End Sub
End Class
