''' <summary>
''' One pump of the pump data file. My.Settings.ParameterPumpe stores it through XML serialisation,
''' so every stored member is a public read/write property.
''' </summary>
Public Class clsPumpe

    ''' <summary>
    ''' The text fields start as empty strings, so these properties return Nothing only if a caller
    ''' assigns it.
    ''' </summary>
    Private _name As String = ""
    Private _bezeichnung As String = ""
    Private _typ As String = ""
    ''' <summary>
    ''' Stays 0 until the pump data sets a displacement.
    ''' </summary>
    Private _verdrängungsvolumen As Double = 0
    ''' <summary>
    ''' The WAR_ values are plain value fields, so the MemberwiseClone in DeepClone already gives
    ''' the copy its own values.
    ''' </summary>
    Private _war_inkremente As Long = 0
    Private _war_drehzahl As Single = 0
    Private _war_beschleunigung As Single = 0
    Private _war_wiederholungen As Single = 0
    ''' <summary>
    ''' Each limit object is created together with the pump, so a new pump never starts with Nothing
    ''' limits. DeepClone replaces the copy's references with Clone results.
    ''' </summary>
    Private _drehzahl As New clsWerte
    Private _beschleunigung As New clsWerte
    Private _dauerstrom As New clsWerte
    Private _spitzenstrom As New clsWerte
    ''' <summary>
    ''' Both lists start empty. For the encoder list this also means SelectedIndex -1, which is no
    ''' selection.
    ''' </summary>
    Private _getriebeliste As New clsGetriebeListe
    Private _encoderliste As New clsEncoderListe

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property Bezeichnung() As String
        Get
            Return _bezeichnung
        End Get
        Set(ByVal value As String)
            _bezeichnung = value
        End Set
    End Property

    Public Property Typ() As String
        Get
            Return _typ
        End Get
        Set(ByVal value As String)
            _typ = value
        End Set
    End Property

    ''' <summary>
    ''' Displacement in microlitres per revolution of the pump shaft.
    ''' </summary>
    Public Property Verdrängungsvolumen() As Double
        Get
            Return _verdrängungsvolumen
        End Get
        Set(ByVal value As Double)
            _verdrängungsvolumen = value
        End Set
    End Property

    'Werte für den Wiederanlauf (Wartung)
    Public Property WAR_Inkremente() As Long
        Get
            Return _war_inkremente
        End Get
        Set(ByVal value As Long)
            _war_inkremente = value
        End Set
    End Property

    Public Property WAR_Drehzahl() As Single
        Get
            Return _war_drehzahl
        End Get
        Set(ByVal value As Single)
            _war_drehzahl = value
        End Set
    End Property

    Public Property WAR_Beschleunigung() As Single
        Get
            Return _war_beschleunigung
        End Get
        Set(ByVal value As Single)
            _war_beschleunigung = value
        End Set
    End Property

    Public Property WAR_Wiederholungen() As Single
        Get
            Return _war_wiederholungen
        End Get
        Set(ByVal value As Single)
            _war_wiederholungen = value
        End Set
    End Property

    Public Property Drehzahl() As clsWerte
        Get
            Return _drehzahl
        End Get
        Set(ByVal value As clsWerte)
            _drehzahl = value
        End Set
    End Property

    Public Property Beschleunigung() As clsWerte
        Get
            Return _beschleunigung
        End Get
        Set(ByVal value As clsWerte)
            _beschleunigung = value
        End Set
    End Property

    Public Property Dauerstrom() As clsWerte
        Get
            Return _dauerstrom
        End Get
        Set(ByVal value As clsWerte)
            _dauerstrom = value
        End Set
    End Property

    Public Property Spitzenstrom() As clsWerte
        Get
            Return _spitzenstrom
        End Get
        Set(ByVal value As clsWerte)
            _spitzenstrom = value
        End Set
    End Property

    Public Property GetriebeListe() As clsGetriebeListe
        Get
            Return _getriebeliste
        End Get
        Set(ByVal value As clsGetriebeListe)
            _getriebeliste = value
        End Set
    End Property

    Public Property EncoderListe() As clsEncoderListe
        Get
            Return _encoderliste
        End Get
        Set(ByVal value As clsEncoderListe)
            _encoderliste = value
        End Set
    End Property

    ''' <summary>
    ''' Copy with its own limit values and its own gear and encoder lists, which keep the selected
    ''' indexes; changing the copy leaves the original untouched.
    ''' </summary>
    Public Function DeepClone() As clsPumpe
        ' MemberwiseClone copies the strings, numbers and WAR_ values. The reference fields still
        ' point to the original's limit objects and lists until the lines below replace them.
        Dim kopie As clsPumpe = DirectCast(MemberwiseClone(), clsPumpe)
        ' The Clone result, cast back to clsWerte, replaces the shared reference. The copy's limit
        ' properties then no longer point to the original's instances.
        kopie.Drehzahl = DirectCast(_drehzahl.Clone, clsWerte)
        kopie.Beschleunigung = DirectCast(_beschleunigung.Clone, clsWerte)
        kopie.Dauerstrom = DirectCast(_dauerstrom.Clone, clsWerte)
        kopie.Spitzenstrom = DirectCast(_spitzenstrom.Clone, clsWerte)

        ' The new list holds the same gear objects, not copies of them. Adding or removing gears
        ' in the copy leaves the original list unchanged, but an edit to a gear object shows in
        ' both.
        kopie.GetriebeListe = New clsGetriebeListe
        For Each getriebe As clsGetriebe In _getriebeliste
            kopie.GetriebeListe.Add(getriebe)
        Next
        ' The index is copied only after the loop, so it refers to a filled list in the same order
        ' as the original.
        kopie.GetriebeListe.SelectedIndex = _getriebeliste.SelectedIndex

        kopie.EncoderListe = New clsEncoderListe
        For Each encoder As clsEncoder In _encoderliste
            kopie.EncoderListe.Add(encoder)
        Next
        ' The encoder setter throws for any index that is not below Count. Setting a non-negative
        ' index before the loop, on the still empty list, would therefore fail.
        kopie.EncoderListe.SelectedIndex = _encoderliste.SelectedIndex

        Return kopie
    End Function
End Class

Public Class clsGetriebe

    Private _name As String = ""
    Private _bezeichnung As String = ""
    ''' <summary>
    ''' A new gear starts with the formula "1", so its Untersetzung evaluates to 1.
    ''' </summary>
    Private _untersetzungsformel As String = "1"

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property Bezeichnung() As String
        Get
            Return _bezeichnung
        End Get
        Set(ByVal value As String)
            _bezeichnung = value
        End Set
    End Property

    ''' <summary>
    ''' The reduction as written in the pump data file, a number or an arithmetic expression such as
    ''' 1526/411, always with "." as the decimal separator.
    ''' </summary>
    Public Property Untersetzungsformel() As String
        Get
            Return _untersetzungsformel
        End Get
        Set(ByVal value As String)
            _untersetzungsformel = value
        End Set
    End Property

    ''' <summary>
    ''' The value of Untersetzungsformel; an expression that cannot be computed throws.
    ''' </summary>
    Public ReadOnly Property Untersetzung() As Double
        Get
            ' A fresh, empty DataTable serves only to evaluate the expression. Compute parses the
            ' formula again on every read with an empty filter, CDbl converts the Object result,
            ' and Using disposes of the table.
            Using rechner As New DataTable
                Return CDbl(rechner.Compute(_untersetzungsformel, ""))
            End Using
        End Get
    End Property
End Class

Public Class clsEncoder

    Private _name As String = ""
    Private _bezeichnung As String = ""
    Private _inkremente As Integer = 0

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property Bezeichnung() As String
        Get
            Return _bezeichnung
        End Get
        Set(ByVal value As String)
            _bezeichnung = value
        End Set
    End Property

    ''' <summary>
    ''' Lines per motor revolution; the controller counts four increments per line.
    ''' </summary>
    Public Property Inkremente() As Integer
        Get
            Return _inkremente
        End Get
        Set(ByVal value As Integer)
            _inkremente = value
        End Set
    End Property
End Class

Public Class clsEncoderListe
    Inherits ObjectModel.Collection(Of clsEncoder)

    ''' <summary>
    ''' -1 means no selection, and it is the only value the setter accepts while the list is empty.
    ''' </summary>
    Private _selectedindex As Integer = -1

    Public Property SelectedIndex() As Integer
        Get
            Return _selectedindex
        End Get
        Set(ByVal value As Integer)
            ' Same range rule as the gear list: -1 for no selection, otherwise below Count when
            ' set.
            If value >= -1 And value < Items.Count() Then _selectedindex = value Else Throw New IndexOutOfRangeException()
        End Set
    End Property

    Public ReadOnly Property SelectedItem() As clsEncoder
        Get
            ' No selection yields Nothing rather than an exception, so callers have to check for
            ' it.
            If _selectedindex = -1 Then Return Nothing

            ' The stored index is not adjusted when items are removed later. Items.Item then
            ' throws ArgumentOutOfRangeException if Count has dropped to or below the stored
            ' index.
            Return Items.Item(_selectedindex)
        End Get
    End Property
End Class
