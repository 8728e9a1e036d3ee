' This partial frmMain code saves and reloads the controller settings as an XML file, shows the
' allowed input ranges as tooltips, and applies the stored language when the form is built. Öffnen
' reads the sections under the root "mzr-Datei" element by position, stepping from sibling to
' sibling, so it relies on Speichern writing Pumpe, Medium, Einstellungen, Dosierung, Förderung
' and Motor in that order. The FileName field links the save paths: Speichern hands over to
' SpeichernUnter while no name is set, and SpeichernUnter sets the name and calls back. The open
' and save menu handlers act only while RS232 reports a connected controller.
Imports System.Xml
Imports System.Globalization

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private ColorWarning As Color = Color.SandyBrown
    Friend WithEvents RS232 As New clsRS232
    Friend RS232_direkt As New clsRS232_direkt
    ''' <summary>
    ''' An empty string means no file yet. Speichern tests for it, and it is set by a successful
    ''' Öffnen or by SpeichernUnter.
    ''' </summary>
    Private FileName As String = ""
    Private Pumpen As New clsPumpenListe
    Private sprachen As New ArrayList

    Private laufzeit As Date = New Date(0)
    Private IsStarted As Boolean = False
    Private tim As New Date(0)

    'Wird vom Windows Form-Designer benötigt.

    Private Sub SetzeTTMenge()
        Dim Spritzenvolumen As Double = clsParameter.GewähltePumpe.Verdrängungsvolumen
        Dim Dichte As Double = clsParameter.Dichte
        Dim Inkremente As Double = clsParameter.GewählterEncoder.Inkremente
        Dim Kalibrierfaktor As Double = clsParameter.Kalibrierfaktor
        Dim Untersetzung As Double = clsParameter.GewähltesGetriebe.Untersetzung
        Dim Grenze As Double = 0

        ' Three units are matched against resource strings, so their names follow the UI language,
        ' while "ml" and "mg" are literal. If no case matches, Grenze stays 0 and the tooltip
        ' reads 0 to 0.
        Select Case CboUnit1.Text
            Case My.Resources.Text.Inkremente
                Grenze = My.Settings.MaxInkremente
            Case My.Resources.Text.Umdrehungen
                Grenze = (My.Settings.MaxInkremente / (4 * Inkremente * Untersetzung))
                ' Limits are rounded to whole numbers, so an ml limit below 0.5 is shown as 0.
                Grenze = Math.Round(Grenze, 0)
            Case My.Resources.Text.Mikroliter
                Grenze = (My.Settings.MaxInkremente * Spritzenvolumen * Kalibrierfaktor / (4 * Inkremente * Untersetzung))
                Grenze = Math.Round(Grenze, 0)
            Case "ml"
                Grenze = (My.Settings.MaxInkremente * Spritzenvolumen * Kalibrierfaktor / (4 * Inkremente * Untersetzung * 1000))
                Grenze = Math.Round(Grenze, 0)
            Case "mg"
                ' The mg limit is the microlitre limit times Dichte, with no division by 1000.
                Grenze = (My.Settings.MaxInkremente * Spritzenvolumen * Dichte * Kalibrierfaktor / (4 * Inkremente * Untersetzung))
                Grenze = Math.Round(Grenze, 0)
        End Select

        ' The range is symmetric: Min is the negative of Max, grouped with the current culture's
        ' thousands separator.
        ToolTip1.SetToolTip(TxtDosierVol, "Min.: " & Format(Grenze * -1, "#,##0") & " " & CboUnit1.Text & "; Max.: " & Format(Grenze, "#,##0") & " " & CboUnit1.Text)


        ' Grenze is not reset here, so a CboUnit3 text that matches no case reuses the limit just
        ' computed for CboUnit1.
        Select Case CboUnit3.Text
            Case My.Resources.Text.Inkremente
                Grenze = My.Settings.MaxInkremente
            Case My.Resources.Text.Umdrehungen
                Grenze = (My.Settings.MaxInkremente / (4 * Inkremente * Untersetzung))
                Grenze = Math.Round(Grenze, 0)
            Case My.Resources.Text.Mikroliter
                Grenze = (My.Settings.MaxInkremente * Spritzenvolumen * Kalibrierfaktor / (4 * Inkremente * Untersetzung))
                Grenze = Math.Round(Grenze, 0)
            Case "ml"
                Grenze = (My.Settings.MaxInkremente * Spritzenvolumen * Kalibrierfaktor / (4 * Inkremente * Untersetzung * 1000))
                Grenze = Math.Round(Grenze, 0)
            Case "mg"
                Grenze = (My.Settings.MaxInkremente * Spritzenvolumen * Dichte * Kalibrierfaktor / (4 * Inkremente * Untersetzung))
                Grenze = Math.Round(Grenze, 0)
        End Select

        ToolTip1.SetToolTip(Me.txtRückVol, "Min.: " & Format(Grenze * -1, "#,##0") & " " & CboUnit3.Text & "; Max.: " & Format(Grenze, "#,##0") & " " & CboUnit3.Text)
    End Sub

    ''' <summary>
    ''' Sets the range tooltip of TxtVolumenstrom by scaling the motor speed typed in TxtDrehzahl
    ''' into the unit chosen in CboUnit2. The tooltip therefore reflects the speed at the moment
    ''' this runs.
    ''' </summary>
    Private Sub SetzeTTFlow()
        Dim Spritzenvolumen As Double = clsParameter.GewähltePumpe.Verdrängungsvolumen
        Dim Dichte As Double = clsParameter.Dichte
        Dim Inkremente As Double = clsParameter.GewählterEncoder.Inkremente
        Dim Kalibrierfaktor As Double = clsParameter.Kalibrierfaktor
        Dim Untersetzung As Double = clsParameter.GewähltesGetriebe.Untersetzung
        ' Text that is not a whole number leaves the speed at 0.
        Dim Drehzahl As Integer
        Integer.TryParse(Me.TxtDrehzahl.Text, Drehzahl)
        ' Grenze starts as the speed, so the speed-unit case only has to round it.
        Dim Grenze As Double = Drehzahl

        ' Any exception raised during the conversion is caught and ignored, and the tooltip is
        ' still built from Grenze.
        Try
            Select Case CboUnit2.Text
                Case My.Resources.Text.Mikroliter & "/min"
                    Grenze = (Drehzahl * Spritzenvolumen * Kalibrierfaktor / (Untersetzung))
                Case "ml/min"
                    Grenze = (Drehzahl * Spritzenvolumen * Kalibrierfaktor / (1000 * Untersetzung))
                Case "l/h"
                    ' With Drehzahl 1000, Verdrängungsvolumen 10, Kalibrierfaktor 1 and
                    ' Untersetzung 1, the results are 10,000 in the Mikroliter/min unit, 10 ml/min
                    ' and 1000*60*10/1,000,000 = 0.6 l/h.
                    Grenze = (Drehzahl * 60 * Spritzenvolumen * Kalibrierfaktor / (1000000 * Untersetzung))
                Case "g/min"
                    ' Gives grams per minute as microlitres times Dichte divided by 1000.
                    Grenze = (Drehzahl * (Spritzenvolumen * Kalibrierfaktor) * Dichte / (1000 * Untersetzung))
                Case My.Resources.Text.DrehzahlMin
                    Grenze = Math.Round(Grenze, 0)
            End Select
        Catch ex As Exception

        End Try

        ' Values strictly between 0 and 0.0001 would round to 0 in the fixed formats, so they are
        ' shown in exponent form. For example, 0.00005 appears as 5E-5.
        If (Grenze < 0.0001) And (Grenze > 0) Then
            ToolTip1.SetToolTip(Me.TxtVolumenstrom, "Min.: " & Format(Grenze * -1, "0.###E+0") & " " & CboUnit2.Text & "; Max.: " & Format(Grenze, "0.###E+0") & " " & CboUnit2.Text)
        Else
            ' Speed is shown as an integer. Flow units get at most one decimal place, so 0.6 shows
            ' as 0.6 and 10000 as 10,000.
            If CboUnit2.Text = My.Resources.Text.DrehzahlMin Then
                ToolTip1.SetToolTip(Me.TxtVolumenstrom, "Min.: " & Format(Grenze * -1, "#,##0") & " " & CboUnit2.Text & "; Max.: " & Format(Grenze, "#,##0") & " " & CboUnit2.Text)
            Else
                ToolTip1.SetToolTip(Me.TxtVolumenstrom, "Min.: " & Format(Grenze * -1, "#,##0.#") & " " & CboUnit2.Text & "; Max.: " & Format(Grenze, "#,##0.#") & " " & CboUnit2.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only after a file has been applied to the parameters and controls. It returns
    ''' False when the dialog is cancelled, when the root element is not "mzr-Datei", or for any
    ''' other dialog result, which also shows a message. A missing element or a bad number raises an
    ''' exception to the caller.
    ''' </summary>
    Public Function Öffnen() As Boolean
        Dim FileReader As XmlDocument = New XmlDocument
        ' With no resolver, Load does not fetch external DTDs or entities named in the file.
        FileReader.XmlResolver = Nothing
        Dim Abschnitt As XmlNode
        Select Case OpenFileDialog1.ShowDialog()
            Case System.Windows.Forms.DialogResult.OK
                FileReader.Load(Me.OpenFileDialog1.FileName)
                ' This check comes before FileName is assigned, so a foreign XML file leaves the
                ' current name unchanged.
                If FileReader("mzr-Datei") Is Nothing Then
                    Return False
                End If
                FileName = Me.OpenFileDialog1.FileName

                ' Each section is taken by position, not by its element name. Speichern's section
                ' order must therefore stay the same.
                Abschnitt = FileReader("mzr-Datei").FirstChild

                ' The pump is found by its stored name. Encoder and Getriebe are stored as list
                ' indexes, so they only make sense for the same list order as when the file was
                ' saved.
                Pumpen.SelectedIndex = Pumpen.IndexOf(Pumpen.ElementVonName(Abschnitt("Name").InnerText))
                clsParameter.GewähltePumpe = Pumpen.SelectedItem
                clsParameter.GewähltePumpe.EncoderListe.SelectedIndex = CInt(Abschnitt("Encoder").InnerText)
                clsParameter.GewähltePumpe.GetriebeListe.SelectedIndex = CInt(Abschnitt("Getriebe").InnerText)

                Abschnitt = Abschnitt.NextSibling

                ' Speichern writes these Doubles in XML's number form, whatever the culture; a
                ' comma, from a file written under a comma-decimal culture, is read as the point.
                clsParameter.Dichte = XmlConvert.ToDouble(Abschnitt("Dichte").InnerText.Replace(",", "."))
                clsParameter.Kalibrierfaktor = XmlConvert.ToDouble(Abschnitt("Kalibrierfaktor").InnerText.Replace(",", "."))

                Abschnitt = Abschnitt.NextSibling

                clsParameter.ComPort = Abschnitt("COM-Port").InnerText
                ' Booleans are stored as "True" or "False" text and are converted back implicitly
                ' when assigned.
                chkDigitalOutput.Checked = Abschnitt("Digitalausgang").InnerText
                clsParameter.ShowExtendedSettings = Abschnitt("ErweiterteEinstellungen").InnerText

                ' Speichern stores Modus as CInt(ToolStripButton1.Checked)+2. CInt(True) is -1, so
                ' a checked button gives 1 and an unchecked one gives 2. The value picks the
                ' button whose name ends in that number, and its click handler runs as if that
                ' button had been clicked.
                ToolStripButton1_Click(ToolStrip1.Items.Find("ToolstripButton" & Abschnitt("Modus").InnerText, False)(0), New EventArgs)

                Abschnitt = Abschnitt.NextSibling

                TxtDosierVol.Text = Abschnitt("Menge").InnerText
                ' Combo boxes are restored by index, so their item order must match the order at
                ' save time. An index out of range throws.
                CboUnit1.SelectedIndex = CInt(Abschnitt("EinheitMenge").InnerText)
                TxtPause.Text = Abschnitt("Pause").InnerText
                CboZeiteinheiten1.SelectedIndex = CInt(Abschnitt("EinheitPause").InnerText)
                TxtWiederholungen.Text = Abschnitt("AnzahlDosierungen").InnerText
                ChkEndlos1.Checked = Abschnitt("Endlos").InnerText
                chkDrawBack.Checked = Abschnitt("Rückzug").InnerText
                CboUnit3.SelectedIndex = CInt(Abschnitt("RückzugEinheit").InnerText)
                txtRückVol.Text = Abschnitt("RückzugMenge").InnerText

                Abschnitt = Abschnitt.NextSibling

                TxtVolumenstrom.Text = Abschnitt("Volumenstrom").InnerText
                CboUnit2.SelectedIndex = CInt(Abschnitt("EinheitVolumenstrom").InnerText)
                TxtDauer.Text = Abschnitt("Dauer").InnerText
                CboZeiteinheiten2.SelectedIndex = CInt(Abschnitt("EinheitDauer").InnerText)
                ChkPotentiometer.Checked = Abschnitt("Potentiometer").InnerText
                ChkEndlos2.Checked = Abschnitt("Endlos").InnerText

                Abschnitt = Abschnitt.NextSibling

                ' SetzeParameter runs after pump, medium, settings and mode have been restored,
                ' and before the Motor fields are filled from the file.
                SetzeParameter()

                TxtDrehzahl.Text = Abschnitt("SP").InnerText
                TxtBeschleunigung.Text = Abschnitt("AC").InnerText
                TxtDauerstrom.Text = Abschnitt("LCC").InnerText
                TxtSpitzenstrom.Text = Abschnitt("LPC").InnerText

                Me.Text = My.Resources.Text.Titel & " - [" & FileIO.FileSystem.GetFileInfo(FileName).Name & "]"

                Return True

            Case System.Windows.Forms.DialogResult.Cancel
                Return False
            Case Else
                MsgBox(My.Resources.Messages.FehlerDateiLaden, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, My.Resources.Messages.Fehler)
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Writes the settings to xmlpfad as UTF-8 XML indented by four spaces. The empty-name check
    ''' and the window title use FileName, and every caller passes FileName. Any failure shows a
    ''' single message and leaves the title unchanged.
    ''' </summary>
    Public Sub Speichern(ByVal xmlpfad As String)

        ' With no name yet, SpeichernUnter asks for one and calls back here. If the user cancels,
        ' nothing is written.
        If FileName = "" Then
            SpeichernUnter()
            Exit Sub
        End If

        Dim mywriter As System.Xml.XmlTextWriter = Nothing
        Try

            ' XmlTextWriter creates the file, or overwrites it if it exists.
            mywriter = _
                New System.Xml.XmlTextWriter(xmlpfad, System.Text.Encoding.UTF8)

            mywriter.Formatting = System.Xml.Formatting.Indented
            mywriter.Indentation = 4

            'Writestartdocument bedeutet Beginnen, die Datei als XML-Datei zu speichern
            mywriter.WriteStartDocument()

            mywriter.WriteStartElement("mzr-Datei")
            ' Stores the application's major.minor.build version. Öffnen does not read this
            ' attribute.
            mywriter.WriteAttributeString("Version", My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build)

            '// Pumpe //
            mywriter.WriteStartElement("Pumpe")
            mywriter.WriteElementString("Name", clsParameter.GewähltePumpe.Name)
            ' Index values are written as decimal text, which Öffnen reads back with CInt.
            mywriter.WriteElementString("Encoder", clsParameter.GewähltePumpe.EncoderListe.SelectedIndex)
            mywriter.WriteElementString("Getriebe", clsParameter.GewähltePumpe.GetriebeListe.SelectedIndex)
            mywriter.WriteEndElement()

            '// Medium //
            mywriter.WriteStartElement("Medium")
            mywriter.WriteElementString("Dichte", XmlConvert.ToString(clsParameter.Dichte))
            mywriter.WriteElementString("Kalibrierfaktor", XmlConvert.ToString(clsParameter.Kalibrierfaktor))
            mywriter.WriteEndElement()

            mywriter.WriteStartElement("Einstellungen")
            mywriter.WriteElementString("COM-Port", clsParameter.ComPort)
            mywriter.WriteElementString("Digitalausgang", chkDigitalOutput.Checked)
            mywriter.WriteElementString("ErweiterteEinstellungen", clsParameter.ShowExtendedSettings)
            mywriter.WriteElementString("Modus", CInt(ToolStripButton1.Checked) + 2)
            mywriter.WriteEndElement()

            mywriter.WriteStartElement("Dosierung")
            ' Text box contents are stored verbatim and are not validated. They are restored the
            ' same way.
            mywriter.WriteElementString("Menge", TxtDosierVol.Text)
            mywriter.WriteElementString("EinheitMenge", CboUnit1.SelectedIndex)
            mywriter.WriteElementString("Pause", TxtPause.Text)
            mywriter.WriteElementString("EinheitPause", CboZeiteinheiten1.SelectedIndex)
            mywriter.WriteElementString("AnzahlDosierungen", TxtWiederholungen.Text)
            mywriter.WriteElementString("Endlos", ChkEndlos1.Checked)
            mywriter.WriteElementString("Rückzug", chkDrawBack.Checked)
            mywriter.WriteElementString("RückzugEinheit", CboUnit3.SelectedIndex)
            mywriter.WriteElementString("RückzugMenge", txtRückVol.Text)
            mywriter.WriteEndElement()

            mywriter.WriteStartElement("Förderung")
            mywriter.WriteElementString("Volumenstrom", TxtVolumenstrom.Text)
            mywriter.WriteElementString("EinheitVolumenstrom", CboUnit2.SelectedIndex)
            mywriter.WriteElementString("Dauer", TxtDauer.Text)
            mywriter.WriteElementString("EinheitDauer", CboZeiteinheiten2.SelectedIndex)
            mywriter.WriteElementString("Potentiometer", ChkPotentiometer.Checked)
            ' "Endlos" also appears under Dosierung. Öffnen tells the two apart only by which
            ' section it is reading.
            mywriter.WriteElementString("Endlos", ChkEndlos2.Checked)
            mywriter.WriteEndElement()

            mywriter.WriteStartElement("Motor")
            mywriter.WriteElementString("SP", TxtDrehzahl.Text)
            mywriter.WriteElementString("AC", TxtBeschleunigung.Text)
            mywriter.WriteElementString("LCC", TxtDauerstrom.Text)
            mywriter.WriteElementString("LPC", TxtSpitzenstrom.Text)
            mywriter.WriteEndElement()

            mywriter.WriteEndElement()

            mywriter.WriteEndDocument()

            mywriter.Flush()
            mywriter.Close()

            'Abspeichern abgeschlossen!
            Me.Text = My.Resources.Text.Titel & " - [" & FileIO.FileSystem.GetFileInfo(FileName).Name & "]"

        Catch ex As Exception
            MsgBox(My.Resources.Messages.FehlerDateiSpeichern, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, My.Resources.Messages.Fehler)
        Finally
            ' The file is closed also when writing fails.
            If mywriter IsNot Nothing Then mywriter.Close()
        End Try
    End Sub

    Public Sub SpeichernUnter()
        ' FileName changes and the file is written only when the dialog returns OK.
        If SaveFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            FileName = Me.SaveFileDialog1.FileName
            Speichern(FileName)

        End If
    End Sub

    ''' <summary>
    ''' All three file menu handlers show a message and stop unless the RS232 link reports
    ''' Connected.
    ''' </summary>
    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        If RS232.ConnectionStatus <> clsRS232.ConnectionStatusEventArgs.ConnectionStatusEnum.Connected Then
            MsgBox(My.Resources.Messages.KeineVerbindungZurSteuerung, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, My.Resources.Messages.Fehler)
            Exit Sub
        End If

        SpeichernUnter()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If RS232.ConnectionStatus <> clsRS232.ConnectionStatusEventArgs.ConnectionStatusEnum.Connected Then
            MsgBox(My.Resources.Messages.KeineVerbindungZurSteuerung, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, My.Resources.Messages.Fehler)
            Exit Sub
        End If

        ' With no name yet, Speichern diverts to SpeichernUnter.
        Speichern(FileName)
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        If RS232.ConnectionStatus <> clsRS232.ConnectionStatusEventArgs.ConnectionStatusEnum.Connected Then
            MsgBox(My.Resources.Messages.KeineVerbindungZurSteuerung, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, My.Resources.Messages.Fehler)
            Exit Sub
        End If

        Öffnen()
    End Sub


    ''' <summary>
    ''' The stored language is applied before InitializeComponent, so localized resources load in
    ''' that culture. ChangeUICulture sets the language of resources, and ChangeCulture sets number
    ''' and date formatting.
    ''' </summary>
    Public Sub New()

        If My.Settings.Sprache <> "" Then
            Dim ci As CultureInfo = System.Globalization.CultureInfo.GetCultureInfoByIetfLanguageTag(My.Settings.Sprache)

            My.Application.ChangeUICulture(My.Settings.Sprache)

            ' A neutral tag such as "de" cannot be used for formatting. The loop takes the first
            ' specific culture whose two-letter language name equals the tag. If none matches,
            ' formatting stays unchanged.
            If ci.IsNeutralCulture Then
                Dim AlleSprachen() As CultureInfo = CultureInfo.GetCultures(CultureTypes.SpecificCultures)

                For Each kultur As CultureInfo In AlleSprachen
                    If kultur.TwoLetterISOLanguageName = ci.IetfLanguageTag Then
                        My.Application.ChangeCulture(kultur.IetfLanguageTag)
                        Exit For
                    End If
                Next
            Else
                My.Application.ChangeCulture(ci.IetfLanguageTag)
            End If
        End If


        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ToolStripStatusLabel4.Text = My.Resources.Text.PrüfeStatus
    End Sub

    ''' <summary>
    ''' After confirmation, this stops metering, closes the port and hands control to frmMaintenance
    ''' while this form is hidden. When maintenance ends, it reopens the stored COM port, turns on
    ''' monitoring, and sends a fixed command sequence ending with the selected pump's standard
    ''' speed, acceleration and current values.
    ''' </summary>
    Private Sub MaintenanceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaintenanceToolStripMenuItem.Click
        If MsgBox(My.Resources.Messages.MaintenanceMode, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel, My.Resources.Text.Titel) = MsgBoxResult.Ok Then

            ResetMetering()
            RS232.SchnittstelleSchließen()
            ' Spins on the UI thread until the port reports closed, so frmMaintenance only starts
            ' once the port is closed.
            Do
            Loop Until Not RS232.IsOpen

            frmMaintenance.Label9.Text = Label9.Text
            frmMaintenance.Label5.Text = Label5.Text
            frmMaintenance.Label5.ForeColor = Color.FromArgb(255, 7, 68, 131)
            frmMaintenance.Label9.ForeColor = Color.FromArgb(255, 7, 68, 131)

            Me.Hide()
            frmMaintenance.ShowDialog()
            Me.Show()
            ' Lets the form repaint before the port is opened again.
            System.Windows.Forms.Application.DoEvents()

            RS232.SchnittstelleÖffnen(clsParameter.ComPort)
            RS232.StartMonitoring()
            RS232.DoConnectionCheck = True
            RS232.DoErrorCheck = True
            RS232.DoTrace = True
            RS232.BefehlSenden("EN")
            RS232.BefehlSenden("CO")
            RS232.BefehlSenden("SOR0")
            RS232.BefehlSenden("V0")
            RS232.BefehlSenden("SP" & clsParameter.GewähltePumpe.Drehzahl.Standard)
            RS232.BefehlSenden("AC" & clsParameter.GewähltePumpe.Beschleunigung.Standard)
            RS232.BefehlSenden("LCC" & clsParameter.GewähltePumpe.Dauerstrom.Standard)
            RS232.BefehlSenden("LPC" & clsParameter.GewähltePumpe.Spitzenstrom.Standard)
        End If
    End Sub

    Private Sub InfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InfoToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

    ''' <summary>
    ''' The quantity tooltips are recomputed whenever CboUnit1's unit changes.
    ''' </summary>
    Private Sub CboUnit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboUnit1.SelectedIndexChanged
        SetzeTTMenge()
    End Sub

    ''' <summary>
    ''' The flow tooltip is recomputed whenever CboUnit2's unit changes, using the speed currently
    ''' in TxtDrehzahl.
    ''' </summary>
    Private Sub CboUnit2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboUnit2.SelectedIndexChanged
        SetzeTTFlow()
    End Sub

    ''' <summary>
    ''' The retract label, amount and unit can be edited only while retracting is checked.
    ''' </summary>
    Private Sub chkDrawBack_CheckedChanged(sender As Object, e As EventArgs) Handles chkDrawBack.CheckedChanged
        Label2.Enabled = chkDrawBack.Checked
        txtRückVol.Enabled = chkDrawBack.Checked
        CboUnit3.Enabled = chkDrawBack.Checked
    End Sub


    Private Sub Timer7_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer7.Tick
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base class is disposed even if disposing the components
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
