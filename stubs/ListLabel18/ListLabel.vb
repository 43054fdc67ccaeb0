' STAND-IN for the report engine evrilix.ListLabel18 (a renderer and designer that cannot be had
' here). Only the members the program's files call are here. Print writes a plain-text preview
' file (.ll): the variables it was handed, then one block per record of its data source (the
' public properties of each object with their nested lists, or the rows of each DataSet table),
' and the result of each designer function the layout file names. PreviewFile appends such files,
' ListLabelPreviewControl shows their text. The DOM reads the layout file and answers with
' defaults (A4 printable area) plus the tables and fields the layout names. Design shows nothing.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace evrilix.ListLabel18

    Public Enum LlProject
        List = 1
    End Enum

    <Flags>
    Public Enum LlPrintMode
        Normal = 0
        Preview = 1
        Export = 2
    End Enum

    Public Enum LlBoxType
        None = 0
        NormalMeter = 1
    End Enum

    Public Enum LlParamType
        [Double] = 1
        [String] = 4
        Bool = 8
        [Boolean] = 8
    End Enum

    Public Enum LlExportOption
        ExportTarget
        ExportFile
        ExportPath
        ExportQuiet
    End Enum

    Public Enum LlButtonState
        [Default] = 0
        Show = 1
        Hide = 2
    End Enum

    Public Enum LlTableLineType
        Header
        Body
        Data
        Footer
    End Enum

    Public Class LL_User_Aborted_Exception
        Inherits Exception
    End Class

    Public Class EvaluateFunctionEventArgs
        Inherits EventArgs
        Public Property Parameter1 As Object
        Public Property Parameter2 As Object
        Public Property Parameter3 As Object
        Public Property ResultValue As Object
    End Class

    Public Class DrawTableFieldEventArgs
        Inherits EventArgs
        Public Property Graphics As Graphics
        Public Property ClipRectangle As RectangleF
        Public Property FieldIndex As Integer
        Public Property LineType As LlTableLineType
        Public Property Contents As String
    End Class

    ''' <summary>A function the layout can call; the engine raises EvaluateFunction for each call.</summary>
    Public Class DesignerFunction
        Public Property FunctionName As String
        Public Property GroupName As String
        Public Property MinimalParameters As Integer
        Public Property MaximumParameters As Integer
        Public Property ResultType As LlParamType

        Public Event EvaluateFunction As EventHandler(Of EvaluateFunctionEventArgs)

        Friend Function Evaluate(ByVal arrParameter() As Object) As Object
            Dim e As New EvaluateFunctionEventArgs With {.Parameter1 = arrParameter.ElementAtOrDefault(0), .Parameter2 = arrParameter.ElementAtOrDefault(1), .Parameter3 = arrParameter.ElementAtOrDefault(2)}
            RaiseEvent EvaluateFunction(Me, e)
            Return e.ResultValue
        End Function
    End Class

    Public Class ListLabel
        Inherits Component

        Public Property LicensingInfo As String
        Public Property AutoShowPrintOptions As Boolean
        Public Property DataSource As Object
        Public ReadOnly Property Variables As New VariableCollection
        Public ReadOnly Property DesignerFunctions As New List(Of DesignerFunction)
        Public ReadOnly Property ExportOptions As New Dictionary(Of LlExportOption, String)

        Public Event DrawTableField As EventHandler(Of DrawTableFieldEventArgs)

        ''' <summary>
        ''' Writes the preview file into tempPath: named by ExportFile when one is set, else after the
        ''' layout file. The layout file must exist.
        ''' </summary>
        Public Sub Print(ByVal project As LlProject, ByVal projectFile As String, ByVal showFileSelect As Boolean, ByVal printMode As LlPrintMode,
                         ByVal boxType As LlBoxType, ByVal dialogTitle As String, ByVal showPrintOptions As Boolean, ByVal tempPath As String)
            Dim strLayout As String = Pfad(projectFile)
            If Not File.Exists(strLayout) Then Throw New FileNotFoundException("Layout not found: " & strLayout, strLayout)
            Dim strDatei As String = Nothing
            If Not ExportOptions.TryGetValue(LlExportOption.ExportFile, strDatei) Then strDatei = Path.GetFileNameWithoutExtension(strLayout) & ".ll"
            Directory.CreateDirectory(Pfad(tempPath))
            Dim sb As New StringBuilder
            sb.AppendLine("[Variablen]")
            For Each kv As KeyValuePair(Of String, Object) In Variables
                sb.AppendLine(kv.Key & " = " & Convert.ToString(kv.Value))
            Next
            Dim lstFunktionen = File.ReadAllLines(strLayout).Select(Function(z) Regex.Match(z.Trim, "^(\w+)\(([^)]*)\)$")).Where(Function(m) m.Success).ToList
            Dim iNr As Integer = 0
            For Each objDatensatz As Datensatz In Datensaetze(DataSource)
                iNr += 1
                sb.AppendLine("[" & objDatensatz.Name & " " & iNr & "]")
                sb.Append(objDatensatz.Text)
                ' A layout line such as Seitenumbruch(Nr, 30000) calls that designer function for each
                ' record that has the fields it names: Nr is the record's number, a name one of its
                ' fields, anything else a number.
                For Each m As Match In lstFunktionen
                    Dim objFunktion = DesignerFunctions.FirstOrDefault(Function(f) f.FunctionName = m.Groups(1).Value)
                    If objFunktion Is Nothing Then Continue For
                    Dim lstParameter = m.Groups(2).Value.Split(","c).Select(Function(p) p.Trim).ToList
                    If lstParameter.Any(Function(p) p <> "Nr" AndAlso Not IsNumeric(p) AndAlso Not objDatensatz.Felder.ContainsKey(p)) Then Continue For
                    Dim arrParameter() As Object = lstParameter.Select(Function(p) If(p = "Nr", iNr, If(IsNumeric(p), CObj(Val(p)), objDatensatz.Felder(p)))).ToArray
                    sb.AppendLine(m.Value & " = " & Convert.ToString(objFunktion.Evaluate(arrParameter)))
                Next
            Next
            File.WriteAllText(Path.Combine(Pfad(tempPath), strDatei), sb.ToString)
        End Sub

        Public Sub Design(ByVal project As LlProject, ByVal projectFile As String)
        End Sub

        Friend Shared Function Pfad(ByVal strPfad As String) As String
            Return strPfad.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        Private Class Datensatz
            Public Name As String
            Public Text As String
            Public Felder As New Dictionary(Of String, Object)
        End Class

        ''' <summary>Each record with its text: a DataSet gives its tables' rows, else the list's objects.</summary>
        Private Shared Iterator Function Datensaetze(ByVal objQuelle As Object) As IEnumerable(Of Datensatz)
            If TypeOf objQuelle Is DataProviders.ObjectDataProvider Then objQuelle = CType(objQuelle, DataProviders.ObjectDataProvider).Quelle
            If TypeOf objQuelle Is DataSet Then
                For Each tbl As DataTable In CType(objQuelle, DataSet).Tables
                    For Each row As DataRow In tbl.Rows
                        Dim objZeile As New Datensatz With {.Name = tbl.TableName}
                        For Each col As DataColumn In tbl.Columns
                            objZeile.Felder(col.ColumnName) = row(col)
                        Next
                        objZeile.Text = String.Join("", objZeile.Felder.Select(Function(kv) kv.Key & " = " & Convert.ToString(kv.Value) & vbCrLf))
                        Yield objZeile
                    Next
                Next
                Return
            End If
            If TypeOf objQuelle Is IListSource Then objQuelle = CType(objQuelle, IListSource).GetList
            If objQuelle Is Nothing Then Return
            For Each obj As Object In CType(objQuelle, IEnumerable)
                Dim sb As New StringBuilder
                Dim objSatz As New Datensatz With {.Name = obj.GetType.Name}
                For Each p In obj.GetType.GetProperties.Where(Function(pi) pi.GetIndexParameters.Length = 0).OrderBy(Function(pi) pi.Name)
                    Dim objWert As Object = p.GetValue(obj)
                    objSatz.Felder(p.Name) = objWert
                    If TypeOf objWert Is IEnumerable AndAlso TypeOf objWert IsNot String Then
                        sb.AppendLine(p.Name & ":")
                        For Each objElement As Object In CType(objWert, IEnumerable)
                            sb.AppendLine("    " & String.Join("; ", objElement.GetType.GetProperties.Where(Function(pi) pi.GetIndexParameters.Length = 0 AndAlso (pi.PropertyType.IsValueType OrElse pi.PropertyType Is GetType(String))).OrderBy(Function(pi) pi.Name).Select(Function(pi) pi.Name & " = " & Convert.ToString(pi.GetValue(objElement)))))
                        Next
                    Else
                        sb.AppendLine(p.Name & " = " & Convert.ToString(objWert))
                    End If
                Next
                objSatz.Text = sb.ToString
                Yield objSatz
            Next
        End Function
    End Class

    Public Class VariableCollection
        Inherits List(Of KeyValuePair(Of String, Object))

        Public Overloads Sub Add(ByVal name As String, ByVal value As Object)
            MyBase.Add(New KeyValuePair(Of String, Object)(name, value))
        End Sub
    End Class

    ''' <summary>A preview file; Append adds another file's pages at its end.</summary>
    Public Class PreviewFile
        Implements IDisposable

        Private ReadOnly m_Datei As String

        Public Sub New(ByVal fileName As String, ByVal readOnlyMode As Boolean)
            m_Datei = ListLabel.Pfad(fileName)
            If Not File.Exists(m_Datei) Then Throw New FileNotFoundException("Preview file not found: " & m_Datei, m_Datei)
        End Sub

        Public Sub Append(ByVal other As PreviewFile)
            File.AppendAllText(m_Datei, File.ReadAllText(other.m_Datei))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Shows a preview file's text; its close button raises ButtonPress with ButtonID 114.</summary>
    Public Class ListLabelPreviewControl
        Inherits UserControl

        Public Class ButtonPressEventArgs
            Inherits EventArgs
            Public Property ButtonID As Integer
        End Class

        Public Class ToolbarButtonStates
            Public Property [Exit] As LlButtonState
            Public Property GotoFirst As LlButtonState
            Public Property GotoLast As LlButtonState
            Public Property GotoNext As LlButtonState
            Public Property GotoPrev As LlButtonState
            Public Property NextFile As LlButtonState
            Public Property PageRange As LlButtonState
            Public Property PreviousFile As LlButtonState
            Public Property PrintAllPages As LlButtonState
            Public Property PrintCurrentPage As LlButtonState
            Public Property PrintToFax As LlButtonState
            Public Property SaveAs As LlButtonState
            Public Property SearchNext As LlButtonState
            Public Property SearchOptions As LlButtonState
            Public Property SearchStart As LlButtonState
            Public Property SearchText As LlButtonState
            Public Property SendTo As LlButtonState
            Public Property SlideshowMode As LlButtonState
            Public Property ZoomCombo As LlButtonState
            Public Property ZoomReset As LlButtonState
            Public Property ZoomRevert As LlButtonState
            Public Property ZoomTimes2 As LlButtonState
        End Class

        Public Property AllowRbuttonUsage As Boolean
        Public Property CurrentPage As Integer
        Public Property ForceReadOnly As Boolean
        Public Property SlideshowMode As Boolean
        Public ReadOnly Property ToolbarButtons As New ToolbarButtonStates
        Public ReadOnly Property Inhalt As New ListBox With {.IntegralHeight = False, .HorizontalScrollbar = True, .Dock = DockStyle.Fill}
        Public ReadOnly Property Schliessen As New Button With {.Text = "Schließen", .Dock = DockStyle.Top}

        Public Event ButtonPress As EventHandler(Of ButtonPressEventArgs)

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
            Controls.Add(Inhalt)
            Controls.Add(Schliessen)
            AddHandler Schliessen.Click, Sub() RaiseEvent ButtonPress(Me, New ButtonPressEventArgs With {.ButtonID = 114})
        End Sub

        Public WriteOnly Property FileName As String
            Set(ByVal value As String)
                Inhalt.Items.Clear()
                Inhalt.Items.AddRange(File.ReadAllLines(ListLabel.Pfad(value)))
            End Set
        End Property
    End Class

End Namespace

Namespace evrilix.ListLabel18.DataProviders

    Public Class ObjectDataProvider
        Friend ReadOnly Quelle As Object

        Public Sub New(ByVal source As Object)
            Quelle = source
        End Sub
    End Class

End Namespace

Namespace evrilix.ListLabel18.Dom

    ''' <summary>
    ''' The layout's object model: one A4 region and, where the layout file names tables, one report
    ''' container holding them. A line "Tabelle ID" adds a table, nested below the last table that is
    ''' indented less; "Feld Contents Width FaceName Size Bold" adds a text field to that table's data
    ''' and group header lines. Widths are in 1/1000 mm.
    ''' </summary>
    Public Class ProjectList
        Public ReadOnly Property Regions As New List(Of Region) From {New Region}
        Public ReadOnly Property Objects As New List(Of ObjectBase)

        Public Sub New(ByVal ll As ListLabel)
        End Sub

        Public Sub Open(ByVal stream As Stream)
            Dim objContainer As New ObjectReportContainer
            Dim lstOffen As New List(Of KeyValuePair(Of Integer, SubItemTable))
            Using rdr As New StreamReader(stream)
                Do While rdr.Peek >= 0
                    Dim strZeile As String = rdr.ReadLine
                    Dim iEinzug As Integer = strZeile.Length - strZeile.TrimStart.Length
                    Dim arrTeile() As String = strZeile.Trim.Split(" "c)
                    lstOffen.RemoveAll(Function(kv) kv.Key >= iEinzug AndAlso arrTeile(0) = "Tabelle")
                    Dim objEltern As SubItemTable = lstOffen.Where(Function(kv) kv.Key < iEinzug).Select(Function(kv) kv.Value).LastOrDefault
                    If arrTeile(0) = "Tabelle" Then
                        Dim objTabelle As New SubItemTable With {.TableId = arrTeile(1)}
                        If objEltern Is Nothing Then objContainer.SubItems.Add(objTabelle) Else objEltern.SubItems.Add(objTabelle)
                        lstOffen.Add(New KeyValuePair(Of Integer, SubItemTable)(iEinzug, objTabelle))
                    ElseIf arrTeile(0) = "Feld" AndAlso objEltern IsNot Nothing Then
                        Dim objFeld As New TableFieldText With {.Contents = arrTeile(1), .Width = arrTeile(2),
                            .Font = New PropertyFont With {.FaceName = arrTeile(3), .Size = arrTeile(4), .Bold = arrTeile(5)}}
                        objEltern.Lines.Data(0).Fields.Add(objFeld)
                        objEltern.Lines.GroupHeader(0).Fields.Add(objFeld)
                    End If
                Loop
            End Using
            If objContainer.SubItems.Count > 0 Then Objects.Add(objContainer)
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class Size
        Public Property Horizontal As String
        Public Property Vertical As String
    End Class

    Public Class Rectangle
        Public Property Offset As New Size With {.Horizontal = "5000", .Vertical = "5000"}
        Public Property Extent As New Size With {.Horizontal = "200000", .Vertical = "287000"}
    End Class

    Public Class Paper
        Public Property PrintableArea As New Rectangle
    End Class

    Public Class Region
        Public Property Paper As New Paper
    End Class

    Public Class ObjectBase
    End Class

    Public Class SubItemBase
    End Class

    Public Class ObjectReportContainer
        Inherits ObjectBase
        Public ReadOnly Property SubItems As New List(Of SubItemBase)
    End Class

    Public Class Space
        Public Property Space As String = "0"
    End Class

    Public Class Frame
        Public Property Top As New Space
        Public Property Bottom As New Space
    End Class

    Public Class ReservedSpace
        Public Property Top As String = "0"
        Public Property Bottom As String = "0"
    End Class

    Public Class TableLineBase
        Public ReadOnly Property Fields As New List(Of TableFieldBase)
        Public Property ReservedSpace As New ReservedSpace
    End Class

    Public Class TableLines
        Public ReadOnly Property Data As New List(Of TableLineBase) From {New TableLineBase}
        Public ReadOnly Property GroupHeader As New List(Of TableLineBase) From {New TableLineBase}
    End Class

    Public Class SubItemTable
        Inherits SubItemBase
        Public Property TableId As String
        Public ReadOnly Property Lines As New TableLines
        Public ReadOnly Property SubItems As New List(Of SubItemBase)
        Public Property DefaultFrame As New Frame
    End Class

    Public Class PropertyFont
        Public Property FaceName As String = "Arial"
        Public Property Size As String = "10"
        Public Property Bold As String = "False"
    End Class

    Public Class TableFieldBase
        Public Property Width As String = "0"
    End Class

    Public Class TableFieldText
        Inherits TableFieldBase
        Public Property Contents As String
        Public Property Font As New PropertyFont
    End Class

End Namespace
