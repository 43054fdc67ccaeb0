' Builds and runs a List & Label list report for a multiple-choice exercise booklet. The
' constructors set the .lst project path, either given or a default under the user's
' application-data folder, and optionally the booklet, then InitInstance creates the component and
' defines the Trennlinie designer function. Each public entry point calls InitReport, which
' registers that function and binds the booklet's Fragen list and header variables, then previews,
' exports or opens the designer, and finally disposes m_LL and sets it to Nothing. Because of
' that, InitReport recreates the component when it is Nothing, so one instance can run several
' times. The event handlers answer Trennlinie calls and draw circles and squares into table cells.
Imports evrilix.ListLabel18
Imports evrilix.ListLabel18.DataProviders

Public Class repAufgabenheftMultChoiceLL

#Region "Eigenschaften"
    ''' <summary>
    ''' Designer function exposed to the report as Trennlinie; WithEvents lets
    ''' Trennlinie_EvaluateFunction answer its calls, and InitReport attaches it to whichever
    ''' component is current.
    ''' </summary>
    Private WithEvents Trennlinie As DesignerFunction = New DesignerFunction

#Region "Report und so"
    Public Property LL() As ListLabel
        Get
            Return m_LL
        End Get
        Set(ByVal Value As ListLabel)
            m_LL = Value
        End Set
    End Property
    ''' <summary>
    ''' Declared WithEvents, so assigning a new component in InitInstance or InitReport rewires
    ''' m_LL_DrawTableField to it automatically.
    ''' </summary>
    Private WithEvents m_LL As ListLabel
    Public Property Aufgabenheft As IAufgabenheft
        Get
            Return m_Aufgabenheft
        End Get
        Set(ByVal Value As IAufgabenheft)
            m_Aufgabenheft = Value
        End Set
    End Property
    Private m_Aufgabenheft As IAufgabenheft
    Public Property ReportDatei As String
        Get
            Return m_PfadDateiReport
        End Get
        Set(ByVal Value As String)
            m_PfadDateiReport = Value
        End Set
    End Property
    Private m_PfadDateiReport As String

#End Region

#End Region

#Region "Konstruktoren"
    ''' <summary>
    ''' The default path concatenates the application-data folder, My.Settings.DataDirectoryReports
    ''' and the file name directly, so the setting has to begin with a path separator for the result
    ''' to be valid.
    ''' </summary>
    Public Sub New()

        'Anlegen der ListLabel-Componente
        m_PfadDateiReport = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\AufgabenheftMultChoice.lst"
        InitInstance()

    End Sub
    Public Sub New(ByVal strReportDatei As String)

        'Anlegen der ListLabel-Componente
        m_PfadDateiReport = strReportDatei
        InitInstance()

    End Sub
    Public Sub New(objAufgabenheft As IAufgabenheft)

        'Anlegen der ListLabel-Componente
        m_PfadDateiReport = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\AufgabenheftMultChoice.lst"
        m_Aufgabenheft = objAufgabenheft
        InitInstance()

    End Sub
    Public Sub New(ByVal strReportDatei As String, objAufgabenheft As IAufgabenheft)

        'Anlegen der ListLabel-Componente
        m_PfadDateiReport = strReportDatei
        m_Aufgabenheft = objAufgabenheft
        InitInstance()

    End Sub

    ''' <summary>
    ''' Only defines Trennlinie as a Boolean function taking exactly one argument; adding it to the
    ''' component happens in InitReport, which also covers a recreated component.
    ''' </summary>
    Private Sub InitInstance()

        ' Componente anlegen
        m_LL = New ListLabel()

        ' Lizenz für Weitergabe
        m_LL.LicensingInfo = My.Application.LLLic

        ' Designer-Funktionen definieren
        With Trennlinie
            .FunctionName = "Trennlinie"
            .GroupName = "Formatierung"
            .MinimalParameters = 1
            .MaximumParameters = 1
            .ResultType = LlParamType.Boolean
        End With

    End Sub

    Private Sub InitReport()

        ' LL-Componente anlegen, wenn sie bei der Initialisierung der Instanz aus irgendeinem Grund noch nicht erzeugt wurde
        If m_LL Is Nothing Then
            m_LL = New ListLabel()
            m_LL.LicensingInfo = My.Application.LLLic
        End If

        ' Designer-Funktionen übergeben
        If Not m_LL.DesignerFunctions.Contains(Trennlinie) Then
            m_LL.DesignerFunctions.Add(Trennlinie)
        End If

        ' DataSource setzen
        If Not m_Aufgabenheft Is Nothing AndAlso
                Not m_Aufgabenheft.Fragen Is Nothing AndAlso
                FileIO.FileSystem.FileExists(m_PfadDateiReport) = True Then

            ' Datenquelle
            m_LL.DataSource = New ObjectDataProvider(m_Aufgabenheft.Fragen)

            ' Variablen zuweisen
#Region "Variablen"
            ' Data and variables are bound only when a booklet with a Fragen list exists and the
            ' project file is on disk; otherwise the component reaches Print or Design with
            ' neither.
            m_LL.Variables.Add("Kopfdaten.HeftTyp", m_Aufgabenheft.HeftTyp)
            m_LL.Variables.Add("Kopfdaten.Titel", m_Aufgabenheft.Titel)
            m_LL.Variables.Add("Kopfdaten.Untertitel", m_Aufgabenheft.Untertitel)
            m_LL.Variables.Add("Kopfdaten.Seitentitel", m_Aufgabenheft.Seitentitel)
            m_LL.Variables.Add("Kopfdaten.Ort", m_Aufgabenheft.Ort)
            m_LL.Variables.Add("Kopfdaten.Datum", m_Aufgabenheft.Datum)
            m_LL.Variables.Add("Kopfdaten.Pruefer", m_Aufgabenheft.Pruefer)
            '
            Dim Heftnummer As String = m_Aufgabenheft.HeftNr.ToString
            ' Left-pads the booklet number with zeros to at least four characters: 42 becomes
            ' "0042", while 12345 stays unchanged.
            While Heftnummer.Length < 4
                Heftnummer = "0" & Heftnummer
            End While
            '
            m_LL.Variables.Add("Kopfdaten.HeftNr", Heftnummer)
            m_LL.Variables.Add("Kopfdaten.HeftGUID", m_Aufgabenheft.HeftGUID.ToString)
            '
            m_LL.Variables.Add("Optionen.b_Freigabe", My.Application.Attendant.Freigabe)
#End Region

        End If

    End Sub
#End Region

#Region "Berichtsfunktionen und in diesem Zusammenhang benötigte Ereignishandler"
    ''' <summary>
    ''' Returns True when the single argument, converted with CInt, is a multiple of 5: 5 and 10
    ''' give True, 7 gives False and 0 also gives True; a value CInt cannot convert raises an
    ''' exception.
    ''' </summary>
    Private Sub Trennlinie_EvaluateFunction(sender As Object, e As EvaluateFunctionEventArgs) Handles Trennlinie.EvaluateFunction

        ' Anhand des Indexes alle 5 Zeilen eine Trennlinie setzen
        If ((CInt(e.Parameter1) Mod 5) = 0) Then
            e.ResultValue = True
        Else
            e.ResultValue = False
        End If

    End Sub

    ''' <summary>
    ''' Custom-draws body lines only: field indices 1 to 4 get a centred circle, indices above 4 a
    ''' square, and index 0 as well as non-body lines are not drawn here.
    ''' </summary>
    Private Sub m_LL_DrawTableField(sender As Object, e As DrawTableFieldEventArgs) Handles m_LL.DrawTableField

        ' Felder in den AuswahlAntworten-Spalten von A - E mit einem Kreis zeichnen
        If e.FieldIndex > 0 AndAlso
                e.FieldIndex < 5 Then
            ' Möglichkeiten einen Kreis zu zeichnen nutzen
            If e.LineType = LlTableLineType.Body Then

                ' The circle is 400 by 400 with a 50-wide pen, centred in the cell: with
                ' ClipRectangle.X 1000 and Width 1000, X = 1000 + (1000 - 400) \ 2 = 1300.
                Dim pen As New System.Drawing.Pen(Color.Black, 50)
                Dim r As New Rectangle
                r.Width = 400
                r.Height = 400
                r.X = e.ClipRectangle.X + (e.ClipRectangle.Width - r.Width) \ 2
                r.Y = e.ClipRectangle.Y + (e.ClipRectangle.Height - r.Height) \ 2

                e.Graphics.DrawEllipse(pen, r)
                pen.Dispose()
            End If
        End If

        ' Felder in den weiteren Spalten mit einem leeren Quadrat zeichnen
        If e.FieldIndex > 4 AndAlso
                e.LineType = LlTableLineType.Body Then

            Dim pen As New System.Drawing.Pen(Color.Black, 50)
            Dim r As New Rectangle
            r.Width = 400
            r.Height = 400
            ' Horizontal placement uses a fixed width of 538 instead of the cell width, so the
            ' square always starts (538 - 400) \ 2 = 69 units from the cell's left edge; vertical
            ' centring still uses the cell height.
            r.X = e.ClipRectangle.X + (538 - r.Width) \ 2
            r.Y = e.ClipRectangle.Y + (e.ClipRectangle.Height - r.Height) \ 2

            e.Graphics.DrawRectangle(pen, r)
            pen.Dispose()

        End If

    End Sub
#End Region

#Region "Berichtsparameter einrichten und Bericht aufrufen"
    ''' <summary>
    ''' Prints to the preview with a progress meter, then disposes the component and clears m_LL so
    ''' the next call builds a fresh one.
    ''' </summary>
    Public Sub BerichtVorschau()

        ' LL-Objekt zuweisen, Variablen hinzufügen und DataSource setzen
        InitReport()

        ' Druck bzw. Vorschau
        m_LL.Print(LlProject.List, m_PfadDateiReport, False, LlPrintMode.Preview Or CType(1, LlPrintMode), LlBoxType.NormalMeter, "Aufgabenheft wird erstellt ...", False, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports)

        ' Aufräumen
        m_LL.Dispose()
        m_LL = Nothing

    End Sub

    ''' <summary>
    ''' Exports quietly through the PRV target as AufgabenheftMultChoice.ll into
    ''' My.Settings.DataDirectory; AutoShowPrintOptions False suppresses the options dialog and
    ''' LlBoxType.None shows no progress box.
    ''' </summary>
    Public Sub BerichtVorschauDatei()

        ' LL-Objekt zuweisen, Variablen hinzufügen und DataSource setzen
        InitReport()

        ' Export-Methode auswählen
        m_LL.AutoShowPrintOptions = False
        m_LL.ExportOptions.Add(LlExportOption.ExportTarget, "PRV")
        m_LL.ExportOptions.Add(LlExportOption.ExportFile, "AufgabenheftMultChoice.ll")
        m_LL.ExportOptions.Add(LlExportOption.ExportPath, My.Settings.DataDirectory)
        m_LL.ExportOptions.Add(LlExportOption.ExportQuiet, "1")

        ' Druck bzw. Erzeugung der Datei
        m_LL.Print(LlProject.List, m_PfadDateiReport, False, LlPrintMode.Export, LlBoxType.None, "", False, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports)

        ' Aufräumen
        m_LL.Dispose()
        m_LL = Nothing

    End Sub

    ''' <summary>
    ''' Opens the designer on the project file with whatever data and variables InitReport bound,
    ''' then discards the component like the other entry points.
    ''' </summary>
    Public Sub BerichtDesigner()

        ' LL-Objekt zuweisen, Variablen hinzufügen und DataSource setzen
        InitReport()

        ' Designer
        m_LL.Design(LlProject.List, m_PfadDateiReport)

        ' Aufräumen
        m_LL.Dispose()
        m_LL = Nothing

    End Sub
#End Region

End Class
