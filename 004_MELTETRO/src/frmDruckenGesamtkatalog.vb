''' <summary>
''' Builds two report previews, one for the overall catalogue and one for its solutions, and shows
''' them as a single document. Report generation runs inside the constructor, so the caller must
''' read Cancelled before showing the form. ErstelleBericht runs each report's preview step in turn,
''' disposes its engine, then appends the solutions preview file onto the catalogue file. The
''' preview control then loads the combined file. The window geometry passed to the constructor is
''' only stored, and it is applied later when Shown fires.
''' </summary>
Public Class frmDruckenGesamtkatalog
    Private m_flagFK As Boolean
    Private m_Cancelled As Boolean = False
    Private m_FormWindowState As FormWindowState
    Private m_FormHeight As Integer
    Private m_FormWidth As Integer

    Private m_FormTop As Integer
    Private m_FormLeft As Integer

    Public ReadOnly Property Cancelled As Boolean
        Get
            Return m_Cancelled
        End Get
    End Property

    Public Sub New(bFK As Boolean, FormWindowState As FormWindowState, FormHeight As Integer, FormWidth As Integer, FormTop As Integer, FormLeft As Integer)


        m_flagFK = bFK

        InitializeComponent()

        ' A failure here cannot abort construction, so the form is still created and only the
        ' Cancelled flag reports the problem.
        If Not Me.ErstelleBericht() Then
            m_Cancelled = True
        End If

        Select Case My.Application.Attendant.Programm
            Case Attendant.Programmtyp.Dokument016
                Me.Text = "SOLMEVIO-Prüfung gemäß Dokument 016 01/2025 < < Gesamtkatalog > >"
            Case Attendant.Programmtyp.Dokument017
                Me.Text = "SOLMEVIO-Prüfung gemäß Dokument 017 01/2025 < < Gesamtkatalog > >"
            Case Attendant.Programmtyp.Dokument018
                Me.Text = "SOLMEVIO-Prüfung gemäß Dokument 018 01/2025 < < Gesamtkatalog > >"
        End Select

        m_FormWindowState = FormWindowState
        m_FormHeight = FormHeight
        m_FormWidth = FormWidth

        m_FormTop = FormTop
        m_FormLeft = FormLeft

    End Sub

    ''' <summary>
    ''' Returns False as soon as either report's preview step fails, skipping all later steps; the
    ''' catalogue engine is disposed before the solutions report is started.
    ''' </summary>
    Public Function ErstelleBericht() As Boolean
        Dim RepGesamtkatalog As New repGesamtkatalogLL(m_flagFK)
        Dim RepLoesungen As New repGesamtkatalogLLLoesungen(m_flagFK)

        If Not RepGesamtkatalog.BerichtVorschau() Then
            Return False
        End If

        ' The null-conditional call skips disposal when LL is Nothing.
        RepGesamtkatalog.LL?.Dispose()

        If Not RepLoesungen.BerichtVorschau() Then
            Return False
        End If

        RepLoesungen.LL?.Dispose()

        Dim DateiGesamtkatalog As New evrilix.ListLabel18.PreviewFile(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + My.Settings.DataDirectoryReports + "\Gesamtkatalog.ll", False)
        Dim DateiLoesungen As New evrilix.ListLabel18.PreviewFile(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + My.Settings.DataDirectoryReports + "\GesamtkatalogLoesungen.ll", False)

        ' Appending puts the solutions pages after the catalogue pages inside Gesamtkatalog.ll,
        ' and both file objects are disposed before the control opens that file.
        DateiGesamtkatalog.Append(DateiLoesungen)

        DateiGesamtkatalog.Dispose()
        DateiLoesungen.Dispose()

        Me.ListLabelPreviewControl1.FileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + My.Settings.DataDirectoryReports + "\Gesamtkatalog.ll"

        Return True

    End Function

    Private Sub ListLabelPreviewControl1_ButtonPress(
        ByVal sender As Object,
        ByVal e As evrilix.ListLabel18.ListLabelPreviewControl.ButtonPressEventArgs) Handles ListLabelPreviewControl1.ButtonPress
        ' Only the button with ID 114 is handled here, and it closes the form; any other button
        ' press gets no action in this handler.
        Select Case e.ButtonID
            Case 114
                Me.Close()
        End Select
    End Sub

    Private Sub frmDruckenGesamtkatalog_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' When the window was maximized, only that state is restored and the stored bounds are
        ' ignored.
        If m_FormWindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.Top = m_FormTop
            Me.Left = m_FormLeft
            Me.Width = m_FormWidth
            Me.Height = m_FormHeight
        End If
    End Sub
End Class
