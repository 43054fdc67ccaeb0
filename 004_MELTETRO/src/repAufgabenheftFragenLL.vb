' Prints, exports or opens in the designer a list report of an exam booklet's questions, and
' supplies that report with a page-break test it can call as a formula function. Each public
' report method first runs InitReport, which binds the booklet's questions as data source, fills
' the header variables and reads column widths, fonts and spacing from the report layout file.
' Those layout values feed BerechneHoeheFrage_mm, which measures a question together with its
' answers. Seitenumbruch_EvaluateFunction compares that height with the height the report passes
' in. Each public method disposes the report object afterwards, and InitReport creates a new one
' on the next call.
Imports System.Drawing.Printing

Public Class repAufgabenheftFragenLL
    ''' <summary>
    ''' Formula function offered to the report; the report's call of it is answered by
    ''' Seitenumbruch_EvaluateFunction.
    ''' </summary>
    Private WithEvents Seitenumbruch As New evrilix.ListLabel18.DesignerFunction
    Private WithEvents m_LL As evrilix.ListLabel18.ListLabel
    Private m_Aufgabenheft As IAufgabenheft
    Private m_DruckbereichSeite_mm As System.Drawing.RectangleF
    ''' <summary>
    ''' Widths, fonts and spacing below are filled by InitReport from the layout file and read by
    ''' BerechneHoeheFrage_mm; if InitReport does not find the matching table or field, they keep
    ''' their previous or default values.
    ''' </summary>
    Private m_BreiteFrage As Single
    Private m_BreiteAntwort As Single
    Private m_PfadDateiReport As String
    Private m_FontNameFrage As String
    Private m_FontSizeFrage As Single
    Private m_FontBoldFrage As Boolean
    Private m_FontNameAntwort As String
    Private m_FontSizeAntwort As Single
    Private m_FontBoldAntwort As Boolean
    Private m_AbstandZeileFrage As Single
    Private m_AbstandZeileAntwort As Single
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
    ''' Uses the default layout file under the user's application data folder; the booklet must be
    ''' set later through the Aufgabenheft property.
    ''' </summary>
    Sub New()
        m_PfadDateiReport = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\AufgabenheftFragen.lst"
        InitInstance()
    End Sub
    Sub New(strReportDatei As String)
        m_PfadDateiReport = strReportDatei
        InitInstance()
    End Sub
    Sub New(objAufgabenheft As IAufgabenheft)
        m_PfadDateiReport = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\AufgabenheftFragen.lst"
        m_Aufgabenheft = objAufgabenheft
        InitInstance()
    End Sub
    Sub New(strReportDatei As String, objAufgabenheft As IAufgabenheft)
        m_PfadDateiReport = strReportDatei
        m_Aufgabenheft = objAufgabenheft
        InitInstance()
    End Sub

    ''' <summary>
    ''' Returns the height in mm of one question block: the wrapped question text plus the question
    ''' line spacing, then each answer's wrapped text plus the answer line spacing. Needs InitReport
    ''' to have set the widths, fonts and spacings first.
    ''' </summary>
    Private Function BerechneHoeheFrage_mm(g As Graphics, objFrage As IFrage) As Single

        ' MeasureString then returns millimetres, the same unit as the widths InitReport derived.
        g.PageUnit = GraphicsUnit.Millimeter

        Dim fontFrage As System.Drawing.Font
        Dim fontAntwort As System.Drawing.Font
        Dim fntSty As System.Drawing.FontStyle

        'Schrift im Textbereich des Frage-Elements
        If m_FontBoldFrage = True Then
            fntSty = FontStyle.Bold
        Else
            fntSty = FontStyle.Regular
        End If
        fontFrage = New Font(m_FontNameFrage, m_FontSizeFrage, fntSty)

        'Schrift im Textbereich des Antwort-Elements
        If m_FontBoldAntwort = True Then
            fntSty = FontStyle.Bold
        Else
            fntSty = FontStyle.Regular
        End If
        fontAntwort = New Font(m_FontNameAntwort, m_FontSizeAntwort, fntSty)

        Dim strText As String
        Dim sizett As New SizeF
        Dim sizeText As New SizeF
        Dim fMaxHoeheFrage As Single


        ' A layout height of 0 lets MeasureString wrap at the column width without limiting the
        ' height, so long texts add lines instead of being cut.
        sizett.Width = m_BreiteFrage
        sizett.Height = 0
        strText = objFrage.Text.ToString
        sizeText = g.MeasureString(strText, fontFrage, sizett)
        'Höhe des Fragetextes einschließlich Zeilenabstand berechnen
        fMaxHoeheFrage = sizeText.Height + m_AbstandZeileFrage

        'Höhen aller Antwortzeilen der Frage addieren
        For Each objAntwort As IAntwort In objFrage.AuswahlAntworten
            strText = objAntwort.Text
            sizett.Width = m_BreiteAntwort
            sizett.Height = 0
            sizeText = g.MeasureString(strText, fontAntwort, sizett)
            fMaxHoeheFrage = fMaxHoeheFrage + sizeText.Height + m_AbstandZeileAntwort
        Next
        ' The fonts are created anew on every call, so they are released here before returning.
        fontFrage.Dispose()
        fontAntwort.Dispose()

        Return fMaxHoeheFrage

    End Function


    ''' <summary>
    ''' Shows the report through the print call with a progress box; the print mode is passed as a
    ''' raw number cast to the enum.
    ''' </summary>
    Public Sub BerichtVorschau()
        InitReport()

        Me.m_LL.Print(evrilix.ListLabel18.LlProject.List, m_PfadDateiReport, False, CType(513, evrilix.ListLabel18.LlPrintMode), _
                evrilix.ListLabel18.LlBoxType.NormalMeter, "Aufgabenheft wird erstellt ...", False, _
                System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports)

        ' The report object is released after each run; the next call's InitReport builds a fresh
        ' one, and the WithEvents field rewires its events on assignment.
        m_LL.Dispose()
        m_LL = Nothing

    End Sub
    ''' <summary>
    ''' Exports the report silently to a preview file in the data directory, with no print-options
    ''' dialog and no progress box.
    ''' </summary>
    Public Sub BerichtVorschauDatei()
        InitReport()
        m_LL.AutoShowPrintOptions = False
        Me.m_LL.ExportOptions.Add(evrilix.ListLabel18.LlExportOption.ExportTarget, "PRV")
        Me.m_LL.ExportOptions.Add(evrilix.ListLabel18.LlExportOption.ExportFile, "AufgabenheftFragen.ll")
        Me.m_LL.ExportOptions.Add(evrilix.ListLabel18.LlExportOption.ExportPath, My.Settings.DataDirectory)
        Me.m_LL.ExportOptions.Add(evrilix.ListLabel18.LlExportOption.ExportQuiet, "1")
        Me.m_LL.Print(evrilix.ListLabel18.LlProject.List, m_PfadDateiReport, False, evrilix.ListLabel18.LlPrintMode.Export, _
                evrilix.ListLabel18.LlBoxType.None, "", False, _
                System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports)
        m_LL.Dispose()
        m_LL = Nothing

    End Sub

    ''' <summary>
    ''' Opens the layout file in the report designer, with the same variables and data source as for
    ''' printing.
    ''' </summary>
    Public Sub BerichtDesigner()
        InitReport()
        Me.m_LL.Design(evrilix.ListLabel18.LlProject.List, m_PfadDateiReport)

        m_LL.Dispose()
        m_LL = Nothing
    End Sub

    ''' <summary>
    ''' Creates the first report object and configures the page-break function once per instance.
    ''' </summary>
    Private Sub InitInstance()
        m_LL = New evrilix.ListLabel18.ListLabel

        m_LL.LicensingInfo = My.Application.LLLic

        With Seitenumbruch
            .FunctionName = "Seitenumbruch"
            .GroupName = "Formatierung"
            ' The report must pass exactly two arguments: the 1-based question index and the
            ' remaining page height.
            .MinimalParameters = 2
            .MaximumParameters = 2
            .ResultType = evrilix.ListLabel18.LlParamType.Bool
        End With
    End Sub
    ''' <summary>
    ''' Prepares the report object before any print, export or design run.
    ''' </summary>
    Private Sub InitReport()
        If m_LL Is Nothing Then
            m_LL = New evrilix.ListLabel18.ListLabel
            m_LL.LicensingInfo = My.Application.LLLic
        End If

        ' The check keeps the function from being added twice when the same report object is
        ' prepared again.
        If Not Me.m_LL.DesignerFunctions.Contains(Seitenumbruch) Then Me.m_LL.DesignerFunctions.Add(Seitenumbruch)

        ' Data, variables and layout values are set only when a booklet with a question list
        ' exists and the layout file is present; otherwise the run goes ahead without them.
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


            ' Left-pads the booklet number with zeros to at least four characters, e.g. 7 becomes
            ' "0007"; numbers of four or more digits stay unchanged.
            strHeftNr = m_Aufgabenheft.HeftNr.ToString
            While strHeftNr.Length < 4
                strHeftNr = "0" + strHeftNr
            End While

            m_LL.Variables.Add("Kopfdaten.HeftNr", strHeftNr)
            m_LL.Variables.Add("Kopfdaten.HeftGUID", m_Aufgabenheft.HeftGUID.ToString)

            m_LL.Variables.Add("Optionen.b_Freigabe", My.Application.Attendant.Freigabe)


            'Report öffnen
            Dim projektlistFragen As New evrilix.ListLabel18.Dom.ProjectList(m_LL)
            ' The layout file is opened read-only in structure, so its table and field settings
            ' can be read before printing.
            Dim streamFragen As New System.IO.FileStream(m_PfadDateiReport, System.IO.FileMode.Open)
            projektlistFragen.Open(streamFragen)

            'Region[1] ist die erste Seite
            Dim regionFragen As evrilix.ListLabel18.Dom.Region = projektlistFragen.Regions(0)
            'Druckbereich der Seite in mm
            m_DruckbereichSeite_mm.X = CSng(regionFragen.Paper.PrintableArea.Offset.Horizontal) / 1000.0F
            m_DruckbereichSeite_mm.Y = CSng(regionFragen.Paper.PrintableArea.Offset.Vertical) / 1000.0F
            m_DruckbereichSeite_mm.Width = CSng(regionFragen.Paper.PrintableArea.Extent.Horizontal) / 1000.0F
            m_DruckbereichSeite_mm.Height = CSng(regionFragen.Paper.PrintableArea.Extent.Vertical) / 1000.0F

            '-----------------------------------------------------------------------------------------
            'Daten Fragen Text 
            '     und Antworten Text ermitteln
            '--
            Dim tableFragen As evrilix.ListLabel18.Dom.SubItemTable = Nothing
            Dim textFeldFrageText As evrilix.ListLabel18.Dom.TableFieldText = Nothing
            Dim tableAntworten As evrilix.ListLabel18.Dom.SubItemTable = Nothing
            Dim textFeldAntwortText As evrilix.ListLabel18.Dom.TableFieldText = Nothing

            ' Searches the report containers for the table with id "ListFragen", which holds the
            ' question rows.
            For Each objItem As evrilix.ListLabel18.Dom.ObjectBase In projektlistFragen.Objects
                If TypeOf objItem Is evrilix.ListLabel18.Dom.ObjectReportContainer Then
                    For Each objSubItem As evrilix.ListLabel18.Dom.SubItemBase In CType(objItem, evrilix.ListLabel18.Dom.ObjectReportContainer).SubItems


                        If TypeOf objSubItem Is evrilix.ListLabel18.Dom.SubItemTable Then
                            'Tabelle zur Abfrage der Zeilenhöhe ermitteln
                            Dim objTable As evrilix.ListLabel18.Dom.SubItemTable = objSubItem
                            If objTable.TableId = "ListFragen" Then
                                tableFragen = objTable
                                Exit For
                            End If
                        End If
                    Next
                    ' The search ends after the first report container, whether or not the table
                    ' was found in it.
                    Exit For
                End If
            Next
            If Not tableFragen Is Nothing Then
                'FrageText Element ermitteln
                For Each objTableFields As evrilix.ListLabel18.Dom.TableFieldBase In CType(tableFragen.Lines.Data(0), evrilix.ListLabel18.Dom.TableLineBase).Fields


                    If TypeOf objTableFields Is evrilix.ListLabel18.Dom.TableFieldText Then
                        'Tabellenzeile Text Element zur Abfrage der Zeilenhöhe und der Fragen Text Font
                        Dim objFrageText As evrilix.ListLabel18.Dom.TableFieldText = objTableFields
                        If objFrageText.Contents = "ListFragen.Text" Then
                            textFeldFrageText = objFrageText
                            Exit For
                        End If
                    End If
                Next

                'Antworten Table Item ermitteln
                For Each objSubItem As evrilix.ListLabel18.Dom.SubItemBase In tableFragen.SubItems
                    If TypeOf objSubItem Is evrilix.ListLabel18.Dom.SubItemTable Then
                        'Tabelle zur Abfrage der Zeilenhöhe ermitteln
                        Dim objTable As evrilix.ListLabel18.Dom.SubItemTable = objSubItem
                        If objTable.TableId = "AuswahlAntworten" Then
                            tableAntworten = objTable
                            Exit For
                        End If
                    End If
                Next
                'Fragen Zeilenhöhe ermitteln
                m_AbstandZeileFrage = CType(tableFragen.Lines.Data(0), evrilix.ListLabel18.Dom.TableLineBase).ReservedSpace.Top
                m_AbstandZeileFrage += CSng(CType(tableFragen.Lines.Data(0), evrilix.ListLabel18.Dom.TableLineBase).ReservedSpace.Bottom)
                m_AbstandZeileFrage += CSng(tableFragen.DefaultFrame.Top.Space)
                m_AbstandZeileFrage += CSng(tableFragen.DefaultFrame.Bottom.Space)

                m_AbstandZeileFrage = m_AbstandZeileFrage / 1000.0F


            End If
            '--Antworten Zeilenhöhe ermitteln
            If Not tableAntworten Is Nothing Then
                'AntwortText Element ermitteln
                For Each objTableFields As evrilix.ListLabel18.Dom.TableFieldBase In CType(tableAntworten.Lines.Data(0), evrilix.ListLabel18.Dom.TableLineBase).Fields
                    If TypeOf objTableFields Is evrilix.ListLabel18.Dom.TableFieldText Then
                        'Tabellenzeile Text Element zur Abfrage der Zeilenhöhe und der Antworten Text Font
                        Dim objFrageText As evrilix.ListLabel18.Dom.TableFieldText = objTableFields
                        If objFrageText.Contents = "AuswahlAntworten.Text" Then
                            textFeldAntwortText = objFrageText
                            Exit For
                        End If
                    End If
                Next
                'Antworten Zeilenhöhe ermitteln
                m_AbstandZeileAntwort = CType(tableAntworten.Lines.Data(0), evrilix.ListLabel18.Dom.TableLineBase).ReservedSpace.Top
                m_AbstandZeileAntwort += CSng(CType(tableAntworten.Lines.Data(0), evrilix.ListLabel18.Dom.TableLineBase).ReservedSpace.Bottom)
                m_AbstandZeileAntwort += CSng(tableAntworten.DefaultFrame.Top.Space)
                m_AbstandZeileAntwort += CSng(tableAntworten.DefaultFrame.Bottom.Space)

                m_AbstandZeileAntwort = m_AbstandZeileAntwort / 1000.0F
            End If

            If textFeldFrageText IsNot Nothing Then
                m_BreiteFrage = CSng(textFeldFrageText.Width) / 1000.0F
                'Font ermitteln
                m_FontNameFrage = textFeldFrageText.Font.FaceName
                ' The font size is converted to text with "." swapped for the separator held in
                ' Attendant.Dezimaltrennzeichen, so the implicit conversion back to Single reads
                ' the fraction correctly.
                m_FontSizeFrage = Replace(textFeldFrageText.Font.Size, ".", Attendant.Dezimaltrennzeichen)
                m_FontBoldFrage = textFeldFrageText.Font.Bold
            End If
            If Not textFeldAntwortText Is Nothing Then
                m_BreiteAntwort = CSng(textFeldAntwortText.Width) / 1000.0F
                'Font ermitteln
                m_FontNameAntwort = textFeldAntwortText.Font.FaceName
                m_FontSizeAntwort = Replace(textFeldAntwortText.Font.Size, ".", Attendant.Dezimaltrennzeichen)
                m_FontBoldAntwort = textFeldAntwortText.Font.Bold
            End If
            '--------------------------------------------------------------------------------------------------

            projektlistFragen.Close()
            streamFragen.Close()

            m_idxDS = 1 ' Record-Zähler


        End If
    End Sub

    Private Sub Seitenumbruch_EvaluateFunction(sender As Object, e As evrilix.ListLabel18.EvaluateFunctionEventArgs) Handles Seitenumbruch.EvaluateFunction
        ' The formula's first argument is a 1-based question number, and the second is the
        ' remaining height in thousandths of a millimetre.
        Dim idxAufgabe As Integer = e.Parameter1
        Dim HoeheBlattEff As Integer = e.Parameter2

        ' A screen device context is enough here, because it is only used to measure text.
        Dim g = Graphics.FromHwnd(IntPtr.Zero)

        ' The measured height in mm is scaled to thousandths. Example: 19.3 mm becomes 19300,
        ' which is more than 15000 remaining, so it returns True and the question moves to the
        ' next page.
        If BerechneHoeheFrage_mm(g, m_Aufgabenheft.Fragen(idxAufgabe - 1)) * 1000.0F > HoeheBlattEff Then
            e.ResultValue = True
        Else
            e.ResultValue = False
        End If
        g.Dispose()
    End Sub

End Class
