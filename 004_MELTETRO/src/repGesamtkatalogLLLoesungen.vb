' Produces the complete solutions catalogue as a List & Label list report over an SCCDataSet, in
' one of two variants picked by the constructor flag, which selects the connection string and the
' title variables. Each public entry point calls InitReport, then runs a preview or the designer,
' disposes the component and sets m_LL to Nothing, so InitReport recreates it when needed. Besides
' binding data and variables, InitReport opens the .lst project through the List & Label document
' object model to read the printable page area, the line spacing of the ListFragen table and its
' nested AuswahlAntworten table, and the width and fonts of their text fields. These values are
' kept in instance fields in millimetres, set during each InitReport run when the matching objects
' are found.
Imports evrilix.ListLabel18
Imports evrilix.ListLabel18.DataProviders
Imports evrilix.ListLabel18.Dom

Public Class repGesamtkatalogLLLoesungen

#Region "Eigenschaften"
    ''' <summary>
    ''' These three designer functions are defined in InitInstance and attached to the current
    ''' component in InitReport.
    ''' </summary>
    Private WithEvents Seitenumbruch As DesignerFunction = New DesignerFunction
    Private WithEvents InhaltAuswahlSpalte As DesignerFunction = New DesignerFunction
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
    Private WithEvents m_LL As ListLabel
    Public Property Sachgebiete As IListSachgebiete
        Get
            Return m_Sachgebiete
        End Get
        Set(ByVal Value As IListSachgebiete)
            m_Sachgebiete = Value
        End Set
    End Property
    Private m_Sachgebiete As IListSachgebiete
    ''' <summary>
    ''' True selects the FK connection string and titles; only the Boolean constructor sets it, so
    ''' an instance built with New(String) keeps the default False and uses the MA variant.
    ''' </summary>
    Private m_flagFK As Boolean
    Public Property ReportDatei As String
        Get
            Return m_PfadDateiReport
        End Get
        Set(ByVal Value As String)
            m_PfadDateiReport = Value
        End Set
    End Property
    Private m_PfadDateiReport As String

    ''' <summary>
    ''' Printable area of the project's first region in millimetres, filled by InitReport.
    ''' </summary>
    Private m_DruckbereichSeite_mm As RectangleF
    ''' <summary>
    ''' Width of the ListFragen text field in millimetres; it and the font fields below are read
    ''' from the project file by InitReport.
    ''' </summary>
    Private m_BreiteFrageAntwort As Single
    Private m_FontNameFrage As String
    Private m_FontSizeFrage As Single
    Private m_FontBoldFrage As Boolean
    Private m_FontNameAntwort As String
    Private m_FontSizeAntwort As Single
    Private m_FontBoldAntwort As Boolean
    ''' <summary>
    ''' Vertical spacing of a question line and of an answer line in millimetres, derived from
    ''' reserved space and frame spacing stored in the project.
    ''' </summary>
    Private m_AbstandZeileFrage As Single
    Private m_AbstandZeileAntwort As Single
    ''' <summary>
    ''' Reset to 1 by every InitReport run.
    ''' </summary>
    Private m_idxDS As Integer

#End Region

#End Region

#Region "Konstruktoren"
    ''' <summary>
    ''' The default project is GesamtkatalogLoesungen.lst under the application-data folder plus the
    ''' configured report subdirectory.
    ''' </summary>
    Public Sub New(bFK As Boolean)

        'Anlegen der ListLabel-Componente
        m_flagFK = bFK
        m_PfadDateiReport = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports & "\GesamtkatalogLoesungen.lst"
        InitInstance()

    End Sub

    Public Sub New(ByVal strReportDatei As String)

        'Anlegen der ListLabel-Componente
        m_PfadDateiReport = strReportDatei
        InitInstance()

    End Sub
    ''' <summary>
    ''' Defines Seitenumbruch (two arguments, Boolean result), InhaltAuswahlSpalte (no arguments,
    ''' String result) and Trennlinie (one argument, Boolean result); keeping definition apart from
    ''' registration lets InitReport attach them to a recreated component.
    ''' </summary>
    Private Sub InitInstance()

        ' Componente anlegen
        m_LL = New ListLabel()

        ' Lizenz für Weitergabe
        m_LL.LicensingInfo = My.Application.LLLic

        ' Designer-Funktionen definieren
        ' Seitenumbruch
        With Seitenumbruch
            .FunctionName = "Seitenumbruch"
            .GroupName = "Formatierung"
            .MinimalParameters = 2
            .MaximumParameters = 2
            .ResultType = LlParamType.Boolean
        End With

        ' InhaltAuswahlSpalte
        With InhaltAuswahlSpalte
            .FunctionName = "InhaltAuswahlSpalte"
            .GroupName = "Formatierung"
            .MinimalParameters = 0
            .MaximumParameters = 0
            .ResultType = LlParamType.String
        End With

        ' Trennlinie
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
        If Not m_LL.DesignerFunctions.Contains(Seitenumbruch) Then
            m_LL.DesignerFunctions.Add(Seitenumbruch)
        End If
        If Not m_LL.DesignerFunctions.Contains(InhaltAuswahlSpalte) Then
            m_LL.DesignerFunctions.Add(InhaltAuswahlSpalte)
        End If
        If Not m_LL.DesignerFunctions.Contains(Trennlinie) Then
            m_LL.DesignerFunctions.Add(Trennlinie)
        End If

        ' Instanzierung des List&Label Dokumentobjektmodells
#Region "Instanzierung des List&Label Dokumentobjektmodells"

        ' Deklaration der Objekte
        Dim listledp As Dom.ProjectList
        Dim fileStream As System.IO.FileStream
        Dim myPrintableArea As Dom.Region
        Dim myProjectObject As Dom.ObjectBase
        Dim myProjectSubItem As Dom.SubItemBase
        Dim myProjectSubItemTable As Dom.SubItemTable
        Dim myProjectKopfSubItemTable As Dom.SubItemTable
        Dim myProjectItemTable As Dom.SubItemTable
        Dim myProjectTableField As Dom.TableFieldBase
        Dim myProjectTextField As Dom.TableFieldText
        Dim myProjectTextFieldFrage As Dom.TableFieldText
        Dim myProjectTextFieldAntwort As Dom.TableFieldText

        ' Initialisierung des Dokumentenmodells
        Dim ConnectionString As String
        ' The flag picks the FK or MA connection string for the SCCDataSet and, further down, the
        ' catalogue title and version variables.
        If m_flagFK Then
            ConnectionString = My.Settings.connStrSCCFK & ";Jet OLEDB:Database Password=<DB_PASSWORD_FK>"
        Else
            ConnectionString = My.Settings.connStrSCCMA & ";Jet OLEDB:Database Password=<DB_PASSWORD_MA>"
        End If

        Dim sccobjDS As New SCCDataSet(ConnectionString)

        If m_flagFK Then
            m_LL.Variables.Add("Katalogtitel", "Führungskräfte der operativen Ebene")
            m_LL.Variables.Add("Katalogversion", "Führungskräfte")
        Else
            m_LL.Variables.Add("Katalogtitel", "operativ tätige Mitarbeiter")
            m_LL.Variables.Add("Katalogversion", "Mitarbeiter")
        End If
        m_LL.Variables.Add("Optionen.b_Freigabe", My.Application.Attendant.Freigabe)

        m_LL.DataSource = sccobjDS

        ' Opens the project through the DOM on a stream; FileMode.Open throws if the file is
        ' missing, and since the entry points catch only the user-abort exception, that error
        ' reaches the caller.
        listledp = New Dom.ProjectList(m_LL)
        fileStream = New System.IO.FileStream(m_PfadDateiReport, IO.FileMode.Open)
        listledp.Open(fileStream)

        ' Druckbares Gebiet feststellen
        myPrintableArea = listledp.Regions(0)
        ' DOM lengths are divided by 1000 to give millimetres, as the field name states: a
        ' horizontal extent of 190000 becomes 190.
        m_DruckbereichSeite_mm.X = CSng(myPrintableArea.Paper.PrintableArea.Offset.Horizontal) / 1000
        m_DruckbereichSeite_mm.Y = CSng(myPrintableArea.Paper.PrintableArea.Offset.Vertical) / 1000
        m_DruckbereichSeite_mm.Width = CSng(myPrintableArea.Paper.PrintableArea.Extent.Horizontal) / 1000
        m_DruckbereichSeite_mm.Height = CSng(myPrintableArea.Paper.PrintableArea.Extent.Vertical) / 1000

        ' Suchen auf dem Container myContainerName
        myProjectKopfSubItemTable = Nothing
        myProjectTextFieldFrage = Nothing
        myProjectItemTable = Nothing
        myProjectTextFieldAntwort = Nothing
        ' Only the first report container is examined: the outer Exit For leaves after it whether
        ' or not a ListFragen table was found, and inside it the first SubItemTable with TableId
        ' ListFragen is taken.
        For Each myProjectObject In listledp.Objects
            If TypeOf (myProjectObject) Is Dom.ObjectReportContainer Then
                For Each myProjectSubItem In CType(myProjectObject, Dom.ObjectReportContainer).SubItems
                    If TypeOf (myProjectSubItem) Is Dom.SubItemTable Then
                        myProjectSubItemTable = CType(myProjectSubItem, Dom.SubItemTable)
                        If myProjectSubItemTable.TableId = "ListFragen" Then
                            myProjectKopfSubItemTable = myProjectSubItemTable
                            Exit For
                        End If
                    End If
                Next
                Exit For
            End If
        Next

        If Not myProjectKopfSubItemTable Is Nothing Then

            ' Text-Feld in der ListFragen suchen ...
            For Each myProjectTableField In CType(myProjectKopfSubItemTable.Lines.Data(0), Dom.TableLineBase).Fields
                If TypeOf (myProjectTableField) Is Dom.TableFieldText Then
                    myProjectTextField = CType(myProjectTableField, Dom.TableFieldText)
                    If myProjectTextField.Contents = "ListFragen.Text" Then
                        myProjectTextFieldFrage = myProjectTextField
                        Exit For
                    End If
                End If
            Next

            ' Tabellen-Objekt AuswahlAntworten suchen ...
            For Each myProjectSubItem In myProjectKopfSubItemTable.SubItems
                If TypeOf (myProjectSubItem) Is Dom.SubItemTable Then
                    myProjectSubItemTable = CType(myProjectSubItem, Dom.SubItemTable)
                    If myProjectSubItemTable.TableId = "AuswahlAntworten" Then
                        myProjectItemTable = myProjectSubItemTable
                        Exit For
                    End If
                End If
            Next

            ' Kopfzeile vor dem AuswahlAntworten-SubItem berechnen
            m_AbstandZeileFrage = CSng(CType(myProjectKopfSubItemTable.Lines.Data(0), Dom.TableLineBase).ReservedSpace.Top)
            m_AbstandZeileFrage += CSng(CType(myProjectKopfSubItemTable.Lines.Data(0), Dom.TableLineBase).ReservedSpace.Bottom)

            ' Wichtig: Der Abstand oberen und unteren Rahmen der Tabellenzeile AuswahlAntworten muss für die Seitenumbruchermittlung berücksichtigt werden!
            m_AbstandZeileAntwort += CSng(myProjectKopfSubItemTable.DefaultFrame.Top.Space)
            m_AbstandZeileAntwort += CSng(myProjectKopfSubItemTable.DefaultFrame.Bottom.Space)

            ' Umrechnung der Abstände auf mm
            m_AbstandZeileFrage /= 1000

        End If

        ' Zeile des AuswahlAntworten-SubItems berechnen
        If Not myProjectItemTable Is Nothing Then

            ' Text-Feld in der AuswahlAntworten-Tabellenzeile suchen ...
            For Each myProjectTableField In CType(myProjectItemTable.Lines.Data(0), Dom.TableLineBase).Fields
                If TypeOf (myProjectTableField) Is Dom.TableFieldText Then
                    myProjectTextField = CType(myProjectTableField, Dom.TableFieldText)
                    If myProjectTextField.Contents = "AuswahlAntworten.Text" Then
                        myProjectTextFieldAntwort = myProjectTextField
                        Exit For
                    End If
                End If
            Next

            ' This assignment starts the answer spacing afresh from the first data line's reserved
            ' top plus bottom, then adds the table's default frame top and bottom spacing before
            ' the conversion to mm.
            m_AbstandZeileAntwort = CSng(CType(myProjectItemTable.Lines.Data(0), Dom.TableLineBase).ReservedSpace.Top)
            m_AbstandZeileAntwort += CSng(CType(myProjectItemTable.Lines.Data(0), Dom.TableLineBase).ReservedSpace.Bottom)

            m_AbstandZeileAntwort += CSng(myProjectItemTable.DefaultFrame.Top.Space)
            m_AbstandZeileAntwort += CSng(myProjectItemTable.DefaultFrame.Bottom.Space)

            ' Umrechnung der Abstände auf mm
            m_AbstandZeileAntwort /= 1000

        End If

        ' Breite und Schrift der Fragen-Spalte ermitteln
        If Not myProjectTextFieldFrage Is Nothing Then

            m_BreiteFrageAntwort = CSng(CType(myProjectTextFieldFrage, Dom.TableFieldBase).Width) / 1000
            m_FontNameFrage = CType(myProjectTextFieldFrage.Font, Dom.PropertyFont).FaceName
            ' The size arrives as text with a dot; swapping the dot for
            ' Attendant.Dezimaltrennzeichen before CSng, which parses with the current culture,
            ' lets "10.5" read as 10.5 where the separator is a comma.
            m_FontSizeFrage = CSng(Replace(CType(myProjectTextFieldFrage.Font, Dom.PropertyFont).Size, ".", Attendant.Dezimaltrennzeichen))
            m_FontBoldFrage = CBool(CType(myProjectTextFieldFrage.Font, Dom.PropertyFont).Bold)

        End If

        If Not myProjectTextFieldAntwort Is Nothing Then

            ' The answer font is read the same way; no width is taken from the answer field.
            m_FontNameAntwort = CType(myProjectTextFieldAntwort.Font, Dom.PropertyFont).FaceName
            m_FontSizeAntwort = CSng(Replace(CType(myProjectTextFieldAntwort.Font, Dom.PropertyFont).Size, ".", Attendant.Dezimaltrennzeichen))
            m_FontBoldAntwort = CBool(CType(myProjectTextFieldAntwort.Font, Dom.PropertyFont).Bold)

        End If

        ' Aufräumen
        listledp.Close()
        fileStream.Close()

        m_idxDS = 1

#End Region

    End Sub

#End Region

#Region "Berichtsfunktionen und in diesem Zusammenhang benötigte Ereignisargumente"
    ''' <summary>
    ''' Returns True after the preview and disposal; a user abort returns False with m_LL left as it
    ''' was, and any other exception propagates to the caller.
    ''' </summary>
    Public Function BerichtVorschau() As Boolean

        Try

            ' LL-Objekt zuweisen, Variablen hinzufügen und DataSource setzen
            InitReport()

            ' Druck bzw. Vorschau
            m_LL.Print(LlProject.List, m_PfadDateiReport, False, LlPrintMode.Preview Or CType(1, LlPrintMode), LlBoxType.NormalMeter, "Gesamtkatalog wird erstellt ...", False, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports)

            ' Aufräumen
            m_LL.Dispose()
            m_LL = Nothing

            ' Erfolgreich
            Return True

        Catch ex As evrilix.ListLabel18.LL_User_Aborted_Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Uses plain preview mode without the extra flag BerichtVorschau ORs in and sets no export
    ''' options; results and error handling match BerichtVorschau.
    ''' </summary>
    Public Function BerichtVorschauDatei() As Boolean

        Try

            ' LL-Objekt zuweisen, Variablen hinzufügen und DataSource setzen
            InitReport()

            ' Druck bzw. Erzeugung der Datei
            m_LL.Print(LlProject.List, m_PfadDateiReport, False, LlPrintMode.Preview, LlBoxType.NormalMeter, "Gesamtkatalog wird erstellt ...", False, Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & My.Settings.DataDirectoryReports)

            ' Aufräumen
            m_LL.Dispose()
            m_LL = Nothing

            ' Erfolgreich
            Return True

        Catch ex As evrilix.ListLabel18.LL_User_Aborted_Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Opens the designer on the project with the data source and variables from InitReport;
    ''' returns False only when the user-abort exception is raised.
    ''' </summary>
    Public Function BerichtDesigner() As Boolean

        Try

            ' LL-Objekt zuweisen, Variablen hinzufügen und DataSource setzen
            InitReport()

            ' Designer
            m_LL.Design(LlProject.List, m_PfadDateiReport)

            ' Aufräumen
            m_LL.Dispose()
            m_LL = Nothing

            ' Erfolgreich
            Return True

        Catch ex As evrilix.ListLabel18.LL_User_Aborted_Exception

            Return False

        End Try

    End Function

#End Region

End Class
