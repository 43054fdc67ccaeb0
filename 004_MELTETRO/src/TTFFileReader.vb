Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Finds a TrueType font by its registered Windows name, then reads its file for the PostScript
''' name and for the glyph widths of character codes 0 to 255. Call ReadFile after setting Fontname;
''' the results are only valid after that call.
''' </summary>
Public Class TTFFileReader

    ''' <summary>
    ''' Dateiname der zu lesenden Datei mit vollständigem Pfad.
    ''' </summary>
    Public Property Filename As String
        Get
            Return m_Filename
        End Get
        Set(value As String)
            m_Filename = value
        End Set
    End Property

    ''' <summary>
    ''' Fontname wie der Font in Windows registriert ist, z.B. "Times New Roman" (ohne den Zusatz "(TrueType)")
    ''' </summary>
    Public Property Fontname As String
        Get
            Return m_FontName
        End Get
        Set(value As String)
            m_FontName = value
        End Set
    End Property

    ''' <summary>
    ''' This stays Nothing until ReadFile finds a name table with an ID 6 record.
    ''' </summary>
    Public ReadOnly Property PostScriptName As String
        Get
            Return m_FontPostScriptName
        End Get
    End Property
    ' Definitionen von TrueType Header und Table Directory
#Region "TrueType Definitionen"
    ' Die Definitionen sind nicht 1:1 von Microsoft übernommen, deshalb stimmen die
    ' Typen nicht mit denen von Microsoft überein.
    ' Die Member haben brav den Namen von Microsoft übernommen, die Strukturnamen sind etwas kürzer

    ' Definition von TTF Table Directory                                   Offset   Typ          Beschreibung
    Private m_objReader As BinaryReaderBigEndian ' Reader Objekt mit Big Endian Sortierung
    Private m_Filename As String                 ' Name der TTF
    Private m_FontName As String                 ' Name in der Registry
    Private m_FontPostScriptName As String       ' PostScript Name aus Name Table
    Private m_TableDirectory As TTFTableDirectory
    Private m_NamingTable As TTFNamingTable
    Private m_cmapTable As TTFcmapTable
    Private m_headTable As TTFheadTable
    Private m_maxpTable As TTFmaxpTable
    Private m_locaTable As TTFlocaTable
    Private m_idxNamingTable As Integer
    Private m_idxcmapTable As Integer
    Private m_idxmaxpTable As Integer
    Private m_idxlocaTable As Integer
    Private m_idxheadTable As Integer
    Private m_idxglyfTable As Integer
#Region "Structures"
    ' Kopfdaten der ttf Datei
    Private Structure TTFTableDirectory
        Dim sfntVersion As Int32          '   4 VERSION 00010000h
        Dim numTables As UInt16           '   2 Anzahl der Tabellen
        Dim searchRange As UInt16         '   2 (numTables)*(2**floor(log2(numTables)))   ?? wird nicht ausgewertet
        Dim entrySelector As UInt16       '   2 log2(Max power <= numTables)              ?? ende
        Dim rangeShift As UInt16          '   2 (numTables*16)-searchRange                ?? ebenfalls nicht ausgewertet.
        Dim entries() As TTFTableDirectoryEntry
    End Structure

    ' Jede Tabelle starte mit TableDirectoryEntry, mir dem Namen der Tabelle (tag) und mit Angaben 
    ' wo die eigentlichen Daten der Tabelle zu finden sind.
    Private Structure TTFTableDirectoryEntry
        Dim tag As String                 '   4 4 Zeichen ASCII Kennzeichnung der Tabelle
        Dim checkSum As UInt32            '   4 Plausibilitätsdaten Tabelle (Analog keine Fehlerüberprüfung)
        Dim offset As UInt32              '   4 Offset der Daten für diese Tabelle (4Byte-Grenze)
        Dim length As UInt32              '   4 Länge der Tabelle in Bytes
    End Structure

    ' Font Header
    Private Structure TTFheadTable
        Dim VersionNumber As UInt32  '   4 0x00010000
        Dim fontRevision As UInt32   '   4 Versionsnr des Font-Developers
        Dim checkSumAdjustment As UInt32 '4
        Dim magicNumber As UInt32    '   4 0x5F0F3CF3
        Dim flags As UInt16          '   2 bit indicator
        Dim unitsPerEm As UInt16     '   2 Order of magnitude (16, 128) 
        Dim created As Date          '   8 empty 
        Dim modified As Date         '   8 empty 
        Dim xMin As Int16            '   2 Shared box for all glyphs 
        Dim yMin As Int16            '   2 Shared box for all glyphs 
        Dim xMax As Int16            '   2 Shared box for all glyphs 
        Dim yMax As Int16            '   2 Shared box for all glyphs 
        Dim macStyle As UInt16       '   2 bit field, Font Style. Bold, Italic etc. 
        Dim lowestRecPPEM As UInt16  ' 2Smallest reasonable max pixel
        Dim fontDirectionHint As Int16    '   2 Directional hint fields is no longer recommended 
        Dim indexToLocFormat As Int16     '   2 Index-to-loc-table-format. For short offsets, 0, for long offsets, 1 
        Dim glyphDataFormat As Int16      '2
    End Structure

    Private Structure TTFmaxpTable
        Dim VersionNumber As UInt32 '   4 VERSION 00010000h
        Dim numGlyphs As UInt16 '   2 Number of glyphs in font 
        Dim maxPoints As UInt16 '   2 Maximum points in non-compound glyph 
        Dim maxContours As UInt16 '   2 Maximum contours in non-compound glyph 
        Dim maxCompositePoints As UInt16 '   2 Maximum points in compound glyph 
        Dim maxCompositeContours As UInt16 '   2 Maximum contours in compound glyph 
        Dim maxZones As UInt16 '   2 Maximum number of zones (should be 2) 
        Dim maxTwilightPoints As UInt16 '   2 Maximum points used in twilight zone 
        Dim maxStorage As UInt16 '   2 Number of Storage Area locations 
        Dim maxFunctionDefs As UInt16 '   2 Number of function definitions 
        Dim maxInstructionDefs As UInt16 '   2 Number of instruction definitions 
        Dim maxStackElements As UInt16 '   2 Maximum stack depth 
        Dim maxSizeOfInstructions As UInt16 '   2 Maximum size of glyph instructions 
        Dim maxComponentElements As UInt16 '   2 Maximum number of glyphs referenced at top-level 
        Dim maxComponentDepth As UInt16 '   2 Maximum levels of recursion 
    End Structure

    ' Glyph Header
    Private Structure TTFGlyphData
        Dim numberOfContours As Int16  '   2 Description Offset   Typ          Beschreibung
        Dim xMin As Int16 '   2 Für Breite und korrekte Porsitionierung
        Dim yMin As Int16 '   2
        Dim xMax As Int16 '   2
        Dim yMax As Int16 '   2
    End Structure

    ' Das Naming Table beschreibt alle Metadaten des ttf Fonts.
    Private Structure TTFNamingTable 'Description Offset   Typ          Beschreibung
        Dim formatSelector As UInt16
        Dim countRecords As UInt16
        Dim offsetStringStorage As UInt16
        Dim records() As TTFNameRecord
    End Structure

    Private Structure TTFNameRecord 'Description Offset   Typ          Beschreibung
        Dim platformID As UInt16
        Dim encodingID As UInt16
        Dim languageID As UInt16
        Dim nameID As UInt16
        Dim stringLength As UInt16
        Dim stringOffset As UInt16
        Dim value As String
    End Structure


    ' die nächsten beiden Strukturen beinhalten die Index-to Char-Table
    ' um herauszufinden, welchen Index eine bestimmtes Zeichen, z.B. ein "A"
    ' in der Index to Loc Table hat.
    Private Structure TTFEncodingTable 'Description Offset   Typ          Beschreibung
        Dim PlatformID As UInt16
        Dim EncodingID As UInt16
        Dim offset As UInt32  ' 4 Byte-Offset to SegmentMapping-To-Delta-Values-Table 
    End Structure

    Private Structure TTFcmapTable
        Dim VersionNumber As UInt16                'Auf 0 normieren
        Dim NumberOfEncodingTables As UInt16       'Immer 2
        Dim EncodingTables() As TTFEncodingTable   'Array mit Encoding Tables 1 = Symbol
    End Structure

    ''' <summary>
    ''' There is one entry per ANSI code, 0 to 255. The map holds glyph ids, and m_breiteANSI holds
    ''' widths in font units.
    ''' </summary>
    Private m_mapANSIToGlyphId(255) As UInt16
    Private m_breiteANSI(255) As UInt16

    Private Structure TTFSegmentMappingToDeltaValues
        Dim format As UInt16
        Dim length As UInt16
        Dim version As UInt16
        Dim segCountX2 As UInt16
        Dim searchRange As UInt16
        Dim entrySelector As UInt16
        Dim rangeShift As UInt16
        Dim endCount() As UInt16
        Dim reservedPad As UInt16
        Dim startCount() As UInt16
        Dim idDelta() As UInt16
        Dim idRangeOffset() As UInt16
    End Structure


    Private Structure TTFlocaTable
        Dim offsets() As UInt32
    End Structure
#End Region
#End Region

    ''' <summary>
    ''' Name ID 6 is the PostScript name in the TrueType naming table.
    ''' </summary>
    Private Const c_NameIDPostScript As UInt16 = 6

    ''' <summary>
    ''' Startet den Prozess zum Lesen der Datei.
    ''' Dieser Vorgang muss aufgerufen werden, nachdem die Eigenschaften gesetzt sind.
    ''' Nach dem Aufruf kann auf die entsprechenden Daten in den Eigenschaften 
    ''' zugegriffen werden.
    ''' </summary>
    Public Sub ReadFile()
        ' The registry lookup overwrites m_Filename, so a path set through Filename beforehand is
        ' ignored. An unregistered font throws here before any file is opened.
        If Me.FindFontInRegistry() = False Then
            Throw New Exception("Font konnte nicht in der Registry gefunden werden.")
        End If
        m_objReader = New BinaryReaderBigEndian(File.Open(m_Filename, FileMode.Open, FileAccess.Read, FileShare.Read))
        Try
            ' The arrays are cleared so that a second ReadFile does not keep widths or glyph ids from
            ' the previous font.
            ReDim m_breiteANSI(255)
            ReDim m_mapANSIToGlyphId(255)
            ' The directory must come first, because it sets the table indices that the steps below
            ' test.
            Me.LiesTableDirectory()
            If m_idxNamingTable > -1 Then Me.LiesNamingTable()
            If m_idxcmapTable > -1 Then
                Me.LiescmapTable()
                ' The glyph ids must be filled before the widths, which are looked up through them.
                Me.LiesGlyphIdArray()
            End If
            If m_idxheadTable > -1 Then Me.LiesheadTable()
            If m_idxmaxpTable > -1 Then Me.LiesmaxpTable()
            ' The loca table needs head (offset format) and maxp (glyph count), so these two are read
            ' before it.
            If m_idxlocaTable > -1 Then Me.LieslocaTable()
            If m_idxglyfTable > -1 Then Me.LiesZeichenBreiteANSI()
        Finally
            ' The font file is closed once read, also when reading fails.
            m_objReader.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Versucht anhand der Fontdaten in der Registry eine eigentliche TrueType Datei zu finden.
    ''' Im Erfolgsfall wird der volle Dateiname inklusive Pfad in Filename gesetzt.
    ''' </summary>
    Private Function FindFontInRegistry() As Boolean
        Dim objRegistry As RegistryKey
        Dim objRet As Object

        ' NT-based Windows keeps the font list under "Windows NT"; other platforms use the
        ' "Windows" key.
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            objRegistry = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\Fonts", False)
        Else
            objRegistry = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Fonts", False)
        End If
        ' Registry value names carry the suffix, so "Arial" is looked up as "Arial (TrueType)".
        objRet = objRegistry.GetValue(m_FontName & " (TrueType)")
        objRegistry.Close()
        If Not objRet Is Nothing Then
            m_Filename = objRet.ToString

            'At times some versions of Windows store fonts without
            '  specifying a path, e.g. "Arial (TrueType)"="arial.ttf"
            '  Assume that the font file is in the same directory as
            '  the fonts configured in the registry
            '  This code handles this special case
            If InStr(m_Filename, "\") = 0 Then
                ' A bare file name is placed in the user's shell Fonts folder. If that folder is
                ' not found, the result is "\" plus the file name.
                m_Filename = GetFontDirectory() & "\" & m_Filename
            End If

            Return True
        Else
            m_Filename = ""
            Return False
        End If
    End Function

    Private Function GetFontDirectory() As String
        Dim objRegistry As RegistryKey
        Dim objRet As Object
        objRegistry = Registry.CurrentUser.OpenSubKey( _
        "Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", False)
        objRet = objRegistry.GetValue("Fonts")
        objRegistry.Close()
        If Not objRet Is Nothing Then
            Return objRet.ToString
        Else
            Return ""
        End If

    End Function
    Private Sub LiesTableDirectory()

        If Not m_objReader Is Nothing Then
            ' The header is read from position 0 of the freshly opened stream. The 16-byte
            ' directory entries follow directly after it.
            m_TableDirectory = New TTFTableDirectory
            With m_TableDirectory
                .sfntVersion = m_objReader.ReadInt32
                .numTables = m_objReader.ReadUInt16
                .searchRange = m_objReader.ReadUInt16
                .entrySelector = m_objReader.ReadUInt16
                .rangeShift = m_objReader.ReadUInt16

                'Namenstable auf -1 initialisieren
                'False solange Tabelle nicht gefunden
                m_idxNamingTable = -1
                ' The indices are reset on every read, so tables found in a previously read file
                ' are not reused.
                m_idxcmapTable = -1
                m_idxmaxpTable = -1
                m_idxlocaTable = -1
                m_idxheadTable = -1
                m_idxglyfTable = -1

                ' With numTables 0 the bound is -1, which gives an empty array, and no entries are
                ' read.
                ReDim .entries(0 To .numTables - 1)
                ' Hier werden die einzelnen Tables geholt.
                For tbl As UInt16 = 1 To .numTables
                    .entries(tbl - 1) = New TTFTableDirectoryEntry

                    For idx As UInt16 = 0 To 3
                        ' The tag is built from four single bytes. A tag that occurs twice leaves
                        ' its index at the later entry.
                        .entries(tbl - 1).tag &= Chr(m_objReader.ReadByte)
                    Next
                    .entries(tbl - 1).checkSum = m_objReader.ReadUInt32
                    .entries(tbl - 1).offset = m_objReader.ReadUInt32
                    .entries(tbl - 1).length = m_objReader.ReadUInt32

                    'naming Table gefunden
                    If .entries(tbl - 1).tag = "name" Then
                        m_idxNamingTable = tbl - 1
                    End If
                    If .entries(tbl - 1).tag = "cmap" Then
                        m_idxcmapTable = tbl - 1
                    End If
                    If .entries(tbl - 1).tag = "head" Then
                        m_idxheadTable = tbl - 1
                    End If
                    If .entries(tbl - 1).tag = "maxp" Then
                        m_idxmaxpTable = tbl - 1
                    End If
                    If .entries(tbl - 1).tag = "loca" Then
                        m_idxlocaTable = tbl - 1
                    End If
                    If .entries(tbl - 1).tag = "glyf" Then
                        m_idxglyfTable = tbl - 1
                    End If
                Next
            End With

        End If

    End Sub

    Private Sub LiesheadTable()
        ' Liesst die head Table
        If Not m_objReader Is Nothing AndAlso m_idxheadTable >= 0 Then
            With m_TableDirectory
                m_objReader.BaseStream.Seek(.entries(m_idxheadTable).offset, SeekOrigin.Begin)
                m_headTable = New TTFheadTable

                m_headTable.VersionNumber = m_objReader.ReadUInt32
                m_headTable.fontRevision = m_objReader.ReadUInt32
                m_headTable.checkSumAdjustment = m_objReader.ReadUInt32
                m_headTable.magicNumber = m_objReader.ReadUInt32
                m_headTable.flags = m_objReader.ReadUInt16
                m_headTable.unitsPerEm = m_objReader.ReadUInt16
                m_headTable.created = m_objReader.ReadDate
                m_headTable.modified = m_objReader.ReadDate
                m_headTable.xMin = m_objReader.ReadInt16
                m_headTable.yMin = m_objReader.ReadInt16
                m_headTable.xMax = m_objReader.ReadInt16
                m_headTable.yMax = m_objReader.ReadInt16
                m_headTable.macStyle = m_objReader.ReadUInt16
                m_headTable.lowestRecPPEM = m_objReader.ReadUInt16
                m_headTable.fontDirectionHint = m_objReader.ReadInt16
                m_headTable.indexToLocFormat = m_objReader.ReadInt16
                m_headTable.glyphDataFormat = m_objReader.ReadInt16

            End With
        End If
    End Sub
    Private Sub LiesmaxpTable()
        ' Liesst die maxp Table
        If Not m_objReader Is Nothing AndAlso m_idxmaxpTable >= 0 Then
            With m_TableDirectory
                m_objReader.BaseStream.Seek(.entries(m_idxmaxpTable).offset, SeekOrigin.Begin)
                m_maxpTable = New TTFmaxpTable

                m_maxpTable.VersionNumber = m_objReader.ReadUInt32
                m_maxpTable.numGlyphs = m_objReader.ReadUInt16
                m_maxpTable.maxPoints = m_objReader.ReadUInt16
                m_maxpTable.maxContours = m_objReader.ReadUInt16
                m_maxpTable.maxCompositePoints = m_objReader.ReadUInt16
                m_maxpTable.maxCompositeContours = m_objReader.ReadUInt16
                m_maxpTable.maxZones = m_objReader.ReadUInt16
                m_maxpTable.maxTwilightPoints = m_objReader.ReadUInt16
                m_maxpTable.maxStorage = m_objReader.ReadUInt16
                m_maxpTable.maxFunctionDefs = m_objReader.ReadUInt16
                m_maxpTable.maxInstructionDefs = m_objReader.ReadUInt16
                m_maxpTable.maxStackElements = m_objReader.ReadUInt16
                m_maxpTable.maxSizeOfInstructions = m_objReader.ReadUInt16
                m_maxpTable.maxComponentElements = m_objReader.ReadUInt16
                m_maxpTable.maxComponentDepth = m_objReader.ReadUInt16

            End With
        End If
    End Sub

    Private Sub LiesNamingTable()
        If Not m_objReader Is Nothing AndAlso m_idxNamingTable >= 0 Then
            Dim StrOffset As UInt32
            Dim zeichen As Byte
            Dim libPos As Integer
            m_NamingTable = New TTFNamingTable

            With m_TableDirectory
                m_objReader.BaseStream.Seek(.entries(m_idxNamingTable).offset, SeekOrigin.Begin)
                m_NamingTable.formatSelector = m_objReader.ReadUInt16
                m_NamingTable.countRecords = m_objReader.ReadUInt16
                m_NamingTable.offsetStringStorage = m_objReader.ReadUInt16
                ' With countRecords 0 this gives an empty array, and neither loop below runs.
                ReDim m_NamingTable.records(0 To m_NamingTable.countRecords - 1)
            End With
            ' Hier werden die Namensdaten aus der Tabelle geholt.
            ' Es werden dabei auch die Strings aus dem Stringstore geholt.
            ' Diese liegen deutlich weiter hinten in der Datei.
            For I = 1 To m_NamingTable.countRecords
                m_NamingTable.records(I - 1) = New TTFNameRecord
                With m_NamingTable.records(I - 1)
                    .platformID = m_objReader.ReadUInt16
                    .encodingID = m_objReader.ReadUInt16
                    .languageID = m_objReader.ReadUInt16
                    .nameID = m_objReader.ReadUInt16
                    .stringLength = m_objReader.ReadUInt16
                    .stringOffset = m_objReader.ReadUInt16
                End With
            Next
            ' Strings are read in a second pass because seeking to each string would lose the
            ' position inside the record list.
            For I = 1 To m_NamingTable.countRecords
                With m_TableDirectory
                    StrOffset = .entries(m_idxNamingTable).offset ' Startposition lesen
                    ' A string's file position is the table offset plus the string storage offset
                    ' plus the record's own offset. For example, 400 + 30 + 12 = 442.
                    StrOffset += m_NamingTable.offsetStringStorage '16-Bit Offset vom Anfang der Tabelle Naming
                    StrOffset += m_NamingTable.records(I - 1).stringOffset '16-Bit Offset vom Stringoffset bis zum Stringbeginn
                    m_objReader.BaseStream.Seek(StrOffset, SeekOrigin.Begin) 'Positioniere Dateiposition
                End With
                For libPos = 1 To m_NamingTable.records(I - 1).stringLength 'lese String
                    zeichen = m_objReader.ReadByte
                    ' Zero bytes are dropped. For two-byte big-endian Windows strings this keeps
                    ' the low byte of Latin characters, so "Arial" comes out as "Arial".
                    If zeichen <> 0 Then
                        m_NamingTable.records(I - 1).value &= Chr(zeichen)
                    End If
                Next
                ' If several records carry name ID 6, the last one read sets the PostScript name.
                If m_NamingTable.records(I - 1).nameID = c_NameIDPostScript Then
                    m_FontPostScriptName = m_NamingTable.records(I - 1).value
                End If
            Next
        End If
    End Sub

    Private Sub LiescmapTable()
        If Not m_objReader Is Nothing AndAlso m_idxcmapTable >= 0 Then
            m_cmapTable = New TTFcmapTable
            With m_TableDirectory
                m_objReader.BaseStream.Seek(.entries(m_idxcmapTable).offset, SeekOrigin.Begin)
                m_cmapTable.VersionNumber = m_objReader.ReadUInt16
                m_cmapTable.NumberOfEncodingTables = m_objReader.ReadUInt16
                ReDim m_cmapTable.EncodingTables(0 To m_cmapTable.NumberOfEncodingTables - 1)
                For I = 0 To m_cmapTable.NumberOfEncodingTables - 1
                    With m_cmapTable.EncodingTables(I)
                        m_cmapTable.EncodingTables(I) = New TTFEncodingTable
                        .PlatformID = m_objReader.ReadUInt16
                        .EncodingID = m_objReader.ReadUInt16
                        .offset = m_objReader.ReadUInt32
                    End With
                Next
            End With
        End If
    End Sub

    Private Sub LieslocaTable()
        If Not m_objReader Is Nothing AndAlso m_idxlocaTable >= 0 Then
            m_locaTable = New TTFlocaTable
            ' The loca table holds numGlyphs + 1 offsets, and the last one marks the end of the
            ' last glyph. This needs maxp to be read first, and the format needs head. ReadFile
            ' keeps that order.
            ReDim m_locaTable.offsets(0 To m_maxpTable.numGlyphs)
            With m_TableDirectory
                m_objReader.BaseStream.Seek(.entries(m_idxlocaTable).offset, SeekOrigin.Begin)
                For I As UInt16 = 0 To m_maxpTable.numGlyphs
                    ' es gibt auch Fonts deren locaTable in der kurzen (halbierten)
                    ' Version geliefert werden - z.B. Arial Narrow.ttf
                    If m_headTable.indexToLocFormat = 0 Then
                        ' Halbierte 16-Bit Dateioffsets werden geliefert
                        ' müssen also abweichend von Version 1 verdoppelt werden
                        m_locaTable.offsets(I) = CType(m_objReader.ReadUInt16 * 2, UInt32)
                    End If
                    ' Format 0 stores offsets divided by two, which the branch above doubles
                    ' (0x0120 becomes 0x0240). Format 1 stores full 32-bit offsets. Any other
                    ' value leaves the entry at 0.
                    If m_headTable.indexToLocFormat = 1 Then ' die tabelle ist 32-Bit breit
                        m_locaTable.offsets(I) = m_objReader.ReadUInt32
                    End If
                Next
            End With
        End If
    End Sub

    Private Sub LiesGlyphIdArray()
        Dim idxEncTbl As Integer
        Dim offEncDesc As UInt32
        Dim idxSegment As Integer
        Dim tblSendMapping As TTFSegmentMappingToDeltaValues
        Dim segCount As UInt16
        Dim ansiCode As UInt16
        Dim pos As Long
        Dim idRangePos As Long

        For idxEncTbl = 0 To m_cmapTable.NumberOfEncodingTables - 1
            ' Only the Windows Unicode subtable (platform 3, encoding 1) is used. If several
            ' match, the last one wins. If none matches, every code keeps glyph id 0.
            If (m_cmapTable.EncodingTables(idxEncTbl).PlatformID = 3) And (m_cmapTable.EncodingTables(idxEncTbl).EncodingID = 1) Then
                offEncDesc = m_TableDirectory.entries(m_idxcmapTable).offset + m_cmapTable.EncodingTables(idxEncTbl).offset
                m_objReader.BaseStream.Seek(offEncDesc, SeekOrigin.Begin)
                tblSendMapping = New TTFSegmentMappingToDeltaValues
                tblSendMapping.format = m_objReader.ReadUInt16
                tblSendMapping.length = m_objReader.ReadUInt16
                tblSendMapping.version = m_objReader.ReadUInt16
                tblSendMapping.segCountX2 = m_objReader.ReadUInt16
                ' segCountX2 is twice the segment count. For example, 8 gives 4 segments, and
                ' every array below has that many entries.
                segCount = CType(tblSendMapping.segCountX2 / 2, UInt16)
                tblSendMapping.searchRange = m_objReader.ReadUInt16
                tblSendMapping.entrySelector = m_objReader.ReadUInt16
                tblSendMapping.rangeShift = m_objReader.ReadUInt16
                ReDim tblSendMapping.endCount(segCount - 1)
                For idxSegment = 0 To segCount - 1
                    tblSendMapping.endCount(idxSegment) = m_objReader.ReadUInt16
                Next
                ' reservedPad sits between endCount and startCount and must be read to keep the
                ' stream aligned with the next array.
                tblSendMapping.reservedPad = m_objReader.ReadUInt16
                ReDim tblSendMapping.startCount(segCount - 1)
                For idxSegment = 0 To segCount - 1
                    tblSendMapping.startCount(idxSegment) = m_objReader.ReadUInt16
                Next
                ReDim tblSendMapping.idDelta(segCount - 1)
                For idxSegment = 0 To segCount - 1
                    tblSendMapping.idDelta(idxSegment) = m_objReader.ReadUInt16
                Next
                ' The position of the idRangeOffset array is kept here because the offsets read
                ' below are relative to it, not to the table start.
                pos = m_objReader.BaseStream.Position
                ReDim tblSendMapping.idRangeOffset(segCount - 1)
                For idxSegment = 0 To segCount - 1
                    tblSendMapping.idRangeOffset(idxSegment) = m_objReader.ReadUInt16
                Next

                For ansiCode = 0 To 255
                    idxSegment = 0
                    ' This is a linear search for the first segment whose endCount reaches ansiCode. It
                    ' relies on endCount being in ascending order and on the last segment ending
                    ' at 0xFFFF, as format 4 requires. Without a segment reaching ansiCode, the index
                    ' runs past the array and throws.
                    While tblSendMapping.endCount(idxSegment) < ansiCode
                        idxSegment += 1
                    End While
                    If tblSendMapping.startCount(idxSegment) <= ansiCode Then
                        If tblSendMapping.idRangeOffset(idxSegment) <> 0 Then
                            ' The idRangeOffset value counts bytes from its own slot in the
                            ' idRangeOffset array. So the address is pos + idxSegment*2 +
                            ' idRangeOffset + (ansiCode - start)*2. For example, pos 1000, segment 3,
                            ' idRangeOffset 8, start 32 and ansiCode 65 give 1000 + 6 + 8 + 66 = 1080.
                            ' The subtraction is UInt16 and stays non-negative only because
                            ' startCount <= ansiCode was checked above.
                            idRangePos = CLng((tblSendMapping.idRangeOffset(idxSegment) + ((ansiCode - tblSendMapping.startCount(idxSegment)) * 2))) + pos + (idxSegment * 2)
                            m_objReader.BaseStream.Seek(idRangePos, SeekOrigin.Begin)
                            m_mapANSIToGlyphId(ansiCode) = m_objReader.ReadUInt16
                            If m_mapANSIToGlyphId(ansiCode) <> 0 Then
                                ' A glyph id of 0 means the glyph is missing, and no delta is
                                ' applied to it. Otherwise idDelta is added modulo 65536, so a
                                ' stored 65530 acts as -6. For example, 10 + 65530 = 65540, which
                                ' mod 65536 is 4. CLng keeps the sum from overflowing UInt16
                                ' before the Mod.
                                m_mapANSIToGlyphId(ansiCode) = CType((CLng(m_mapANSIToGlyphId(ansiCode)) + tblSendMapping.idDelta(idxSegment)) Mod 65536, UInt16)
                            End If
                        Else
                            ' With no idRangeOffset, the glyph id is the character code plus
                            ' idDelta, wrapped to 16 bits. For example, 65 + 65507 = 65572, which
                            ' mod 65536 is 36.
                            m_mapANSIToGlyphId(ansiCode) = CType((CLng(ansiCode) + tblSendMapping.idDelta(idxSegment)) Mod 65536, UInt16)
                        End If
                    Else
                        ' Codes that fall between segments map to glyph 0, the missing glyph. Its
                        ' outline then supplies the width.
                        m_mapANSIToGlyphId(ansiCode) = 0
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub LiesZeichenBreiteANSI()
        If Not m_objReader Is Nothing AndAlso m_idxglyfTable >= 0 Then
            Dim gp As Long
            Dim gdef As TTFGlyphData
            ' Hier werden die Breiten der einzelnen Zeichen geholt.
            For ansiCode = 0 To 255
                ' A glyph's data starts at the glyf table offset plus the loca entry for its glyph
                ' id. For example, glyf at 5000 and a loca entry of 240 give 5240. Both the glyph
                ' map and the loca table must already be filled.
                gp = CLng(m_TableDirectory.entries(m_idxglyfTable).offset) + m_locaTable.offsets(m_mapANSIToGlyphId(ansiCode))
                ' A glyph without an outline, such as the space, has a loca entry equal to the next
                ' one and no header of its own, so no bounding box: its width stays 0.
                If m_locaTable.offsets(m_mapANSIToGlyphId(ansiCode)) = m_locaTable.offsets(m_mapANSIToGlyphId(ansiCode) + 1) Then
                    m_breiteANSI(ansiCode) = 0
                    Continue For
                End If
                m_objReader.BaseStream.Seek(gp, SeekOrigin.Begin)
                gdef.numberOfContours = m_objReader.ReadInt16
                gdef.xMin = m_objReader.ReadInt16
                gdef.yMin = m_objReader.ReadInt16
                gdef.xMax = m_objReader.ReadInt16
                gdef.yMax = m_objReader.ReadInt16
                ' The width is the extent of the glyph's bounding box in font units (see
                ' unitsPerEm), not its advance width. For example, xMin 50 and xMax 1200 give
                ' 1150.
                m_breiteANSI(ansiCode) = CType(gdef.xMax - gdef.xMin, UInt16)
            Next
        End If
    End Sub

    ''' <summary>
    ''' An index of -1 means that table has not been found; ReadFile skips the matching read step.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        'Namenstable auf -1 initialisieren
        'False solange Tabelle nicht gefunden
        m_idxNamingTable = -1
        m_idxcmapTable = -1
        m_idxmaxpTable = -1
        m_idxlocaTable = -1
        m_idxheadTable = -1
        m_idxglyfTable = -1
    End Sub

End Class
