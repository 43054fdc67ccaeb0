Imports System.Drawing.Printing

''' <summary>
''' Prints the booklet in three sections, each starting on a new page: question pages, the
''' candidates' answer sheet, then the solution matrix. All position and progress state lives in
''' member fields, so one instance drives one print job at a time.
''' </summary>
Public Class repAufgabenheft

    ''' <summary>
    ''' Grunddeklarationen
    ''' </summary>
    Private WithEvents m_PrintDoc As PrintDocument
    ''' <summary>
    ''' Must be set before printing; PrintPage reads the questions and header texts from it.
    ''' </summary>
    Private m_Aufgabenheft As IAufgabenheft

    ''' <summary>
    ''' Die folgenden Variablen sind vom Kontext des einzelnen Seitenaufrufs abhängig.
    ''' </summary>
    Private m_flgReportHeader As Boolean
    Private Const cm_pro_inch As Single = 2.54
    Private Const mm_pro_inch As Single = 25.4
    ''' <summary>
    ''' Running vertical position in millimetres on the current page. Each Print method starts at it
    ''' and leaves it at the bottom of what it drew.
    ''' </summary>
    Private m_CurY As Single
    Private m_PageNumber As Integer
    ''' <summary>
    ''' Index of the current question. PrintFrage, PrintFrageMultChoice, PrintFrageLoesung and
    ''' BerechneHoeheFrage_mm read it directly rather than taking it as a parameter.
    ''' </summary>
    Private m_idxDS As Integer
    Private m_flgFragen As Boolean
    Private m_flgMultChoice As Boolean
    Private m_flgLoesung As Boolean

    ''' <summary>
    ''' Druckbereich der Seite in mm, wird im Konstruktor ermittelt.
    ''' </summary>
    Private m_DruckbereichSeite_mm As System.Drawing.RectangleF

    ''' <summary>
    ''' Die folgenden Werte können mit veränderten Werten überschrieben
    ''' werden. Sie dienen der besseren Lesbarkeit des Codes.
    ''' </summary>
    ''' <remarks>In den Werten stecken folgende geometrischen Vorgaben:
    ''' cBreiteLinieKasten_mm: Die Breite der Rahmenlinie.
    ''' cVertAbstZeilenMultChoice_mm: 1 mm Zeilenabstand zwischen den Zeilen.
    ''' cHorzAbstAntworten_mm: 1 mm zwischen den Antworten
    ''' cHorzAbstWertung_mm: 1 mm zwischen (R) und (F).
    ''' cHorzAbstAntwortWertung_mm: 3 mm zwischen den Antwortkreisen und (R).
    ''' cMarginLeft/RightSpalteMultChoice: Abstand zwischen den ersten/letzten Antwortkreis und den seitlichen Rändern.
    ''' </remarks>
    Private m_cBreiteLinieKasten_mm As Single = 0.35
    ''' <summary>
    ''' Row height and circle diameter are both 5.4 mm. The answer circles take the row height as
    ''' their height and the diameter as their width, so changing only one turns them into ellipses.
    ''' </summary>
    Private m_cHoeheZeileMultChoice_mm As Single = 5.4
    Private m_cDurchmesserAntwort_mm As Single = 5.4
    Private m_cVertAbstZeilenMultChoice_mm As Single = 1
    Private m_cHorzAbstKreiseMultChoice_mm As Single = 1
    ''' <summary>
    ''' The column header and the rows both use these spacings; the letters stay above the circles
    ''' only while both compute positions from the same values.
    ''' </summary>
    Private m_cMarginLeftSpalteMultChoice_mm As Single = 3
    Private m_cMarginRightSpalteMultChoice_mm As Single = 3
    Private m_cHorzAbstAntwortWertung_mm As Single = 3
    Private m_cHorzAbstWertung_mm As Single = 1
    Private m_cHorzAbstAntworten_mm As Single = 1


    Public Property Aufgabenheft() As IAufgabenheft

        Get
            Return m_Aufgabenheft
        End Get

        Set(ByVal value As IAufgabenheft)
            m_Aufgabenheft = value
        End Set
    End Property

    ''' <summary>
    ''' Exposed for print preview and print dialogs.
    ''' </summary>
    Public ReadOnly Property PrintDoc() As PrintDocument
        Get
            Return m_PrintDoc
        End Get
    End Property
    ''' <summary>
    ''' Konstruktor für das Objekt
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        m_PrintDoc = New System.Drawing.Printing.PrintDocument

        '
        ' Drucker Seite einstellen
        ' die Ränder sind jeweils zu 1 cm (=39 1/100 Inch) einzustellen.
        '
        ' Druckparameter einstellen
        ' 
        m_PrintDoc.DefaultPageSettings.Margins.Left = 39
        m_PrintDoc.DefaultPageSettings.Margins.Top = 39
        m_PrintDoc.DefaultPageSettings.Margins.Right = 39
        m_PrintDoc.DefaultPageSettings.Margins.Bottom = 39

        '
        ' Die absolute Position des Druckbereichs wird im Format
        ' 1 mm hinterlegt
        '

        m_DruckbereichSeite_mm.X = CSng(m_PrintDoc.DefaultPageSettings.Margins.Left / 100 * mm_pro_inch)
        ' Margins are in hundredths of an inch: 39 / 100 × 25.4 = 9.906 mm, just under 1 cm.
        m_DruckbereichSeite_mm.Y = CSng(m_PrintDoc.DefaultPageSettings.Margins.Top / 100 * mm_pro_inch)
        ' For a page 827 hundredths of an inch wide: (827 − 39 − 39) / 100 × 25.4 = 190.246 mm.
        ' These values are computed only here, so later changes to DefaultPageSettings do not move
        ' the layout.
        m_DruckbereichSeite_mm.Width = CSng((m_PrintDoc.DefaultPageSettings.Bounds.Width - m_PrintDoc.DefaultPageSettings.Margins.Left _
            - m_PrintDoc.DefaultPageSettings.Margins.Right) / 100 * mm_pro_inch)
        m_DruckbereichSeite_mm.Height = CSng((m_PrintDoc.DefaultPageSettings.Bounds.Height - m_PrintDoc.DefaultPageSettings.Margins.Top _
            - m_PrintDoc.DefaultPageSettings.Margins.Top) / 100 * mm_pro_inch)

    End Sub
    Private Sub m_PrintDoc_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) _
       Handles m_PrintDoc.BeginPrint

        ' Resets the section state at the start of every print job, so the same PrintDocument can
        ' be printed again, for example after a preview, starting from the question pages.
        m_flgReportHeader = True
        m_flgFragen = True
        m_flgMultChoice = False
        m_flgLoesung = False
        m_PageNumber = 0
        m_idxDS = 0

    End Sub
    Private Sub m_PrintDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles m_PrintDoc.PrintPage

        ' Without an Aufgabenheft nothing is drawn and HasMorePages stays False, so one blank page
        ' is printed.
        If m_Aufgabenheft IsNot Nothing Then

            Dim y, DocEndY_mm As Single
            Dim x_Mitte As Single
            Dim flgNewPage As Boolean
            Dim multi_column As Integer

            ' generiere Stift zum Schwärzen
            Dim Stift As New Pen(Color.Black, m_cBreiteLinieKasten_mm)

            ' Counts every page, including answer-sheet and solution pages; only the question page
            ' header shows it.
            m_PageNumber = m_PageNumber + 1

            ' Definiere GraphicsUnit Einheiten auf Millimeter
            e.Graphics.PageUnit = GraphicsUnit.Millimeter


            DocEndY_mm = CSng(m_PrintDoc.DefaultPageSettings.PaperSize.Height / 100 * mm_pro_inch)

            ' Every page starts at the top of the print area.
            m_CurY = m_DruckbereichSeite_mm.Y
            y = m_DruckbereichSeite_mm.Bottom
            Dim cVertAbstand As Single = 3

            '
            ' Prüfe, ob eine neue Seite begonnen werden muss ("flgNewPage=true")
            '
            flgNewPage = False

            If m_flgFragen Then
                '
                ' Der Fragenteil des Heftes ist noch nicht gedruckt
                '

                If m_flgReportHeader Then
                    '
                    ' Erstmalig den Reportheader ausgeben und m_CurY anpassen
                    '
                    PrintReportHeader(e.Graphics)
                    ' The report header appears on the first page only and is followed by a 10 mm
                    ' gap.
                    m_flgReportHeader = False

                    '
                    ' m_CurY auf den Beginn des eigentlichen Reports setzen
                    '
                    m_CurY = m_CurY + 10
                End If
                '
                ' Seitenheader vor dem eigentlichen Inhalt ausgeben
                '    
                PrintPageHeaderFragen(e.Graphics)

                m_CurY = m_CurY + 10

                ' Each PrintPage call prints one page; m_idxDS carries the next unprinted question
                ' over to the following page.
                Do While m_idxDS < m_Aufgabenheft.Fragen.Count And Not flgNewPage

                    PrintFrage(e.Graphics, m_Aufgabenheft.Fragen(m_idxDS))
                    m_idxDS = m_idxDS + 1
                    m_CurY = m_CurY + 5
                    ' m_idxDS has already been advanced, and BerechneHoeheFrage_mm measures
                    ' Fragen(m_idxDS) rather than its argument, so this checks whether the next
                    ' question fits below the 5 mm gap. The check runs only after a question is
                    ' printed, so the first question on each page is always printed, even if it is
                    ' taller than the page.
                    If ((m_idxDS < m_Aufgabenheft.Fragen.Count) AndAlso (m_CurY + BerechneHoeheFrage_mm(e.Graphics, m_Aufgabenheft.Fragen(m_idxDS)) > y)) Then

                        flgNewPage = True

                    End If
                Loop


                ' With an empty question list the loop never runs, and the first page carries only
                ' the headers before the answer sheet starts.
                If m_idxDS = m_Aufgabenheft.Fragen.Count Then

                    ' Alle Fragen gedruckt
                    m_flgFragen = False
                    m_flgMultChoice = True
                    m_idxDS = 0

                End If

                ' Es war noch nicht die letzte Seite, neue Seite anfordern
                e.HasMorePages = True

                ' HasMorePages is always True above, so the answer sheet starts on its own page
                ' even when the last question page is nearly empty. Exit Sub keeps the other
                ' sections off this page.
                Stift.Dispose()
                Exit Sub

            ElseIf m_flgMultChoice Then
                PrintPageHeaderMultChoice(e.Graphics)

                x_Mitte = m_DruckbereichSeite_mm.Left + m_DruckbereichSeite_mm.Width / 2
                ' The row limit leaves room for the 12 mm footer and a 3 mm gap above it. The
                ' footer is drawn only on the last page of this section, so on earlier pages the
                ' space stays blank.
                y = m_DruckbereichSeite_mm.Bottom - BerechneHoeheFusszeile_mm(e.Graphics) - cVertAbstand
                multi_column = 1

                ' Mittelfaden zeichnen
                e.Graphics.DrawLine(Stift, x_Mitte, m_CurY, x_Mitte, y + cVertAbstand)
                m_CurY = m_CurY + cVertAbstand

                ' The second column restarts at this height, so both columns line up under their
                ' headers.
                Dim y_one As Single = m_CurY

                flgNewPage = False

                PrintSpalteHeaderMultChoice(e.Graphics, multi_column)
                m_CurY = m_CurY + m_cVertAbstZeilenMultChoice_mm
                Do While m_idxDS < m_Aufgabenheft.Fragen.Count And Not flgNewPage

                    ' A row needs its 5.4 mm height plus 1 mm spacing, so it is placed only if it
                    ' ends at least 6.4 mm above the limit y.
                    If m_CurY + m_cHoeheZeileMultChoice_mm + m_cVertAbstZeilenMultChoice_mm _
                        > y Then

                        '
                        ' Es ist kein Platz mehr auf der Seite. Die nächste Spalte nutzen bei zweispaltig
                        '
                        If multi_column = 1 Then

                            '
                            ' Spaltenumbruch
                            '
                            multi_column = 2
                            ' Column 2 restarts at y_one and gets its own letter header.
                            m_CurY = y_one
                            PrintSpalteHeaderMultChoice(e.Graphics, multi_column)
                            m_CurY = m_CurY + m_cVertAbstZeilenMultChoice_mm

                        Else

                            '
                            ' Der Platz auf den Spalten ist nunmehr zu ende
                            ' Neue Seite beginnen und die Frageposition m_idxDS beibehalten
                            multi_column = 1
                            ' m_idxDS is not advanced, so the question that did not fit becomes
                            ' the first row on the next page.
                            flgNewPage = True

                            ' Abschlusslinie zeichnen
                            If m_idxDS < m_Aufgabenheft.Fragen.Count - 1 Then
                                e.Graphics.DrawLine(Stift, m_DruckbereichSeite_mm.Left, y, m_DruckbereichSeite_mm.Right, y)
                            End If

                        End If

                    Else

                        '
                        ' Aktuelle Frage ausgeben und CurY um eine Zeile erhöhen
                        '
                        PrintFrageMultChoice(e.Graphics, multi_column)

                        m_CurY = m_CurY + m_cVertAbstZeilenMultChoice_mm

                        ' Für den nächsten Lauf auf die nächste DS setzen
                        m_idxDS = m_idxDS + 1

                    End If

                Loop

                ' The footer is printed once, on the last page of the answer sheet.
                If m_idxDS = m_Aufgabenheft.Fragen.Count Then

                    ' Fußzeile drucken
                    PrintPageFooterMultChoice(e.Graphics)

                    ' Alle Fragen gedruckt
                    m_flgMultChoice = False
                    m_flgLoesung = True
                    m_idxDS = 0

                End If

                ' Always True, so the solution matrix starts on a new page after the answer sheet.
                e.HasMorePages = True

                Stift.Dispose()
                Exit Sub

            ElseIf m_flgLoesung Then
                PrintPageHeaderLoesung(e.Graphics)

                x_Mitte = m_DruckbereichSeite_mm.Left + m_DruckbereichSeite_mm.Width / 2
                y = m_DruckbereichSeite_mm.Bottom - BerechneHoeheFusszeile_mm(e.Graphics) - cVertAbstand
                multi_column = 1

                ' Mittelfaden zeichnen
                e.Graphics.DrawLine(Stift, x_Mitte, m_CurY, x_Mitte, y + cVertAbstand)
                m_CurY = m_CurY + cVertAbstand

                Dim y_one As Single = m_CurY

                flgNewPage = False

                PrintSpalteHeaderMultChoice(e.Graphics, multi_column)
                m_CurY = m_CurY + m_cVertAbstZeilenMultChoice_mm
                Do While m_idxDS < m_Aufgabenheft.Fragen.Count And Not flgNewPage

                    If m_CurY + m_cHoeheZeileMultChoice_mm + m_cVertAbstZeilenMultChoice_mm _
                        > y Then

                        '
                        ' Es ist kein Platz mehr auf der Seite. Die nächste Spalte nutzen bei zweispaltig
                        '
                        If multi_column = 1 Then

                            '
                            ' Spaltenumbruch
                            '
                            multi_column = 2
                            m_CurY = y_one
                            PrintSpalteHeaderMultChoice(e.Graphics, multi_column)
                            m_CurY = m_CurY + m_cVertAbstZeilenMultChoice_mm

                        Else

                            '
                            ' Der Platz auf den Spalten ist nunmehr zu ende
                            ' Neue Seite beginnen und die Frageposition m_idxDS beibehalten
                            multi_column = 1
                            flgNewPage = True

                            ' Abschlusslinie zeichnen
                            If m_idxDS < m_Aufgabenheft.Fragen.Count - 1 Then
                                e.Graphics.DrawLine(Stift, m_DruckbereichSeite_mm.Left, y, m_DruckbereichSeite_mm.Right, y)
                            End If

                        End If

                    Else

                        '
                        ' Aktuelle Frage ausgeben und CurY um eine Zeile erhöhen
                        '
                        PrintFrageLoesung(e.Graphics, multi_column)

                        m_CurY = m_CurY + m_cVertAbstZeilenMultChoice_mm

                        ' Für den nächsten Lauf auf die nächste DS setzen
                        m_idxDS = m_idxDS + 1

                    End If

                Loop

                If m_idxDS = m_Aufgabenheft.Fragen.Count Then

                    ' Fußzeile drucken
                    PrintPageFooterLoesung(e.Graphics)

                    ' Alle Fragen gedruckt
                    m_flgMultChoice = False
                    m_flgLoesung = True
                    m_idxDS = 0

                End If

                ' Only this section can end the job: flgNewPage stays False once every question
                ' has fitted, so printing stops after the footer.
                e.HasMorePages = flgNewPage

            End If
            Stift.Dispose()


        End If


    End Sub
    ''' <summary>
    ''' Draws a 125 × 19 mm box at the top of the print area and leaves m_CurY at its bottom. Called
    ''' on the first page only; the caller adds 10 mm.
    ''' </summary>
    Private Sub PrintReportHeader(ByVal g As Graphics)
        ''' <summary>
        ''' Zeichnet den Header des Reports.
        ''' </summary>
        ''' <param name="g">Graphics-Objekt auf dem die Ausgabe gezeichnet wird</param>
        ''' <remarks>Der Header enthält:
        ''' Titel
        ''' Untertitel
        ''' Aufgabenheftnummer
        ''' Datum
        ''' Ort
        ''' </remarks>

        Dim fonttitle As Font
        Dim fontuntertitel As Font
        Dim fontheftnummer As Font
        Dim fontOrtDatum As Font
        Dim rHeader As RectangleF
        Dim HeaderWidth_mm As Single = 125
        Dim HeaderHeight_mm As Single = 19
        Dim rText As RectangleF
        Dim xMargin, yMargin As Single

        Dim HoeheTitel_mm As Single = 6.3
        Dim HoeheUntertitel_mm As Single = 10
        Dim BreiteUntertitel_mm As Single = 70


        xMargin = 1
        yMargin = 1

        fonttitle = New Font("Arial", 12, FontStyle.Bold)
        fontuntertitel = New Font("Arial", 12, FontStyle.Regular)
        fontheftnummer = New Font("Arial", 10, FontStyle.Bold)
        fontOrtDatum = New Font("Arial", 10, FontStyle.Regular)


        g.PageUnit = GraphicsUnit.Millimeter

        ' Generiere einen Stift zum Schwärzen
        Dim Stift As New Pen(Color.Black, m_cBreiteLinieKasten_mm)

        ' Erst mal den Bereich einzeichnen und anstreichen
        rHeader.X = m_DruckbereichSeite_mm.X
        rHeader.Y = m_DruckbereichSeite_mm.Y
        rHeader.Width = HeaderWidth_mm
        rHeader.Height = HeaderHeight_mm

        ' Anpassung der Kopfbereichbegrenzung
        m_CurY = rHeader.Bottom

        g.DrawRectangle(Stift, rHeader.X, rHeader.Y, rHeader.Width, rHeader.Height)
        g.FillRectangle(System.Drawing.Brushes.Cornsilk, rHeader)


        Dim StringFormat As New StringFormat
        StringFormat.Alignment = StringAlignment.Center

        ' Titel
        rText.X = rHeader.X + xMargin
        rText.Y = rHeader.Y + yMargin
        rText.Width = rHeader.Width - 2 * xMargin
        rText.Height = HoeheTitel_mm
        g.DrawString(m_Aufgabenheft.Titel, fonttitle, System.Drawing.Brushes.Black, rText, StringFormat)


        ' Untertitel
        rText.X = rText.X + CInt((rText.Width - BreiteUntertitel_mm) / 2)
        rText.Width = BreiteUntertitel_mm
        rText.Y = rText.Y + rText.Height
        rText.Height = HoeheUntertitel_mm
        g.DrawString(m_Aufgabenheft.Untertitel, fontuntertitel, System.Drawing.Brushes.Black, rText, StringFormat)

        ' Heftnummer
        Dim s As String = "Aufgabenheft-Nr: " & m_Aufgabenheft.HeftNr
        Dim sizetext As SizeF = g.MeasureString(s, fontheftnummer)
        Dim TextHoehe As Single = sizetext.Height

        rText.X = rHeader.Right + 5
        ' Vertically centres three lines (number, Ort, Datum) in the 19 mm box. Ort and Datum step
        ' down by the height measured for the bold number line.
        rText.Y = rHeader.Top + ((rHeader.Height - 3 * sizetext.Height) / 2)
        rText.Height = sizetext.Height
        rText.Width = sizetext.Width

        g.DrawString(s, fontheftnummer, System.Drawing.Brushes.Black, rText)

        ' Ort
        rText.Y = rText.Y + TextHoehe
        s = "Ort: " & m_Aufgabenheft.Ort
        sizetext = g.MeasureString(s, fontOrtDatum)
        rText.Width = sizetext.Width
        g.DrawString(s, fontOrtDatum, System.Drawing.Brushes.Black, rText)

        ' Datum
        rText.Y = rText.Y + TextHoehe
        s = "Datum: " & m_Aufgabenheft.Datum
        sizetext = g.MeasureString(s, fontOrtDatum)
        rText.Width = sizetext.Width
        g.DrawString(s, fontOrtDatum, System.Drawing.Brushes.Black, rText)

    End Sub
    ''' <summary>
    ''' Draws the two-line frame on every question page at m_CurY and leaves m_CurY at its bottom.
    ''' </summary>
    Private Sub PrintPageHeaderFragen(ByVal g As Graphics)
        Dim rHeader As RectangleF
        Dim HeaderBreite, HeaderHoehe As Single
        Dim rText As RectangleF
        Dim MarginX, MarginY As Single
        Dim f As Font
        Dim Stift As Pen
        Dim szText As SizeF
        Dim TextFormat As StringFormat
        Dim s As String
        TextFormat = New StringFormat
        TextFormat.Alignment = StringAlignment.Far
        ' der Kopfbereich soll 2 Zeilen hoch sein

        ' Definiere GraphicsUnit Einheiten auf Millimeter
        g.PageUnit = GraphicsUnit.Millimeter
        ' Die Größe des Rahmenbereiches muss etwas kleiner als der Papierbereich sein, 
        ' man muss auch die Dicke des Rahmenstrichs mit einbeziehen
        HeaderBreite = CSng(m_DruckbereichSeite_mm.Width - (m_cBreiteLinieKasten_mm))

        MarginX = 1
        MarginY = 1
        f = New Font("Arial", 10, FontStyle.Regular)

        s = "Aufgabenheft zur SOLMEVIO-Prüfung von Führungskräften der operativen Ebene"
        szText = g.MeasureString(s, f)
        ' Two text lines plus a 1 mm margin above and below.
        HeaderHoehe = 2 * (szText.Height) + (2 * MarginY)

        Stift = New Pen(Color.Black, m_cBreiteLinieKasten_mm)

        ' Koordinaten für das Rechteck und den Text
        rHeader.X = m_DruckbereichSeite_mm.X
        rHeader.Y = m_CurY
        rHeader.Height = HeaderHoehe
        rHeader.Width = HeaderBreite

        m_CurY = rHeader.Bottom

        'Rahmen um den Kopfbereich
        g.DrawRectangle(Stift, rHeader.X, rHeader.Y, rHeader.Width, rHeader.Height)

        ' Innerhalb des Rechtecks zuerst links oben den Titel und darunter den Stand
        rText.X = rHeader.X + MarginX
        rText.Y = rHeader.Y + MarginY
        rText.Width = szText.Width
        rText.Height = szText.Height
        g.DrawString(s, f, Brushes.Black, rText)
        s = "Nr. " & m_Aufgabenheft.HeftNr & " - Seite " & m_PageNumber.ToString
        szText = g.MeasureString(s, f)
        'Rechtsbündige Ausgabe
        rText.X = rHeader.Right - MarginX - szText.Width
        rText.Width = szText.Width
        g.DrawString(s, f, Brushes.Black, rText, TextFormat)

        s = "Stand 01/2025"
        ' linksbündig
        rText.X = rHeader.X + MarginX
        ' The second line starts one measured line lower. Both lines use the same font, so the
        ' height of the page-number line applies.
        rText.Y = rHeader.Y + MarginY + szText.Height
        szText = g.MeasureString(s, f)
        rText.Width = szText.Width
        g.DrawString(s, f, Brushes.Black, rText, TextFormat)


        s = m_Aufgabenheft.Ort & ", " & m_Aufgabenheft.Datum
        szText = g.MeasureString(s, f)
        rText.X = rHeader.Right - MarginX - szText.Width
        rText.Width = szText.Width
        g.DrawString(s, f, Brushes.Black, rText)

    End Sub
    ''' <summary>
    ''' Always starts at the top of the print area, whatever m_CurY holds, and leaves m_CurY at the
    ''' bottom of the candidate frame. The frame encloses only the candidate block, not the title or
    ''' the Ort line.
    ''' </summary>
    Private Sub PrintPageHeaderMultChoice(ByVal g As Graphics)
        ''' <summary>
        ''' Zeichnet den Kopfbereich der MultipleChoice-Seiten.
        ''' </summary>
        ''' <param name="g">Graphics-Objekt auf dem die Ausgabe gezeichnet wird</param>
        ''' <remarks></remarks>

        Dim StringFormatFar As New StringFormat
        StringFormatFar.Alignment = StringAlignment.Far
        g.PageUnit = GraphicsUnit.Millimeter

        Dim cMargin_mm As Single = 1

        Dim WidthKopfbereichKarton_mm, HeaderHoehe_mm As Single
        Dim Stift As Pen
        Dim rHeader, rText As RectangleF
        Dim s As String
        Dim szText As SizeF
        Dim FontZert, FontFrage, FontMultChoice As Font

        Dim MultChoiceHeader_yTop As Single = m_DruckbereichSeite_mm.Y


        ' Nullpunkt auf linke obere Ecke des bedruckbaren Bereichs
        WidthKopfbereichKarton_mm = CSng(m_DruckbereichSeite_mm.Width - (m_cBreiteLinieKasten_mm))

        rHeader.X = m_DruckbereichSeite_mm.X
        rHeader.Width = WidthKopfbereichKarton_mm

        '
        ' Bereich des Kopfkartons
        '
        FontZert = New Font("Arial", 14, FontStyle.Bold)
        FontFrage = New Font("Arial", 11, FontStyle.Bold)
        FontMultChoice = New Font("Arial", 10, FontStyle.Regular)


        ' Zunächst der Prüfungstitel
        s = "SOLMEVIO-Prüfung von Führungskräften"
        szText = g.MeasureString(s, FontZert)
        rText.X = m_DruckbereichSeite_mm.X
        rText.Y = MultChoiceHeader_yTop
        rText.Width = szText.Width
        rText.Height = szText.Height

        g.DrawString(s, FontZert, Brushes.Black, rText)
        Dim cHorzAbstand As Single = 1
        ' Here cHorzAbstand is used as a 1 mm vertical gap.
        MultChoiceHeader_yTop = rText.Bottom + cHorzAbstand
        ' Ort und Datum
        s = "Ort: " & m_Aufgabenheft.Ort
        szText = g.MeasureString(s, FontMultChoice)

        rText.X = m_DruckbereichSeite_mm.X
        rText.Y = MultChoiceHeader_yTop
        rText.Width = WidthKopfbereichKarton_mm / 3 - cMargin_mm
        rText.Height = szText.Height
        g.DrawString(s, FontMultChoice, Brushes.Black, rText)
        rText.Offset(WidthKopfbereichKarton_mm / 3, 0)
        s = "Datum: " & m_Aufgabenheft.Datum
        g.DrawString(s, FontMultChoice, Brushes.Black, rText)
        rText.Offset(WidthKopfbereichKarton_mm / 3, 0)
        s = "Aufgabenheft-Nr: " & m_Aufgabenheft.HeftNr
        g.DrawString(s, FontMultChoice, Brushes.Black, rText)

        '
        ' Bereich Kandidatenname
        '
        MultChoiceHeader_yTop = rText.Bottom + cHorzAbstand
        rHeader.Y = MultChoiceHeader_yTop

        MultChoiceHeader_yTop = MultChoiceHeader_yTop + cHorzAbstand


        s = "Prüfungsteilnehmer"
        szText = g.MeasureString(s, FontFrage)
        rText.X = m_DruckbereichSeite_mm.X + cMargin_mm
        rText.Y = MultChoiceHeader_yTop
        rText.Width = szText.Width
        rText.Height = szText.Height
        g.DrawString(s, FontFrage, Brushes.Black, rText)

        MultChoiceHeader_yTop = rText.Bottom + cHorzAbstand

        s = "Name, Vorname: "
        szText = g.MeasureString(s, FontFrage)

        rText.X = m_DruckbereichSeite_mm.X + cMargin_mm
        rText.Y = MultChoiceHeader_yTop
        ' Splits the width inside the 1 mm side margins into three equal fields.
        rText.Width = ((WidthKopfbereichKarton_mm - (2 * cMargin_mm)) / 3) - cMargin_mm
        rText.Height = szText.Height
        g.DrawString(s, FontMultChoice, Brushes.Black, rText)
        rText.Offset((WidthKopfbereichKarton_mm - (2 * cMargin_mm)) / 3, 0)
        s = "Geburtsdatum: "
        g.DrawString(s, FontMultChoice, Brushes.Black, rText)

        rText.Offset((WidthKopfbereichKarton_mm - (2 * cMargin_mm)) / 3, 0)
        s = "Unterschrift: "
        g.DrawString(s, FontMultChoice, Brushes.Black, rText)

        MultChoiceHeader_yTop = rText.Bottom + cHorzAbstand

        ' The frame height follows from the text rows drawn.
        HeaderHoehe_mm = MultChoiceHeader_yTop - rHeader.Y
        rHeader.Height = HeaderHoehe_mm

        '
        ' Die Koordinaten des Kopfbereichs stehen jetzt.
        '
        Stift = New Pen(Color.Black, m_cBreiteLinieKasten_mm)
        g.DrawRectangle(Stift, rHeader.X, rHeader.Y, rHeader.Width, rHeader.Height)

        m_CurY = rHeader.Bottom

    End Sub
    ''' <summary>
    ''' Draws the question at m_idxDS, so m_idxDS must not be advanced before the call. The number
    ''' shown is m_idxDS + 1.
    ''' </summary>
    Private Sub PrintFrage(ByVal g As Graphics, ByVal objFrage As IFrage)
        Dim FontFrage, FontMultChoice As Font
        Dim rColumn, rFrage As RectangleF
        Dim WidthMultipleChoice_mm As Single
        Dim Stift As Pen
        Dim EinzugFrage, EinzugText As Single
        Dim s As String
        Dim szText As SizeF
        Dim StringFormatFarTop As StringFormat
        Dim rFrageNummer, rAntwortKuerzel As RectangleF
        Dim WidthFrageNummer, WidthAntwortkuerzel, cHorzAbstand, cVertAbstand As Single

        ' Holds the top of the frame, not a height.
        Dim HeightNeeded As Single = m_CurY

        StringFormatFarTop = New StringFormat
        StringFormatFarTop.Alignment = StringAlignment.Far

        ' Definiere GraphicsUnit Einheiten auf Millimeter
        g.PageUnit = GraphicsUnit.Millimeter

        ' Die Größe des Rahmenbereiches muss etwas kleiner als der Papierbereich sein, 
        ' man muss auch die Dicke des Rahmenstrichs einbeziehen
        WidthMultipleChoice_mm = CSng(m_DruckbereichSeite_mm.Width - (m_cBreiteLinieKasten_mm))

        WidthFrageNummer = 7.5
        WidthAntwortkuerzel = 5
        EinzugText = 20
        EinzugFrage = 10
        cHorzAbstand = 1
        cVertAbstand = 1

        FontFrage = New Font("Arial", 10, FontStyle.Regular)
        FontMultChoice = New Font("Arial", 10, FontStyle.Bold)

        ' Erster Frame hat Fragenummer als Text
        s = CStr(m_idxDS + 1)

        szText = g.MeasureString(s, FontMultChoice)
        rFrageNummer.X = m_DruckbereichSeite_mm.X + cHorzAbstand
        ' The number is right-aligned in a 7.5 mm field. Question text starts at 10 mm, answer
        ' labels at 10 mm in a 5 mm field, and answer text at 20 mm.
        rFrageNummer.Y = HeightNeeded + cVertAbstand
        rFrageNummer.Width = WidthFrageNummer
        rFrageNummer.Height = szText.Height
        g.DrawString(s, FontMultChoice, Brushes.Black, rFrageNummer, StringFormatFarTop)

        ' Rechteck für die Frage formulieren
        rFrage.X = m_DruckbereichSeite_mm.X + EinzugFrage
        rFrage.Y = HeightNeeded + cVertAbstand
        rFrage.Width = WidthMultipleChoice_mm - EinzugFrage - cHorzAbstand
        ' Textausgabe ist in Frage.Text enthalten
        Dim sizeTemplate As New SizeF
        sizeTemplate.Width = rFrage.Width
        sizeTemplate.Height = 0

        ' Fragetext auf Platzbedarf untersuchen und entsprechend Platz reservieren.
        s = m_Aufgabenheft.Fragen.Item(m_idxDS).Text.ToString
        ' A zero height in the layout size makes MeasureString return the full wrapped height for
        ' the given width.
        szText = g.MeasureString(s, FontMultChoice, sizeTemplate)
        rFrage.Height = szText.Height

        ' und ausgeben
        g.DrawString(s, FontMultChoice, Brushes.Black, rFrage)


        Dim TopAuswahlAntwort As Single = rFrage.Bottom + cVertAbstand
        ' Loop für die Abarbeitung der Text-Antworten
        For Each objAntwort As IAntwort In m_Aufgabenheft.Fragen.Item(m_idxDS).AuswahlAntworten

            s = objAntwort.Kuerzel.ToString & ")"

            rAntwortKuerzel.X = m_DruckbereichSeite_mm.X + EinzugFrage
            rAntwortKuerzel.Y = TopAuswahlAntwort
            rAntwortKuerzel.Width = WidthAntwortkuerzel
            szText = g.MeasureString(s, FontFrage)
            rAntwortKuerzel.Height = szText.Height
            g.DrawString(s, FontFrage, Brushes.Black, rAntwortKuerzel, StringFormatFarTop)

            ' Rechteck für die Antwort formulieren
            rFrage.X = m_DruckbereichSeite_mm.X + EinzugText
            rFrage.Y = TopAuswahlAntwort
            rFrage.Width = WidthMultipleChoice_mm - EinzugText - cHorzAbstand
            sizeTemplate.Width = rFrage.Width
            sizeTemplate.Height = 0

            ' Antworttext auf Platzbedarf untersuchen und entsprechend Platz reservieren.
            ' Achtung. Die Fragen.Text und Antworten.Text
            ' sind als Ausnahme nicht optionale Daten, sondern immer vorhanden

            s = objAntwort.Text.ToString
            szText = g.MeasureString(s, FontFrage, sizeTemplate)
            rFrage.Width = szText.Width
            rFrage.Height = szText.Height
            g.DrawString(s, FontFrage, Brushes.Black, rFrage)
            TopAuswahlAntwort = rFrage.Bottom + cVertAbstand

        Next

        ' The frame runs from the top down to 1 mm below the last answer.
        Dim Height As Single = TopAuswahlAntwort - m_CurY

        '
        ' Rahmen um die Frage ziehen (Dicke cBreiteLinieKasten_mm (mm))
        '
        Stift = New Pen(Color.Black, m_cBreiteLinieKasten_mm)
        rColumn.X = m_DruckbereichSeite_mm.X
        rColumn.Y = HeightNeeded
        rColumn.Height = Height
        rColumn.Width = WidthMultipleChoice_mm

        g.DrawRectangle(Stift, rColumn.X, rColumn.Y, rColumn.Width, rColumn.Height)

        ' The caller adds a 5 mm gap before the next question.
        m_CurY = rColumn.Bottom
    End Sub
    ''' <summary>
    ''' Must use the same widths, indents, fonts and 1 mm spacings as PrintFrage, or the page breaks
    ''' on the question pages land in the wrong place. Reads the question at m_idxDS, not objFrage.
    ''' Returns the question text height plus each answer height, each with 1 mm added: a one-line
    ''' question with four one-line answers of h mm gives 5 × (h + 1) mm.
    ''' </summary>
    Private Function BerechneHoeheFrage_mm(ByVal g As Graphics, ByVal objFrage As IFrage) As Single
        Dim FontFrage, FontMultChoice As Font
        Dim WidthMultipleChoice_mm As Single
        Dim rAntwort As New RectangleF
        Dim cHorzAbstand, cVertAbstand As Single
        Dim EinzugText, EinzugFrage As Single
        Dim s As String
        Dim szText As SizeF

        Dim top As Single = m_CurY
        Dim HeightNeeded As Single = top

        ' Definiere GraphicsUnit Einheiten auf Millimeter
        g.PageUnit = GraphicsUnit.Millimeter

        ' Die Größe des Rahmenbereiches muss etwas kleiner als der Papierbereich sein, 
        ' man muss auch die Dicke des Rahmenstrichs einbeziehen
        WidthMultipleChoice_mm = CSng(m_DruckbereichSeite_mm.Width - (m_cBreiteLinieKasten_mm))

        EinzugText = 20
        EinzugFrage = 10
        cHorzAbstand = 1
        cVertAbstand = 1

        FontFrage = New Font("Arial", 10, FontStyle.Regular)
        FontMultChoice = New Font("Arial", 10, FontStyle.Bold)

        ' Textausgabe ist in Frage.Text enthalten
        Dim sizeTemplate As New SizeF
        sizeTemplate.Width = WidthMultipleChoice_mm - EinzugFrage - cHorzAbstand
        sizeTemplate.Height = 0

        ' Fragetext auf Platzbedarf untersuchen und entsprechend Platz reservieren.
        s = m_Aufgabenheft.Fragen.Item(m_idxDS).Text.ToString
        szText = g.MeasureString(s, FontMultChoice, sizeTemplate)
        HeightNeeded = HeightNeeded + szText.Height + cVertAbstand

        ' Loop für die Abarbeitung der Text-Antworten
        For Each objAntwort As IAntwort In m_Aufgabenheft.Fragen.Item(m_idxDS).AuswahlAntworten

            s = objAntwort.Text.ToString
            sizeTemplate.Width = WidthMultipleChoice_mm - EinzugText - cHorzAbstand
            sizeTemplate.Height = 0

            szText = g.MeasureString(s, FontFrage, sizeTemplate)
            rAntwort.Width = szText.Width
            rAntwort.Height = szText.Height

            HeightNeeded = HeightNeeded + szText.Height + cVertAbstand


        Next

        Return HeightNeeded - top

    End Function

    ''' <summary>
    ''' Positions are computed back from the right edge of the column in the same steps as
    ''' PrintFrageMultChoice and PrintFrageLoesung. From the right edge to the first circle: 3 + 2 ×
    ''' 5.4 + 1 + 3 + 4 × 5.4 + 3 × 1 = 42.4 mm.
    ''' </summary>
    Private Sub PrintSpalteHeaderMultChoice(ByVal g As Graphics, ByVal iSpalte As Integer)
        ''' <summary>
        ''' Zeichnet die Zeile oberhalb des MultiChoice-Formulars
        ''' </summary>
        ''' <param name="g">Graphics-Objekt auf dem die Ausgabe gezeichnet wird</param>
        ''' <remarks></remarks>

        Dim FontAntwortDescription As Font
        Dim StringFormatCenter As StringFormat
        Dim x, y As Single
        Dim rAntwort As RectangleF
        Dim s As String

        FontAntwortDescription = New Font("Arial", 12, FontStyle.Bold)
        StringFormatCenter = New StringFormat
        StringFormatCenter.Alignment = StringAlignment.Center

        y = m_CurY

        Dim Breite = m_DruckbereichSeite_mm.Width / 2

        ' Abhängig von der Spalte den rechten Punkt ermitteln.
        If iSpalte = 1 Then
            ' erste Spalte
            x = m_DruckbereichSeite_mm.Left + Breite
        Else
            x = m_DruckbereichSeite_mm.Right
        End If

        ' Jetzt von rechts beginnend die Positionen ermitteln und die Buchstaben 
        ' darüber schreiben
        ' Erst mal Einrücken um den rechten Rand MarginRight.
        x = x - m_cMarginRightSpalteMultChoice_mm

        ' dann um die Felder R und F und deren Abstand
        x = x - 2 * m_cDurchmesserAntwort_mm
        x = x - m_cHorzAbstWertung_mm

        ' dann um den Abstand zwischen Antworten und Wertung
        x = x - m_cHorzAbstAntwortWertung_mm

        ' schließlich um die 4 Antwortkreise.
        x = x - (4 * m_cDurchmesserAntwort_mm) - (3 * m_cHorzAbstAntworten_mm)

        ' 1. a)
        s = "a"
        rAntwort.X = x
        ' Bottom-aligns the letter in the 5.4 mm row.
        rAntwort.Y = y + m_cHoeheZeileMultChoice_mm - g.MeasureString(s, FontAntwortDescription).Height
        rAntwort.Width = m_cDurchmesserAntwort_mm
        rAntwort.Height = m_cHoeheZeileMultChoice_mm
        g.DrawString(s, FontAntwortDescription, Brushes.Black, rAntwort, StringFormatCenter)

        ' 2. b)
        s = "b"
        rAntwort.Offset(m_cDurchmesserAntwort_mm + m_cHorzAbstAntworten_mm, 0)
        rAntwort.Y = y + m_cHoeheZeileMultChoice_mm - g.MeasureString(s, FontAntwortDescription).Height
        g.DrawString(s, FontAntwortDescription, Brushes.Black, rAntwort, StringFormatCenter)

        ' 3. c)
        s = "c"
        rAntwort.Offset(m_cDurchmesserAntwort_mm + m_cHorzAbstAntworten_mm, 0)
        rAntwort.Y = y + m_cHoeheZeileMultChoice_mm - g.MeasureString(s, FontAntwortDescription).Height
        g.DrawString(s, FontAntwortDescription, Brushes.Black, rAntwort, StringFormatCenter)
        ' 4. d)
        s = "d"
        rAntwort.Offset(m_cDurchmesserAntwort_mm + m_cHorzAbstAntworten_mm, 0)
        rAntwort.Y = y + m_cHoeheZeileMultChoice_mm - g.MeasureString(s, FontAntwortDescription).Height
        g.DrawString(s, FontAntwortDescription, Brushes.Black, rAntwort, StringFormatCenter)


        ' Wertung ("R")
        s = "R"
        ' R sits 3 mm after the d column and F 1 mm after R, matching the boxes in the rows.
        rAntwort.Offset(m_cDurchmesserAntwort_mm + m_cHorzAbstAntwortWertung_mm, 0)
        rAntwort.Y = y + m_cHoeheZeileMultChoice_mm - g.MeasureString(s, FontAntwortDescription).Height
        g.DrawString(s, FontAntwortDescription, Brushes.Black, rAntwort, StringFormatCenter)
        ' Wertung ("F") 

        s = "F"
        rAntwort.Offset(m_cDurchmesserAntwort_mm + m_cHorzAbstWertung_mm, 0)
        rAntwort.Y = y + m_cHoeheZeileMultChoice_mm - g.MeasureString(s, FontAntwortDescription).Height
        g.DrawString(s, FontAntwortDescription, Brushes.Black, rAntwort, StringFormatCenter)

        m_CurY = m_CurY + m_cHoeheZeileMultChoice_mm

    End Sub
    Private Sub PrintFrageMultChoice(ByVal g As Graphics, ByVal iSpalte As Integer)
        ''' <summary>
        ''' Druck einer Frage als Multiple-Choice-Frage
        ''' </summary>
        ''' <param name="g">Graphics-Objekt auf dem die Ausgabe gezeichnet wird</param>
        ''' <remarks></remarks>
        Dim x, y As Single
        Dim FontAntwortDescription As Font
        Dim s As String
        Dim r As RectangleF
        Dim idxKreis As Integer
        Dim pen As Pen


        FontAntwortDescription = New Font("Arial", 10, FontStyle.Bold)
        pen = New Pen(Color.Black, m_cBreiteLinieKasten_mm)

        y = m_CurY
        Dim Breite = m_DruckbereichSeite_mm.Width / 2

        ' Abhängig von der Spalte den linken Punkt ermitteln.
        If iSpalte = 1 Then
            ' erste Spalte
            x = m_DruckbereichSeite_mm.Left
        Else
            ' zweite Spalte eines zweispaltigen Formulars
            x = m_DruckbereichSeite_mm.Left + Breite
        End If

        s = "Frage " & (m_idxDS + 1).ToString
        ' 
        r.X = x + m_cMarginLeftSpalteMultChoice_mm
        r.Y = y + ((m_cHoeheZeileMultChoice_mm - g.MeasureString(s, FontAntwortDescription).Height) / 2)
        r.Width = g.MeasureString(s, FontAntwortDescription).Width
        g.DrawString(s, FontAntwortDescription, Brushes.Black, r)

        '       Abhängig von der Spalte den rechten Punkt ermitteln.
        If iSpalte = 1 Then
            ' erste Spalte
            x = m_DruckbereichSeite_mm.Left + Breite
        Else
            ' zweite Spalte eines zweispaltigen Formulars
            x = m_DruckbereichSeite_mm.Right
        End If

        ' Jetzt von rechts beginnend die Positionen ermitteln und die Antworten
        ' (als Kreise) malen
        ' 1. Margin rechts von den Kreisen abziehen.
        x = x - m_cMarginRightSpalteMultChoice_mm

        ' 2. Um die Felder R und F und die Abstände verschieben
        x = x - 2 * m_cDurchmesserAntwort_mm
        x = x - m_cHorzAbstWertung_mm

        x = x - m_cHorzAbstAntwortWertung_mm

        ' 2.5 Um 4 Kreise zurückversetzen
        x = x - (4 * m_cDurchmesserAntwort_mm) - (3 * m_cHorzAbstAntworten_mm)

        ' Erster Kreis
        r.X = x
        r.Y = y
        r.Height = m_cHoeheZeileMultChoice_mm - m_cBreiteLinieKasten_mm
        ' Shrinks the box by the line width so the stroke, which is centred on the outline, stays
        ' within the row.
        r.Width = m_cDurchmesserAntwort_mm - m_cBreiteLinieKasten_mm
        g.DrawEllipse(pen, r)

        ' Three more circles, for b, c and d.
        For idxKreis = 1 To 3
            r.Offset(m_cDurchmesserAntwort_mm + m_cHorzAbstAntworten_mm, 0)
            g.DrawEllipse(pen, r)
        Next

        ' Feld für (R)
        r.Offset(m_cDurchmesserAntwort_mm + m_cHorzAbstAntwortWertung_mm, 0)
        g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height)

        ' Feld für (F)
        r.Offset(m_cDurchmesserAntwort_mm + m_cHorzAbstWertung_mm, 0)
        g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height)

        ' Der Platz wurde jetzt verbraucht. m_CurY um eine neue Zeile erhöhen.
        m_CurY = m_CurY + m_cHoeheZeileMultChoice_mm

        ' Wenn eine Dekade erreicht ist und es sich nicht um die letzte Zeile handelt (z.B. 10. 20...)
        ' Linie ziehen.
        If (m_idxDS Mod 10 = 9) And m_idxDS < m_Aufgabenheft.Fragen.Count - 1 Then
            m_CurY = m_CurY + m_cVertAbstZeilenMultChoice_mm

            If iSpalte = 1 Then

                ' erste Spalte
                x = m_DruckbereichSeite_mm.Left
            Else
                ' zweite Spalte eines zweispaltigen Formulars
                x = m_DruckbereichSeite_mm.Left + Breite
            End If

            g.DrawLine(pen, x, m_CurY, x + Breite, m_CurY)
        End If
        FontAntwortDescription.Dispose()
        pen.Dispose()

    End Sub
    Private Sub PrintPageFooterMultChoice(ByVal g As Graphics)
        Dim Footer As RectangleF
        Dim Stift As Pen
        Dim a, b, c As Single
        Dim FontSection, FontLineItem As Font
        Dim r As RectangleF
        Dim s As String
        Dim Margin As Single = 1

        FontSection = New Font("Arial", 11, FontStyle.Bold)
        FontLineItem = New Font("Arial", 10, FontStyle.Regular)

        ' Feststellen der Footer-Position
        Footer.X = m_DruckbereichSeite_mm.Left
        Footer.Y = m_DruckbereichSeite_mm.Bottom - BerechneHoeheFusszeile_mm(g)
        Footer.Width = m_DruckbereichSeite_mm.Width - m_cBreiteLinieKasten_mm
        Footer.Height = BerechneHoeheFusszeile_mm(g) - m_cBreiteLinieKasten_mm

        ' Einen Stift besorgen
        Stift = New Pen(Color.Black, m_cBreiteLinieKasten_mm)

        ' Rahmen um die Fußzeile
        g.DrawRectangle(Stift, Footer.X, Footer.Y, Footer.Width, Footer.Height)
        ' a is the width of the left label column ("Auswertung", "am:"); the horizontal line
        ' starts after it.
        a = 16 + 16
        b = 10
        ' c is the vertical middle of the footer. First-row labels sit above it, second-row labels
        ' below.
        c = Footer.Y + (Footer.Height / 2)
        ' einen waagerechten Strich durchziehen
        g.DrawLine(Stift, Footer.X + a, c, Footer.Right, c)

        ' Jetzt innerhalb des Bereichs oben "Auswertung" schreiben
        s = "Auswertung"
        r.X = Footer.X + Margin
        r.Width = a - (2 * Margin)
        r.Height = g.MeasureString(s, FontSection).Height
        r.Y = c - r.Height
        g.DrawString(s, FontSection, Brushes.Black, r)

        ' "Richtig" schreiben
        s = "Richtige Antworten: "
        r.Offset(a + Margin, 0)
        r.Width = g.MeasureString(s, FontLineItem).Width
        r.Height = g.MeasureString(s, FontLineItem).Height
        r.Y = c - r.Height
        g.DrawString(s, FontLineItem, Brushes.Black, r)

        s = "Falsche Antworten: "
        ' Steps by a third of the footer width less the previous label's width. For example, a 190
        ' mm footer and a 35 mm label give (190 − 35) / 3 ≈ 51.7 mm.
        r.Offset((Footer.Width - r.Width) / 3, 0)
        r.Width = g.MeasureString(s, FontLineItem).Width
        r.Height = g.MeasureString(s, FontLineItem).Height
        r.Y = c - r.Height
        g.DrawString(s, FontLineItem, Brushes.Black, r)

        s = "Ungültige Antworten: "
        r.Offset((Footer.Width - r.Width) / 3, 0)
        r.Width = g.MeasureString(s, FontLineItem).Width
        r.Height = g.MeasureString(s, FontLineItem).Height
        r.Y = c - r.Height
        g.DrawString(s, FontLineItem, Brushes.Black, r)


        ' 2. Zeile
        s = "am: "
        r.X = Footer.X + Margin
        r.Width = a - (2 * Margin)
        r.Height = g.MeasureString(s, FontLineItem).Height
        r.Y = c + Margin
        g.DrawString(s, FontLineItem, Brushes.Black, r)

        s = "Bestanden: "
        r.Offset(a + Margin, 0)
        r.Width = g.MeasureString(s, FontLineItem).Width
        r.Height = g.MeasureString(s, FontLineItem).Height
        g.DrawString(s, FontLineItem, Brushes.Black, r)

        ' Platz für den Smiley
        Dim rSmiley As RectangleF
        rSmiley.X = r.Right + Margin
        rSmiley.Y = r.Y
        ' The footer is 12 − 0.35 = 11.65 mm high, so each circle is 11.65 / 2 − 2 = 3.825 mm
        ' across.
        rSmiley.Height = (Footer.Height / 2) - (2 * Margin)
        rSmiley.Width = rSmiley.Height

        g.DrawEllipse(Stift, rSmiley)

        s = "Nicht bestanden: "
        r.Offset(b + r.Width, 0)
        r.Width = g.MeasureString(s, FontLineItem).Width
        r.Height = g.MeasureString(s, FontLineItem).Height
        g.DrawString(s, FontLineItem, Brushes.Black, r)

        ' Platz für den Smiley
        rSmiley.X = r.Right + Margin
        g.DrawEllipse(Stift, rSmiley)

        ' Rechts daneben den Unterschriftenbereich
        s = "Unterschrift Prüfer: "
        r.Offset(b + r.Width, 0)
        r.Width = g.MeasureString(s, FontLineItem).Width
        r.Height = g.MeasureString(s, FontLineItem).Height
        g.DrawString(s, FontLineItem, Brushes.Black, r)

    End Sub
    ''' <summary>
    ''' Both the footer frame and the row limit on answer-sheet and solution pages use this height,
    ''' so they stay consistent when it changes.
    ''' </summary>
    Private Function BerechneHoeheFusszeile_mm(ByVal g As Graphics) As Single
        ' Statische Höhe der Fußzeile
        Return 12
    End Function

    ''' <summary>
    ''' Same layout as PrintPageHeaderMultChoice, with count fields instead of candidate fields.
    ''' </summary>
    Private Sub PrintPageHeaderLoesung(ByVal g As Graphics)
        ''' <summary>
        ''' Zeichnet den Kopfbereich der Lösungsseiten.
        ''' </summary>
        ''' <param name="g">Graphics-Objekt auf dem die Ausgabe gezeichnet wird</param>
        ''' <remarks></remarks>

        Dim StringFormatFar As New StringFormat
        StringFormatFar.Alignment = StringAlignment.Far
        g.PageUnit = GraphicsUnit.Millimeter

        Dim cMargin_mm As Single = 1

        Dim WidthKopfbereichKarton_mm, HeaderHoehe_mm As Single
        Dim Stift As Pen
        Dim rHeader, rText As RectangleF
        Dim s As String
        Dim szText As SizeF
        Dim FontZert, FontFrage, FontMultChoice As Font

        Dim MultChoiceHeader_yTop As Single = m_DruckbereichSeite_mm.Y


        ' Nullpunkt auf linke obere Ecke des bedruckbaren Bereichs
        WidthKopfbereichKarton_mm = CSng(m_DruckbereichSeite_mm.Width - (m_cBreiteLinieKasten_mm))

        rHeader.X = m_DruckbereichSeite_mm.X
        rHeader.Width = WidthKopfbereichKarton_mm

        '
        ' Bereich des Kopfkartons
        '
        FontZert = New Font("Arial", 14, FontStyle.Bold)
        FontFrage = New Font("Arial", 11, FontStyle.Bold)
        FontMultChoice = New Font("Arial", 10, FontStyle.Regular)


        ' Zunächst der Prüfungstitel
        s = "Lösungsmatrix zur SOLMEVIO-Prüfung von Führungskräften"
        szText = g.MeasureString(s, FontZert)
        rText.X = m_DruckbereichSeite_mm.X
        rText.Y = MultChoiceHeader_yTop
        rText.Width = szText.Width
        rText.Height = szText.Height

        g.DrawString(s, FontZert, Brushes.Black, rText)
        Dim cHorzAbstand As Single = 1
        MultChoiceHeader_yTop = rText.Bottom + cHorzAbstand
        ' Ort und Datum
        s = "Ort: " & m_Aufgabenheft.Ort
        szText = g.MeasureString(s, FontMultChoice)

        rText.X = m_DruckbereichSeite_mm.X
        rText.Y = MultChoiceHeader_yTop
        rText.Width = WidthKopfbereichKarton_mm / 3 - cMargin_mm
        rText.Height = szText.Height
        g.DrawString(s, FontMultChoice, Brushes.Black, rText)
        rText.Offset(WidthKopfbereichKarton_mm / 3, 0)
        s = "Datum: " & m_Aufgabenheft.Datum
        g.DrawString(s, FontMultChoice, Brushes.Black, rText)
        rText.Offset(WidthKopfbereichKarton_mm / 3, 0)
        s = "Aufgabenheft-Nr: " & m_Aufgabenheft.HeftNr
        g.DrawString(s, FontMultChoice, Brushes.Black, rText)

        '
        ' Bereich Kandidatenanzahl
        '
        MultChoiceHeader_yTop = rText.Bottom + cHorzAbstand
        rHeader.Y = MultChoiceHeader_yTop

        MultChoiceHeader_yTop = MultChoiceHeader_yTop + cHorzAbstand


        s = "Prüfungsteilnehmer"
        szText = g.MeasureString(s, FontFrage)
        rText.X = m_DruckbereichSeite_mm.X + cMargin_mm
        rText.Y = MultChoiceHeader_yTop
        rText.Width = szText.Width
        rText.Height = szText.Height
        g.DrawString(s, FontFrage, Brushes.Black, rText)

        MultChoiceHeader_yTop = rText.Bottom + cHorzAbstand

        s = "Anzahl der Kandidaten: "
        szText = g.MeasureString(s, FontFrage)

        rText.X = m_DruckbereichSeite_mm.X + cMargin_mm
        rText.Y = MultChoiceHeader_yTop
        rText.Width = ((WidthKopfbereichKarton_mm - (2 * cMargin_mm)) / 3) - cMargin_mm
        rText.Height = szText.Height
        g.DrawString(s, FontMultChoice, Brushes.Black, rText)
        rText.Offset((WidthKopfbereichKarton_mm - (2 * cMargin_mm)) / 3, 0)
        s = "Anzahl der überreichten SOLMEVIO-Personalzertifikate: "

        ' Widened to the full text width so the long label is not wrapped within its third.
        rText.Width = g.MeasureString(s, FontMultChoice).Width
        g.DrawString(s, FontMultChoice, Brushes.Black, rText)

        MultChoiceHeader_yTop = rText.Bottom + cHorzAbstand

        HeaderHoehe_mm = MultChoiceHeader_yTop - rHeader.Y
        rHeader.Height = HeaderHoehe_mm

        '
        ' Die Koordinaten des Kopfbereichs stehen jetzt.
        '
        Stift = New Pen(Color.Black, m_cBreiteLinieKasten_mm)
        g.DrawRectangle(Stift, rHeader.X, rHeader.Y, rHeader.Width, rHeader.Height)

        m_CurY = rHeader.Bottom

    End Sub
    ''' <summary>
    ''' Same row layout as PrintFrageMultChoice, plus the Kuerzel and a filled circle for the
    ''' correct answer.
    ''' </summary>
    Private Sub PrintFrageLoesung(ByVal g As Graphics, ByVal iSpalte As Integer)
        ''' <summary>
        ''' Druck einer Frage mit markierter richtiger Antwort
        ''' </summary>
        ''' <param name="g">Graphics-Objekt auf dem die Ausgabe gezeichnet wird</param>
        ''' <remarks></remarks>
        Dim r As RectangleF
        Dim x, y As Single
        Dim FontAntwortDescription As Font
        Dim s As String
        Dim pen As Pen
        Dim k As Integer
        Dim objFrage As IFrage

        ' Einzug des Kürzels nach der Fragenummer
        Dim EinzugKreis As Single = 23

        objFrage = m_Aufgabenheft.Fragen.Item(m_idxDS)

        FontAntwortDescription = New Font("Arial", 10, FontStyle.Bold)
        Dim FontKuerzel As New Font("Arial", 8, FontStyle.Regular)
        pen = New Pen(Color.Black, m_cBreiteLinieKasten_mm)

        Dim Breite = m_DruckbereichSeite_mm.Width / 2

        y = m_CurY

        ' Abhängig von der Spalte den linken Punkt ermitteln.
        If iSpalte = 1 Then
            ' erste Spalte
            x = m_DruckbereichSeite_mm.Left
        Else
            ' zweite Spalte eines zweispaltigen Formulars
            x = m_DruckbereichSeite_mm.Left + Breite
        End If

        s = "Frage " & (m_idxDS + 1).ToString
        ' 
        r.X = x + m_cMarginLeftSpalteMultChoice_mm
        r.Y = y + ((m_cHoeheZeileMultChoice_mm - g.MeasureString(s, FontAntwortDescription).Height) / 2)
        r.Width = g.MeasureString(s, FontAntwortDescription).Width
        g.DrawString(s, FontAntwortDescription, Brushes.Black, r)

        ' das Buchstabenkürzel 
        r.X = x + EinzugKreis
        s = "(" & objFrage.Kuerzel.ToString & ")"
        r.Y = y + ((m_cHoeheZeileMultChoice_mm - g.MeasureString(s, FontKuerzel).Height) / 2)
        r.Width = g.MeasureString(s, FontKuerzel).Width
        g.DrawString(s, FontKuerzel, Brushes.Black, r)

        '       Abhängig von der Spalte den rechten Punkt ermitteln.
        If iSpalte = 1 Then
            ' erste Spalte
            x = m_DruckbereichSeite_mm.Left + Breite
        Else
            ' zweite Spalte eines zweispaltigen Formulars
            x = m_DruckbereichSeite_mm.Right
        End If

        ' Jetzt von rechts beginnend die Positionen ermitteln und die Antworten
        ' (als Kreise) malen
        ' 1. Margin rechts von den Kreisen abziehen.
        x = x - m_cMarginRightSpalteMultChoice_mm

        ' 2. Um die Felder R und F und die Abstände verschieben
        x = x - 2 * m_cDurchmesserAntwort_mm
        x = x - m_cHorzAbstWertung_mm

        x = x - m_cHorzAbstAntwortWertung_mm

        ' 2.5 Um 4 Kreise zurückversetzen
        x = x - (4 * m_cDurchmesserAntwort_mm) - (3 * m_cHorzAbstAntworten_mm)


        ' Erster Kreis
        r.X = x
        r.Y = y
        r.Height = m_cHoeheZeileMultChoice_mm - m_cBreiteLinieKasten_mm
        r.Width = m_cDurchmesserAntwort_mm - m_cBreiteLinieKasten_mm
        g.DrawEllipse(pen, r)
        ' The correct answer is compared with the strings "a" to "d"; any other value leaves all
        ' four circles empty.
        If objFrage.RichtigeAntwort.ToString = "a" Then
            g.FillEllipse(Brushes.Black, r)
        End If
        ' k = 1, 2, 3 are the circles b, c and d.
        For k = 1 To 3
            r.Offset(m_cDurchmesserAntwort_mm + m_cHorzAbstAntworten_mm, 0)
            g.DrawEllipse(pen, r)
            Select Case objFrage.RichtigeAntwort.ToString
                Case "b"
                    If k = 1 Then
                        g.FillEllipse(Brushes.Black, r)
                    End If
                Case "c"
                    If k = 2 Then
                        g.FillEllipse(Brushes.Black, r)
                    End If
                Case "d"
                    If k = 3 Then
                        g.FillEllipse(Brushes.Black, r)
                    End If
                Case Else
            End Select
        Next

        ' Feld für (R)
        r.Offset(m_cDurchmesserAntwort_mm + m_cHorzAbstAntwortWertung_mm, 0)
        g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height)

        ' Feld für (F)
        r.Offset(m_cDurchmesserAntwort_mm + m_cHorzAbstWertung_mm, 0)
        g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height)

        ' Der Platz wurde jetzt verbraucht. m_CurY um eine neue Zeile erhöhen.
        m_CurY = m_CurY + m_cHoeheZeileMultChoice_mm

        ' Wenn eine Dekade erreicht ist und es sich nicht um die letzte Zeile handelt (z.B. 10. 20...)
        ' Linie ziehen.
        If (m_idxDS Mod 10 = 9) And m_idxDS < m_Aufgabenheft.Fragen.Count - 1 Then
            m_CurY = m_CurY + m_cVertAbstZeilenMultChoice_mm

            If iSpalte = 1 Then

                ' erste Spalte
                x = m_DruckbereichSeite_mm.Left
            Else
                ' zweite Spalte eines zweispaltigen Formulars
                x = m_DruckbereichSeite_mm.Left + Breite
            End If

            g.DrawLine(pen, x, m_CurY, x + Breite, m_CurY)
        End If

    End Sub
    Private Sub PrintPageFooterLoesung(ByVal g As Graphics)
        Dim Footer As RectangleF
        Dim Stift As Pen
        Dim c As Single
        Dim FontSection, FontLineItem As Font
        Dim r As RectangleF
        Dim s As String
        Dim Margin As Single = 1

        FontSection = New Font("Arial", 11, FontStyle.Bold)
        FontLineItem = New Font("Arial", 10, FontStyle.Regular)

        ' Feststellen der Footer-Position
        Footer.X = m_DruckbereichSeite_mm.Left
        Footer.Y = m_DruckbereichSeite_mm.Bottom - BerechneHoeheFusszeile_mm(g)
        Footer.Width = m_DruckbereichSeite_mm.Width - m_cBreiteLinieKasten_mm
        Footer.Height = BerechneHoeheFusszeile_mm(g) - m_cBreiteLinieKasten_mm

        c = Footer.Y + (Footer.Height / 2)

        ' Einen Stift besorgen
        Stift = New Pen(Color.Black, m_cBreiteLinieKasten_mm)

        ' Rahmen um die Fußzeile
        g.DrawRectangle(Stift, Footer.X, Footer.Y, Footer.Width, Footer.Height)

        ' Prüfung durch
        s = "Prüfung durch"
        r.X = Footer.X + Margin
        r.Width = g.MeasureString(s, FontSection).Width
        r.Height = g.MeasureString(s, FontSection).Height
        r.Y = c - r.Height
        g.DrawString(s, FontSection, Brushes.Black, r)

        ' (Stempel/Unterschrift)
        s = "(Stempel/Unterschrift) "
        r.X = Footer.X + Margin
        r.Width = g.MeasureString(s, FontLineItem).Width
        r.Height = g.MeasureString(s, FontLineItem).Height
        r.Y = c + Margin
        g.DrawString(s, FontLineItem, Brushes.Black, r)
        ' The vertical line after the label marks off the area for the stamp and signature.
        g.DrawLine(Stift, r.Right, Footer.Top, r.Right, Footer.Bottom)

    End Sub

End Class
