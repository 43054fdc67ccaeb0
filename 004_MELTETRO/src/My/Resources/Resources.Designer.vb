Option Strict On
Option Explicit On


Namespace My.Resources
	
	'''<summary>
	'''  A strongly-typed resource class, for looking up localized strings, etc.
	'''</summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
	 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
	 Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
	 Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
	Friend Module Resources

		Private resourceMan As Global.System.Resources.ResourceManager

		Private resourceCulture As Global.System.Globalization.CultureInfo

		'''<summary>
		'''  Returns the cached ResourceManager instance used by this class.
		'''</summary>
		<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
		Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
			Get
				If Object.ReferenceEquals(resourceMan, Nothing) Then
					Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MELTETRO.Resources", GetType(Resources).Assembly)
					resourceMan = temp
				End If
				Return resourceMan
			End Get
		End Property

		'''<summary>
		'''  Overrides the current thread's CurrentUICulture property for all
		'''  resource lookups using this strongly typed resource class.
		'''</summary>
		<Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
		Friend Property Culture() As Global.System.Globalization.CultureInfo
			Get
				Return resourceCulture
			End Get
			Set(ByVal value As Global.System.Globalization.CultureInfo)
				resourceCulture = value
			End Set
		End Property

		Friend ReadOnly Property aufgabenheft_laden() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("aufgabenheft_laden", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property auswahl_aufheben() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("auswahl_aufheben", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property beenden() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("beenden", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property ergebnisse_uebermitteln() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("ergebnisse_uebermitteln", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property generieren() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("generieren", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property gesamtkatalog() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("gesamtkatalog", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property hilfe() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("hilfe", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property link_weitergeben2() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("link_weitergeben2", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property loesung_anzeigen() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("loesung_anzeigen", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property loesung_anzeigen_disabled() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("loesung_anzeigen_disabled", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property loesung_verbergen() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("loesung_verbergen", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property loesungsanzeige_freigeben() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("loesungsanzeige_freigeben", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property loesungsanzeige_verbergen() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("loesungsanzeige_verbergen", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property Print() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("Print", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property PrintHS() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("PrintHS", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property SCC_Layout() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("SCC_Layout", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property ZoomIn() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("ZoomIn", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property ZoomOut() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("ZoomOut", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property

		Friend ReadOnly Property Zufall() As System.Drawing.Bitmap
			Get
				Dim obj As Object = ResourceManager.GetObject("Zufall", resourceCulture)
				Return CType(obj,System.Drawing.Bitmap)
			End Get
		End Property
	End Module
End Namespace
