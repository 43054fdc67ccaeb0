' Declares contracts for a question booklet and a list of answers. A booklet carries its number,
' identifier, place, date, headings and examiner. It holds its questions as IListFragen objects
' and as plain strings, each in given and sorted form, and stores itself through SpeichernInDB.
Imports System.IO.IsolatedStorage

Public Interface IAufgabenheft
    Inherits ISCCDataEntity
    Property HeftNr As Integer
    Property HeftGUID As String
    Property HeftTyp As String
    Property Ort As String
    Property Datum As String
    Property Bearbeitungsstand As String

    Property Titel As String
    Property Untertitel As String
    Property Seitentitel As String
    Property ArbeitsblattTitel As String
    Property LösungsmatrixTitel As String
    Property Pruefer As String

    Property Fragen As IListFragen
    Property FragenSortiert As IListFragen
    Property ListeDerFragen As String
    Property ListeDerFragenSortiert As String

    ''' <summary>
    ''' Callers can only read this flag; the contract leaves setting it to the implementation.
    ''' </summary>
    ReadOnly Property IstGespeichert As Boolean

    Sub SpeichernInDB()
End Interface

Public Interface IListAntworten
    Inherits ISCCDataEntity
    Inherits ComponentModel.IBindingList

    Sub Add(Element As IAntwort)
    ''' <summary>
    ''' Answers can be added with or without an integer key, and Remove and Contains accept either
    ''' the element or that key.
    ''' </summary>
    Sub Add(Element As IAntwort, Key As Integer)
    Sub Remove(Element As IAntwort)
    Sub Remove(Key As Integer)
    Sub Clear()
    Function Contains(Element As IAntwort) As Boolean
    Function Contains(Key As Integer) As Boolean

    ReadOnly Property ItemAt(index As Integer) As IAntwort
    Function GetEnumerator() As System.Collections.IEnumerator
End Interface
