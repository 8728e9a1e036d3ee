''' <summary>
''' Keeps program-wide settings in Shared fields behind plain get/set properties, so every caller
''' reads and writes one common copy without creating instances. clsDosierung holds the run
''' settings: mode, duration, increments, pause, count and retraction. clsParameter holds the
''' selected pump, density, calibration factor, serial port and display flags. The gear and encoder
''' are not stored separately but read through the selected pump.
''' </summary>
Public Class clsDosierung

	Public Enum EnumModus
		Dosierung
		Förderung
		Potentiometer
		Programm
		Direkt
	End Enum

	Private Shared _inkremente As Long = 0
	Private Shared _pause As Long = 0
	Private Shared _endlos As Boolean = False
	''' <summary>
	''' Setters store values unchecked: nothing here keeps Anzahl at or below MaxAnzahl or rejects
	''' negative numbers.
	''' </summary>
	Private Shared _anzahl As Long = 0
	Private Shared _maxanzahl As Long = 0

	''' <summary>
	''' Until a caller sets Modus, it reads as Dosierung.
	''' </summary>
	Private Shared _modus As EnumModus = EnumModus.Dosierung
	Private Shared _dauer As Long = 0
	Private Shared _rückzug As Boolean = False
	Private Shared _inkrementerückzug As Long = 0
	Private Shared _rückzugaktiv As Boolean = False

	Public Shared Property Modus() As EnumModus
		Get
			Return _modus
		End Get
		Set(ByVal Value As EnumModus)
			_modus = Value
		End Set
	End Property

	Public Shared Property Dauer() As Long
		Get
			Return _dauer
		End Get
		Set(ByVal Value As Long)
			_dauer = Value
		End Set
	End Property
	Public Shared Property Inkremente() As Long
		Get
			Return _inkremente
		End Get
		Set(ByVal Value As Long)
			_inkremente = Value
		End Set
	End Property
	Public Shared Property Pause() As Long
		Get
			Return _pause
		End Get
		Set(ByVal Value As Long)
			_pause = Value
		End Set
	End Property

	Public Shared Property Anzahl() As Long
		Get
			Return _anzahl
		End Get
		Set(ByVal Value As Long)
			_anzahl = Value
		End Set
	End Property
	Public Shared Property MaxAnzahl() As Long
		Get
			Return _maxanzahl
		End Get
		Set(ByVal Value As Long)
			_maxanzahl = Value
		End Set
	End Property

	Public Shared Property Endlos() As Boolean
		Get
			Return _endlos
		End Get
		Set(ByVal Value As Boolean)
			_endlos = Value
		End Set
	End Property

	Public Shared Property Rückzug() As Boolean
		Get
			Return _rückzug
		End Get
		Set(ByVal Value As Boolean)
			_rückzug = Value
		End Set
	End Property
	Public Shared Property InkrementeRückzug() As Long
		Get
			Return _inkrementerückzug
		End Get
		Set(ByVal Value As Long)
			_inkrementerückzug = Value
		End Set
	End Property
	Public Shared Property RückzugAktiv() As Boolean
		Get
			Return _rückzugaktiv
		End Get
		Set(ByVal Value As Boolean)
			_rückzugaktiv = Value
		End Set
	End Property

End Class
Public Class clsParameter

	''' <summary>
	''' Starts as a new clsPumpe so GewähltesGetriebe and GewählterEncoder have a pump to read from
	''' before any selection. If Nothing is assigned through GewähltePumpe, those two properties
	''' throw NullReferenceException.
	''' </summary>
	Private Shared _SelectedPump As clsPumpe = New clsPumpe
	Private Shared _Dichte As Double = 1.0
	Private Shared _Kalibrierfaktor As Double = 1.0
	''' <summary>
	''' An empty string counts as no port, and ComPortNummer then returns 0.
	''' </summary>
	Private Shared _COM As String = ""
	Private Shared _DigitalOutput As Boolean = False
	Private Shared _ShowExtendedSettings As Boolean = False

	Public Shared Property GewähltePumpe() As clsPumpe
		Get
			Return _SelectedPump
		End Get
		Set(ByVal Value As clsPumpe)
			_SelectedPump = Value
		End Set
	End Property
	''' <summary>
	''' Not cached: each read takes SelectedItem from the current pump's GetriebeListe. Replacing
	''' the pump or changing that list's selection therefore changes the result, and
	''' GewählterEncoder below behaves the same way.
	''' </summary>
	Public Shared ReadOnly Property GewähltesGetriebe() As clsGetriebe
		Get
			Return _SelectedPump.GetriebeListe.SelectedItem
		End Get
	End Property

	Public Shared ReadOnly Property GewählterEncoder() As clsEncoder
		Get
			Return _SelectedPump.EncoderListe.SelectedItem
		End Get
	End Property

	Public Shared Property Dichte() As Double
		Get
			Return _Dichte
		End Get
		Set(ByVal Value As Double)
			_Dichte = Value
		End Set
	End Property
	Public Shared Property Kalibrierfaktor() As Double
		Get
			Return _Kalibrierfaktor
		End Get
		Set(ByVal Value As Double)
			_Kalibrierfaktor = Value
		End Set
	End Property

	Public Shared Property ComPort() As String
		Get
			Return _COM
		End Get
		Set(ByVal Value As String)
			_COM = Value
		End Set
	End Property

	Public Shared Property DigitalOutput() As Boolean
		Get
			Return _DigitalOutput
		End Get
		Set(ByVal Value As Boolean)
			_DigitalOutput = Value
		End Set
	End Property

	Public Shared Property ShowExtendedSettings() As Boolean
		Get
			Return _ShowExtendedSettings
		End Get
		Set(ByVal Value As Boolean)
			_ShowExtendedSettings = Value
		End Set
	End Property

	Public Shared ReadOnly Property ComPortNummer() As Integer
		Get
			If _COM <> "" Then
				' Drops the first three characters and converts the rest, so "COM12" gives
				' Right("COM12", 2) = "12", which becomes 12. The name must be a three-character
				' prefix followed only by digits for the conversion to succeed.
				Return CInt(Right(_COM, Len(_COM) - 3))
			End If
			Return 0
		End Get
	End Property

End Class
