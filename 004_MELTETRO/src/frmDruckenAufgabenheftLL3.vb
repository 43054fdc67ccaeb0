' Builds one combined List & Label preview of an IAufgabenheft and shows it in the form's preview
' control. Assigning Aufgabenheft runs ErstelleBericht at once, which previews three separate
' reports, appends the second and third preview files onto the first, and loads that first file
' into the control. When building fails, Cancelled becomes True, so callers should check it after
' the assignment. The constructor stores the caller's window state and bounds, and the Shown
' handler applies them.
Imports evrilix.ListLabel18


Public Class frmDruckenAufgabenheftLL3
    Private m_Aufgabenheft As IAufgabenheft
    Private m_Cancelled As Boolean = False
    Private m_FormWindowState As FormWindowState
    Private m_FormHeight As Integer
    Private m_FormWidth As Integer
    Private m_FormTop As Integer
    Private m_FormLeft As Integer

    Public Property Aufgabenheft() As IAufgabenheft
        Get
            Return m_Aufgabenheft
        End Get
        Set(ByVal value As IAufgabenheft)
            m_Aufgabenheft = value
            ' Cancelled is only ever set here and never reset, so one failed build keeps it True
            ' for this form.
            If ErstelleBericht() = False Then m_Cancelled = True
        End Set
    End Property

    Public ReadOnly Property Cancelled() As Boolean
        Get
            Return m_Cancelled
        End Get
    End Property


    Public Function ErstelleBericht() As Boolean
        Try


            Dim RepFragen As New repAufgabenheftFragenLL(m_Aufgabenheft)
            Dim RepMultChoice As New repAufgabenheftMultChoiceLL(m_Aufgabenheft)
            Dim RepLösungsmatrix As New repAufgabenheftLösungsmatrixLL(m_Aufgabenheft)
            ' Each report renders its preview first, then its LL object is disposed; the
            ' null-conditional skips disposal when LL is Nothing.
            RepFragen.BerichtVorschau()
            RepFragen.LL?.Dispose()
            RepMultChoice.BerichtVorschau()
            RepMultChoice.LL?.Dispose()
            RepLösungsmatrix.BerichtVorschau()
            RepLösungsmatrix.LL?.Dispose()

            ' GetFolderPath returns no trailing separator, so DataDirectoryReports must supply the
            ' leading one for these paths to be valid.
            Dim DateiFragen As New PreviewFile(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\AufgabenheftFragen.ll", False)
            Dim DateiMultChoice As New PreviewFile(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\AufgabenheftMultChoice.ll", False)
            Dim DateiLösungsmatrix As New PreviewFile(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\AufgabenheftLoesungsmatrix.ll", False)
            ' Append order sets page order in the merged AufgabenheftFragen.ll: Fragen first, then
            ' MultChoice, then Lösungsmatrix.
            DateiFragen.Append(DateiMultChoice)
            DateiFragen.Append(DateiLösungsmatrix)
            ' All three preview-file objects are disposed before the control is pointed at the
            ' merged file.
            DateiFragen.Dispose()
            DateiMultChoice.Dispose()
            DateiLösungsmatrix.Dispose()

            ' The control opens the first file, which now holds all three appended reports.
            ListLabelPreviewControl1.FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\AufgabenheftFragen.ll"
            Return True
        Catch ex As Exception
            MsgBox("Es ist ein Fehler bei der Ausgabe aufgetreten. Bitte versuchen Sie es erneut; eventuell hilft es, das Programm neu zu starten.", MsgBoxStyle.OkOnly, "Fehler bei der Ausgabe des Berichts")
            Return False
        End Try
    End Function


    Public Sub New(ByVal FormWindowState As System.Windows.Forms.FormWindowState, ByVal FormHeight As Integer, ByVal FormWidth As Integer, ByVal FormTop As Integer, ByVal FormLeft As Integer)

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Select Case My.Application.Attendant.Programm
            ' When Programm matches none of the three cases, the caption stays as the designer set
            ' it.
            Case Attendant.Programmtyp.Dokument016
                Me.Text = "SOLMEVIO" & "-" & "Prüfung gemäß Dokument 016 01/2025" & " < < Aufgabenheft > >"
            Case Attendant.Programmtyp.Dokument017
                Me.Text = "SOLMEVIO" & "-" & "Prüfung gemäß Dokument 017 01/2025" & " < < Aufgabenheft > >"
            Case Attendant.Programmtyp.Dokument018
                Me.Text = "SOLMEVIO" & "-" & "Prüfung gemäß Dokument 018 01/2025" & " < < Aufgabenheft > >"
        End Select

        ' Fenster-/Bildschirmposition ermitteln
        m_FormWindowState = FormWindowState
        ' These values are only stored here; they are applied in Shown.
        m_FormHeight = FormHeight
        m_FormWidth = FormWidth
        m_FormTop = FormTop
        m_FormLeft = FormLeft
    End Sub

    Private Sub ListLabelPreviewControl1_ButtonPress(ByVal sender As Object, ByVal e As evrilix.ListLabel18.ListLabelPreviewControl.ButtonPressEventArgs) Handles ListLabelPreviewControl1.ButtonPress
        ' Only the button with ID 114 closes the form; every other button press is left unhandled
        ' here.
        If e.ButtonID = 114 Then
            Me.Close()
        End If
    End Sub

    Private Sub frmDruckenAufgabenheftLL3_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Fenster-/Bildschirmposition wiederherstellen
        ' diese Zuweisung darf erst passieren, wenn die Form bereits in der Form Shown Eigenschaft geöffnet und sichtbaren Hauptform-Fenster Fenster ist...
        If m_FormWindowState = System.Windows.Forms.FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.Top = m_FormTop
            Me.Left = m_FormLeft
            Me.Width = m_FormWidth
            Me.Height = m_FormHeight
        End If
    End Sub

End Class
