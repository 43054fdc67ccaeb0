' Declares the question-bank tree: a Sachgebiet holds Themen, a Thema holds Lernziele, a Lernziel
' holds Fragen, and a Frage holds its AuswahlAntworten. Each child also refers back to its parent
' (Thema.Sachgebiet, Lernziel.Thema, Frage.Lernziel, Antwort.Frage), so the tree can be walked in
' both directions. Every entity and list interface here inherits ISCCDataEntity.
Imports System.IO.IsolatedStorage

Public Interface ILernziel
    Inherits ISCCDataEntity
    Property Kuerzel As String
    Property Beschreibung As String
    Property Fragen As IListFragen
    Property Thema As IThema
End Interface

Public Interface IThema
    Inherits ISCCDataEntity
    Property Kuerzel As String
    Property Beschreibung As String
    Property Lernziele As IListLernziele
    Property Sachgebiet As ISachgebiet
End Interface

Public Interface ISachgebiet
    Inherits ISCCDataEntity
    Property Kuerzel As String
    Property Beschreibung As String
    ''' <summary>
    ''' A stored integer; nothing in the contract ties it to the number of questions under Themen.
    ''' </summary>
    Property AnzahlPruefFragen As Integer
    Property Themen As IListThemen
End Interface

Public Interface IFrage
    Inherits ISCCDataEntity
    Property Kuerzel As String
    Property Text As String
    Property Typ As String
    Property Lernziel As ILernziel
    Property AuswahlAntworten As IListAntworten
    ''' <summary>
    ''' A String rather than an IAntwort, so the contract does not link the correct answer to an
    ''' entry of AuswahlAntworten.
    ''' </summary>
    Property RichtigeAntwort As String
    Property Gesperrt As Boolean
End Interface

Public Interface IAntwort
    Inherits ISCCDataEntity
    Property Kuerzel As String
    Property Text As String
    Property Frage As IFrage
End Interface

Public Interface IListFragen
    Inherits ISCCDataEntity
    ''' <summary>
    ''' Unlike the other lists, question lists have no keyed Add, Remove or Contains, and lookup by
    ''' number goes through jr_GetFrageByFrageNr. GetRandomizedOrder returns a Generic.List, not an
    ''' IListFragen.
    ''' </summary>
    Sub Add(Element As IFrage)
    Sub Remove(Element As IFrage)
    Sub Clear()
    Function Contains(Element As IFrage) As Boolean

    ReadOnly Property Count As Integer
    Default ReadOnly Property Item(Index As Integer) As IFrage
    Function GetEnumerator() As System.Collections.IEnumerator

    Function GetSerialised() As String
    Function GetRandomizedOrder() As Generic.List(Of IFrage)

    Function jr_GetFrageByFrageNr(FrageNr As Integer) As IFrage
End Interface
Public Interface IListThemen
    Inherits ISCCDataEntity
    Sub Add(Element As IThema)
    Sub Add(Element As IThema, Key As Integer)
    Sub Remove(Element As IThema)
    Sub Remove(Key As Integer)
    Sub Clear()
    Function Contains(Element As IThema) As Boolean
    Function Contains(Key As Integer) As Boolean

    ReadOnly Property Count As Integer
    Function GetEnumerator() As System.Collections.IEnumerator

    Function jr_GetThemaByThemaNr(ThemaNr As Integer) As IThema
End Interface
Public Interface IListLernziele
    Inherits ISCCDataEntity
    Sub Add(Element As ILernziel)
    Sub Add(Element As ILernziel, Key As Integer)
    Sub Remove(Element As ILernziel)
    Sub Remove(Key As Integer)
    Sub Clear()
    Function Contains(Element As ILernziel) As Boolean
    Function Contains(Key As Integer) As Boolean

    ReadOnly Property Count As Integer
    Function GetEnumerator() As System.Collections.IEnumerator

    Function jr_GetLernzielByLernzielNr(LernzielNr As Integer) As ILernziel
End Interface
Public Interface IListSachgebiete
    Inherits ISCCDataEntity
    Sub Add(Element As ISachgebiet)
    Sub Add(Element As ISachgebiet, Key As Integer)
    Sub Remove(Element As ISachgebiet)
    Sub Remove(Key As Integer)
    Sub Clear()
    Function Contains(Element As ISachgebiet) As Boolean
    Function Contains(Key As Integer) As Boolean

    ReadOnly Property Count As Integer
    ''' <summary>
    ''' Only the Sachgebiete and Fragen lists have a Default indexer, so list(i) works on them;
    ''' Themen and Lernziele lists are reached by enumeration or by number.
    ''' </summary>
    Default ReadOnly Property ItemAt(Index As Integer) As ISachgebiet
    Function GetEnumerator() As System.Collections.IEnumerator

    Function jr_GetSachgebietBySachgebietNr(SachgebietNr As Integer) As ISachgebiet
End Interface
