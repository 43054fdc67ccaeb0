' Prints, exports or designs the answer-key matrix of an exam booklet, with one table row per
' question. InitReport binds the questions as data source, sets the header variables and resets a
' row counter. While the report draws table cells, m_LL_DrawTableField counts body rows with that
' counter. It draws answer ovals and point squares, and fills the oval of the correct answer for
' the current question. A formula function, Trennlinie, tells the layout after which question
' numbers to draw a divider.
Imports System.Drawing.Printing

Public Class repAufgabenheftLösungsmatrixLL
    ''' <summary>
    ''' Formula function that takes a question number and returns a Boolean, answered by
    ''' Trennlinie_EvaluateFunction.
    ''' </summary>
    Private WithEvents Trennlinie As New evrilix.ListLabel18.DesignerFunction
    Private WithEvents m_LL As evrilix.ListLabel18.ListLabel
    Private m_Aufgabenheft As IAufgabenheft
    Private m_PfadDateiReport As String
    ''' <summary>
    ''' Zero-based index of the question whose row is being drawn; it is advanced at the first cell
    ''' of each body line.
    ''' </summary>
    Private m_idxDS As Integer

    Public Property LL As evrilix.ListLabel18.ListLabel
        Get
            Return m_LL
        End Get
        Set(value As evrilix.ListLabel18.ListLabel)
            m_LL = value
        End Set
    End Property

    Public Property Aufgabenheft As IAufgabenheft
        Get
            Return m_Aufgabenheft
        End Get
        Set(value As IAufgabenheft)
            m_Aufgabenheft = value
        End Set
    End Property
    Public Property ReportDatei As String
        Get
            Return m_PfadDateiReport
        End Get
        Set(value As String)
            m_PfadDateiReport = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the default answer-matrix layout under the user's application data folder.
    ''' </summary>
    Sub New()
        m_PfadDateiReport = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\AufgabenheftLoesungsmatrix.lst"
        InitInstance()
    End Sub
    Sub New(strReportDatei As String)
        m_PfadDateiReport = strReportDatei
        InitInstance()
    End Sub
    Sub New(objAufgabenheft As IAufgabenheft)
        m_PfadDateiReport = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\AufgabenheftLoesungsmatrix.lst"
        m_Aufgabenheft = objAufgabenheft
        InitInstance()
    End Sub
    Sub New(strReportDatei As String, objAufgabenheft As IAufgabenheft)
        m_PfadDateiReport = strReportDatei
        m_Aufgabenheft = objAufgabenheft
        InitInstance()
    End Sub

    ''' <summary>
    ''' Creates the report object and configures the one-argument divider function.
    ''' </summary>
    Private Sub InitInstance()
        m_LL = New evrilix.ListLabel18.ListLabel

        m_LL.LicensingInfo = My.Application.LLLic

        With Trennlinie
            .FunctionName = "Trennlinie"
            .GroupName = "Formatierung"
            .MinimalParameters = 1
            .MaximumParameters = 1
            .ResultType = evrilix.ListLabel18.LlParamType.Bool
        End With
    End Sub
    ''' <summary>
    ''' Recreates the report object if an earlier run disposed it, then adds the function and, when
    ''' a booklet with questions and the layout file exist, the data and header variables.
    ''' </summary>
    Private Sub InitReport()
        If m_LL Is Nothing Then
            m_LL = New evrilix.ListLabel18.ListLabel
            m_LL.LicensingInfo = My.Application.LLLic
        End If

        If Not Me.m_LL.DesignerFunctions.Contains(Trennlinie) Then Me.m_LL.DesignerFunctions.Add(Trennlinie)

        If Not m_Aufgabenheft Is Nothing AndAlso Not m_Aufgabenheft.Fragen Is Nothing AndAlso Microsoft.VisualBasic.FileIO.FileSystem.FileExists(m_PfadDateiReport) Then

            Dim strHeftNr As String

            'Datenquelle setzen
            m_LL.DataSource = New evrilix.ListLabel18.DataProviders.ObjectDataProvider(m_Aufgabenheft.Fragen)

            'Kopfdaten
            m_LL.Variables.Add("Kopfdaten.HeftTyp", m_Aufgabenheft.HeftTyp)
            m_LL.Variables.Add("Kopfdaten.Titel", m_Aufgabenheft.Titel)
            m_LL.Variables.Add("Kopfdaten.Untertitel", m_Aufgabenheft.Untertitel)
            m_LL.Variables.Add("Kopfdaten.Seitentitel", m_Aufgabenheft.Seitentitel)
            m_LL.Variables.Add("Kopfdaten.Ort", m_Aufgabenheft.Ort)
            m_LL.Variables.Add("Kopfdaten.Datum", m_Aufgabenheft.Datum)
            m_LL.Variables.Add("Kopfdaten.Pruefer", m_Aufgabenheft.Pruefer)

            ' Pads the booklet number with leading zeros to four characters, e.g. 42 becomes
            ' "0042".
            strHeftNr = m_Aufgabenheft.HeftNr.ToString
            While strHeftNr.Length < 4
                strHeftNr = "0" + strHeftNr
            End While

            m_LL.Variables.Add("Kopfdaten.HeftNr", strHeftNr)
            m_LL.Variables.Add("Kopfdaten.HeftGUID", m_Aufgabenheft.HeftGUID.ToString)

            m_LL.Variables.Add("Optionen.b_Freigabe", My.Application.Attendant.Freigabe)

            ' It starts at -1 because the first body row's first cell raises it to 0, the first
            ' question's index.
            m_idxDS = -1 ' Record-Zähler

        End If
    End Sub

    Private Sub Trennlinie_EvaluateFunction(sender As Object, e As evrilix.ListLabel18.EvaluateFunctionEventArgs) Handles Trennlinie.EvaluateFunction
        Dim idxAufgabe As Integer = e.Parameter1

        ' True for every fifth question number, e.g. 5, 10 and 15, but not 6.
        If idxAufgabe Mod 5 = 0 Then
            e.ResultValue = True
        Else
            e.ResultValue = False
        End If
    End Sub

    ''' <summary>
    ''' Draws the answer marks into body cells; the question is taken from the row counter, so the
    ''' table rows must follow the order of Aufgabenheft.Fragen.
    ''' </summary>
    Private Sub m_LL_DrawTableField(sender As Object, e As evrilix.ListLabel18.DrawTableFieldEventArgs) Handles m_LL.DrawTableField
        Dim stift As System.Drawing.Pen


        ' Field 0 is the first cell drawn in a row, so the counter moves once per body line.
        If e.FieldIndex = 0 AndAlso e.LineType = evrilix.ListLabel18.LlTableLineType.Body Then
            m_idxDS += 1
        End If


        ' Die Ovale für die Auswahlantworten
        If e.FieldIndex > 2 AndAlso e.FieldIndex < 7 AndAlso e.LineType = evrilix.ListLabel18.LlTableLineType.Body Then
            stift = New Pen(Color.Black, 50)

            Dim rc As Rectangle = New Rectangle
            rc.Width = 400                                     ' Breite des Ovals in Weißfeldbreiten
            rc.Height = 400                                    ' Höhe des Ovals in Zeilenhöhen
            ' Example: a clip 1000 wide at X 2000 gives X = 2000 + (1000 - 400) / 2 = 2300.
            rc.X = e.ClipRectangle.X + (e.ClipRectangle.Width - rc.Width) / 2 ' horizontal zentrieren
            rc.Y = e.ClipRectangle.Y + (e.ClipRectangle.Height - rc.Height) / 2 ' vertikal zentrieren

            e.Graphics.DrawEllipse(stift, rc)
            stift.Dispose()

            ' Each field is filled only if it matches the correct answer: "a" fills field 3 and
            ' "d" fills field 6, so an answer "c" blackens only the oval in field 5.
            If m_Aufgabenheft.Fragen(m_idxDS).RichtigeAntwort = "a" AndAlso e.FieldIndex = 3 Then e.Graphics.FillEllipse(System.Drawing.Brushes.Black, rc)
            If m_Aufgabenheft.Fragen(m_idxDS).RichtigeAntwort = "b" AndAlso e.FieldIndex = 4 Then e.Graphics.FillEllipse(System.Drawing.Brushes.Black, rc)
            If m_Aufgabenheft.Fragen(m_idxDS).RichtigeAntwort = "c" AndAlso e.FieldIndex = 5 Then e.Graphics.FillEllipse(System.Drawing.Brushes.Black, rc)
            If m_Aufgabenheft.Fragen(m_idxDS).RichtigeAntwort = "d" AndAlso e.FieldIndex = 6 Then e.Graphics.FillEllipse(System.Drawing.Brushes.Black, rc)
        End If

        ' Die Quadrate für die Punkte
        If e.FieldIndex > 6 AndAlso e.LineType = evrilix.ListLabel18.LlTableLineType.Body Then
            stift = New Pen(Color.Black, 50)

            Dim rc As Rectangle = New Rectangle
            rc.Width = 400                                     ' Breite des Quadrats in Weißfeldbreiten
            rc.Height = 400                                    ' Höhe des Quadrats in Zeilenhöhen
            ' Centred on a fixed width of 538.1 rather than the clip width: X + (538.1 - 400) / 2,
            ' which is about 69 units to the right of the clip's left edge.
            rc.X = e.ClipRectangle.X + (538.1 - rc.Width) / 2 ' horizontal zentrieren
            rc.Y = e.ClipRectangle.Y + (e.ClipRectangle.Height - rc.Height) / 2 ' vertikal zentrieren

            e.Graphics.DrawRectangle(stift, rc)
            stift.Dispose()
        End If
    End Sub

    Public Sub BerichtVorschau()
        InitReport()

        Me.m_LL.Print(evrilix.ListLabel18.LlProject.List, m_PfadDateiReport, False, CType(513, evrilix.ListLabel18.LlPrintMode), _
                evrilix.ListLabel18.LlBoxType.NormalMeter, "Aufgabenheft wird erstellt ...", False, _
                System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports)

        ' The report object is released after each run; the next run's InitReport creates a new
        ' one, and the WithEvents field reattaches the draw handler.
        m_LL.Dispose()
        m_LL = Nothing

    End Sub
    ''' <summary>
    ''' Exports the matrix silently as a preview file into the data directory, without a dialog or
    ''' progress box.
    ''' </summary>
    Public Sub BerichtVorschauDatei()
        InitReport()
        m_LL.AutoShowPrintOptions = False
        Me.m_LL.ExportOptions.Add(evrilix.ListLabel18.LlExportOption.ExportTarget, "PRV")
        Me.m_LL.ExportOptions.Add(evrilix.ListLabel18.LlExportOption.ExportFile, "AufgabenheftLoesungsmatrix.ll")
        Me.m_LL.ExportOptions.Add(evrilix.ListLabel18.LlExportOption.ExportPath, My.Settings.DataDirectory)
        Me.m_LL.ExportOptions.Add(evrilix.ListLabel18.LlExportOption.ExportQuiet, "1")
        Me.m_LL.Print(evrilix.ListLabel18.LlProject.List, m_PfadDateiReport, False, evrilix.ListLabel18.LlPrintMode.Export, _
                evrilix.ListLabel18.LlBoxType.None, "", False, _
                System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports)
        m_LL.Dispose()
        m_LL = Nothing

    End Sub

    Public Sub BerichtDesigner()
        InitReport()
        Me.m_LL.Design(evrilix.ListLabel18.LlProject.List, m_PfadDateiReport)

        m_LL.Dispose()
        m_LL = Nothing
    End Sub

End Class
