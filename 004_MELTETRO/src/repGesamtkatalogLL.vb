' Prints, previews or designs a List & Label list report of the catalog, fed from an SCCDataSet
' whose connection and title variables depend on the FK flag. The constructor creates the
' ListLabel instance and describes three designer functions, and InitReport must run before every
' Print or Design call. InitReport recreates the ListLabel if a previous run disposed it,
' registers the functions, binds the data and opens the project file. It walks the first report
' container's nested tables from Sachgebiete down to Antworten and caches text widths, fonts and
' line spacing in millimetres. The Seitenumbruch handler later uses these cached values to measure
' a question against a height threshold.
Imports evrilix.ListLabel18

Public Class repGesamtkatalogLL
    ''' <summary>
    ''' Created anew in each InitReport call and read by HoleAntwortenZufrage during printing, so it
    ''' is only valid after InitReport has run.
    ''' </summary>
    Private ds As SCCDataSet
#Region "Variablen"
#Region "FunktionsDefinition"
    ''' <summary>
    ''' WithEvents lets the EvaluateFunction handler below react when the report evaluates
    ''' Seitenumbruch.
    ''' </summary>
    Private WithEvents Seitenumbruch As New DesignerFunction
    Private WithEvents InhaltAuswahlSpalte As New DesignerFunction
    Private WithEvents Trennlinie As New DesignerFunction
#End Region
    Private WithEvents m_LL As ListLabel
    ''' <summary>
    ''' True selects the FK connection string and the "Führungskräfte" title variables, and False
    ''' selects the MA ones.
    ''' </summary>
    Private m_flagFK As Boolean
    Private m_Sachgebiete As IListSachgebiete

    ''' <summary>
    ''' The printable area of the first region, in millimetres, after the project's values are
    ''' divided by 1000.
    ''' </summary>
    Private m_DruckbereichSeite_mm As Drawing.RectangleF
    ''' <summary>
    ''' Wrap widths in millimetres for the question and answer text fields, taken from the project
    ''' in InitReport and used as MeasureString layout widths.
    ''' </summary>
    Private m_BreiteFrage As Single
    Private m_BreiteAntwort As Single
    Private m_BreiteFrageAntwort As Single
    Private m_PfadDateiReport As String
    ' Schriftdefinitionen
    Private m_FontNameFrage As String
    ''' <summary>
    ''' Font sizes in points, parsed from the project's font settings.
    ''' </summary>
    Private m_FontSizeFrage As Single
    Private m_FontBoldFrage As Boolean
    Private m_FontNameAntwort As String
    Private m_FontSizeAntwort As Single
    Private m_FontBoldAntwort As Boolean
    ''' <summary>
    ''' Extra vertical space in millimetres added per question and per answer on top of the measured
    ''' text height.
    ''' </summary>
    Private m_AbstandZeileFrage As Single
    Private m_AbstandZeileAntwort As Single

    Private m_idxDS As Integer

#End Region
#Region "Eigenschaften"
    Public Property LL As ListLabel
        Get
            Return m_LL
        End Get
        Set(ByVal value As ListLabel)
            m_LL = value
        End Set
    End Property
    Public Property Sachgebiete As IListSachgebiete
        Get
            Return m_Sachgebiete
        End Get
        Set(ByVal value As IListSachgebiete)
            m_Sachgebiete = value
        End Set
    End Property
    Public Property ReportDatei As String
        Get
            Return m_PfadDateiReport
        End Get
        Set(ByVal value As String)
            m_PfadDateiReport = value
        End Set
    End Property
#End Region
#Region "Standardfunktionen"
    ''' <summary>
    ''' Builds the default report path from the roaming AppData folder, the reports directory
    ''' setting and Gesamtkatalog.lst.
    ''' </summary>
    Public Sub New(ByVal bFK As Boolean)

        m_flagFK = bFK

        m_PfadDateiReport = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\Gesamtkatalog.lst"

        Call InitInstance()

    End Sub
    ''' <summary>
    ''' m_flagFK keeps its default of False here, so reports made through this constructor use the
    ''' MA connection and titles.
    ''' </summary>
    Public Sub New(ByVal strReportDatei As String)

        m_PfadDateiReport = strReportDatei

        Call InitInstance()

    End Sub
    ''' <summary>
    ''' Returns False only when the user aborts; any other exception propagates to the caller.
    ''' </summary>
    Public Function BerichtVorschau() As Boolean
        ' Vorschau
        Try

            Call InitReport()

            ' Unlike BerichtVorschauDatei, the print mode here is a numeric value cast to
            ' LlPrintMode rather than a named member.
            m_LL.Print(LlProject.List, m_PfadDateiReport, False, CType(513, LlPrintMode), LlBoxType.NormalMeter, _
                       "Gesamtkatalog wird erstellt ...", False, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports)

            ' After disposal m_LL is set to Nothing so that the next InitReport creates a fresh
            ' instance. On a user abort this step is skipped and the existing instance is reused.
            m_LL.Dispose()
            m_LL = Nothing

            Return True

        Catch ex As LL_User_Aborted_Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same sequence as BerichtVorschau, but it prints with LlPrintMode.Preview.
    ''' </summary>
    Public Function BerichtVorschauDatei() As Boolean
        ' Vorschau in Datei
        Try

            Call InitReport()

            m_LL.Print(LlProject.List, m_PfadDateiReport, False, LlPrintMode.Preview, LlBoxType.NormalMeter, _
                       "Gesamtkatalog wird erstellt ...", False, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports)

            m_LL.Dispose()
            m_LL = Nothing

            Return True

        Catch ex As LL_User_Aborted_Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the List &amp; Label designer on the report file after the same preparation, so the
    ''' designer sees the data structure and the custom functions.
    ''' </summary>
    Public Function BerichtDesigner() As Boolean
        ' Bericht gestalten

        Try


            Call InitReport()

            m_LL.Design(LlProject.List, m_PfadDateiReport)

            m_LL.Dispose()
            m_LL = Nothing

            Return True

        Catch ex As LL_User_Aborted_Exception
            Return False
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Only sets up each DesignerFunction's metadata; the functions are attached to a ListLabel
    ''' instance in InitReport.
    ''' </summary>
    Private Sub InitInstance()

        m_LL = New ListLabel
        m_LL.LicensingInfo = My.Application.LLLic

        ' Funktions-Definition
        ' ====================
        ' Parameter: Anzahl Antworten (Integer), Fragetext(String), Antworten(List(String)), Höhenschwelle (Integer)
        With Seitenumbruch
            .FunctionName = "Seitenumbruch"
            .GroupName = "Formatierung"
            ' Seitenumbruch accepts two or three arguments, and its handler reads the third as the
            ' height threshold.
            .MinimalParameters = 2
            .MaximumParameters = 3
            .ResultType = LlParamType.Bool
        End With

        ' Parameter: -
        With InhaltAuswahlSpalte
            .FunctionName = "InhaltAuswahlSpalte"
            .GroupName = "Formatierung"
            .MinimalParameters = 0
            .MaximumParameters = 0
            .ResultType = LlParamType.String
        End With

        ' Parameter: AktuellerAbschnitt
        With Trennlinie
            .FunctionName = "Trennlinie"
            .GroupName = "Formatierung"
            .MinimalParameters = 1
            .MaximumParameters = 1
            .ResultType = LlParamType.Bool
        End With

    End Sub

    ''' <summary>
    ''' Prepares m_LL for one Print or Design call and fills the layout fields that
    ''' BerechneHoeheFrage_mm needs.
    ''' </summary>
    Private Sub InitReport()

        ' A previous Bericht call disposes m_LL and sets it to Nothing, so it is rebuilt here with
        ' the license information.
        If m_LL Is Nothing Then
            m_LL = New ListLabel
            m_LL.LicensingInfo = My.Application.LLLic
        End If


        ' *****************************
        ' *****************************
        ' Funktionen definieren

        ' Seitenumbruch
        If m_LL.DesignerFunctions.Contains(Seitenumbruch) = False Then
            ' The Contains checks keep each function from being added twice when a surviving
            ' instance is reused after a user abort.
            m_LL.DesignerFunctions.Add(Seitenumbruch)
        End If

        ' InhaltAuswahlSpalte
        If m_LL.DesignerFunctions.Contains(InhaltAuswahlSpalte) = False Then
            m_LL.DesignerFunctions.Add(InhaltAuswahlSpalte)
        End If

        ' Trennlinie
        If m_LL.DesignerFunctions.Contains(Trennlinie) = False Then
            m_LL.DesignerFunctions.Add(Trennlinie)
        End If
        ' *****************************
        ' *****************************


        ' Verbindung zur Datenquelle
        ' ==========================
        Dim StrCon As String
        ' The password is appended as a Jet OLE DB property to the configured connection string.
        If m_flagFK Then
            StrCon = My.Settings.connStrSCCFK & ";Jet OLEDB:Database Password=<DB_PASSWORD_FK>"
        Else
            StrCon = My.Settings.connStrSCCMA & ";Jet OLEDB:Database Password=<DB_PASSWORD_MA>"
        End If

        ds = New SCCDataSet(StrCon)

        ' Katalogtitel and Katalogversion are report variables that the layout can show.
        If m_flagFK Then
            m_LL.Variables.Add("Katalogtitel", "Führungskräfte der operativen Ebene")
            m_LL.Variables.Add("Katalogversion", "Führungskräfte")
        Else
            m_LL.Variables.Add("Katalogtitel", "operativ tätige Mitarbeiter")
            m_LL.Variables.Add("Katalogversion", "Mitarbeiter")
        End If

        m_LL.DataSource = ds

        Dim fs As System.IO.FileStream
        ' Formular vorbereiten
        Dim prj As New Dom.ProjectList(m_LL)
        ' FileMode.Open requires the report file to exist already; the stream is closed after the
        ' project has been read.
        fs = New System.IO.FileStream(m_PfadDateiReport, System.IO.FileMode.Open)
        prj.Open(fs)

        Dim rg As Dom.Region

        ' Only the first region is read, and its printable-area offset and extent are divided by
        ' 1000 to get millimetres.
        rg = prj.Regions(0)

        ' im Dialog wird die Seitengröße angegeben
        m_DruckbereichSeite_mm.X = CSng(rg.Paper.PrintableArea.Offset.Horizontal) / 1000
        m_DruckbereichSeite_mm.Y = CSng(rg.Paper.PrintableArea.Offset.Vertical) / 1000

        m_DruckbereichSeite_mm.Width = CSng(rg.Paper.PrintableArea.Extent.Horizontal) / 1000
        m_DruckbereichSeite_mm.Height = CSng(rg.Paper.PrintableArea.Extent.Vertical) / 1000

        Dim obj As Dom.ObjectBase
        Dim objTableItem As Dom.SubItemBase
        Dim objTable As Dom.SubItemTable
        Dim objCollectionSecondStage As Dom.SubItemTable
        Dim objCollectionThirdStage As Dom.SubItemTable
        Dim objCollectionFourthStage As Dom.SubItemTable
        Dim objCollectionFifthStage As Dom.SubItemTable
        Dim objCollectionAntworten As Dom.SubItemTable
        Dim objTableField As Dom.TableFieldBase
        Dim objTextField As Dom.TableFieldText
        Dim objTextFieldFrage As Dom.TableFieldText
        Dim objTextFieldAntwort As Dom.TableFieldText

        ' These must start as Nothing because each deeper search below runs only if the previous
        ' level was found.
        objCollectionSecondStage = Nothing
        objCollectionThirdStage = Nothing
        objCollectionFourthStage = Nothing
        objCollectionFifthStage = Nothing
        objTextFieldFrage = Nothing
        objCollectionAntworten = Nothing
        objTextFieldAntwort = Nothing

        ' welcher Untertabelle gehören welche abzubildenden Tabellen an?
        For Each obj In prj.Objects
            ' Only the first report container is examined; the Exit For at the end of this block
            ' stops the loop after it.
            If TypeOf obj Is Dom.ObjectReportContainer Then
                Dim objRC As Dom.ObjectReportContainer
                objRC = CType(obj, Dom.ObjectReportContainer)
                For Each objTableItem In objRC.SubItems
                    If TypeOf objTableItem Is Dom.SubItemTable Then
                        ' 1. Unterebene ist definiert
                        objTable = CType(objTableItem, Dom.SubItemTable)
                        ' The levels must nest as Sachgebiete, then Themen, then Lernziele, then
                        ' Fragen. If any table id is missing, every deeper level stays Nothing and
                        ' the cached layout values keep their previous contents.
                        If objTable.TableId = "SCCSachgebiete" Then
                            objCollectionSecondStage = objTable

                            ' weil das OK ist, aussteigen
                            Exit For
                        End If
                    End If
                Next objTableItem

                ' Unterebene durchsuchen - sofern gefunden
                If Not objCollectionSecondStage Is Nothing Then
                    ' 2. Ebene der Unterberichte auswerten
                    For Each objTableItem In objCollectionSecondStage.SubItems
                        If TypeOf objTableItem Is Dom.SubItemTable Then
                            objTable = CType(objTableItem, Dom.SubItemTable)
                            If objTable.TableId = "SCCThemen" Then
                                objCollectionThirdStage = objTable
                                Exit For
                            End If
                        End If

                    Next objTableItem
                End If


                ' 2. Unterebene durchsuchen - sofern gefunden
                If Not objCollectionThirdStage Is Nothing Then
                    ' 3. Ebene der Unterberichte auswerten
                    For Each objTableItem In objCollectionThirdStage.SubItems
                        If TypeOf objTableItem Is Dom.SubItemTable Then
                            objTable = CType(objTableItem, Dom.SubItemTable)
                            If objTable.TableId = "SCCLernziele" Then
                                objCollectionFourthStage = objTable
                                Exit For
                            End If
                        End If

                    Next objTableItem
                End If

                ' 3. Unterebene durchsuchen - sofern gefunden
                If Not objCollectionFourthStage Is Nothing Then
                    ' 4. Ebene der Unterberichte auswerten
                    For Each objTableItem In objCollectionFourthStage.SubItems
                        If TypeOf objTableItem Is Dom.SubItemTable Then
                            objTable = CType(objTableItem, Dom.SubItemTable)
                            If objTable.TableId = "SCCFragen" Then
                                objCollectionFifthStage = objTable
                                Exit For
                            End If
                        End If

                    Next objTableItem
                End If

                ' 4. Unterebene durchsuchen - sofern gefunden
                If Not objCollectionFifthStage Is Nothing Then

                    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                    ' Hilfsgrößen: BreiteFrage -- BreiteAntwort -- AbstandAntworten
                    For Each objTableField In objCollectionFifthStage.Lines.GroupHeader(0).Fields
                        ' The question text field is found by its contents expression in the first
                        ' group header of the Fragen table.
                        If TypeOf objTableField Is Dom.TableFieldText Then
                            objTextField = CType(objTableField, Dom.TableFieldText)
                            If objTextField.Contents = "SCCFragen.FrageText" Then
                                objTextFieldFrage = objTextField
                                Exit For
                            End If
                        End If
                    Next objTableField

                    ' The Antworten table must be a direct sub-table of Fragen.
                    For Each objTableItem In objCollectionFifthStage.SubItems
                        If TypeOf objTableItem Is Dom.SubItemTable Then
                            objTable = CType(objTableItem, Dom.SubItemTable)
                            If objTable.TableId = "SCCAntworten" Then
                                objCollectionAntworten = objTable
                                Exit For

                            End If
                        End If
                    Next objTableItem
                    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

                    ' Abstand für die Antworten
                    m_AbstandZeileFrage = objCollectionFifthStage.Lines.Data(0).ReservedSpace.Top
                    m_AbstandZeileFrage += CSng(objCollectionFifthStage.Lines.Data(0).ReservedSpace.Bottom)

                    ' These frame spaces of the Fragen table stay in effect only if no Antworten
                    ' table is found, because the answer block below reassigns the field.
                    m_AbstandZeileAntwort += CSng(objCollectionFifthStage.DefaultFrame.Top.Space)
                    m_AbstandZeileAntwort += CSng(objCollectionFifthStage.DefaultFrame.Bottom.Space)

                    ' For example, a reserved top of 2000 and bottom of 1500 gives 3500, or 3.5
                    ' mm.
                    m_AbstandZeileFrage /= 1000
                End If

                ' wurde eine Tabelle für die Antwort gefunden
                If objCollectionAntworten IsNot Nothing Then

                    ' Abstand für die Antworten
                    For Each objTableField In objCollectionAntworten.Lines.Data(0).Fields
                        If TypeOf objTableField Is Dom.TableFieldText Then
                            objTextField = CType(objTableField, Dom.TableFieldText)
                            If objTextField.Contents = "SCCAntworten.AntwortText" Then
                                objTextFieldAntwort = objTextField
                                Exit For
                            End If
                        End If
                    Next objTableField

                    ' Abstand für die Antworten
                    m_AbstandZeileAntwort = objCollectionAntworten.Lines.Data(0).ReservedSpace.Top
                    ' The fixed 12 * 250 adds 3000 units, which is 3 mm after the division below.
                    m_AbstandZeileAntwort += 12 * 250 ' 12 ist der vertikale Abstand zum Frage-Kopf
                    m_AbstandZeileAntwort += CSng(objCollectionAntworten.DefaultFrame.Top.Space)
                    m_AbstandZeileAntwort += CSng(objCollectionAntworten.DefaultFrame.Bottom.Space)

                    ' For example, a reserved top of 1000, frame spaces of 500 and 500, plus 3000,
                    ' give 5000, or 5 mm per answer.
                    m_AbstandZeileAntwort /= 1000

                End If


                If Not objTextFieldFrage Is Nothing Then
                    ' Width values are divided by 1000 to get millimetres, the same as the spacing
                    ' values.
                    m_BreiteFrage = CType(objTextFieldFrage.Width, Single) / 1000
                    ' Schriftdefinitionen holen
                    m_FontNameFrage = objTextFieldFrage.Font.FaceName
                    ' The project gives the size as text with a period, and the period is replaced
                    ' by the application's decimal separator so the culture-dependent conversion
                    ' reads "10.5" as 10.5.
                    m_FontSizeFrage = CType(Replace(objTextFieldFrage.Font.Size, ".", Attendant.Dezimaltrennzeichen), Single)
                    m_FontBoldFrage = objTextFieldFrage.Font.Bold

                End If

                If Not objTextFieldAntwort Is Nothing Then
                    m_BreiteAntwort = CType(objTextFieldAntwort.Width, Single) / 1000
                    ' Schriftdefinitionen holen
                    m_FontNameAntwort = objTextFieldAntwort.Font.FaceName
                    m_FontSizeAntwort = CType(Replace(objTextFieldAntwort.Font.Size, ".", Attendant.Dezimaltrennzeichen), Single)
                    m_FontBoldAntwort = objTextFieldAntwort.Font.Bold

                End If

                ' Aussteigen
                Exit For

            End If
        Next obj

        ' The project is closed before its stream so that the report file is released for Print or
        ' Design.
        prj.Close()
        fs.Close()

        m_idxDS = 1

    End Sub


#Region "Designer abgeleitete Funktionen - Event Funktionen"
    ''' <summary>
    ''' Returns True when the question and its answers would be taller than the threshold, so the
    ''' layout can use the result to force a page break.
    ''' </summary>
    Private Sub Seitenumbruch_EvaluateFunction(ByVal sender As Object, ByVal e As evrilix.ListLabel18.EvaluateFunctionEventArgs) Handles Seitenumbruch.EvaluateFunction

        ' Parameter: Anzahl Antworten (Integer), Fragetext(String), Antworten(List(String)), Höhenschwelle (Integer)

        Dim iAnzahlAntworten As Integer
        Dim strFragetext As String
        Dim listAntworten As List(Of String)
        Dim iHoeheSchwelle_mm As Integer

        ' The first argument is used as the question number for the answer lookup, and the third
        ' is the threshold in thousandths of a millimetre.
        iAnzahlAntworten = e.Parameter1
        strFragetext = e.Parameter2
        iHoeheSchwelle_mm = e.Parameter3

        ' Test bauen, ob die Antworten der Frage
        listAntworten = HoleAntwortenZufrage(iAnzahlAntworten)

        Dim g As Graphics
        ' A screen-based Graphics is enough here because it is used only to measure text.
        g = Graphics.FromHwnd(IntPtr.Zero)

        ' For example, a computed height of 42.5 mm becomes 42500, and with a threshold of 40000
        ' the result is True.
        If BerechneHoeheFrage_mm(g, strFragetext, listAntworten) * 1000 > iHoeheSchwelle_mm Then
            e.ResultValue = True
        Else
            e.ResultValue = False
        End If
        g.Dispose()

    End Sub


#End Region

    ''' <summary>
    ''' Adds the wrapped height of the question text and of each answer, each plus its cached
    ''' spacing, all in millimetres.
    ''' </summary>
    Private Function BerechneHoeheFrage_mm(ByVal g As Graphics, ByVal FrageText As String, ByVal Antworten As List(Of String)) As Single

        ' With millimetre units, MeasureString returns heights that are comparable to the cached
        ' widths and spacings.
        g.PageUnit = GraphicsUnit.Millimeter

        Dim myFontFrage As System.Drawing.Font
        Dim myFontAntwort As System.Drawing.Font

        myFontFrage = New System.Drawing.Font(m_FontNameFrage, m_FontSizeFrage, If(m_FontBoldFrage, FontStyle.Bold, FontStyle.Regular))
        myFontAntwort = New System.Drawing.Font(m_FontNameAntwort, m_FontSizeAntwort, If(m_FontBoldAntwort, FontStyle.Bold, FontStyle.Regular))

        ' Frage bestimmen
        Dim LayoutSpace As New Drawing.SizeF

        LayoutSpace.Width = m_BreiteFrage
        ' A height of 0 leaves the height unbounded, so the text wraps at the given width and the
        ' measured height covers every line.
        LayoutSpace.Height = 0

        ' Ausgabe des Fragetextes
        Dim strOut As String

        Dim sizeF As SizeF

        strOut = FrageText
        sizeF = g.MeasureString(strOut, myFontFrage, LayoutSpace)

        BerechneHoeheFrage_mm = sizeF.Height + m_AbstandZeileFrage

        For Each strOut In Antworten
            LayoutSpace.Width = m_BreiteAntwort
            LayoutSpace.Height = 0

            sizeF = g.MeasureString(strOut, myFontAntwort, LayoutSpace)

            ' For example, a question of 8 mm plus 3.5 mm, and two answers of 4 mm plus 5 mm each,
            ' totals 29.5 mm. An empty answer list leaves only the question part.
            BerechneHoeheFrage_mm += sizeF.Height + m_AbstandZeileAntwort

        Next
        myFontFrage.Dispose()
        myFontAntwort.Dispose()

    End Function

    ''' <summary>
    ''' Returns an empty list when no answer rows match, which makes BerechneHoeheFrage_mm count
    ''' only the question.
    ''' </summary>
    Private Function HoleAntwortenZufrage(iFrageNr As Integer) As List(Of String)

        ' Liefert die Antworttexte zu einer Fragennummer

        Dim listBack As New List(Of String)

        ' AntwortText values are added in the order the rows are returned.
        For Each row As SCCDataSet.SCCAntwortenRow In ds.SCCAntworten.FindByFrageNr(iFrageNr)
            listBack.Add(row.AntwortText)
        Next row

        Return listBack

    End Function

End Class
