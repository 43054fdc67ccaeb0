' Prints a question booklet through List & Label: the class holds one report engine, registers
' three custom designer functions on it, reads layout metrics from the report project file, and
' then shows a print preview or opens the designer. Each public method calls InitReport first, and
' InitReport recreates the engine if the previous call disposed it. The fonts, widths and spacings
' that InitReport reads are held in fields. The page-break function uses them while printing to
' measure each question's height in millimetres. The selection-column function returns the marker
' ChrW(1), and DrawTableField replaces cells holding that marker with a circle or a square.
Imports evrilix.ListLabel18

Public Class repAufgabenheftLL

#Region " Deklarationen "

    ''' <summary>
    ''' Declared WithEvents so m_LL_DrawTableField is attached to whatever engine the field holds;
    ''' assigning a new engine moves the handler to it.
    ''' </summary>
    Private WithEvents m_LL As ListLabel
    Private m_Aufgabenheft As IAufgabenheft
    ''' <summary>
    ''' Page offset and size in millimetres, converted from the report's units by dividing by 1000.
    ''' </summary>
    Private m_DruckbereichSeite_mm As RectangleF
    ''' <summary>
    ''' Width in millimetres of the question text field, used as the wrap width for both question
    ''' and answer text when measuring.
    ''' </summary>
    Private m_BreiteFrageAntwort As Single
    Private m_PfadDateiReport As String
    Private m_PfadDateiReportFragen As String
    Private m_PfadDateiReportMultChoice As String
    Private m_FontNameFrage As String
    Private m_FontSizeFrage As Single
    Private m_FontBoldFrage As Boolean
    Private m_FontNameAntwort As String
    Private m_FontSizeAntwort As Single
    Private m_FontBoldAntwort As Boolean
    ''' <summary>
    ''' Vertical space in millimetres added per question row: reserved space plus frame spacing, top
    ''' and bottom.
    ''' </summary>
    Private m_AbstandZeileFrage As Single
    Private m_AbstandZeileAntwort As Single
    Private m_idxDS As Integer

    ''' <summary>
    ''' Created with the instance and configured in InitInstance; InitReport attaches them to the
    ''' engine.
    ''' </summary>
    Private WithEvents Seitenumbruch As New DesignerFunction()
    Private WithEvents InhaltAuswahlSpalte As New DesignerFunction()
    Private WithEvents Trennlinie As New DesignerFunction()

    Public Property LL() As ListLabel
        Get
            Return m_LL
        End Get
        Set(ByVal value As ListLabel)
            m_LL = value
        End Set
    End Property
    Public Property Aufgabenheft() As IAufgabenheft
        Get
            Return m_Aufgabenheft
        End Get
        Set(ByVal value As IAufgabenheft)
            m_Aufgabenheft = value
        End Set
    End Property
    Public Property ReportDatei() As String
        Get
            Return m_PfadDateiReport
        End Get
        Set(ByVal value As String)
            m_PfadDateiReport = value
        End Set
    End Property
    Public Property ReportDateiFragen() As String
        Get
            Return m_PfadDateiReportFragen
        End Get
        Set(ByVal value As String)
            m_PfadDateiReportFragen = value
        End Set
    End Property
    Public Property ReportDateiMultChoice() As String
        Get
            Return m_PfadDateiReportMultChoice
        End Get
        Set(ByVal value As String)
            m_PfadDateiReportMultChoice = value
        End Set
    End Property

#End Region

#Region " Constructors "

    Public Sub New()
        ' No separator is inserted between the AppData folder and the setting, so the setting
        ' value must itself begin with a backslash.
        m_PfadDateiReport = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\" & "Aufgabenheft03.lst"
        InitInstance()
    End Sub
    Public Sub New(ByVal strReportDatei As String)
        m_PfadDateiReport = strReportDatei
        InitInstance()
    End Sub
    Public Sub New(ByVal objAufgabenheft As IAufgabenheft)
        m_PfadDateiReport = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\" & "Aufgabenheft03.lst"
        m_Aufgabenheft = objAufgabenheft
        InitInstance()
    End Sub
    Public Sub New(ByVal strReportDatei As String, ByVal objAufgabenheft As IAufgabenheft)
        m_PfadDateiReport = strReportDatei
        m_Aufgabenheft = objAufgabenheft
        InitInstance()
    End Sub

#End Region

#Region " Funktionen "

    ''' <summary>
    ''' Height in millimetres of one question block: the wrapped question text plus its row spacing,
    ''' plus each answer's wrapped text and answer spacing. Example: question 12 mm, spacing 2, two
    ''' answers of 5 mm with spacing 1 gives 12+2+5+1+5+1 = 26 mm. It depends on InitReport having
    ''' found the fields; otherwise the font size stays 0 and the Font constructor throws.
    ''' </summary>
    Private Function BerechneHoeheFrage_mm(ByVal g As Graphics, _
                                           ByVal objFrage As IFrage) As Single
        Dim FontFrage As Font
        Dim FontAntwort As Font
        Dim strFrage As String
        Dim sZString As SizeF
        Dim sZBereich As New SizeF
        Dim Ret As Single
        Dim fstlAttr As FontStyle

        ' Makes MeasureString return millimetres, matching the field width and spacings that
        ' InitReport stored in millimetres.
        g.PageUnit = GraphicsUnit.Millimeter

        If m_FontBoldFrage = True Then
            fstlAttr = FontStyle.Bold
        Else
            fstlAttr = FontStyle.Regular
        End If

        FontFrage = New Font(m_FontNameFrage, m_FontSizeFrage, fstlAttr)

        If m_FontBoldAntwort = True Then
            fstlAttr = FontStyle.Bold
        Else
            fstlAttr = FontStyle.Regular
        End If

        FontAntwort = New Font(m_FontNameAntwort, m_FontSizeAntwort, fstlAttr)

        sZBereich.Width = m_BreiteFrageAntwort
        sZBereich.Height = 0

        strFrage = objFrage.Text.ToString()

        ' A layout height of 0 leaves the height unbounded, so only the width constrains wrapping.
        sZString = g.MeasureString(strFrage, FontFrage, sZBereich)

        Ret = sZString.Height + m_AbstandZeileFrage

        For Each objAntwort In objFrage.AuswahlAntworten
            ' Every answer item must implement IAntwort, or DirectCast throws
            ' InvalidCastException.
            strFrage = DirectCast(objAntwort, IAntwort).Text

            sZBereich.Width = m_BreiteFrageAntwort
            sZBereich.Height = 0

            sZString = g.MeasureString(strFrage, FontAntwort, sZBereich)
            Ret = Ret + sZString.Height + m_AbstandZeileAntwort
        Next
        FontFrage.Dispose()
        FontAntwort.Dispose()

        Return Ret
    End Function

#End Region

#Region " Methoden "

    ''' <summary>
    ''' Shows a preview with the Preview flag combined with the extra flag value 1. The last
    ''' argument is the reports folder. The engine is then disposed and cleared, so each preview
    ''' runs on a fresh engine built by InitReport.
    ''' </summary>
    Public Sub BerichtVorschau()
        Call InitReport()
        m_LL.Print(LlProject.List, _
                   m_PfadDateiReport, _
                   False, _
                   LlPrintMode.Preview _
                   Or CType(1, LlPrintMode), _
                   LlBoxType.NormalMeter, _
                   "Aufgabenheft wird erstellt ...", _
                   False, _
                   Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports)
        m_LL.Dispose()
        m_LL = Nothing
    End Sub

    ''' <summary>
    ''' Same as BerichtVorschau but passes only the Preview flag.
    ''' </summary>
    Public Sub BerichtVorschauDatei()

        Call InitReport()

        m_LL.Print(LlProject.List, _
                   m_PfadDateiReport, _
                   False, _
                   LlPrintMode.Preview, _
                   LlBoxType.NormalMeter, _
                   "Aufgabenheft wird erstellt ...", _
                   False, _
                   Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports)

        m_LL.Dispose()
        m_LL = Nothing

    End Sub

    ''' <summary>
    ''' Opens the report designer on the same project file; the designer functions are registered
    ''' first, so they can be used in expressions.
    ''' </summary>
    Public Sub BerichtDesigner()

        Call InitReport()
        m_LL.Design(LlProject.List, m_PfadDateiReport)
        m_LL.Dispose()
        m_LL = Nothing

    End Sub

    ''' <summary>
    ''' Creates the engine and defines the three designer functions' names, group and parameter
    ''' counts. Seitenumbruch takes exactly two parameters, InhaltAuswahlSpalte none, and Trennlinie
    ''' one.
    ''' </summary>
    Private Sub InitInstance()
        m_LL = New ListLabel()

        m_LL.LicensingInfo = My.Application.LLLic

        ' Designerfunktion: Seitenumbruch
        Seitenumbruch.FunctionName = "Seitenumbruch"
        Seitenumbruch.GroupName = "Formatierung"
        Seitenumbruch.MinimalParameters = 2
        Seitenumbruch.MaximumParameters = 2
        Seitenumbruch.ResultType = LlParamType.Bool

        ' Designerfunktion: InhaltAuswahlSpalte
        InhaltAuswahlSpalte.FunctionName = "InhaltAuswahlSpalte"
        InhaltAuswahlSpalte.GroupName = "Formatierung"
        InhaltAuswahlSpalte.MinimalParameters = 0
        InhaltAuswahlSpalte.MaximumParameters = 0
        InhaltAuswahlSpalte.ResultType = LlParamType.String

        ' Designerfunktion: Trennlinie
        Trennlinie.FunctionName = "Trennlinie"
        Trennlinie.GroupName = "Formatierung"
        Trennlinie.MinimalParameters = 1
        Trennlinie.MaximumParameters = 1
        Trennlinie.ResultType = LlParamType.Bool

    End Sub

    ''' <summary>
    ''' Prepares the engine and reads layout metrics from the project file. The metrics are read
    ''' only when a booklet with questions is set and the report file exists; otherwise the metric
    ''' fields keep their earlier values.
    ''' </summary>
    Private Sub InitReport()

        If m_LL Is Nothing Then
            m_LL = New ListLabel()
            m_LL.LicensingInfo = My.Application.LLLic
        End If

        ' The Contains checks keep a function from being added twice when InitReport runs again on
        ' an engine that was not disposed.
        If Not m_LL.DesignerFunctions.Contains(Me.Seitenumbruch) Then
            m_LL.DesignerFunctions.Add(Me.Seitenumbruch)
        End If
        If Not m_LL.DesignerFunctions.Contains(Me.InhaltAuswahlSpalte) Then
            m_LL.DesignerFunctions.Add(Me.InhaltAuswahlSpalte)
        End If
        If Not m_LL.DesignerFunctions.Contains(Me.Trennlinie) Then
            m_LL.DesignerFunctions.Add(Me.Trennlinie)
        End If

        If m_Aufgabenheft IsNot Nothing AndAlso _
           m_Aufgabenheft.Fragen IsNot Nothing AndAlso _
           FileIO.FileSystem.FileExists(m_PfadDateiReport) Then

            ' The questions list becomes the data source; the table ids ListFragen and
            ' AuswahlAntworten searched below name tables in this data.
            m_LL.DataSource = New DataProviders.ObjectDataProvider(m_Aufgabenheft.Fragen)

            Dim prjList As New Dom.ProjectList(m_LL)
            Dim fs As New IO.FileStream(m_PfadDateiReport, IO.FileMode.Open)
            prjList.Open(fs)

            ' get the first region of the report
            Dim Region As Dom.Region = prjList.Regions(0)

            'Printable Area in mm ermitteln
            m_DruckbereichSeite_mm.X = CType(Region.Paper.PrintableArea.Offset.Horizontal, Single) / 1000
            m_DruckbereichSeite_mm.Y = CType(Region.Paper.PrintableArea.Offset.Vertical, Single) / 1000
            m_DruckbereichSeite_mm.Width = CType(Region.Paper.PrintableArea.Extent.Horizontal, Single) / 1000
            m_DruckbereichSeite_mm.Height = CType(Region.Paper.PrintableArea.Extent.Vertical, Single) / 1000

            Dim obj As Dom.ObjectBase
            Dim subItem As Dom.SubItemBase
            Dim tbl As Dom.SubItemTable
            Dim tblFragen As Dom.SubItemTable = Nothing
            Dim tblAntworten As Dom.SubItemTable = Nothing
            Dim fld As Dom.TableFieldBase
            Dim fldText As Dom.TableFieldText
            Dim fldFrage As Dom.TableFieldText = Nothing
            Dim fldAntwort As Dom.TableFieldText = Nothing

            ' The search stops at the first report container, whether or not it holds a ListFragen
            ' table.
            For Each obj In prjList.Objects
                If TypeOf (obj) Is Dom.ObjectReportContainer Then
                    For Each subItem In DirectCast(obj, Dom.ObjectReportContainer).SubItems
                        If TypeOf (subItem) Is Dom.SubItemTable Then
                            tbl = DirectCast(subItem, Dom.SubItemTable)
                            If tbl.TableId = "ListFragen" Then
                                tblFragen = tbl
                                Exit For
                            End If
                        End If
                    Next
                    Exit For
                End If
            Next

            If tblFragen IsNot Nothing Then
                ' Only the first data line is searched, for the text field whose contents are
                ' exactly "ListFragen.Text".
                For Each fld In tblFragen.Lines.Data(0).Fields
                    If TypeOf (fld) Is Dom.TableFieldText Then
                        fldText = DirectCast(fld, Dom.TableFieldText)
                        If fldText.Contents = "ListFragen.Text" Then
                            fldFrage = fldText
                            Exit For
                        End If
                    End If
                Next

                ' The answers table is looked for as a sub-table nested inside the questions
                ' table.
                For Each subItem In tblFragen.SubItems
                    If TypeOf (subItem) Is Dom.SubItemTable Then
                        tbl = DirectCast(subItem, Dom.SubItemTable)
                        If tbl.TableId = "AuswahlAntworten" Then
                            tblAntworten = tbl
                            Exit For
                        End If
                    End If
                Next

                ' Example: reserved space 500 top and 500 bottom plus frame spacing 200 and 200
                ' gives 1400, i.e. 1.4 mm.
                m_AbstandZeileFrage = CType(tblFragen.Lines.Data(0).ReservedSpace.Top, Single)
                m_AbstandZeileFrage += CType(tblFragen.Lines.Data(0).ReservedSpace.Bottom, Single)
                m_AbstandZeileFrage += CType(tblFragen.DefaultFrame.Top.Space, Single)
                m_AbstandZeileFrage += CType(tblFragen.DefaultFrame.Bottom.Space, Single)
                m_AbstandZeileFrage /= 1000
            End If

            If tblAntworten IsNot Nothing Then
                For Each fld In tblAntworten.Lines.Data(0).Fields
                    If TypeOf (fld) Is Dom.TableFieldText Then
                        fldText = DirectCast(fld, Dom.TableFieldText)
                        If fldText.Contents = "AuswahlAntworten.Text" Then
                            fldAntwort = fldText
                            Exit For
                        End If
                    End If
                Next

                m_AbstandZeileAntwort = CType(tblAntworten.Lines.Data(0).ReservedSpace.Top, Single)
                m_AbstandZeileAntwort += CType(tblAntworten.Lines.Data(0).ReservedSpace.Bottom, Single)
                m_AbstandZeileAntwort += CType(tblAntworten.DefaultFrame.Top.Space, Single)
                m_AbstandZeileAntwort += CType(tblAntworten.DefaultFrame.Bottom.Space, Single)
                m_AbstandZeileAntwort /= 1000
            End If

            If fldFrage IsNot Nothing Then
                ' Only the question field supplies the width, so answers are measured at the same
                ' width.
                m_BreiteFrageAntwort = CType(fldFrage.Width, Single) / 1000
                m_FontNameFrage = fldFrage.Font.FaceName
                ' The size is held as text with a point; the point is swapped for the
                ' application's decimal separator before conversion under the current culture, so
                ' "10.5" becomes "10,5" on a comma culture and yields 10.5.
                m_FontSizeFrage = CType(Replace(fldFrage.Font.Size, ".", Attendant.Dezimaltrennzeichen), Single)
                m_FontBoldFrage = CType(fldFrage.Font.Bold, Boolean)
            End If

            If fldAntwort IsNot Nothing Then
                m_FontNameAntwort = fldAntwort.Font.FaceName
                m_FontSizeAntwort = CType(Replace(fldAntwort.Font.Size, ".", Attendant.Dezimaltrennzeichen), Single)
                m_FontBoldAntwort = CType(fldAntwort.Font.Bold, Boolean)
            End If

            prjList.Close()
            fs.Close()
            ' Set to 1 whenever the metrics were read.
            m_idxDS = 1
        End If
    End Sub


#End Region

#Region " Eventhandler "

    ''' <summary>
    ''' Called by the report for Seitenumbruch(task number, effective page height). Parameter 1 is
    ''' one-based, so task 1 reads Fragen(0). The block height in millimetres is multiplied by 1000
    ''' into report units and compared with parameter 2. Example: 26 mm gives 26000, which exceeds
    ''' 20000, so the result is True.
    ''' </summary>
    Private Sub Seitenumbruch_EvaluateFunction(ByVal sender As Object, ByVal e As EvaluateFunctionEventArgs) Handles Seitenumbruch.EvaluateFunction
        Dim idxAufgabe As Integer = CType(e.Parameter1, Integer)
        Dim HoeheBlattEff As Integer = CType(e.Parameter2, Integer)
        Dim FragenIndex As Integer
        Dim Frage As IFrage
        Dim gX As Graphics
        Dim h As Single

        ' A Graphics object for the screen is enough for measuring; it is disposed right after
        ' use.
        gX = Graphics.FromHwnd(IntPtr.Zero)

        FragenIndex = idxAufgabe - 1
        Frage = m_Aufgabenheft.Fragen(FragenIndex)
        h = BerechneHoeheFrage_mm(gX, Frage)
        gX.Dispose()

        If h * 1000 > HoeheBlattEff Then ' Seitenumbruch
            e.ResultValue = True
        Else
            e.ResultValue = False
        End If
    End Sub

    Private Sub InhaltAuswahlSpalte_EvaluateFunction(ByVal sender As Object, ByVal e As EvaluateFunctionEventArgs) Handles InhaltAuswahlSpalte.EvaluateFunction
        ' ChrW(1) is the marker that m_LL_DrawTableField looks for to draw a symbol instead of
        ' text.
        e.ResultValue = ChrW(1)
    End Sub


    Private Sub Trennlinie_EvaluateFunction(ByVal sender As Object, ByVal e As EvaluateFunctionEventArgs) Handles Trennlinie.EvaluateFunction
        Dim idxAufgabe As Integer = CType(e.Parameter1, Integer)

        ' True for every fifth task (5, 10, 15, ...), for example to draw a separator line after
        ' each group of five.
        If idxAufgabe Mod 5 = 0 Then
            e.ResultValue = True
        Else
            e.ResultValue = False
        End If
    End Sub

    ''' <summary>
    ''' Replaces marker cells in data rows: field indices 1 to 4 get a circle, indices above 4 a
    ''' square, and index 0 is left as it is. Each symbol is 400 by 400 units, centred in the clip
    ''' rectangle. Example: with a clip width of 1000, X is the clip X plus 300.
    ''' </summary>
    Private Sub m_LL_DrawTableField(sender As Object, e As DrawTableFieldEventArgs) Handles m_LL.DrawTableField
        If e.Contents = ChrW(1) And e.FieldIndex > 0 And e.FieldIndex < 5 Then
            If e.LineType = LlTableLineType.Data Then
                Dim Stift As New Pen(Color.Black, 50)
                Dim r As Rectangle

                r.Width = 400
                r.Height = 400

                r.X = e.ClipRectangle.X + (e.ClipRectangle.Width - r.Width) \ 2
                r.Y = e.ClipRectangle.Y + (e.ClipRectangle.Height - r.Height) \ 2

                e.Graphics.DrawEllipse(Stift, r)
                Stift.Dispose()
            End If
        End If

        ' Same centring as above, but a rectangle is drawn for columns after the fourth.
        If e.Contents = ChrW(1) And e.FieldIndex > 4 Then
            If e.LineType = LlTableLineType.Data Then
                Dim Stift As New Pen(Color.Black, 50)
                Dim r As Rectangle

                r.Width = 400
                r.Height = 400

                r.X = e.ClipRectangle.X + (e.ClipRectangle.Width - r.Width) \ 2
                r.Y = e.ClipRectangle.Y + (e.ClipRectangle.Height - r.Height) \ 2
                e.Graphics.DrawRectangle(Stift, r)
                Stift.Dispose()
            End If
        End If
    End Sub

#End Region

End Class
