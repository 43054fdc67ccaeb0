' Lets a user look up an exercise booklet by number in a local OleDb database and either open a
' results-submission web page for it in the embedded browser or copy that page's link to the
' clipboard. Both button handlers parse the number into m_HeftNr and call LiesAufgabenheftAusDB,
' which fills the shared booklet fields. They then build the same query-string URL from those
' fields. The form disables itself while working and is re-enabled either on error or by the
' Navigated handler once a real page arrives. Window geometry passed to the constructor is applied
' only when the form is first shown.
Imports System.Runtime.InteropServices

Public Class frmUebermittlungErgebnisse
    Dim m_flagFK As Boolean
    Dim m_HeftTyp As String
    Dim m_HeftNr As Integer
    Dim m_HeftGUID As String
    Dim m_PruefungsDatum As String
    Dim m_PruefungsOrt As String
    Dim m_Pruefer As String
    Dim m_FragenSerialisiert As String
    ''' <summary>
    ''' Window state and bounds supplied by the caller, applied in the Shown handler rather than in
    ''' the constructor.
    ''' </summary>
    Private m_FormWindowState As System.Windows.Forms.FormWindowState
    Private m_FormHeight As Integer
    Private m_FormWidth As Integer
    Private m_FormTop As Integer
    Private m_FormLeft As Integer
    ''' <summary>
    ''' True until the first link copy, so only the first copy in this form's lifetime clears the
    ''' clipboard.
    ''' </summary>
    Dim m_bErsterLink As Boolean

    Public Sub New(ByVal bFK As Boolean, ByVal FormWindowState As System.Windows.Forms.FormWindowState, ByVal FormHeight As Integer, ByVal FormWidth As Integer, ByVal FormTop As Integer, ByVal FormLeft As Integer)

        InitializeComponent()
        m_flagFK = bFK
        m_FormWindowState = FormWindowState
        m_FormHeight = FormHeight
        m_FormWidth = FormWidth
        m_FormTop = FormTop
        m_FormLeft = FormLeft
        m_bErsterLink = True
    End Sub
    ''' <summary>
    ''' Loads the submission page for the entered booklet; the form stays disabled until
    ''' wbBrowser_Navigated sees a non-blank URL.
    ''' </summary>
    Private Sub btnUebermitteln_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUebermitteln.Click
        Try
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            lblError.Visible = True
            ' Blanking the browser first means the old page disappears while waiting, and this
            ' navigation is ignored by the Navigated handler.
            wbBrowser.Navigate("about:blank")
            lblError.Text = "Bitte warten, das Formular wird geladen."
            ' Lets the label text and blank page paint before the blocking database read.
            Application.DoEvents()

            Dim bEingabeFehler As Boolean = False
            Try
                ' Implicit conversion from text throws on empty or non-numeric input, which the
                ' Catch turns into an input error.
                m_HeftNr = txtPruefungNr.Text
            Catch ex As Exception
                lblError.Text = "Dies ist keine gültige Aufgabenheft-Nummer." & vbNewLine & "Bitte prüfen Sie ihre Eingabe."
                bEingabeFehler = True
            End Try
            ' Also rejects zero and negative numbers, e.g. "-3" converts fine but fails here.
            If m_HeftNr <= 0 Then
                lblError.Text = "Dies ist keine gültige Aufgabenheft-Nummer." & vbNewLine & "Bitte prüfen Sie ihre Eingabe."
                bEingabeFehler = True
            End If
            If bEingabeFehler Then
                Me.Enabled = True
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' A non-zero return means the booklet was not found and the label already holds that
            ' message, so only the form is re-enabled.
            If LiesAufgabenheftAusDB() = 0 Then
                Dim strURL As String = My.Settings.strURLErgebnisUebermittlung & "?" & _
                    "ahnr=" & Uri.EscapeDataString(m_HeftNr.ToString) & "&" & _
                    "ahguid=" & Uri.EscapeDataString(m_HeftGUID) & "&" & _
                    "ahtyp=" & Uri.EscapeDataString(m_HeftTyp) & "&" & _
                    "port=" & Replace(Uri.EscapeDataString(m_PruefungsOrt), "#", "%23") & "&" & _
                    "pdat=" & Uri.EscapeDataString(m_PruefungsDatum) & "&" & _
                    "ppruefer=" & Uri.EscapeDataString(m_Pruefer) & "&" & _
                    "fragen=" & Uri.EscapeDataString(m_FragenSerialisiert)
                wbBrowser.Navigate(strURL)

            Else
                Me.Enabled = True
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            lblError.Text = "Es ist ein Fehler beim Laden des Aufgabenheftes aufgetreten. Bitte versuchen Sie es erneut."
            Me.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Builds the same URL as btnUebermitteln_Click but puts it on the clipboard instead of
    ''' navigating, re-enabling the form itself since no page loads.
    ''' </summary>
    Private Sub bntLinkWeitergeben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntLinkWeitergeben.Click
        Try
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            lblError.Visible = True
            If m_bErsterLink = True Then
                Clipboard.Clear()
                m_bErsterLink = False
            End If
            wbBrowser.Navigate("about:blank")
            lblError.Text = ""
            Application.DoEvents()

            Dim bEingabeFehler As Boolean = False
            Try
                m_HeftNr = txtPruefungNr.Text
            Catch ex As Exception
                lblError.Text = "Dies ist keine gültige Aufgabenheft-Nummer." & vbNewLine & "Bitte prüfen Sie ihre Eingabe."
                bEingabeFehler = True
            End Try
            If m_HeftNr <= 0 Then
                lblError.Text = "Dies ist keine gültige Aufgabenheft-Nummer." & vbNewLine & "Bitte prüfen Sie ihre Eingabe."
                bEingabeFehler = True
            End If
            If bEingabeFehler Then
                Me.Enabled = True
                Me.Cursor = Cursors.Default
                Exit Sub
            End If


            If LiesAufgabenheftAusDB() = 0 Then
                Dim strURL As String = My.Settings.strURLErgebnisUebermittlung & "?" & _
                    "ahnr=" & Uri.EscapeDataString(m_HeftNr.ToString) & "&" & _
                    "ahguid=" & Uri.EscapeDataString(m_HeftGUID) & "&" & _
                    "ahtyp=" & Uri.EscapeDataString(m_HeftTyp) & "&" & _
                    "port=" & Replace(Uri.EscapeDataString(m_PruefungsOrt), "#", "%23") & "&" & _
                    "pdat=" & Uri.EscapeDataString(m_PruefungsDatum) & "&" & _
                    "ppruefer=" & Uri.EscapeDataString(m_Pruefer) & "&" & _
                    "fragen=" & Uri.EscapeDataString(m_FragenSerialisiert)

                If Clipboard.ContainsText Then
                    ' Later copies append on a new line, so copying booklets 5 and then 7 leaves
                    ' both URLs on two lines.
                    Clipboard.SetText(Clipboard.GetText & vbCrLf & strURL)
                Else
                    Clipboard.SetText(strURL)
                End If
                MsgBox("Der Link zur Übermittlung von Aufgabenheft Nr. " & m_HeftNr & " wurde in die Zwischenablage kopiert.")
                lblError.Text = ""
            End If
            Me.Enabled = True
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            lblError.Text = "Es ist ein Fehler beim Laden des Aufgabenheftes aufgetreten. Bitte versuchen Sie es erneut."
            Me.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Returns 0 after copying the booklet's columns into the shared fields, or -1 with an error
    ''' message when no row matches m_HeftNr.
    ''' </summary>
    Public Function LiesAufgabenheftAusDB() As Integer

        ' The Jet database password option is appended to the configured connection string.
        Dim conString As String = My.Settings.connStrSCCUSR & ";Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER"
        Dim conn As New OleDb.OleDbConnection(conString)

        Dim cmd As New OleDb.OleDbCommand("SELECT HeftGUID, HeftTyp, Datum, Ort, Pruefer, Fragen FROM SCCAufgabenhefte " & _
            "WHERE HeftNr = ?", conn)
        ' OleDb binds positional '?' parameters by order, so the name given here is not used for
        ' matching.
        cmd.Parameters.AddWithValue("HeftNr", m_HeftNr)

        conn.Open()
        Dim reader As OleDb.OleDbDataReader = cmd.ExecuteReader

        If reader.HasRows = False Then
            lblError.Text = "Aufgabenheft Nummer " & m_HeftNr & " existiert nicht."
            lblError.Visible = True
            conn.Close()
            Return -1
        End If

        ' If several rows share the number, the last row read wins.
        While reader.Read
            m_HeftGUID = reader.Item("HeftGUID").ToString
            m_HeftTyp = reader.Item("HeftTyp").ToString
            m_FragenSerialisiert = reader.Item("Fragen").ToString
            m_PruefungsDatum = reader.Item("Datum").ToString
            m_PruefungsOrt = reader.Item("Ort").ToString
            m_Pruefer = reader.Item("Pruefer").ToString
        End While

        conn.Close()
        Return 0
    End Function

    Private Sub wbBrowser_Navigated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles wbBrowser.Navigated
        ' Blank-page navigations, started by both handlers, are skipped so the form stays disabled
        ' until the real page arrives.
        If wbBrowser.Url <> New Uri("about:blank") Then
            lblError.Text = ""
            Me.Enabled = True
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub frmUebermittlungErgebnisse_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' A maximized caller reopens maximized; otherwise the caller's exact position and size are
        ' copied.
        If m_FormWindowState = System.Windows.Forms.FormWindowState.Maximized Then
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Else
            Me.Top = m_FormTop
            Me.Left = m_FormLeft
            Me.Width = m_FormWidth
            Me.Height = m_FormHeight
        End If

    End Sub
End Class
