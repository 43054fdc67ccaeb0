Namespace My

	Partial Class MyApplication
		Private m_Attendant As Attendant
		Private m_flgFührungskräfte As Boolean
		Private m_LLLic As String = "<LISTLABEL_LICENSE_KEY>"

		''' <summary>
		''' Runs once per launch, so all forms share a single Attendant.
		''' </summary>
		Private Sub MyApplication_Startup(ByVal sender As Object,
											 ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
			'Hier erzeugen wir einmal das Attendant Objekt um die Bearbeitung von dauerhaft gehaltener Daten 
			'einfacher zu machen z.B die Ziele und Aufgaben
			m_Attendant = New Attendant
		End Sub

		''' <summary>
		''' Nothing until the Startup event has run; afterwards this one instance is shared by the
		''' whole application.
		''' </summary>
		Public ReadOnly Property Attendant As Attendant
			Get
				Return m_Attendant
			End Get
		End Property
		Public Property Führungskräfte As Boolean
			Get
				Return m_flgFührungskräfte
			End Get
			Set
				m_flgFührungskräfte = Value
			End Set
		End Property
		Public ReadOnly Property LLLic As String
			Get
				Return m_LLLic
			End Get
		End Property

	End Class

End Namespace
