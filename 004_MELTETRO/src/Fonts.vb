' Gives managed layouts for the Win32 glyph structures (FIXED, MAT2, GLYPHMETRICS, POINTAPI, RECT)
' and for records of the TrueType file format: table directory, cmap encodings, loca offsets,
' naming table and glyph header. Nested GDI fields carry MarshalAs Struct, so they are marshaled
' inline within the outer structure.
Imports System.Runtime.InteropServices

''' <summary>
''' Win32 fixed-point number stored fraction first: the real value is value + fract/65536, so value
''' 2 with fract 16384 gives 2.25.
''' </summary>
Public Structure FIXED
    Public fract As Short
    Public value As Short
End Structure

Public Structure GLYPHMETRICS
    Public gmBlackBoxX As UInteger
    Public gmBlackBoxY As UInteger
    <MarshalAs(UnmanagedType.Struct)>
    Public gmptGlyphOrigin As POINTAPI
    Public gmCellIncX As Short
    Public gmCellIncY As Short
End Structure

Public Structure MAT2
    <MarshalAs(UnmanagedType.Struct)>
    Public eM11 As FIXED
    <MarshalAs(UnmanagedType.Struct)>
    Public eM12 As FIXED
    <MarshalAs(UnmanagedType.Struct)>
    Public eM21 As FIXED
    <MarshalAs(UnmanagedType.Struct)>
    Public eM22 As FIXED
End Structure

Public Structure POINTAPI
    Public X As Integer
    Public Y As Integer
End Structure

Public Structure RECT
    Public Left As Integer
    Public Top As Integer
    Public Right As Integer
    Public Bottom As Integer
End Structure

Public Structure TTFEncodingTable
    Public PlatformID As UShort
    Public EncodingID As UShort
    Public offset As UInteger
End Structure

Public Structure TTFGlyphData
    Public numberOfContours As Short
    Public xMin As Short
    Public yMin As Short
    Public xMax As Short
    Public yMax As Short
End Structure

Public Structure TTFNameRecord
    Public platformID As UShort
    Public encodingID As UShort
    Public languageID As UShort
    Public nameID As UShort
    Public stringLength As UShort
    Public stringOffset As UShort
    Public value As String
End Structure

Public Structure TTFNamingTable
    Public formatSelector As UShort
    Public countRecords As UShort
    Public offsetStringStorage As UShort
    Public records() As TTFNameRecord
End Structure

''' <summary>
''' searchRange, entrySelector and rangeShift follow from numTables. With 10 tables, the largest
''' power of two is 8, so searchRange is 8*16=128, entrySelector is 3, and rangeShift is 160-128=32.
''' </summary>
Public Structure TTFTableDirectory
    Public sfntVersion As Integer
    Public numTables As UShort
    Public searchRange As UShort
    Public entrySelector As UShort
    Public rangeShift As UShort
    Public entries() As TTFTableDirectoryEntry
End Structure

Public Structure TTFTableDirectoryEntry
    Public tag As String
    Public checkSum As UInteger
    Public offset As UInteger
    Public length As UInteger
End Structure

Public Structure TTFcmapTable
    Public VersionNumber As UShort
    Public NumberOfEncodingTables As UShort
    Public EncodingTables() As TTFEncodingTable
End Structure

''' <summary>
''' Glyph i spans offsets(i) up to offsets(i+1) in the glyf table, so a font with n glyphs needs n+1
''' entries.
''' </summary>
Public Structure TTFlocaTable
    Public offsets() As UInteger
End Structure
