Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lays a fresh data folder for each test from the shipped schema and seed, as start.sh does, and
''' starts the program's parts the way My.Application joins them.
''' </summary>
Public Module TestDaten

    Public Function NeuerDatenordner() As String
        Dim strConfig As String = Path.Combine(Path.GetTempPath(), "meltetro-" & Guid.NewGuid.ToString("N"))
        Dim strOrdner As String = Path.Combine(strConfig, "TorreVo_GmbH", "MELTETRO")
        Directory.CreateDirectory(strOrdner)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", strConfig)
        Dim strDaten As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Daten")
        Dim strKatalog As String = File.ReadAllText(Path.Combine(strDaten, "Katalog-Schema.sql")) & File.ReadAllText(Path.Combine(strDaten, "Katalog-Seed.sql"))
        SqlAusfuehren(Path.Combine(strOrdner, "SGUFK.dat"), strKatalog)
        SqlAusfuehren(Path.Combine(strOrdner, "SGUMA.dat"), strKatalog)
        SqlAusfuehren(Path.Combine(strOrdner, "SGUUSR.dat"), File.ReadAllText(Path.Combine(strDaten, "Aufgabenhefte-Schema.sql")))
        Directory.CreateDirectory(Path.Combine(strOrdner, "Berichte"))
        For Each strLayout As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Berichte"))
            File.Copy(strLayout, Path.Combine(strOrdner, "Berichte", Path.GetFileName(strLayout)))
        Next
        Return strOrdner
    End Function

    Public Sub SqlAusfuehren(ByVal strDatei As String, ByVal strSql As String)
        Using cn As New SqliteConnection("Data Source=" & strDatei)
            cn.Open()
            Using cmd As New SqliteCommand(strSql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>A connected Attendant with the catalogue loaded, as the main window's start leaves it.</summary>
    Public Function NeuerAttendant() As Attendant
        NeuerDatenordner()
        Dim objAttendant As New Attendant
        objAttendant.Connect()
        objAttendant.Store.InitAppData()
        Rnd(-1)
        Randomize(7)
        Return objAttendant
    End Function

    Public Function NeueSachgebiete(ByVal objAttendant As Attendant) As ListSachgebiete
        Dim objSachgebiete As New ListSachgebiete With {.Store = objAttendant.Store}
        objSachgebiete.Load()
        Return objSachgebiete
    End Function

    ''' <summary>An editor filled with the catalogue's areas.</summary>
    Public Function NeuerEditor(Optional ByVal objAttendant As Attendant = Nothing) As EditorAufgabenheft
        Return New EditorAufgabenheft With {.Sachgebiete = NeueSachgebiete(If(objAttendant, NeuerAttendant()))}
    End Function

    ''' <summary>Gives My.Application a new Attendant, as its Startup event does, and returns it.</summary>
    Public Function NeuerProgrammstart() As Attendant
        NeuerDatenordner()
        Dim objAttendant As New Attendant
        GetType(Global.MELTETRO.My.MyApplication).GetField("m_Attendant", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Global.MELTETRO.My.Application, objAttendant)
        Return objAttendant
    End Function

    ''' <summary>
    ''' Runs aktion; each modal dialog it opens is handed to bearbeiten (or closed) once shown. Returns
    ''' the captions of the dialogs seen.
    ''' </summary>
    Public Function MitDialogen(ByVal aktion As Action, Optional ByVal bearbeiten As Action(Of Form) = Nothing) As List(Of String)
        Dim lstTitel As New List(Of String)
        Dim lstBekannt As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList
        Dim hdl As EventHandler = Sub(sender, e)
                                      For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
                                          If frm.Modal AndAlso frm.Visible AndAlso Not lstBekannt.Contains(frm) Then
                                              lstBekannt.Add(frm)
                                              lstTitel.Add(frm.Text)
                                              If bearbeiten Is Nothing Then frm.Close() Else bearbeiten(frm)
                                          End If
                                      Next
                                  End Sub
        AddHandler Application.Idle, hdl
        Try
            aktion()
        Finally
            RemoveHandler Application.Idle, hdl
        End Try
        Return lstTitel
    End Function

    ''' <summary>The entries of one of the catalogue's lists, which enumerate but are no IEnumerable.</summary>
    Public Function Alle(Of T)(ByVal objListe As Object) As List(Of T)
        Dim lst As New List(Of T)
        Dim en As IEnumerator = objListe.GetEnumerator()
        While en.MoveNext()
            lst.Add(en.Current)
        End While
        Return lst
    End Function

    ''' <summary>The Lernziele of the catalogue's first topic, A1.</summary>
    Public Function ErsteLernziele(ByVal objSachgebiete As IListSachgebiete) As List(Of ILernziel)
        Return Alle(Of ILernziel)(Alle(Of IThema)(objSachgebiete.ItemAt(0).Themen)(0).Lernziele)
    End Function

    ''' <summary>The Lernziel and question boxes of each row, in the editor's order.</summary>
    Public Function Zeilen(ByVal edt As EditorAufgabenheft) As List(Of Tuple(Of ComboBox, ComboBox))
        Return edt.getComboboxenLernziele.Zip(edt.getComboboxenFragen, Function(l, f) Tuple.Create(l, f)).ToList
    End Function
End Module
