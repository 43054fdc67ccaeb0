' STAND-IN for the report engine evrilix.ListLabel18 (a renderer and designer that cannot be had
' here). Only the members the program's files call are here. Print writes a plain-text preview
' file (.ll): the variables it was handed, then what the layout places, as a renderer would: for
' each record of a table the layout names, the fields of its data line, then the records of its
' nested tables (an object's list property, or a DataSet's child rows through its relations), with
' the result of each designer function the layout calls. For each field it raises DrawTableField,
' so the report classes' own handlers run, and writes a cell a handler drew into as "( )", or "(X)"
' where the drawing covers its centre. PreviewFile appends such files, ListLabelPreviewControl shows
' their text. The DOM reads the layout file and answers with defaults (A4 printable area) plus the
' tables and fields the layout names. Design shows nothing. A disposed instance prints no more.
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
        Implements IDisposable

        ' Layout units (1/1000 mm) a pixel of the cell's picture.
        Private Const Massstab As Single = 25
        Private m_Bild As Bitmap
        Private m_Graphics As Graphics

        Public Property ClipRectangle As RectangleF
        Public Property FieldIndex As Integer
        Public Property LineType As LlTableLineType
        Public Property Contents As String

        ''' <summary>Draws in layout units into a picture of the cell, made on first use.</summary>
        Public ReadOnly Property Graphics As Graphics
            Get
                If m_Graphics Is Nothing Then
                    m_Bild = New Bitmap(Math.Max(1, CInt(ClipRectangle.Width / Massstab)), Math.Max(1, CInt(ClipRectangle.Height / Massstab)))
                    m_Graphics = System.Drawing.Graphics.FromImage(m_Bild)
                    m_Graphics.ScaleTransform(1 / Massstab, 1 / Massstab)
                    m_Graphics.TranslateTransform(-ClipRectangle.X, -ClipRectangle.Y)
                End If
                Return m_Graphics
            End Get
        End Property

        ''' <summary>
        ''' The cell as text: "(X)" where the drawing covers its centre, "( )" where a handler drew
        ''' elsewhere in it, else its contents.
        ''' </summary>
        Friend Function Zelle() As String
            If m_Bild Is Nothing Then Return Contents
            m_Graphics.Flush()
            Dim bd As Imaging.BitmapData = m_Bild.LockBits(New Rectangle(0, 0, m_Bild.Width, m_Bild.Height), Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
            Dim arrPunkte(bd.Stride * m_Bild.Height - 1) As Byte
            Runtime.InteropServices.Marshal.Copy(bd.Scan0, arrPunkte, 0, arrPunkte.Length)
            m_Bild.UnlockBits(bd)
            ' The picture starts transparent; the fourth byte of each pixel is its alpha.
            If Not Enumerable.Range(0, arrPunkte.Length \ 4).Any(Function(p) arrPunkte(4 * p + 3) <> 0) Then Return Contents
            Return If(m_Bild.GetPixel(m_Bild.Width \ 2, m_Bild.Height \ 2).A <> 0, "(X)", "( )")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            m_Graphics?.Dispose()
            m_Bild?.Dispose()
        End Sub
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

        ''' <summary>As with the engine, a disposed instance prints and designs no more.</summary>
        Private m_Disposed As Boolean

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            m_Disposed = True
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' Writes the preview file into tempPath: named by ExportFile when one is set, else after the
        ''' layout file. The layout file must exist.
        ''' </summary>
        Public Sub Print(ByVal project As LlProject, ByVal projectFile As String, ByVal showFileSelect As Boolean, ByVal printMode As LlPrintMode,
                         ByVal boxType As LlBoxType, ByVal dialogTitle As String, ByVal showPrintOptions As Boolean, ByVal tempPath As String)
            If m_Disposed Then Throw New ObjectDisposedException(NameOf(ListLabel))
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
            Dim prj As New Dom.ProjectList(Me)
            Using fs As FileStream = File.OpenRead(strLayout)
                prj.Open(fs)
            End Using
            Dim lstFunktionen = File.ReadAllLines(strLayout).Select(Function(z) Regex.Match(z.Trim, "^(\w+)\(([^)]*)\)$")).Where(Function(m) m.Success).ToList
            Dim objQuelle As Object = DataSource
            If TypeOf objQuelle Is DataProviders.ObjectDataProvider Then objQuelle = CType(objQuelle, DataProviders.ObjectDataProvider).Quelle
            ' A top-level table of the layout is a table of the DataSet, or the list itself where it
            ' bears the table's name; any other prints nothing.
            For Each objTabelle As Dom.SubItemTable In prj.Objects.OfType(Of Dom.ObjectReportContainer).SelectMany(Function(c) c.SubItems).OfType(Of Dom.SubItemTable)
                Dim lstSaetze As IEnumerable = Nothing
                If TypeOf objQuelle Is DataSet Then
                    If CType(objQuelle, DataSet).Tables.Contains(objTabelle.TableId) Then lstSaetze = CType(objQuelle, DataSet).Tables(objTabelle.TableId).Rows
                ElseIf objQuelle IsNot Nothing AndAlso objQuelle.GetType.Name = objTabelle.TableId Then
                    lstSaetze = Liste(objQuelle)
                End If
                Tabelle(sb, objTabelle, lstSaetze, 0, lstFunktionen)
            Next
            File.WriteAllText(Path.Combine(Pfad(tempPath), strDatei), sb.ToString)
        End Sub

        Public Sub Design(ByVal project As LlProject, ByVal projectFile As String)
            If m_Disposed Then Throw New ObjectDisposedException(NameOf(ListLabel))
        End Sub

        Friend Shared Function Pfad(ByVal strPfad As String) As String
            Return strPfad.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        ''' <summary>
        ''' For each record: the designer functions the layout calls for it, its data line indented by
        ''' its depth, then the records of each nested table that belong to it (an object's list of
        ''' that name, a row's child rows through the DataSet's relation to that table).
        ''' </summary>
        Private Sub Tabelle(ByVal sb As StringBuilder, ByVal objTabelle As Dom.SubItemTable, ByVal lstSaetze As IEnumerable, ByVal iEbene As Integer, ByVal lstFunktionen As List(Of Match))
            If lstSaetze Is Nothing Then Return
            Dim iNr As Integer = 0
            For Each objSatz As Object In lstSaetze
                iNr += 1
                ' A layout line such as Seitenumbruch(Nr, 30000) calls that designer function for each
                ' record that has the fields it names (one that names none, for the top table's
                ' records): Nr is the record's number, a name one of its fields, anything else a number.
                For Each m As Match In lstFunktionen
                    Dim objFunktion = DesignerFunctions.FirstOrDefault(Function(f) f.FunctionName = m.Groups(1).Value)
                    Dim lstParameter = m.Groups(2).Value.Split(","c).Select(Function(p) p.Trim).ToList
                    Dim lstNamen = lstParameter.Where(Function(p) p <> "Nr" AndAlso Not IsNumeric(p)).ToList
                    If objFunktion Is Nothing OrElse If(lstNamen.Count = 0, iEbene > 0, lstNamen.Any(Function(p) Not Hat(objSatz, p))) Then Continue For
                    Dim arrParameter() As Object = lstParameter.Select(Function(p) If(p = "Nr", iNr, If(IsNumeric(p), CObj(Val(p)), Wert(objSatz, p)))).ToArray
                    sb.AppendLine(Space(2 * iEbene) & m.Value & " = " & Convert.ToString(objFunktion.Evaluate(arrParameter)))
                Next
                sb.AppendLine(Space(2 * iEbene) & Zeile(objTabelle, objSatz, iNr))
                For Each objUnter As Dom.SubItemTable In objTabelle.SubItems.OfType(Of Dom.SubItemTable)
                    Dim lstKinder As IEnumerable = Nothing
                    If TypeOf objSatz Is DataRow Then
                        Dim objRelation = CType(objSatz, DataRow).Table.ChildRelations.Cast(Of DataRelation).FirstOrDefault(Function(r) r.ChildTable.TableName = objUnter.TableId)
                        If objRelation IsNot Nothing Then lstKinder = CType(objSatz, DataRow).GetChildRows(objRelation)
                    Else
                        Dim objListe As Object = Wert(objSatz, objUnter.TableId)
                        If TypeOf objListe Is IEnumerable AndAlso TypeOf objListe IsNot String Then lstKinder = Liste(objListe)
                    End If
                    Tabelle(sb, objUnter, lstKinder, iEbene + 1, lstFunktionen)
                Next
            Next
        End Sub

        ''' <summary>
        ''' The data line, its cells two spaces apart. DrawTableField is raised for each field in its
        ''' order, with its cell from the layout widths (1/1000 mm) and a line height of half the
        ''' font size in mm. A field "Table.Name" shows that field of the record, "Nr" the record's
        ''' number, a quoted text the text; any other, nothing.
        ''' </summary>
        Private Function Zeile(ByVal objTabelle As Dom.SubItemTable, ByVal objSatz As Object, ByVal iNr As Integer) As String
            Dim lstFelder = objTabelle.Lines.Data(0).Fields.OfType(Of Dom.TableFieldText).ToList
            Dim sngHoehe As Single = CSng(lstFelder.Select(Function(f) Val(f.Font.Size)).DefaultIfEmpty(10).Max * 500)
            Dim sngX As Single = 0
            Dim lstZellen As New List(Of String)
            For i As Integer = 0 To lstFelder.Count - 1
                Dim strFeld As String = lstFelder(i).Contents
                Dim strInhalt As String = ""
                If strFeld = "Nr" Then
                    strInhalt = iNr.ToString
                ElseIf strFeld.Length > 1 AndAlso strFeld.StartsWith("""") AndAlso strFeld.EndsWith("""") Then
                    strInhalt = strFeld.Substring(1, strFeld.Length - 2)
                ElseIf strFeld.StartsWith(objTabelle.TableId & ".") Then
                    strInhalt = Convert.ToString(Wert(objSatz, strFeld.Substring(objTabelle.TableId.Length + 1))).Replace(vbCrLf, " ").Replace(vbLf, " ")
                End If
                Using e As New DrawTableFieldEventArgs With {.LineType = LlTableLineType.Body, .FieldIndex = i, .Contents = strInhalt,
                                                            .ClipRectangle = New RectangleF(sngX, 0, CSng(Val(lstFelder(i).Width)), sngHoehe)}
                    RaiseEvent DrawTableField(Me, e)
                    lstZellen.Add(e.Zelle)
                End Using
                sngX += CSng(Val(lstFelder(i).Width))
            Next
            Return String.Join("  ", lstZellen)
        End Function

        Private Shared Function Liste(ByVal objListe As Object) As IEnumerable
            If TypeOf objListe Is IListSource Then Return CType(objListe, IListSource).GetList
            Return CType(objListe, IEnumerable)
        End Function

        Private Shared Function Hat(ByVal objSatz As Object, ByVal strName As String) As Boolean
            If TypeOf objSatz Is DataRow Then Return CType(objSatz, DataRow).Table.Columns.Contains(strName)
            Return Eigenschaft(objSatz, strName) IsNot Nothing
        End Function

        Private Shared Function Eigenschaft(ByVal objSatz As Object, ByVal strName As String) As Reflection.PropertyInfo
            Return objSatz.GetType.GetProperties.FirstOrDefault(Function(p) p.Name = strName AndAlso p.GetIndexParameters.Length = 0)
        End Function

        ''' <summary>A column of a row or a property of an object; Nothing where it has none.</summary>
        Private Shared Function Wert(ByVal objSatz As Object, ByVal strName As String) As Object
            If TypeOf objSatz Is DataRow Then Return If(Hat(objSatz, strName), CType(objSatz, DataRow)(strName), Nothing)
            Return Eigenschaft(objSatz, strName)?.GetValue(objSatz)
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
