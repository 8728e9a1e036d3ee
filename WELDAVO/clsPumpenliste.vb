' Holds the pump catalogue that is read from and written to an XML control file, together with the
' helper types it needs. clsPumpenListe is a collection of clsPumpe items. Initialisieren fills it
' from a file, and Speichern writes it back in the same element layout, with a file version, a
' language tag and a default-language flag as header. The language tag sets the culture used for
' numbers: reading switches the application culture to it for the whole load, and writing formats
' decimals with it. clsVersion parses and compares the four-part header version, clsWerte carries
' a minimal/standard/maximal/critical integer set per pump parameter, and clsWerteKonverter lets a
' property grid show and edit that set as one string. In both list classes the selection is one
' index, where -1 means none.
Imports System.Globalization
Imports System.ComponentModel

''' <summary>
''' Ordered pump list with one optional selection, plus header data that travels with the file.
''' Initialisieren replaces the whole content, while Speichern writes the current items without
''' changing them.
''' </summary>
Public Class clsPumpenListe
    Inherits ObjectModel.Collection(Of clsPumpe)
    Implements ICloneable

    ''' <summary>
    ''' -1 means no selection; any other value is a position in Items.
    ''' </summary>
    Private _selectedindex As Integer = -1
    ''' <summary>
    ''' IETF language tag from the file header, e.g. "de-DE". Initialisieren switches the culture
    ''' with it and Speichern formats decimals with it, so both need a tag the runtime knows.
    ''' </summary>
    Private _language As String = ""
    Private _istsprachestandard As Boolean = False
    Private _version As New clsVersion

    Public Property Version As clsVersion
        Get
            Return _version
        End Get
        Set(value As clsVersion)
            _version = value
        End Set
    End Property

    Public Property Sprache() As String
        Get
            Return _language
        End Get
        Set(ByVal value As String)
            _language = value
        End Set
    End Property

    Public Property IstSpracheStandard() As Boolean
        Get
            Return _istsprachestandard
        End Get
        Set(ByVal value As Boolean)
            _istsprachestandard = value
        End Set
    End Property

    Public Property SelectedIndex() As Integer
        Get
            Return _selectedindex
        End Get
        Set(ByVal value As Integer)
            ' Accepts -1 up to Count - 1. With three items, -1, 0, 1 and 2 are kept, while 3 or -2
            ' throws.
            If value >= -1 And value < Items.Count() Then _selectedindex = value Else Throw New IndexOutOfRangeException()
        End Set
    End Property

    Public ReadOnly Property SelectedItem() As clsPumpe
        Get
            ' Returns Nothing when nothing is selected; any other stored index is read straight
            ' from Items.
            If _selectedindex = -1 Then Return Nothing

            Return Items.Item(_selectedindex)
        End Get
    End Property

    ''' <summary>
    ''' Linear search in list order. The first pump whose Name matches is returned, or Nothing when
    ''' none does, so a duplicate name hides every later entry.
    ''' </summary>
    Public Function ElementVonName(ByVal Name As String) As clsPumpe
        For Each Element As clsPumpe In Items
            If Element.Name = Name Then Return Element
        Next Element

        Return Nothing
    End Function

    ''' <summary>
    ''' Same search as ElementVonName, but on the display text Bezeichnung; the first match wins,
    ''' and Nothing comes back if there is none.
    ''' </summary>
    Public Function ElementVonBezeichnung(ByVal Bezeichnung As String) As clsPumpe
        For Each Element As clsPumpe In Items
            If Element.Bezeichnung = Bezeichnung Then Return Element
        Next Element

        Return Nothing
    End Function

    ''' <summary>
    ''' Joins day, month and year with dots and no zero padding, so day 5 of month 3 gives "5.3."
    ''' followed by the year.
    ''' </summary>
    Private Function GetDateString(ByVal datum As Date) As String
        Return datum.Day & "." & datum.Month & "." & datum.Year
    End Function

    ''' <summary>
    ''' Replaces the list with the pumps in the XML file at xmlPfad and returns True only when every
    ''' pump was read completely. A file that cannot be opened or parsed, or whose root is not
    ''' Pumpen, gives False. Version, language and default flag come from the root's attributes
    ''' before any pump is read.
    ''' </summary>
    Public Function Initialisieren(ByVal xmlPfad As String) As Boolean
        ' Culture in force before the load; both exit paths after the switch hand it back to
        ' My.Application.
        Dim settingradix As CultureInfo = My.Application.Culture 'Dezimaltrennzeichen für Steuerdatei fixieren
        Dim doc As Xml.XmlDocument
        Dim pumpenknoten As Xml.XmlNode
        Dim parameterknoten As Xml.XmlNode

        ' Items and selection are cleared before the file is opened, so a failed load leaves an
        ' empty or partly filled list rather than the previous one.
        Clear()
        _selectedindex = -1

        ' Every runtime error below, including a failed Load, jumps to Fehler. The culture is set
        ' back there even when it was never changed, which leaves it as it was.
        On Error GoTo Fehler

        doc = New Xml.XmlDocument
        doc.Load(xmlPfad)

        If doc.Item("Pumpen") Is Nothing Then Return False

        ' From here on, a missing element or attribute or an unconvertible value ends the load:
        ' the pump read so far is not added, the culture is restored and the method returns False.

        _version = New clsVersion(doc.Item("Pumpen").Attributes("Version").Value)
        ' The version was parsed before the culture switch, so a header version that lacks four
        ' numeric dot-separated parts already ends the load via the clsVersion constructor.
        _language = doc.Item("Pumpen").Attributes("Sprache").Value
        ' Sprache must be a tag that GetCultureInfoByIetfLanguageTag accepts; an unknown tag
        ' raises an error and the method returns False.
        My.Application.ChangeCulture(CultureInfo.GetCultureInfoByIetfLanguageTag(_language).TextInfo.CultureName) 'Kultur muss noch geladen werden, sonst werden falsche Texte geladen
        ' String-to-Boolean conversion: the True/False text that Speichern writes reads back
        ' directly.
        _istsprachestandard = doc.Item("Pumpen").Attributes("IstStandard").Value

        ' Each child of the root is handled as one pump element. A non-element child such as a
        ' comment has no attributes, stops the load and returns False.
        For Each pumpenknoten In doc.Item("Pumpen").ChildNodes
            ' A fresh object per node; it is added only after all its fields and sub-lists were
            ' read.
            Dim pumpe As New clsPumpe
            pumpe.Name = pumpenknoten.Attributes("Name").Value
            pumpe.Bezeichnung = pumpenknoten.Item("Bezeichnung").InnerText
            pumpe.Typ = pumpenknoten.Item("Typ").InnerText
            ' From here on, numeric texts are converted implicitly or with CSng under the file's
            ' culture, so a German file's "1,5" becomes 1.5. The same text read under an English
            ' culture would give a different value.
            pumpe.Verdrängungsvolumen = pumpenknoten.Item("Verdrängungsvolumen").InnerText
            pumpe.WAR_Inkremente = pumpenknoten.Item("WAR_Inkremente").InnerText
            pumpe.WAR_Drehzahl = CSng(pumpenknoten.Item("WAR_Drehzahl").InnerText)
            pumpe.WAR_Beschleunigung = CSng(pumpenknoten.Item("WAR_Beschleunigung").InnerText)
            pumpe.WAR_Wiederholungen = CSng(pumpenknoten.Item("WAR_Wiederholungen").InnerText)

            'Empfohlene Minimal, Standard, Maximal- und kritische Werte
            parameterknoten = pumpenknoten.Item("Drehzahl")
            ' Each range element must carry all four attributes, and their text is converted to
            ' the Integer properties of clsWerte.
            pumpe.Drehzahl.Minimal = parameterknoten.Attributes("Minimal").Value
            pumpe.Drehzahl.Standard = parameterknoten.Attributes("Standard").Value
            pumpe.Drehzahl.Maximal = parameterknoten.Attributes("Maximal").Value
            pumpe.Drehzahl.Kritisch = parameterknoten.Attributes("Kritisch").Value

            parameterknoten = pumpenknoten.Item("Beschleunigung")
            pumpe.Beschleunigung.Minimal = parameterknoten.Attributes("Minimal").Value
            pumpe.Beschleunigung.Standard = parameterknoten.Attributes("Standard").Value
            pumpe.Beschleunigung.Maximal = parameterknoten.Attributes("Maximal").Value
            pumpe.Beschleunigung.Kritisch = parameterknoten.Attributes("Kritisch").Value

            parameterknoten = pumpenknoten.Item("Dauerstrom")
            pumpe.Dauerstrom.Minimal = parameterknoten.Attributes("Minimal").Value
            pumpe.Dauerstrom.Standard = parameterknoten.Attributes("Standard").Value
            pumpe.Dauerstrom.Maximal = parameterknoten.Attributes("Maximal").Value
            pumpe.Dauerstrom.Kritisch = parameterknoten.Attributes("Kritisch").Value

            parameterknoten = pumpenknoten.Item("Spitzenstrom")
            pumpe.Spitzenstrom.Minimal = parameterknoten.Attributes("Minimal").Value
            pumpe.Spitzenstrom.Standard = parameterknoten.Attributes("Standard").Value
            pumpe.Spitzenstrom.Maximal = parameterknoten.Attributes("Maximal").Value
            pumpe.Spitzenstrom.Kritisch = parameterknoten.Attributes("Kritisch").Value

            'Dynamische Listen auslesen
            For Each parameterknoten In pumpenknoten.Item("Getriebeliste").ChildNodes
                ' Getriebeliste and Encoderliste must exist even when empty, because a missing
                ' list element stops the load. Each child becomes one entry, in file order.
                Dim getriebe As New clsGetriebe
                getriebe.Name = parameterknoten.Attributes("Name").Value
                getriebe.Bezeichnung = parameterknoten.Item("Bezeichnung").InnerText
                getriebe.Untersetzungsformel = parameterknoten.Item("Untersetzungsformel").InnerText
                pumpe.GetriebeListe.Add(getriebe)
                getriebe = Nothing
            Next

            For Each parameterknoten In pumpenknoten.Item("Encoderliste").ChildNodes
                Dim encoder As New clsEncoder
                encoder.Name = parameterknoten.Attributes("Name").Value
                encoder.Bezeichnung = parameterknoten.Item("Bezeichnung").InnerText
                encoder.Inkremente = parameterknoten.Item("Inkremente").InnerText
                pumpe.EncoderListe.Add(encoder)
                encoder = Nothing
            Next

            ' Pumps are appended in file order, so list positions match the element order of the
            ' file.
            Add(pumpe)
        Next

        ' Restores the culture kept at the start, here and after a failed read. The early return
        ' for a missing root happens before the switch, so nothing needs restoring there.
        My.Application.ChangeCulture(settingradix.TextInfo.CultureName)

        Return True
' Reached only through On Error. Pumps added before the failing one stay in the list.
Fehler:
        My.Application.ChangeCulture(settingradix.TextInfo.CultureName)
        Return False
    End Function

    ''' <summary>
    ''' Writes the whole list to xmlpfad as UTF-8, indented by four spaces, in the layout
    ''' Initialisieren reads back. Any error, including an unknown language tag or an unwritable
    ''' path, is shown in a message box rather than passed on, and the method returns normally
    ''' either way.
    ''' </summary>
    Public Sub Speichern(ByVal xmlpfad As String)
        Dim doc As Xml.XmlTextWriter

        Try
            doc = New Xml.XmlTextWriter(xmlpfad, System.Text.Encoding.UTF8)
            doc.Formatting = Xml.Formatting.Indented
            doc.Indentation = 4

            ' Decimals are written in the file's language, the culture Initialisieren reads them in.
            Dim sprache As CultureInfo = CultureInfo.GetCultureInfoByIetfLanguageTag(_language)

            doc.WriteStartDocument()

            ' Written before the root element, so Initialisieren never meets it among the pump
            ' nodes.
            doc.WriteComment("ACHTUNG: Daten in dieser Datei dürfen nicht manuell geändert werden. Falsche Parameter können die Pumpe beschädigen!")

            'Kofigurationskopf auflisten
            doc.WriteStartElement("Pumpen")
            doc.WriteAttributeString("Version", _version.ToString)
            doc.WriteAttributeString("Sprache", _language)
            ' The Boolean is written in its string form, True or False, which the Boolean
            ' conversion in Initialisieren accepts.
            doc.WriteAttributeString("IstStandard", _istsprachestandard)

            For Each pumpe As clsPumpe In Items
                'Pumpenkopf auflisten
                doc.WriteStartElement("Pumpe")
                doc.WriteAttributeString("Name", pumpe.Name)
                doc.WriteElementString("Bezeichnung", pumpe.Bezeichnung)
                doc.WriteElementString("Typ", pumpe.Typ)
                ' Decimal values use the file culture explicitly. The range integers below are
                ' written by implicit conversion, where no decimal separator can differ.
                doc.WriteElementString("Verdrängungsvolumen", pumpe.Verdrängungsvolumen.ToString(sprache))
                doc.WriteElementString("WAR_Inkremente", pumpe.WAR_Inkremente)
                doc.WriteElementString("WAR_Drehzahl", pumpe.WAR_Drehzahl.ToString(sprache))
                doc.WriteElementString("WAR_Beschleunigung", pumpe.WAR_Beschleunigung.ToString(sprache))
                doc.WriteElementString("WAR_Wiederholungen", pumpe.WAR_Wiederholungen.ToString(sprache))

                'Empfohlene Minimal, Standard, Maximal- und kritische Werte
                doc.WriteStartElement("Drehzahl")
                doc.WriteAttributeString("Minimal", pumpe.Drehzahl.Minimal)
                doc.WriteAttributeString("Standard", pumpe.Drehzahl.Standard)
                doc.WriteAttributeString("Maximal", pumpe.Drehzahl.Maximal)
                doc.WriteAttributeString("Kritisch", pumpe.Drehzahl.Kritisch)
                doc.WriteEndElement()

                doc.WriteStartElement("Beschleunigung")
                doc.WriteAttributeString("Minimal", pumpe.Beschleunigung.Minimal)
                doc.WriteAttributeString("Standard", pumpe.Beschleunigung.Standard)
                doc.WriteAttributeString("Maximal", pumpe.Beschleunigung.Maximal)
                doc.WriteAttributeString("Kritisch", pumpe.Beschleunigung.Kritisch)
                doc.WriteEndElement()

                doc.WriteStartElement("Dauerstrom")
                doc.WriteAttributeString("Minimal", pumpe.Dauerstrom.Minimal)
                doc.WriteAttributeString("Standard", pumpe.Dauerstrom.Standard)
                doc.WriteAttributeString("Maximal", pumpe.Dauerstrom.Maximal)
                doc.WriteAttributeString("Kritisch", pumpe.Dauerstrom.Kritisch)
                doc.WriteEndElement()

                doc.WriteStartElement("Spitzenstrom")
                doc.WriteAttributeString("Minimal", pumpe.Spitzenstrom.Minimal)
                doc.WriteAttributeString("Standard", pumpe.Spitzenstrom.Standard)
                doc.WriteAttributeString("Maximal", pumpe.Spitzenstrom.Maximal)
                doc.WriteAttributeString("Kritisch", pumpe.Spitzenstrom.Kritisch)
                doc.WriteEndElement()

                'Liste der unterstützten Getriebe
                doc.WriteStartElement("Getriebeliste")
                ' Each gear, and below each encoder, becomes one element with a Name attribute.
                ' These sit inside a list element that is written even when empty, as
                ' Initialisieren requires.
                For Each getriebe As clsGetriebe In pumpe.GetriebeListe
                    doc.WriteStartElement("Getriebe")
                    doc.WriteAttributeString("Name", getriebe.Name)
                    doc.WriteElementString("Bezeichnung", getriebe.Bezeichnung)
                    doc.WriteElementString("Untersetzungsformel", getriebe.Untersetzungsformel)
                    doc.WriteEndElement()
                Next
                doc.WriteEndElement()

                'Liste der unterstützten Encoder
                doc.WriteStartElement("Encoderliste")
                For Each encoder As clsEncoder In pumpe.EncoderListe
                    doc.WriteStartElement("Encoder")
                    doc.WriteAttributeString("Name", encoder.Name)
                    doc.WriteElementString("Bezeichnung", encoder.Bezeichnung)
                    doc.WriteElementString("Inkremente", encoder.Inkremente)
                    doc.WriteEndElement()
                Next
                doc.WriteEndElement()

                ' Closes Pumpe. Start and end calls must stay paired, or later pumps would nest
                ' inside this one.
                doc.WriteEndElement()
            Next

            ' Closes the root Pumpen.
            doc.WriteEndElement()
            doc.WriteEndDocument()
            ' Flush and Close run only on success; they push the buffered text to the file and
            ' release it.
            doc.Flush()
            doc.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shallow copy: the clone shares the item list, the pump objects and the clsVersion object
    ''' with the original. Only the selection index, language and flag are copied as values.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone
    End Function
End Class

''' <summary>
''' Four-part version number, compared part by part in the order Major, Minor, Build, Revision.
''' </summary>
Public Class clsVersion

    Private _major As Integer = 0
    Private _minor As Integer = 0
    Private _revision As Integer = 0
    Private _build As Integer = 0

    Public Property Major() As Integer
        Get
            Return _major
        End Get
        Set(value As Integer)
            _major = value
        End Set
    End Property

    Public Property Minor() As Integer
        Get
            Return _minor
        End Get
        Set(value As Integer)
            _minor = value
        End Set
    End Property

    Public Property Build() As Integer
        Get
            Return _build
        End Get
        Set(value As Integer)
            _build = value
        End Set
    End Property

    Public Property Revision() As Integer
        Get
            Return _revision
        End Get
        Set(value As Integer)
            _revision = value
        End Set
    End Property

    ''' <summary>
    ''' Equal only when all four parts match. Both operands must be non-Nothing, as each part is
    ''' read without a check.
    ''' </summary>
    Public Overloads Shared Operator =(ByVal ver1 As clsVersion, ByVal ver2 As clsVersion) As Boolean
        Return (ver1.Major = ver2.Major) And (ver1.Minor = ver2.Minor) And (ver1.Build = ver2.Build) And (ver1.Revision = ver2.Revision)
    End Operator

    ''' <summary>
    ''' Exact negation of =: True as soon as one part differs.
    ''' </summary>
    Public Overloads Shared Operator <>(ByVal ver1 As clsVersion, ByVal ver2 As clsVersion) As Boolean
        Return Not (ver1.Major = ver2.Major) Or Not (ver1.Minor = ver2.Minor) Or Not (ver1.Build = ver2.Build) Or Not (ver1.Revision = ver2.Revision)
    End Operator

    Public Overloads Shared Operator <(ByVal ver1 As clsVersion, ByVal ver2 As clsVersion) As Boolean
        If ver1.Major < ver2.Major Then
            Return True
        ElseIf ver1.Major > ver2.Major Then
            Return False
        ElseIf ver1.Minor < ver2.Minor Then
            Return True
        ElseIf ver1.Minor > ver2.Minor Then
            Return False
        ElseIf ver1.Build < ver2.Build Then
            Return True
        ElseIf ver1.Build > ver2.Build Then
            Return False
        ElseIf ver1.Revision < ver2.Revision Then
            Return True
        Else
            Return False
        End If
    End Operator

    Public Overloads Shared Operator >(ByVal ver1 As clsVersion, ByVal ver2 As clsVersion) As Boolean
        If ver1.Major > ver2.Major Then
            Return True
        ElseIf ver1.Major < ver2.Major Then
            Return False
        ElseIf ver1.Minor > ver2.Minor Then
            Return True
        ElseIf ver1.Minor < ver2.Minor Then
            Return False
        ElseIf ver1.Build > ver2.Build Then
            Return True
        ElseIf ver1.Build < ver2.Build Then
            Return False
        ElseIf ver1.Revision > ver2.Revision Then
            Return True
        Else
            Return False
        End If
    End Operator

    Public Overrides Function ToString() As String
        Return _major & "." & _minor & "." & _build & "." & _revision
    End Function

    Public Sub New()
        'Standardkonstruktor
    End Sub

    Public Sub New(ByVal VerString As String)
        Dim vertokens() As String = VerString.Split(New Char() {"."c})

        ' An upper bound of 3 means exactly four elements.
        If vertokens.GetUpperBound(0) <> 3 Then Throw New Exception("Es handelt sich um keine gültige Versionszeichenkette.")
        For Each element As String In vertokens
            If Not IsNumeric(element) Then Throw New Exception("Es handelt sich um keine gültige Versionszeichenkette.")
        Next

        _major = vertokens(0)
        _minor = vertokens(1)
        _build = vertokens(2)
        _revision = vertokens(3)
    End Sub

    ''' <summary>
    ''' Array form of the same rule: four numeric strings in the order Major, Minor, Build,
    ''' Revision.
    ''' </summary>
    Public Sub New(ByVal VerString() As String)
        If VerString.GetUpperBound(0) <> 3 Then Throw New Exception("Es handelt sich um kein gültiges Versionsarray.")
        For Each element As String In VerString
            If Not IsNumeric(element) Then Throw New Exception("Es handelt sich um kein gültiges Versionsarray.")
        Next

        _major = VerString(0)
        _minor = VerString(1)
        _build = VerString(2)
        _revision = VerString(3)
    End Sub
End Class

''' <summary>
''' Integer set of recommended minimum, default, maximum and critical value for one pump parameter.
''' The converter attribute makes a property grid show it as one editable string with expandable
''' parts.
''' </summary>
<TypeConverter(GetType(clsWerteKonverter))>
Public Class clsWerte
    Implements ICloneable

    Private _min As Integer
    Private _def As Integer
    Private _max As Integer
    Private _krit As Integer

    <Description("Gibt den Minimalwert an, oder legt diesen fest")>
    Public Property Minimal() As Integer
        Get
            Return _min
        End Get
        Set(ByVal value As Integer)
            _min = value
        End Set
    End Property

    <Description("Gibt den Standardwert an, oder legt diesen fest")>
    Public Property Standard() As Integer
        Get
            Return _def
        End Get
        Set(ByVal value As Integer)
            _def = value
        End Set
    End Property

    <Description("Gibt den Maximalwert an, oder legt diesen fest")>
    Public Property Maximal() As Integer
        Get
            Return _max
        End Get
        Set(ByVal value As Integer)
            _max = value
        End Set
    End Property

    <Description("Gibt den kritischen Wert (Überhöhung) an, oder legt diesen fest")>
    Public Property Kritisch() As Integer
        Get
            Return _krit
        End Get
        Set(ByVal value As Integer)
            _krit = value
        End Set
    End Property

    ''' <summary>
    ''' Compares all four values; both operands must be non-Nothing.
    ''' </summary>
    Public Overloads Shared Operator =(w1 As clsWerte, w2 As clsWerte) As Boolean
        Return (w1.Maximal = w2.Maximal) And (w1.Minimal = w2.Minimal) And (w1.Standard = w2.Standard) And (w1.Kritisch = w2.Kritisch)
    End Operator

    Public Overloads Shared Operator <>(w1 As clsWerte, w2 As clsWerte) As Boolean
        Return Not (w1.Maximal = w2.Maximal) Or Not (w1.Minimal = w2.Minimal) Or Not (w1.Standard = w2.Standard) Or Not (w1.Kritisch = w2.Kritisch)
    End Operator

    ''' <summary>
    ''' All fields are Integers, so the memberwise copy is fully independent of the original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return MemberwiseClone()
    End Function
End Class

''' <summary>
''' Converts clsWerte to and from the text "Minimal; Standard; Maximal; Kritisch" for the property
''' grid, while the expandable base class adds the four properties as sub-rows.
''' </summary>
Friend Class clsWerteKonverter
    Inherits ExpandableObjectConverter

    ''' <summary>
    ''' Reports True for clsWerte as target type; every other target is left to the base class.
    ''' </summary>
    Public Overloads Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As Type) As Boolean
        If destinationType Is GetType(clsWerte) Then
            Return True
        End If
        Return MyBase.CanConvertTo(context, destinationType)
    End Function

    Public Overloads Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
        If sourceType Is GetType(String) Then Return True
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function

    Public Overloads Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
        If TypeOf value Is String Then
            Try
                ' The separator is a semicolon followed by one space, exactly what ConvertTo
                ' writes. "10; 20; 30; 40" yields four parts, while "10;20;30;40" stays one part
                ' and fails the Integer conversion.
                Dim v As String() = Split(value, "; ")
                If Not IsNothing(v) Then
                    Dim r As New clsWerte
                    ' The part checks only skip Nothing entries. With fewer than four parts, e.g.
                    ' "10; 20", reading v(2) raises an out-of-range error that is reported as
                    ' ArgumentException, and parts after the fourth are ignored.
                    If Not IsNothing(v(0)) Then
                        r.Minimal = v(0)
                        If Not IsNothing(v(1)) Then
                            r.Standard = v(1)
                            If Not IsNothing(v(2)) Then
                                r.Maximal = v(2)
                                If Not IsNothing(v(3)) Then
                                    r.Kritisch = v(3)
                                End If
                            End If
                        End If
                    End If
                    Return r
                End If
            Catch ex As Exception
                ' Any failure, whether a missing part or a number conversion, is rethrown as
                ' ArgumentException carrying the input text.
                Throw New ArgumentException(value & "kann nicht in den Typ clsWerte konvertiert werden.")
            End Try
        End If
        ' Non-string input goes to the base class.
        Return MyBase.ConvertFrom(context, culture, value)
    End Function

    Public Overloads Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        If destinationType Is GetType(String) AndAlso TypeOf value Is clsWerte Then
            Dim w As clsWerte = value
            ' Minimal 10, Standard 20, Maximal 30, Kritisch 40 gives "10; 20; 30; 40", which
            ' ConvertFrom reads back unchanged.
            Return w.Minimal & "; " & w.Standard & "; " & w.Maximal & "; " & w.Kritisch
        End If

        Return MyBase.ConvertTo(context, culture, value, destinationType)
    End Function
End Class

''' <summary>
''' Gear list with the same single selection as clsPumpenListe: -1 for none, otherwise a position
''' checked against the count when set.
''' </summary>
Public Class clsGetriebeListe
    Inherits ObjectModel.Collection(Of clsGetriebe)

    Private _selectedindex As Integer = -1

    Public Property SelectedIndex() As Integer
        Get
            Return _selectedindex
        End Get
        Set(ByVal value As Integer)
            ' With two gears, -1, 0 and 1 are accepted, while 2 throws IndexOutOfRangeException.
            If value >= -1 And value < Items.Count() Then _selectedindex = value Else Throw New IndexOutOfRangeException()
        End Set
    End Property

    Public ReadOnly Property SelectedItem() As clsGetriebe
        Get
            If _selectedindex = -1 Then Return Nothing

            Return Items.Item(_selectedindex)
        End Get
    End Property
End Class
