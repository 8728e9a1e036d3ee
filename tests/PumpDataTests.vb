''' <summary>
''' The pump data file and the pump classes that the start, the pump dialog and the restore rest on.
''' </summary>
Public Class PumpDataTests

    ''' <summary>
    ''' Pumps.xml is looked for beside the assembly that holds clsPumpenListe.
    ''' </summary>
    Private Shared Function Datei() As String
        Return IO.Path.Combine(IO.Path.GetDirectoryName(GetType(clsPumpenListe).Assembly.Location), "Pumps.xml")
    End Function

    <Fact>
    Public Sub WrittenFileReadsBackToTheSamePumps()
        Dim original As New clsPumpenListe
        Assert.True(original.Initialisieren(Datei()))
        ' A fractional value makes the decimal separator matter. Under de-DE, 2.5 formats as
        ' "2,5", so a culture-bound save would not read back as 2.5.
        original(0).WAR_Drehzahl = 2.5
        Dim pfad As String = IO.Path.GetTempFileName()
        ' Saved under a culture other than the file's language (en-US).
        Dim kultur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            original.Speichern(pfad)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = kultur
        End Try

        Dim gelesen As New clsPumpenListe
        Assert.True(gelesen.Initialisieren(pfad))
        ' The versions are compared as text.
        Assert.Equal(original.Version.ToString, gelesen.Version.ToString)
        Assert.Equal(original.Sprache, gelesen.Sprache)
        Assert.Equal(original.Count, gelesen.Count)
        For i As Integer = 0 To original.Count - 1
            Dim a As clsPumpe = original(i), b As clsPumpe = gelesen(i)
            ' Arrays of the plain values are compared whole, so a mismatch shows every field of
            ' that pump at once.
            Assert.Equal(New Object() {a.Name, a.Bezeichnung, a.Typ, a.Verdrängungsvolumen, a.WAR_Inkremente, a.WAR_Drehzahl, a.WAR_Beschleunigung, a.WAR_Wiederholungen},
                         New Object() {b.Name, b.Bezeichnung, b.Typ, b.Verdrängungsvolumen, b.WAR_Inkremente, b.WAR_Drehzahl, b.WAR_Beschleunigung, b.WAR_Wiederholungen})
            Assert.True(a.Drehzahl = b.Drehzahl And a.Beschleunigung = b.Beschleunigung And a.Dauerstrom = b.Dauerstrom And a.Spitzenstrom = b.Spitzenstrom)
            ' Gears and encoders are compared list by list and in order, each item as its
            ' concatenated name, description and reduction formula or increments.
            Assert.Equal(a.GetriebeListe.Select(Function(g) g.Name & g.Bezeichnung & g.Untersetzungsformel), b.GetriebeListe.Select(Function(g) g.Name & g.Bezeichnung & g.Untersetzungsformel))
            Assert.Equal(a.EncoderListe.Select(Function(g) g.Name & g.Bezeichnung & g.Inkremente), b.EncoderListe.Select(Function(g) g.Name & g.Bezeichnung & g.Inkremente))
        Next
        IO.File.Delete(pfad)
    End Sub

    <Fact>
    Public Sub FileWithAPumpLackingAValueIsRefused()
        Dim doc As New Xml.XmlDocument
        doc.Load(Datei())
        ' doc("Pumpen")("Pumpe") is the first Pumpe element, so only the first pump loses its Typ.
        ' The refusal comes back from Initialisieren as False, not as an exception.
        doc("Pumpen")("Pumpe").RemoveChild(doc("Pumpen")("Pumpe")("Typ"))
        Dim pfad As String = IO.Path.GetTempFileName()
        doc.Save(pfad)
        Assert.False(New clsPumpenListe().Initialisieren(pfad))
        IO.File.Delete(pfad)
    End Sub

    <Fact>
    Public Sub ShippedFileHoldsPumpsWithGearsAndEncoders()
        Dim pumpen As New clsPumpenListe
        Assert.True(pumpen.Initialisieren(Datei()))
        ' The deep-clone test depends on these minimums, since it selects index 1 in the first
        ' pump's gear and encoder lists.
        Assert.True(pumpen.Count >= 2)
        Assert.All(pumpen, Sub(p) Assert.True(p.GetriebeListe.Count >= 2 And p.EncoderListe.Count >= 2 And p.Verdrängungsvolumen > 0))
    End Sub

    <Fact>
    Public Sub ReductionIsComputedFromItsFormula()
        Dim getriebe As New clsGetriebe
        getriebe.Untersetzungsformel = "3.71"
        ' Untersetzung evaluates the formula, compared here to 10 decimal places, whether it is a
        ' plain number, a fraction or a bracketed expression.
        Assert.Equal(3.71, getriebe.Untersetzung, 10)
        getriebe.Untersetzungsformel = "1526/411"
        Assert.Equal(1526 / 411, getriebe.Untersetzung, 10)
        getriebe.Untersetzungsformel = "(2+1)*4"
        Assert.Equal(12.0, getriebe.Untersetzung, 10)
        getriebe.Untersetzungsformel = "drei"
        ' The formula is evaluated when Untersetzung is read, so an unreadable formula fails on
        ' that read and not when it is assigned.
        Assert.ThrowsAny(Of Exception)(Function() getriebe.Untersetzung)
    End Sub

    <Fact>
    Public Sub DeepCloneSharesNoListAndNoLimitsButKeepsTheSelection()
        Dim pumpen As New clsPumpenListe
        pumpen.Initialisieren(Datei())
        Dim original As clsPumpe = pumpen(0)
        ' Index 1 is chosen so that a clone falling back to index 0 would fail the checks below.
        original.GetriebeListe.SelectedIndex = 1
        original.EncoderListe.SelectedIndex = 1

        Dim kopie As clsPumpe = original.DeepClone
        Assert.Equal(1, kopie.GetriebeListe.SelectedIndex)
        Assert.Equal(1, kopie.EncoderListe.SelectedIndex)

        kopie.GetriebeListe.SelectedIndex = 0
        ' The copy's selection, list and limit objects are all changed. The original must keep
        ' selection 1, its encoders and its values.
        kopie.EncoderListe.Clear()
        kopie.Drehzahl.Standard = -1
        kopie.Spitzenstrom.Maximal = -1
        Assert.Equal(1, original.GetriebeListe.SelectedIndex)
        ' Two is the first pump's encoder count in the shipped file.
        Assert.Equal(2, original.EncoderListe.Count)
        Assert.NotEqual(-1, original.Drehzahl.Standard)
        Assert.NotEqual(-1, original.Spitzenstrom.Maximal)
    End Sub
End Class
