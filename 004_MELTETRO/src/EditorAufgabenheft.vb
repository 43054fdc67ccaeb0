''' <summary>
''' Builds inside pnlContent a grid of drop-down boxes for choosing the questions of a question
''' booklet, and reports what the user picks. Assigning Sachgebiete rebuilds the grid: one column
''' per Sachgebiet, holding a label and, for each of its AnzahlPruefFragen slots, a Lernziel box
''' above a question box, each inside a black panel that forms its frame. The two boxes of a slot
''' are linked only through their control names, which share a "&lt;Kuerzel&gt;_&lt;index&gt;"
''' suffix; the event handlers, the random-fill methods and AuswahlSetzen all find the partner box
''' by rebuilding that name. Choosing a Lernziel refills its question box, and choosing
''' "Zufallswert" draws a real entry at random. Changes are reported through the events, which are
''' held back while bInit is True, and the AuswahlAlleZufall methods fill every slot at random, the
''' FK variant with per-Sachgebiet bounds on how many Typ "M" questions are drawn.
''' </summary>
Public Class EditorAufgabenheft

#Region "Eigenschaften"

    ''' <summary>
    ''' Multiplier for every size and position built in InitControls, set once by InitScale from the
    ''' width of btnScale; at 1.0 the unscaled pixel values below are used as they are.
    ''' </summary>
    Private m_gScale As Double ' gescalter Faktor
    Private m_Sachgebiete As IListSachgebiete
    ''' <summary>
    ''' Unscaled pixel measures, all assigned in the constructor; InitControls multiplies each of
    ''' them by m_gScale before using it.
    ''' </summary>
    Private m_WidthCbx As Int32
    Private m_HeightCbx As Int32
    Private m_DistanceCbx As Int32
    Private m_DistanceRows As Int32
    Private m_DistanceCols As Int32
    Private m_MarginLeft As Int32
    Private m_MarginTop As Int32
    Private m_WidthLbl As Int32
    Private m_HeightLbl As Int32
    ''' <summary>
    ''' The question last chosen or focused in any question box; it is reset to Nothing whenever a
    ''' Lernziel box changes, because that box's question list is rebuilt.
    ''' </summary>
    Private m_SelectedFrage As IFrage
    ''' <summary>
    ''' While True, the SelectedIndexChanged handlers update the boxes but raise none of their
    ''' events; InitControls sets it around the build, and callers can set it through bInit.
    ''' </summary>
    Private m_bInit As Boolean

    ''' <summary>
    ''' Unscaled height of every open drop-down list; it is multiplied by m_gScale like the other
    ''' measures.
    ''' </summary>
    Private Const m_cDropDownHeight As Int32 = 400

#End Region

#Region "Ereignisse"

    ''' <summary>
    ''' Raised with Nothing when a Lernziel box shows "Leer" or has no selection.
    ''' </summary>
    Public Event SelectedLernzielChanged(ByVal objLernziel As ILernziel)
    Public Event SelectedFrageChanged(ByVal objFrage As IFrage)
    ''' <summary>
    ''' Raised once at the end of InitControls, after all boxes exist and layout has been resumed.
    ''' </summary>
    Public Event ComboBoxenErzeugt()
    ''' <summary>
    ''' Raised after each selection change made outside initialisation, following the more specific
    ''' events.
    ''' </summary>
    Public Event AuswahlGeändert()

#End Region

#Region "Eigenschaften"

    ''' <summary>
    ''' Read-only view of m_SelectedFrage, which is kept current by both kinds of box handler.
    ''' </summary>
    ReadOnly Property SelectedFrage As IFrage
        Get
            Return m_SelectedFrage
        End Get
    End Property

    ''' <summary>
    ''' Setting this property clears and rebuilds the whole grid at once; assigning Nothing leaves
    ''' pnlContent empty.
    ''' </summary>
    Property Sachgebiete As IListSachgebiete
        Get
            Return Me.m_Sachgebiete
        End Get
        Set(ByVal value As IListSachgebiete)
            Me.m_Sachgebiete = value
            Me.InitControls()
        End Set
    End Property

    ''' <summary>
    ''' Collects the chosen questions in the order the panels stand in pnlContent.Controls, which is
    ''' the order InitControls added them.
    ''' </summary>
    Property AuswahlFragen As IListFragen
        Get
            Dim objListFragen As New ListFragen
            For Each objControl As Control In Me.pnlContent.Controls
                ' Only the frame panels of question boxes are visited; Lernziel panels and labels
                ' are passed over.
                If TypeOf objControl Is Panel AndAlso InStr(objControl.Name, "pnlFragen_") = 1 Then
                    For Each objControlFragen As Control In objControl.Controls
                        If TypeOf objControlFragen Is ComboBox Then
                            Dim cbx As ComboBox = objControlFragen
                            ' The "Leer" and "Zufallswert" strings and empty boxes are not IFrage,
                            ' so slots without a real question add nothing to the list.
                            If InStr(objControlFragen.Name, "cbxFragen_") = 1 AndAlso TypeOf cbx.SelectedItem Is IFrage Then
                                objListFragen.Add(cbx.SelectedItem)
                            End If
                        End If
                    Next
                End If
            Next
            Return objListFragen
        End Get
        Set(value As IListFragen)
        End Set
    End Property

    ''' <summary>
    ''' Public so that callers can also hold back the selection events while they change boxes in
    ''' code.
    ''' </summary>
    Public Property bInit As Boolean
        Get
            Return m_bInit
        End Get
        Set(value As Boolean)
            m_bInit = value
        End Set
    End Property

#End Region

#Region "Methoden für die Initialisierung"

    ''' <summary>
    ''' Recreates all labels, panels and boxes from m_Sachgebiete. Every Lernziel box gets the same
    ''' list: "Leer", then every Lernziel of every Thema in the Sachgebiet, then "Zufallswert".
    ''' Question boxes start empty and are filled only when their Lernziel box changes.
    ''' </summary>
    Private Sub InitControls()
        pnlContent.Controls.Clear()
        If Not m_Sachgebiete Is Nothing Then
            ' Called after Clear, so at this point only pnlContent itself is suspended while the
            ' controls are added.
            Me.m_SuspendLayout()
            ' Font
            Dim objFont As New System.Drawing.Font("Arial", 12, FontStyle.Bold)
            ' The new boxes must not fire selection events while they are being built.
            bInit = True
            For Idx_Sachgebiet As Int32 = 0 To m_Sachgebiete.Count - 1
                ' Sachgebiet
                Dim absLeft As Int32 = m_MarginLeft + (Idx_Sachgebiet * m_gScale * (m_WidthCbx + m_DistanceCols))
                Dim objSachgebiet As ISachgebiet = m_Sachgebiete(Idx_Sachgebiet)
                Dim absTop As Int32 = m_MarginTop
                Dim lbl As New Label
                lbl.Left = absLeft
                lbl.Top = absTop
                ' The label takes the column width and carries the Sachgebiet Kuerzel as its text.
                lbl.Width = m_gScale * m_WidthLbl
                lbl.Height = m_gScale * m_HeightLbl
                lbl.Text = objSachgebiet.Kuerzel.ToString
                lbl.Font = objFont
                ' Label names follow the same prefix-and-Kuerzel pattern as the box names below.
                lbl.Name = "lblSachgebiet_" & objSachgebiet.Kuerzel.ToString
                pnlContent.Controls.Add(lbl)
                ' One slot, each a Lernziel box above a question box, is built for every question
                ' the Sachgebiet requires.
                For Idx_Lernziel As Int32 = 0 To objSachgebiet.AnzahlPruefFragen - 1
                    ' Lernziel
                    absTop = m_gScale * (m_MarginTop + m_HeightLbl + m_DistanceRows) + (Idx_Lernziel * m_gScale * (2 * m_HeightCbx + m_DistanceRows + m_DistanceCbx))
                    Dim objPanelLernziel As New Panel

                    ' The panel is two pixels wider than the box it holds, so its black background
                    ' shows as a one-pixel frame on each side.
                    objPanelLernziel.Width = m_gScale * m_WidthCbx + 2 ' für den Pixelrahmen, wenn das Kontrollkästchen hervortreten soll
                    objPanelLernziel.Height = m_gScale * m_HeightCbx + 2 ' für den 1 Pixel Rahmen
                    ' At any scale other than 1.0 the panel gets the box's exact height, so no
                    ' frame shows above or below.
                    If m_gScale <> 1 Then objPanelLernziel.Height = m_gScale * m_HeightCbx 'else kein Rand
                    objPanelLernziel.BackColor = Color.Black
                    ' Shifting the panel up and left by one scaled pixel keeps the box it holds at
                    ' absTop and absLeft.
                    objPanelLernziel.Top = absTop - m_gScale * 1
                    objPanelLernziel.Left = absLeft - m_gScale * 1

                    Dim cbx As New SCCComboBox
                    cbx.Width = m_gScale * m_WidthCbx
                    cbx.Height = m_gScale * m_HeightCbx
                    ' The box is inset by one scaled pixel, leaving the frame visible on the top
                    ' and left.
                    cbx.Top = m_gScale * 1
                    cbx.Left = m_gScale * 1
                    cbx.DropDownStyle = ComboBoxStyle.DropDownList
                    cbx.FlatStyle = FlatStyle.Flat
                    cbx.BackColor = Color.White
                    cbx.Visible = True
                    ' The "<Kuerzel>_<index>" suffix is the same for the Lernziel box, the
                    ' question box and both their panels; every partner lookup depends on it.
                    cbx.Name = "cbxLernziele_" & objSachgebiet.Kuerzel.ToString & "_" & Idx_Lernziel.ToString
                    objPanelLernziel.Name = "pnlLernziele_" & objSachgebiet.Kuerzel.ToString & "_" & Idx_Lernziel.ToString

                    ' Index 0 is always "Leer" and the last index is always "Zufallswert", so the
                    ' real Lernziele occupy 1 to Count - 2; the random pickers depend on this
                    ' layout.
                    cbx.Items.Add("Leer")
                    For Each objThema As IThema In objSachgebiet.Themen
                        For Each objLernziel As ILernziel In objThema.Lernziele
                            cbx.Items.Add(objLernziel)
                        Next
                    Next
                    cbx.Items.Add("Zufallswert")
                    cbx.DropDownHeight = m_gScale * m_cDropDownHeight
                    ' Handlers are attached per box; each one works out which slot it belongs to
                    ' from the name of its sender.
                    AddHandler cbx.SelectedIndexChanged, AddressOf Me.cbxLernziel_SelectedIndexChanged
                    AddHandler cbx.GotFocus, AddressOf Me.cbxLernziel_GotFocus
                    objPanelLernziel.Controls.Add(cbx)
                    pnlContent.Controls.Add(objPanelLernziel)
                    ' Frage
                    absTop = absTop + m_gScale * m_HeightCbx + m_gScale * m_DistanceCbx
                    ' Panel anlegen
                    Dim objPanelFragen As New Panel

                    objPanelFragen.Width = m_gScale * m_WidthCbx + 2
                    If m_gScale <> 1 Then
                        objPanelFragen.Height = m_gScale * m_HeightCbx
                    Else
                        objPanelFragen.Height = m_gScale * m_HeightCbx + 2 ' für den 1 Pixel Rahmen
                    End If

                    objPanelFragen.BackColor = Color.Black
                    objPanelFragen.Top = absTop - m_gScale * 1
                    objPanelFragen.Left = absLeft - m_gScale * 1

                    ' The variable is reused; the Lernziel box was already added to its panel, so
                    ' it is not lost.
                    cbx = New SCCComboBox
                    cbx.Width = m_gScale * m_WidthCbx
                    cbx.Height = m_gScale * m_HeightCbx
                    ' Unlike the Lernziel box, this inset is one unscaled pixel.
                    cbx.Top = 1
                    cbx.Left = 1
                    cbx.DropDownStyle = ComboBoxStyle.DropDownList
                    cbx.FlatStyle = FlatStyle.Flat
                    ' The light yellow background sets question boxes apart from the white
                    ' Lernziel boxes.
                    cbx.BackColor = Color.FromArgb(255, 255, 192)
                    cbx.Visible = True
                    cbx.Name = "cbxFragen_" & objSachgebiet.Kuerzel.ToString & "_" & Idx_Lernziel.ToString
                    objPanelFragen.Name = "pnlFragen_" & objSachgebiet.Kuerzel.ToString & "_" & Idx_Lernziel.ToString

                    cbx.DropDownHeight = m_gScale * m_cDropDownHeight
                    AddHandler cbx.SelectedIndexChanged, AddressOf Me.cbxFragen_SelectedIndexChanged
                    AddHandler cbx.GotFocus, AddressOf Me.cbxFragen_GotFocus

                    objPanelFragen.Controls.Add(cbx)
                    pnlContent.Controls.Add(objPanelFragen)

                Next
            Next
            ' All panels are resumed before the event, so listeners see the finished layout.
            m_ResumeLayout()
            RaiseEvent ComboBoxenErzeugt()
            bInit = False
        End If
    End Sub

#End Region

#Region "Konstruktor"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The scale is read from btnScale after InitializeComponent has sized it, and before any
        ' box is built.
        InitScale()

        ' Unscaled layout in pixels; the label gets the same width as a box, so each column is
        ' m_WidthCbx wide.
        m_HeightCbx = 21
        m_WidthCbx = 69
        m_DistanceCbx = 3
        m_DistanceCols = 6
        m_DistanceRows = 8
        m_MarginLeft = 3
        m_MarginTop = 3
        m_HeightLbl = 19
        m_WidthLbl = m_WidthCbx
        m_SelectedFrage = Nothing
        pnlContent.ResumeLayout()
    End Sub

#End Region

#Region "Methoden"

    ''' <summary>
    ''' Rebuilds the partner question box for the chosen Lernziel, then clears the chosen question,
    ''' because the old one no longer belongs to the list.
    ''' </summary>
    Private Sub cbxLernziel_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cbx As ComboBox = sender
        ' For "cbxLernziele_A_2", Mid after the first underscore gives "A_2", so the partner names
        ' become "pnlFragen_A_2" and "cbxFragen_A_2".
        Dim strPnlFragen As String = "pnlFragen_" & Mid(cbx.Name, InStr(cbx.Name, "_") + 1)
        Dim strCbxFragen As String = "cbxFragen_" & Mid(cbx.Name, InStr(cbx.Name, "_") + 1)
        ' The question box is found by name through its frame panel, because it is a child of that
        ' panel and not of pnlContent.
        Dim cbxFragen As ComboBox = DirectCast(DirectCast(pnlContent.Controls(strPnlFragen), Panel).Controls(strCbxFragen), ComboBox)
        ' Clearing the items first keeps questions from an earlier Lernziel out of the new list.
        cbxFragen.Items.Clear()
        If TypeOf cbx.SelectedItem Is ILernziel Then
            Dim objLernziel As ILernziel = cbx.SelectedItem
            cbxFragen.Items.Add("Leer")
            For Each objFrage As IFrage In objLernziel.Fragen
                ' Locked questions are left out of the list; AuswahlSetzen adds one back only when
                ' a saved selection needs it.
                If objFrage.Gesperrt = False Then
                    cbxFragen.Items.Add(objFrage)
                End If
            Next
            cbxFragen.Items.Add("Zufallswert")
            If Not m_bInit Then
                RaiseEvent SelectedLernzielChanged(objLernziel)
            End If
        Else
            ' The last entry is "Zufallswert"; "Leer" and no selection both fall through to the
            ' else branch and report Nothing.
            If cbx.SelectedIndex = cbx.Items.Count - 1 Then
                Dim objLernziel As ILernziel
                ' With four Lernziele, Count is 6 and Rnd() * 3 lies in [0, 3); CInt rounds that
                ' to 0 to 3, so the index is 1 to 4 and never "Leer" or "Zufallswert".
                Dim randomIndex As Int32 = 1 + CInt(Rnd() * (cbx.Items.Count - 3))
                ' Setting SelectedIndex re-enters this handler with a real Lernziel, which fills
                ' the question box before this call goes on to raise its own events.
                cbx.SelectedIndex = randomIndex
                objLernziel = cbx.SelectedItem
                If Not m_bInit Then
                    RaiseEvent SelectedLernzielChanged(objLernziel)
                End If
            Else
                If Not m_bInit Then
                    RaiseEvent SelectedLernzielChanged(Nothing)
                End If
            End If
        End If
        ' Whatever was chosen, the question selection starts over, because the question list has
        ' just been rebuilt or cleared.
        m_SelectedFrage = Nothing
        If Not m_bInit Then
            RaiseEvent SelectedFrageChanged(Nothing)
        End If
        If Not m_bInit Then
            RaiseEvent AuswahlGeändert()
        End If
    End Sub

    ''' <summary>
    ''' Focusing a Lernziel box reports the current state of its slot again, so listeners follow the
    ''' slot the user is working in; these events ignore m_bInit.
    ''' </summary>
    Private Sub cbxLernziel_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cbx As ComboBox = sender
        Dim strPnlFragen As String = "pnlFragen_" & Mid(cbx.Name, InStr(cbx.Name, "_") + 1)
        Dim strCbxFragen As String = "cbxFragen_" & Mid(cbx.Name, InStr(cbx.Name, "_") + 1)
        Dim cbxFragen As ComboBox = DirectCast(DirectCast(pnlContent.Controls(strPnlFragen), Panel).Controls(strCbxFragen), ComboBox)
        If TypeOf cbx.SelectedItem Is ILernziel Then
            RaiseEvent SelectedLernzielChanged(cbx.SelectedItem)
        Else
            RaiseEvent SelectedLernzielChanged(Nothing)
        End If
        ' The partner question box decides m_SelectedFrage, so focus changes also move the
        ' selected question.
        If TypeOf cbxFragen.SelectedItem Is IFrage Then
            m_SelectedFrage = cbxFragen.SelectedItem
            RaiseEvent SelectedFrageChanged(m_SelectedFrage)
        Else
            m_SelectedFrage = Nothing
            RaiseEvent SelectedFrageChanged(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Records the chosen question, replacing "Zufallswert" with a random real question first.
    ''' </summary>
    Private Sub cbxFragen_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cbx As ComboBox = sender
        If TypeOf cbx.SelectedItem Is IFrage Then
            m_SelectedFrage = cbx.SelectedItem
            If Not m_bInit Then
                RaiseEvent SelectedFrageChanged(m_SelectedFrage)
            End If
        Else
            ' An empty box also lands here, because SelectedIndex -1 equals Count - 1 = -1; the
            ' Count < 3 test then reports Nothing.
            If cbx.SelectedIndex = cbx.Items.Count - 1 Then
                ' Fewer than three items means there is no real question between "Leer" and
                ' "Zufallswert", so there is nothing to draw.
                If cbx.Items.Count < 3 Then
                    m_SelectedFrage = Nothing
                    If Not m_bInit Then
                        RaiseEvent SelectedFrageChanged(Nothing)
                    End If
                Else
                    ' Same range as the Lernziel pick: with five questions, Count is 7 and the
                    ' index falls in 1 to 5. Setting it re-enters this handler, which raises
                    ' SelectedFrageChanged for the drawn question as well.
                    Dim randomIndex As Int32 = 1 + CInt(Rnd() * (cbx.Items.Count - 3))
                    cbx.SelectedIndex = randomIndex
                    m_SelectedFrage = cbx.SelectedItem
                    If Not m_bInit Then
                        RaiseEvent SelectedFrageChanged(m_SelectedFrage)
                    End If
                End If
            Else
                m_SelectedFrage = Nothing
                If Not m_bInit Then
                    RaiseEvent SelectedFrageChanged(Nothing)
                End If
            End If
        End If
        If Not m_bInit Then
            RaiseEvent AuswahlGeändert()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of cbxLernziel_GotFocus: it finds the partner Lernziel box by name and reports both
    ''' boxes of the slot.
    ''' </summary>
    Private Sub cbxFragen_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim cbxFragen As ComboBox = sender
        Dim strPnlLernziele As String = "pnlLernziele_" & Mid(cbxFragen.Name, InStr(cbxFragen.Name, "_") + 1)
        Dim strCbxLernziele As String = "cbxLernziele_" & Mid(cbxFragen.Name, InStr(cbxFragen.Name, "_") + 1)
        Dim cbxLernziele As ComboBox = DirectCast(DirectCast(pnlContent.Controls(strPnlLernziele), Panel).Controls(strCbxLernziele), ComboBox)
        If TypeOf cbxLernziele.SelectedItem Is ILernziel Then
            RaiseEvent SelectedLernzielChanged(cbxLernziele.SelectedItem)
        Else
            RaiseEvent SelectedLernzielChanged(Nothing)
        End If
        If TypeOf cbxFragen.SelectedItem Is IFrage Then
            m_SelectedFrage = cbxFragen.SelectedItem
            RaiseEvent SelectedFrageChanged(m_SelectedFrage)
        Else
            m_SelectedFrage = Nothing
            RaiseEvent SelectedFrageChanged(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Fills the boxes of Sachgebiete A to N in turn, each with a fixed lower and upper bound on
    ''' its count of Typ "M" questions. It returns the total of those questions, or -1 as soon as
    ''' one Sachgebiet fails all its attempts; the Sachgebiete filled before that keep their random
    ''' picks.
    ''' </summary>
    Public Function AuswahlAlleZufallFK() As Int32
        Dim objRandom As New Random
        ' MA zuweisen
        Dim iAnzahlEinsMA As Int32 = -1
        Dim iDiffAnzahlMALastSachgebiet As Integer = 0
        Dim iAnzahlMA As Integer = 0
        ' Each Sachgebiet gets up to 15 calls; a call returns -1 when it gives up.
        Const c_iAnzanhlVersuche As Int32 = 15
        Dim iAnzVersuche As Integer = 0

        ' iAnzahlEinsMA starts at -1, so the loop always makes at least one attempt.
        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            Dim iAnzMAMin As Integer = 2
            Dim iAnzMAMax As Integer = 2
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("A", 5, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If
        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA
        ' Ceiling(5 / 2) is 3; A must yield exactly 2, so the difference carried forward is 1.
        iDiffAnzahlMALastSachgebiet = Math.Ceiling(5.0 / 2.0) - iAnzahlEinsMA

        iAnzahlEinsMA = -1
        iAnzVersuche = 0
        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            ' With the difference of 1 from A, the bounds become 3 + 1 - 1 = 3 to 3.
            Dim iAnzMAMin As Integer = Math.Ceiling(5.0 / 2.0) + iDiffAnzahlMALastSachgebiet - 1
            Dim iAnzMAMax As Integer = Math.Ceiling(5.0 / 2.0)
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("B", 5, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If

        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA
        iDiffAnzahlMALastSachgebiet = Math.Ceiling(5.0 / 2.0) - iAnzahlEinsMA

        iAnzahlEinsMA = -1
        iAnzVersuche = 0
        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            Dim iAnzMAMin As Integer = 0
            Dim iAnzMAMax As Integer = 2
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("C", 5, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If

        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA
        iDiffAnzahlMALastSachgebiet = Math.Ceiling(5.0 / 2.0) - iAnzahlEinsMA

        iAnzahlEinsMA = -1
        iAnzVersuche = 0

        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            Dim iAnzMAMin As Integer = 3
            Dim iAnzMAMax As Integer = 3
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("D", 5, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If
        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA
        iDiffAnzahlMALastSachgebiet = Math.Ceiling(5.0 / 2.0) - iAnzahlEinsMA

        iAnzahlEinsMA = -1
        iAnzVersuche = 0

        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            ' D must yield exactly 3, so the carried difference is 0 and E is allowed 3 + 0 - 1 =
            ' 2 up to 3.
            Dim iAnzMAMin As Integer = Math.Ceiling(5.0 / 2.0) + iDiffAnzahlMALastSachgebiet - 1
            Dim iAnzMAMax As Integer = Math.Ceiling(5.0 / 2.0)
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("E", 5, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If
        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA
        iDiffAnzahlMALastSachgebiet = Math.Ceiling(5.0 / 2.0) - iAnzahlEinsMA

        iAnzahlEinsMA = -1
        iAnzVersuche = 0

        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            Dim iAnzMAMin As Integer = 3
            Dim iAnzMAMax As Integer = 3
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("F", 6, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If
        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA

        iAnzahlEinsMA = -1
        iAnzVersuche = 0

        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            Dim iAnzMAMin As Integer = 1
            Dim iAnzMAMax As Integer = 1
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("G", 2, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If
        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA

        iAnzahlEinsMA = -1
        iAnzVersuche = 0

        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            Dim iAnzMAMin As Integer = 3
            Dim iAnzMAMax As Integer = 3
            ' Only the later assignments of 3 reach the call, so H must end with exactly three Typ
            ' "M" questions.
            iAnzMAMin = Math.Ceiling(7.0 / 2.0) + iDiffAnzahlMALastSachgebiet - 1
            iAnzMAMax = Math.Ceiling(7.0 / 2.0)
            iAnzMAMin = 3
            iAnzMAMax = 3
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("H", 7, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If
        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA
        iDiffAnzahlMALastSachgebiet = Math.Ceiling(7.0 / 2.0) - iAnzahlEinsMA

        iAnzahlEinsMA = -1
        iAnzVersuche = 0

        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            Dim iAnzMAMin As Integer = 3
            Dim iAnzMAMax As Integer = 3
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("I", 6, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If
        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA

        iAnzahlEinsMA = -1
        iAnzVersuche = 0

        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            Dim iAnzMAMin As Integer = 3
            Dim iAnzMAMax As Integer = 3
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("J", 6, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If
        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA

        iAnzahlEinsMA = -1
        iAnzVersuche = 0

        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            Dim iAnzMAMin As Integer = 4
            Dim iAnzMAMax As Integer = 4
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("K", 7, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If
        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA
        iDiffAnzahlMALastSachgebiet = Math.Ceiling(7.0 / 2.0) - iAnzahlEinsMA
        iAnzahlEinsMA = -1
        iAnzVersuche = 0

        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            Dim iAnzMAMin As Integer = 2
            Dim iAnzMAMax As Integer = 2
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("L", 4, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If
        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA

        iAnzahlEinsMA = -1
        iAnzVersuche = 0

        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            Dim iAnzMAMin As Integer = 1
            Dim iAnzMAMax As Integer = 1
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("M", 3, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If
        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA
        iDiffAnzahlMALastSachgebiet = Math.Ceiling(3.0 / 2.0) - iAnzahlEinsMA
        iAnzahlEinsMA = -1
        iAnzVersuche = 0

        Do While iAnzahlEinsMA = -1 And iAnzVersuche < c_iAnzanhlVersuche
            Dim iAnzMAMin As Integer = 2
            Dim iAnzMAMax As Integer = 2
            iAnzahlEinsMA = AuswahlAlleZufallFKSachgebiet("N", 4, iAnzMAMin, iAnzMAMax)
            iAnzVersuche += 1
        Loop
        If iAnzahlEinsMA = -1 Then
            Return -1
        End If
        iAnzahlMA = iAnzahlMA + iAnzahlEinsMA

        ' The sum over all fourteen Sachgebiete of their counts of Typ "M" questions.
        Return iAnzahlMA
    End Function

    ''' <summary>
    ''' Fills every slot of one Sachgebiet with a random Lernziel and question, with no Lernziel or
    ''' question used twice, and repeats the whole Sachgebiet until the Typ "M" count falls within
    ''' iAnzMAMin to iAnzMAMax. It returns that count, or -1 when a slot runs out of attempts.
    ''' </summary>
    Public Function AuswahlAlleZufallFKSachgebiet(ByVal strSachgebiet As String, ByVal iAnzGesamt As Int32, ByVal iAnzMAMin As Int32, iAnzMAMax As Int32) As Int32
        Dim objListFragen As New List(Of IFrage)
        Dim objListLernziele As New List(Of ILernziel)
        ' Starts below any bound, so the retry loop always runs at least once.
        Dim iAnzahlMA As Int32 = -1
        Dim bMAMaxPossible As Boolean = False

        Do While iAnzahlMA < iAnzMAMin Or iAnzahlMA > iAnzMAMax

            ' Each new attempt discards the lists and count of the one before; the boxes are
            ' simply overwritten.
            iAnzahlMA = 0
            objListLernziele.Clear()
            objListFragen.Clear()

            For Each objGroupBox As Control In pnlContent.Controls
                ' Matching is by prefix, so strSachgebiet selects the panels whose Kuerzel begins
                ' with that text.
                If TypeOf objGroupBox Is Panel AndAlso InStr(objGroupBox.Name, "pnlLernziele_" & strSachgebiet) = 1 Then

                    For Each objControl As Control In objGroupBox.Controls
                        If TypeOf objControl Is ComboBox AndAlso InStr(objControl.Name, "cbxLernziele_" & strSachgebiet) = 1 Then
                            Dim notFound As Boolean = False
                            ' iEscape counts the draws for this slot; after more than seven the
                            ' whole call gives up with -1.
                            Dim iEscape As Int32 = 0
                            Do Until notFound
                                Dim cbxLernziele As ComboBox = objControl
                                Dim notFoundFrage As Boolean = False
                                Dim bSuchfrage As Boolean
                                Dim objDstLernziel As ILernziel = Nothing
                                ' This loop also repeats when the question search below found no
                                ' usable question, so a new Lernziel is drawn for the same slot.
                                Do While Not notFoundFrage Or bMAMaxPossible
                                    If iEscape > 7 Then Return -1
                                    iEscape += 1
                                    bSuchfrage = False
                                    bMAMaxPossible = False
                                    objDstLernziel = Nothing
                                    Do While Not bSuchfrage
                                        ' Setting SelectedIndex fires
                                        ' cbxLernziel_SelectedIndexChanged, which fills the
                                        ' partner question box read below.
                                        Dim randomIndexLernziel As Int32 = 1 + CInt(Rnd() * (cbxLernziele.Items.Count - 3))
                                        cbxLernziele.SelectedIndex = randomIndexLernziel
                                        objDstLernziel = cbxLernziele.SelectedItem
                                        ' A Lernziel may serve only one slot per attempt; a repeat
                                        ' costs one more step of iEscape.
                                        If Not objListLernziele.Contains(objDstLernziel) Then
                                            objListLernziele.Add(objDstLernziel)
                                            bSuchfrage = True
                                        Else
                                            iEscape += 1
                                            If iEscape > 7 Then Return -1
                                        End If
                                    Loop
                                    ' The Lernziel is kept only if at least one of its questions
                                    ' has not been picked yet.
                                    Dim fNotFound As Boolean = True
                                    For Each objDstFrage As IFrage In objDstLernziel.Fragen
                                        If Not objListFragen.Contains(objDstFrage) Then
                                            fNotFound = False
                                            Exit For
                                        End If
                                    Next
                                    If Not fNotFound Then
                                        notFoundFrage = True
                                    End If
                                Loop

                                Dim strPnlFragen As String = "pnlFragen_" & Mid(cbxLernziele.Name, InStr(cbxLernziele.Name, "_") + 1)
                                Dim strCbxFragen As String = "cbxFragen_" & Mid(cbxLernziele.Name, InStr(cbxLernziele.Name, "_") + 1)
                                ' The partner question box is found by the shared name suffix, as
                                ' in the event handlers.
                                Dim cbxFragen As ComboBox = DirectCast(DirectCast(pnlContent.Controls(strPnlFragen), Panel).Controls(strCbxFragen), ComboBox)

                                '**************************************************** suche der Frage
                                notFoundFrage = False
                                Do While Not notFoundFrage
                                    ' Once the upper bound is reached, only questions of another
                                    ' type may follow; if no item's text contains "-F", this
                                    ' Lernziel is given up and a new one is drawn.
                                    If iAnzahlMA = iAnzMAMax Then ' es müssen MA angesetzt werden
                                        bMAMaxPossible = True
                                        For iFrage As Int32 = 0 To cbxFragen.Items.Count - 1
                                            If cbxFragen.Items(iFrage).ToString.Contains("-F") Then
                                                bMAMaxPossible = False
                                                Exit For
                                            End If
                                        Next
                                        If bMAMaxPossible Then
                                            Exit Do
                                        End If
                                    End If


                                    ' With no real question in the box, the same flag sends the
                                    ' search back to draw another Lernziel.
                                    If cbxFragen.Items.Count < 3 Then
                                        bMAMaxPossible = True
                                        Exit Do
                                    Else
                                        Dim randomIndexFrage As Int32 = 1 + CInt(Rnd() * (cbxFragen.Items.Count - 3))
                                        cbxFragen.SelectedIndex = randomIndexFrage
                                        Dim objFrage As IFrage = cbxFragen.SelectedItem
                                        ' A Typ "F" question while still below the minimum, or a
                                        ' Typ "M" question at the maximum, is rejected; the slot
                                        ' then draws a new Lernziel.
                                        If (iAnzahlMA < iAnzMAMin And objFrage.Typ = "F") Or (iAnzahlMA = iAnzMAMax And objFrage.Typ = "M") Then
                                            notFoundFrage = True
                                            ' Freeing the Lernziel lets it be drawn again later;
                                            ' otherwise it would stay blocked, though its slot
                                            ' ended empty.
                                            objListLernziele.Remove(objDstLernziel) 'bei der nächsten Suche nach einer Frage muss sonst immer die gleiche Frage auftauchen
                                            bSuchfrage = False
                                        Else
                                            ' A question already used in this attempt is drawn
                                            ' again from the same box.
                                            If Not objListFragen.Contains(objFrage) Then
                                                notFoundFrage = True
                                                notFound = True
                                                'der GESPERRT Eigenschaft muss nicht mehr gesetzt werden
                                                objListFragen.Add(objFrage)
                                                If objFrage.Typ = "M" Then
                                                    iAnzahlMA = iAnzahlMA + 1
                                                End If
                                            End If
                                        End If
                                    End If
                                Loop
                            Loop
                        End If
                    Next
                End If
            Next
        Loop
        ' Only reached when the count lies within the bounds.
        Return iAnzahlMA
    End Function

    ''' <summary>
    ''' Fills every slot of the grid with a random Lernziel and question, with none used twice, and
    ''' no bounds on type. It returns the number of Typ "M" questions drawn, or -1 when a slot needs
    ''' more than seven draws.
    ''' </summary>
    Public Function AuswahlAlleZufallMA() As Int32

        Dim objListFragen As New List(Of IFrage)
        Dim objListLernziele As New List(Of ILernziel)
        Dim bMAMaxPossible As Boolean = False
        Dim iAnzahlMA As Int32 = 0
        ' Slots are visited in pnlContent.Controls order, so the used lists carry over from one
        ' Sachgebiet to the next.
        For Each objGroupBox As Control In pnlContent.Controls
            If TypeOf objGroupBox Is Panel AndAlso InStr(objGroupBox.Name, "pnlLernziele_") = 1 Then
                For Each objControl As Control In objGroupBox.Controls
                    If TypeOf objControl Is ComboBox AndAlso InStr(objControl.Name, "cbxLernziele_") = 1 Then
                        Dim cbxLernziele As ComboBox = objControl
                        Dim notFoundFrage As Boolean = False
                        Dim iEscape As Int32 = 0
                        ' A Lernziel whose box holds no question, all of them locked, is drawn again.
                        Do
                            ' The loop repeats while the previous pick had no usable question,
                            ' which the flag set below reports.
                            Do While Not notFoundFrage Or bMAMaxPossible
                                If iEscape > 7 Then Return -1
                                iEscape += 1
                                bMAMaxPossible = False
                                Dim bSuchfrage As Boolean = False
                                Dim objDstLernziel As ILernziel = Nothing
                                Do While Not bSuchfrage
                                    Dim randomIndexLernziel As Int32 = 1 + CInt(Rnd() * (cbxLernziele.Items.Count - 3))
                                    cbxLernziele.SelectedIndex = randomIndexLernziel
                                    objDstLernziel = cbxLernziele.SelectedItem
                                    If Not objListLernziele.Contains(objDstLernziel) Then
                                        objListLernziele.Add(objDstLernziel)
                                        bSuchfrage = True
                                    Else
                                        iEscape += 1
                                        If iEscape > 7 Then Return -1
                                    End If
                                Loop
                                Dim fNotFound As Boolean = True
                                For Each objDstFrage As IFrage In objDstLernziel.Fragen
                                    If Not objListFragen.Contains(objDstFrage) Then
                                        fNotFound = False
                                        Exit For
                                    End If
                                Next
                                If Not fNotFound Then
                                    notFoundFrage = True
                                End If
                            Loop

                            Dim strPnlFragen As String = "pnlFragen_" & Mid(cbxLernziele.Name, InStr(cbxLernziele.Name, "_") + 1)
                            Dim strCbxFragen As String = "cbxFragen_" & Mid(cbxLernziele.Name, InStr(cbxLernziele.Name, "_") + 1)
                            Dim cbxFragen As ComboBox = DirectCast(DirectCast(pnlContent.Controls(strPnlFragen), Panel).Controls(strCbxFragen), ComboBox)

                            '**************************************************** suche der Frage
                            notFoundFrage = False
                            Do While Not notFoundFrage
                                ' With fewer than three items there is only "Leer" and
                                ' "Zufallswert", so the flag forces a new Lernziel.
                                If cbxFragen.Items.Count < 3 Then
                                    bMAMaxPossible = True
                                    Exit Do
                                Else
                                    ' Drawn questions that repeat are drawn again from the same
                                    ' box until an unused one comes up.
                                    Dim randomIndexFrage As Int32 = 1 + CInt(Rnd() * (cbxFragen.Items.Count - 3))
                                    cbxFragen.SelectedIndex = randomIndexFrage
                                    Dim objFrage As IFrage = cbxFragen.SelectedItem
                                    If Not objListFragen.Contains(objFrage) Then
                                        notFoundFrage = True
                                        objListFragen.Add(objFrage)
                                        If objFrage.Typ = "M" Then
                                            iAnzahlMA = iAnzahlMA + 1
                                        End If
                                    End If
                                End If
                            Loop
                        Loop While bMAMaxPossible
                    End If
                Next
            End If
        Next
        ' Counts only Typ "M" questions; all other picks are not counted.
        Return iAnzahlMA
    End Function

    ''' <summary>
    ''' Clears the selection of every box, Lernziel boxes first; each change fires the handlers and
    ''' so the events, unless bInit is set.
    ''' </summary>
    Public Sub AuswahlAufheben()
        Dim objListComboboxenLernziele As List(Of ComboBox) = Me.getComboboxenLernziele()
        Dim objListComboboxenFragen As List(Of ComboBox) = Me.getComboboxenFragen()
        For Each cbx As ComboBox In objListComboboxenLernziele
            cbx.SelectedIndex = -1
        Next
        For Each cbx As ComboBox In objListComboboxenFragen
            cbx.SelectedIndex = -1
        Next
    End Sub

    ''' <summary>
    ''' Writes a saved list of questions back into the grid. The list is walked in step with the
    ''' Lernziel boxes, so it must be ordered by Sachgebiet in the same order as the boxes.
    ''' </summary>
    Public Sub AuswahlSetzen(ByVal objListFragen As ListFragen)
        AuswahlAufheben()
        Dim objListComboboxenLernziele As List(Of ComboBox) = Me.getComboboxenLernziele()
        Dim objListComboboxenFragen As List(Of ComboBox) = Me.getComboboxenFragen()
        Dim posFrage As Int32 = 0
        For iLernzielCbx As Int32 = 0 To objListComboboxenLernziele.Count - 1
            ' Stops once every question has a slot; the slots that remain stay cleared.
            If posFrage + 1 > objListFragen.Count Then
                Exit For
            Else
                ' Character 13 of "cbxLernziele_..." is the first character of the Kuerzel in the
                ' box name; boxes of an earlier Sachgebiet are skipped until the current
                ' question's Sachgebiet is reached.
                If objListComboboxenLernziele(iLernzielCbx).Name(13) >= objListFragen(posFrage).Lernziel.Thema.Sachgebiet.Kuerzel Then
                    If objListComboboxenLernziele(iLernzielCbx).Name(13) = objListFragen(posFrage).Lernziel.Thema.Sachgebiet.Kuerzel Then
                        ' The Lernziel is found by matching its text to the first three characters
                        ' of the question's Kuerzel; selecting it refills the partner question
                        ' box.
                        objListComboboxenLernziele(iLernzielCbx).SelectedItem = objListComboboxenLernziele(iLernzielCbx).Items(objListComboboxenLernziele(iLernzielCbx).FindStringExact(objListFragen(posFrage).Kuerzel.Substring(0, 3)))
                        Try
                            ' Both box lists come from pnlContent in creation order, so the same
                            ' index addresses the two boxes of one slot.
                            objListComboboxenFragen(iLernzielCbx).SelectedItem = objListComboboxenFragen(iLernzielCbx).Items(objListComboboxenFragen(iLernzielCbx).FindStringExact(objListFragen(posFrage).Kuerzel))
                        Catch ex As ArgumentException
                            objListComboboxenFragen(iLernzielCbx).Items.Add(objListFragen(posFrage))
                            objListComboboxenFragen(iLernzielCbx).SelectedItem = objListComboboxenFragen(iLernzielCbx).Items(objListComboboxenFragen(iLernzielCbx).FindStringExact(objListFragen(posFrage).Kuerzel))
                        End Try
                        ' Only a placed question advances the list; a skipped box leaves it at the
                        ' same question.
                        posFrage += 1
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the Lernziel boxes in the order their panels stand in pnlContent.Controls.
    ''' </summary>
    Public Function getComboboxenLernziele() As List(Of ComboBox)
        Dim objListComboBox As New List(Of ComboBox)
        For Each objControlPnl As Control In pnlContent.Controls
            If TypeOf objControlPnl Is Panel AndAlso InStr(objControlPnl.Name, "pnlLernziele_") = 1 Then
                For Each objControl As Control In objControlPnl.Controls
                    If TypeOf objControl Is ComboBox AndAlso InStr(objControl.Name, "cbxLernziele_") = 1 Then
                        Dim cbx As ComboBox = CType(objControl, ComboBox)
                        objListComboBox.Add(cbx)
                    End If
                Next
            End If
        Next
        Return objListComboBox
    End Function

    ''' <summary>
    ''' Returns the question boxes in the same order, so index i here belongs to the same slot as
    ''' index i in getComboboxenLernziele.
    ''' </summary>
    Public Function getComboboxenFragen() As List(Of ComboBox)
        Dim objListComboBox As New List(Of ComboBox)
        For Each objControlPnl As Control In pnlContent.Controls
            If TypeOf objControlPnl Is Panel AndAlso InStr(objControlPnl.Name, "pnlFragen_") = 1 Then
                For Each objControl As Control In objControlPnl.Controls
                    If TypeOf objControl Is ComboBox AndAlso InStr(objControl.Name, "cbxFragen_") = 1 Then
                        Dim cbx As ComboBox = CType(objControl, ComboBox)
                        objListComboBox.Add(cbx)
                    End If
                Next
            End If
        Next
        Return objListComboBox
    End Function

    ''' <summary>
    ''' Suspends the frame panels first, then pnlContent, so no layout runs while many controls
    ''' change.
    ''' </summary>
    Public Sub m_SuspendLayout()
        For Each objPnl As Control In pnlContent.Controls
            Dim pnl As Panel
            If TypeOf objPnl Is Panel Then
                pnl = objPnl
                pnl.SuspendLayout()
            End If
        Next
        pnlContent.SuspendLayout()
    End Sub

    ''' <summary>
    ''' Counterpart of m_SuspendLayout, resuming the frame panels and then pnlContent.
    ''' </summary>
    Public Sub m_ResumeLayout()
        For Each objPnl As Control In pnlContent.Controls
            Dim pnl As Panel
            If TypeOf objPnl Is Panel Then
                pnl = objPnl
                pnl.ResumeLayout()
            End If
        Next
        pnlContent.ResumeLayout()
    End Sub

    ''' <summary>
    ''' The scale is the client width of btnScale divided by 75, rounded to three decimals: a width
    ''' of 75 gives 1.0 and a width of 94 gives 1.253.
    ''' </summary>
    Sub InitScale()
        m_gScale = Math.Round(btnScale.ClientRectangle.Width / 75, 3)
    End Sub

#End Region

End Class
