' Builds the main window's start-up state and validates and launches a dosing run. On load it
' reads the pump data file, switches the application culture, restores the selected pump and form
' values from My.Settings, opens the serial port or asks for one, asks for a pump if none was
' restored, and sends the motor defaults over RS232. SetzeParameter mirrors clsParameter into the
' labels and tooltips. StartDosierung checks the dosing inputs, fills the shared clsDosierung
' state and then calls Dosierung, which sends the move commands.
Imports WELDAVO.clsRS232


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Initialisierung"
    ''' <summary>
    ''' Order matters here: pump data and culture must be loaded before any resource text is read
    ''' for display. A failed initialisation closes the form. An exception thrown inside the Try
    ''' only shows the message, and loading continues.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.Text.Titel
        Me.Icon = My.Resources.favicon
        Try
            If Not InitialisierePumpendaten() Then
                MsgBox(My.Resources.Messages.FehlerPumpeninitialisierung, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                Me.Close()
                Exit Sub
            End If

            ' Gives the pump-selection dialog the same list instance that this form edits, so a
            ' choice made there shows up in Pumpen.SelectedItem.
            frmPumpselect.Pumpen = Pumpen
        Catch ex As Exception
            MsgBox(My.Resources.Messages.FehlerPumpeninitialisierung, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
        End Try


        Label5.ForeColor = Color.FromArgb(255, 7, 68, 131)
        Label5.Text = String.Format(Label5.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)

        Label9.ForeColor = Color.FromArgb(255, 7, 68, 131)
        Label9.Text = My.Resources.Text.Titel
        ' Reads the title again because InitialisierePumpendaten may have changed the culture
        ' after it was first read at the top of this method.
        Me.Text = My.Resources.Text.Titel
        ' Selects the first pump, encoder and gear so that clsParameter always has a default pump,
        ' even when no settings are restored.
        Pumpen.SelectedIndex = 0
        Pumpen.SelectedItem.EncoderListe.SelectedIndex = 0
        Pumpen.SelectedItem.GetriebeListe.SelectedIndex = 0

        clsParameter.GewähltePumpe = Pumpen.SelectedItem.DeepClone
        clsParameter.GewähltePumpe.EncoderListe.SelectedIndex = 0
        clsParameter.GewähltePumpe.GetriebeListe.SelectedIndex = 0

        ' The pause and duration combos list the ZeitEnum names, so StartDosierung can turn the
        ' chosen text back into its enum value with Enum.Parse.
        CboZeiteinheiten1.DataSource = [Enum].GetNames(GetType(ZeitEnum))
        CboZeiteinheiten2.DataSource = [Enum].GetNames(GetType(ZeitEnum))

        Dim Volumenstromeinheiten As String() = {My.Resources.Text.Mikroliter & "/min", "ml" & "/min", "l/h",
                                               "g" & "/" & "min", My.Resources.Text.DrehzahlMin}
        Dim Volumenteinheiten As String() = {My.Resources.Text.Mikroliter, "ml", "mg", My.Resources.Text.Umdrehungen, My.Resources.Text.Inkremente}
        Dim Volumenteinheiten2 As String() = {My.Resources.Text.Mikroliter, "ml", "mg", My.Resources.Text.Umdrehungen, My.Resources.Text.Inkremente}

        CboUnit1.DataSource = Volumenteinheiten
        CboUnit2.DataSource = Volumenstromeinheiten
        CboUnit3.DataSource = Volumenteinheiten2

        ' Clears the selection so that, unless settings restore a pump that is found by name, the
        ' check further down shows the pump-selection dialog.
        Pumpen.SelectedIndex = -1
        If My.Settings.RestoreSettings Then
            clsParameter.Dichte = My.Settings.ParameterDichte
            clsParameter.Kalibrierfaktor = My.Settings.ParameterKalibrierfaktor
            If My.Settings.ParameterPumpe IsNot Nothing Then
                clsParameter.GewähltePumpe = My.Settings.ParameterPumpe
                ' The stored pump is looked up by its name. If this leaves the index at -1, the
                ' whole restore block below is skipped, and the COM port is not restored either.
                Pumpen.SelectedIndex = Pumpen.IndexOf(Pumpen.ElementVonName(My.Settings.ParameterPumpe.Name))
            Else
                Pumpen.SelectedIndex = -1
            End If
            If Pumpen.SelectedIndex <> -1 Then
                ' Lists, displacement and WAR_ values come from the current data-file entry, not
                ' from the stored pump. The Standard motor values and the encoder and gear indices
                ' come from the settings.
                clsParameter.GewähltePumpe.EncoderListe = Pumpen.SelectedItem.EncoderListe
                clsParameter.GewähltePumpe.GetriebeListe = Pumpen.SelectedItem.GetriebeListe
                clsParameter.GewähltePumpe.Verdrängungsvolumen = Pumpen.SelectedItem.Verdrängungsvolumen
                clsParameter.GewähltePumpe.WAR_Inkremente = Pumpen.SelectedItem.WAR_Inkremente
                clsParameter.GewähltePumpe.WAR_Drehzahl = Pumpen.SelectedItem.WAR_Drehzahl
                clsParameter.GewähltePumpe.WAR_Beschleunigung = Pumpen.SelectedItem.WAR_Beschleunigung
                clsParameter.GewähltePumpe.WAR_Wiederholungen = Pumpen.SelectedItem.WAR_Wiederholungen
                clsParameter.GewähltePumpe.EncoderListe.SelectedIndex = My.Settings.ParameterEncoderIndex
                clsParameter.GewähltePumpe.GetriebeListe.SelectedIndex = My.Settings.ParameterGetriebeIndex
                clsParameter.ComPort = My.Settings.ComPort
                clsParameter.GewähltePumpe.Beschleunigung.Standard = My.Settings.ParameterBeschleunigung
                clsParameter.GewähltePumpe.Drehzahl.Standard = My.Settings.ParameterDrehzahl
                clsParameter.GewähltePumpe.Dauerstrom.Standard = My.Settings.ParameterDauerstrom
                clsParameter.GewähltePumpe.Spitzenstrom.Standard = My.Settings.ParameterSpitzenstrom
                chkDigitalOutput.Checked = My.Settings.DigitalOutput
                clsParameter.ShowExtendedSettings = My.Settings.ShowExtendedSettings

                TxtWiederholungen.Text = My.Settings.DosierungAnzahl
                CboUnit1.SelectedIndex = My.Settings.DosierungEinheitMenge
                CboZeiteinheiten1.SelectedIndex = My.Settings.DosierungEinheitPause
                ChkEndlos1.Checked = My.Settings.DosierungEndlos
                TxtDosierVol.Text = My.Settings.DosierungMenge
                TxtPause.Text = My.Settings.DosierungPause
                ChkEndlos2.Checked = My.Settings.FöderungEndlos
                TxtDauer.Text = My.Settings.FörderungDauer
                CboZeiteinheiten2.SelectedIndex = My.Settings.FörderungEinheitDauer
                CboUnit2.SelectedIndex = My.Settings.FörderungEinheitVolumenstrom
                ChkPotentiometer.Checked = My.Settings.FörderungPotentiometer
                TxtVolumenstrom.Text = My.Settings.FörderungVolumenstrom
                CboUnit3.SelectedIndex = My.Settings.RückzugEinheitMenge
                txtRückVol.Text = My.Settings.RückzugMenge
                chkDrawBack.Checked = My.Settings.Rückzug
                ' Replays the click of the saved mode button: Modus 2 finds the top-level item
                ' "ToolstripButton2" and passes the first match as the sender.
                ToolStripButton1_Click(ToolStrip1.Items.Find("ToolstripButton" & My.Settings.Modus, False)(0), New EventArgs)

            End If

        End If
        ' ComPort is only loaded from settings in the restore block above. Without a port the user
        ' must choose one; cancelling or choosing none closes the form.
        If clsParameter.ComPort = "" Then
            Select Case SetzeComPort()
                Case StatusCheckEnum.Abgebrochen
                    Me.Close()
                    Exit Sub
                Case StatusCheckEnum.NichtUnterstützt
                    MsgBox(My.Resources.Messages.KeineVerbindungZurSteuerung, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                    Me.Close()
                    Exit Sub
            End Select
        Else
            ToolStripStatusLabel3.Text = clsParameter.ComPort
            ' With a known port the interface is opened directly, and either failure status closes
            ' the form.
            Select Case SchnittstelleÖffnen()
                Case StatusCheckEnum.Abgebrochen, StatusCheckEnum.NichtUnterstützt
                    Me.Close()
                    Exit Sub
            End Select
        End If


        ' With no restored pump, the selection dialog runs, and SetzeParameter runs through it.
        ' Cancelling closes the form.
        If Pumpen.SelectedIndex = -1 Then
            If Not SetzePumpentyp() Then
                Me.Close()
                Exit Sub
            End If
        Else
            SetzeParameter()
        End If

        If clsParameter.ShowExtendedSettings Then
            LinkLabel1.Image = My.Resources.nach_unten
            GrpMotorParameter.Visible = True
            GrpExternalOutput.Visible = True
            ' The extended groups are hidden by default, so the form is made taller by the group
            ' height to make room for them.
            Me.Height += GrpMotorParameter.Height
        End If
        ' Runs after SetzeParameter, so the controller ends up with the speed, acceleration and
        ' current values of clsParameter.GewähltePumpe, which may be restored settings, rather
        ' than the list entry's values. Send errors are ignored.
        Try
            RS232.BefehlSenden("SP" & clsParameter.GewähltePumpe.Drehzahl.Standard)
            RS232.BefehlSenden("AC" & clsParameter.GewähltePumpe.Beschleunigung.Standard)
            RS232.BefehlSenden("LCC" & clsParameter.GewähltePumpe.Dauerstrom.Standard)
            RS232.BefehlSenden("LPC" & clsParameter.GewähltePumpe.Spitzenstrom.Standard)
            RS232.BefehlSenden("CO")

        Catch ex As Exception

        End Try


        ' 596 hours matches the upper pause limit that StartDosierung checks in milliseconds.
        ToolTip1.SetToolTip(TxtPause, "Min.: " & "30 ms" & "; Max.: " &
                            596 & " " & My.Resources.Text.Std)
        ToolTip1.SetToolTip(TxtWiederholungen, "Min.: " & "1" & "; Max.: " &
                                Format(Integer.MaxValue, "#,##0"))
        ToolTip1.SetToolTip(TxtDauer, "Min.: " & "30 ms" & "; Max.: " &
                            596 & " " & My.Resources.Text.Std)
        ToolTip1.SetToolTip(LblKalibrierfaktor, "Min.: " & ">0" & "; Max.: " &
                            "1")

        SetzeTTMenge()
        SetzeTTFlow()
    End Sub

    ''' <summary>
    ''' Fills the labels from clsParameter and sends the selected list entry's standard motor
    ''' values. It also resets the edit fields' colours and builds min/max tooltips from that
    ''' entry's limits. Any exception, such as a missing selection or a send failure, makes it
    ''' return False.
    ''' </summary>
    Private Function SetzeParameter() As Boolean
        Try
            LblPumpentyp.Text = clsParameter.GewähltePumpe.Bezeichnung
            ' The encoder label shows four times the encoder's increment count; for example, 500
            ' increments show as 2000.
            LblEncoderauflösung.Text = clsParameter.GewählterEncoder.Bezeichnung & " (" &
                       4 * clsParameter.GewählterEncoder.Inkremente & " " &
                            My.Resources.Text.InkrementeU & ")"
            LblGetriebe.Text = clsParameter.GewähltesGetriebe.Bezeichnung
            LblDichte.Text = clsParameter.Dichte.ToString & " g/ml"
            LblKalibrierfaktor.Text = clsParameter.Kalibrierfaktor.ToString
            LblVerdrängung.Text = clsParameter.GewähltePumpe.Verdrängungsvolumen & " " &
                                  My.Resources.Text.Mikroliter
            TxtDrehzahl.Text = clsParameter.GewähltePumpe.Drehzahl.Standard
            TxtBeschleunigung.Text = clsParameter.GewähltePumpe.Beschleunigung.Standard
            TxtDauerstrom.Text = clsParameter.GewähltePumpe.Dauerstrom.Standard
            TxtSpitzenstrom.Text = clsParameter.GewähltePumpe.Spitzenstrom.Standard
            ' Uses Pumpen.SelectedItem, not clsParameter.GewähltePumpe, so the values sent can
            ' differ from those shown in the text boxes above.
            RS232.BefehlSenden("SP" & Pumpen.SelectedItem.Drehzahl.Standard)
            RS232.BefehlSenden("AC" & Pumpen.SelectedItem.Beschleunigung.Standard)
            RS232.BefehlSenden("LCC" & Pumpen.SelectedItem.Dauerstrom.Standard)
            RS232.BefehlSenden("LPC" & Pumpen.SelectedItem.Spitzenstrom.Standard)
            RS232.BefehlSenden("CO")
            TxtDrehzahl.BackColor = SystemColors.Window
            TxtSpitzenstrom.BackColor = SystemColors.Window
            ToolTip1.SetToolTip(TxtDrehzahl, "Min.: " & Pumpen.SelectedItem.Drehzahl.Minimal & " " &
                                My.Resources.Text.DrehzahlMin & "; Max.: " & Pumpen.SelectedItem.Drehzahl.Maximal & " " &
                                My.Resources.Text.DrehzahlMin)
            ToolTip1.SetToolTip(TxtBeschleunigung, "Min.: " & Pumpen.SelectedItem.Beschleunigung.Minimal & " " &
                                My.Resources.Text.Umdrehungen & "/s²; Max.: " & Pumpen.SelectedItem.Beschleunigung.Maximal & " " &
                                My.Resources.Text.Umdrehungen & "/s²")
            ToolTip1.SetToolTip(TxtDauerstrom, "Min.: " & Pumpen.SelectedItem.Dauerstrom.Minimal & " " &
                                "mA" & "; Max.: " & Pumpen.SelectedItem.Dauerstrom.Maximal & " " &
                                "mA")
            ToolTip1.SetToolTip(TxtSpitzenstrom, "Min.: " & Pumpen.SelectedItem.Spitzenstrom.Minimal & " " &
                                "mA" & "; Max.: " & Pumpen.SelectedItem.Spitzenstrom.Maximal & " " &
                                "mA")
            SetzeTTMenge()
            SetzeTTFlow()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Öffnet den Portdialog und danach die gewählte Schnittstelle.
    ''' </summary>
    Private Function SetzeComPort() As StatusCheckEnum
        'Port-Dialog zum Auswählen des Standardports anzeigen
        If RS232.IsOpen Then SchnittstelleSchließen()
        ' OK with no port chosen is reported as NichtUnterstützt; otherwise the status of opening
        ' the port is returned.
        If frmPort.ShowDialog = Windows.Forms.DialogResult.OK Then
            If clsParameter.ComPort = "" Then
                Return StatusCheckEnum.NichtUnterstützt
            Else
                ToolStripStatusLabel3.Text = clsParameter.ComPort
                Return SchnittstelleÖffnen()
            End If
        Else ' Abbruch durch Benutzer
            Return StatusCheckEnum.Abgebrochen
        End If
    End Function

    ''' <summary>
    ''' Returns False only when the dialog is not confirmed. On OK the parameters are applied, and
    ''' the result of SetzeParameter is not passed on.
    ''' </summary>
    Private Function SetzePumpentyp() As Boolean
        If frmPumpselect.ShowDialog <> Windows.Forms.DialogResult.OK Then
            Return False
        Else
            SetzeParameter()
            Return True
        End If
    End Function

    Private Function InitialisierePumpendaten() As Boolean
        Try
            ' The data file is read from the program's own folder. Its language entry then sets
            ' both the UI and the number culture, which later affects how TryParse reads the
            ' user's input.
            If Not Pumpen.Initialisieren(My.Application.Info.DirectoryPath & "\" &
                  My.Resources.Text.Datafile) Then Return False
            My.Application.ChangeCulture(System.Globalization.CultureInfo.GetCultureInfo(Pumpen.Sprache).TextInfo.CultureName)

            Return True
        Catch ex As Exception
            ' Exceptions are reported here, and the caller then shows the same message again
            ' because False is returned.
            MsgBox(My.Resources.Messages.FehlerPumpeninitialisierung, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
            Return False
        End Try
    End Function

    Private Sub ChkEndlos1_CheckedChanged(sender As Object, e As EventArgs) Handles ChkEndlos1.CheckedChanged
        TxtWiederholungen.Enabled = Not ChkEndlos1.Checked
    End Sub

    Private Sub ChkEndlos2_CheckedChanged(sender As Object, e As EventArgs) Handles ChkEndlos2.CheckedChanged
        TxtDauer.Enabled = Not ChkEndlos2.Checked
        CboZeiteinheiten2.Enabled = Not ChkEndlos2.Checked
    End Sub

    Private Sub ChkPotentiometer_CheckedChanged(sender As Object, e As EventArgs) Handles ChkPotentiometer.CheckedChanged
        ' The duration fields stay usable only when neither the potentiometer nor endless pumping
        ' is selected.
        TxtDauer.Enabled = Not ChkPotentiometer.Checked And Not ChkEndlos2.Checked
        CboZeiteinheiten2.Enabled = Not ChkPotentiometer.Checked And Not ChkEndlos2.Checked
        CboUnit2.Enabled = Not ChkPotentiometer.Checked
        TxtVolumenstrom.Enabled = Not ChkPotentiometer.Checked
        ' Endless pumping cannot be changed while the potentiometer controls the flow.
        ChkEndlos2.Enabled = Not ChkPotentiometer.Checked
    End Sub
#End Region

#Region "Dosierung"
    ' True: Rückzug Starten; False: Fördern starten
    Private Sub Dosierung(Optional IstRückzug As Boolean = False)
        ' Sends nothing unless the serial link reports Connected. Each move is sent as the same
        ' five-command sequence, and only the LR value differs.
        If RS232.ConnectionStatus = ConnectionStatusEventArgs.ConnectionStatusEnum.Connected Then
            'Zuerst Homing 
            If IstRückzug Then
                ' Retracting clears RückzugAktiv, and a dosing move sets it from
                ' clsDosierung.Rückzug. So the flag is set only after a dosing move started with
                ' retraction enabled.
                clsDosierung.RückzugAktiv = False
                RS232.BefehlSenden("HO")
                RS232.BefehlSenden("LR" & -clsDosierung.InkrementeRückzug) ' pos.invertieren, um gleichen wert wie dosierebene 0 zu erhalten
                RS232.BefehlSenden("NP")
                RS232.BefehlSenden("M")
                RS232.BefehlSenden("NV")
            Else
                clsDosierung.RückzugAktiv = clsDosierung.Rückzug
                RS232.BefehlSenden("HO")

                RS232.BefehlSenden("LR" & clsDosierung.Inkremente)
                RS232.BefehlSenden("NP")
                RS232.BefehlSenden("M")
                RS232.BefehlSenden("NV")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each rejected input follows the same pattern: IsStarted is reset, Button1 is enabled again
    ''' and focus goes to the bad field before leaving. clsDosierung is filled, and Dosierung
    ''' called, only when every check passes.
    ''' </summary>
    Private Sub StartDosierung()
        ' Pause and repetitions are parsed by the TryParse checks below. Amounts that cannot be
        ' converted with the current culture count as 0 and are refused as under one increment.
        Dim Wiederholungen As Long

        Dim Dosierpause As Double

        Dim DosierMenge As Single
        Single.TryParse(TxtDosierVol.Text, DosierMenge)
        Dim RückzugMenge As Single
        Single.TryParse(txtRückVol.Text, RückzugMenge)
        If _
            Single.TryParse(TxtPause.Text, Dosierpause) Then
            ' The pause is scaled by the chosen unit's enum value. The limits below compare it in
            ' milliseconds, with 30 as the minimum.
            Dosierpause *= [Enum].Parse(GetType(ZeitEnum), CboZeiteinheiten1.Text)
            ' 2145600000 is 596 hours × 3,600,000 ms, the maximum named in the message.
            If Dosierpause > 2145600000.0 Then
                IsStarted = False
                MsgBox(My.Resources.Messages.ÜberschreitungMaxZeit & 596 & My.Resources.Text.Std & " .",
                       MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                TxtPause.Focus()
                Button1.Enabled = True
                Exit Sub
            End If
            ' Zero passes, so a pause of exactly 0 is allowed; values from above 0 to below 30 ms,
            ' and negative values, are refused.
            If Dosierpause > 0.0 And Dosierpause < 30.0 Then
                IsStarted = False
                MsgBox(My.Resources.Messages.UnterschreitungMinZeit & "30 ms." & vbCrLf &
                        My.Resources.Messages.UnteresLimit0ms,
                       MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                TxtPause.Focus()
                Button1.Enabled = True
                Exit Sub
            ElseIf Dosierpause < 0.0 Then
                IsStarted = False
                MsgBox(My.Resources.Messages.UnterschreitungMinZeit & "30 ms." & vbCrLf &
                        My.Resources.Messages.UnteresLimit0ms,
                       MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                TxtPause.Focus()
                Button1.Enabled = True
                Exit Sub
            End If
        Else
            TxtPause.Focus()
            IsStarted = False
            Button1.Enabled = True
            Exit Sub
        End If
        clsDosierung.Endlos = ChkEndlos1.Checked
        ' Repetitions are only checked for a counted run; an endless run ignores the field.
        If Not clsDosierung.Endlos Then
            If _
                Integer.TryParse(TxtWiederholungen.Text, Wiederholungen) Then
                If CInt(TxtWiederholungen.Text) > Integer.MaxValue Then
                    IsStarted = False
                    MsgBox(My.Resources.Messages.ÜberschreitungMaxAnzahl & Integer.MaxValue & ".",
                           MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                    TxtWiederholungen.Focus()
                    Button1.Enabled = True
                    Exit Sub
                ElseIf CInt(TxtWiederholungen.Text) < 1 Then
                    IsStarted = False
                    MsgBox(My.Resources.Messages.UnterschreitungMinAnzahl & "1.", MsgBoxStyle.Exclamation,
                           My.Resources.Messages.Fehler)
                    TxtWiederholungen.Focus()
                    Button1.Enabled = True
                    Exit Sub
                End If
            Else
                TxtWiederholungen.Focus()
                IsStarted = False
                Button1.Enabled = True
                Exit Sub
            End If
        End If
        ' Three ranges are refused: results at or below -MaxInkremente, anything strictly between
        ' -1 and 1, and anything above MaxInkremente. For example, with a maximum of 1000, -1500
        ' and 0.4 are refused, while -5 and 200 pass. An unparsable amount counts as 0 and is
        ' refused as below one increment.
        If GetIncrements(DosierMenge, CboUnit1.Text) > -My.Settings.MaxInkremente Then
            clsDosierung.Inkremente = GetIncrements(DosierMenge, CboUnit1.Text)
            If clsDosierung.Inkremente < 1 And clsDosierung.Inkremente > -1 Then
                IsStarted = False
                MsgBox(My.Resources.Messages.UnterschreitungMinInkremente & "1.", MsgBoxStyle.Exclamation,
                       My.Resources.Messages.Fehler)
                TxtDosierVol.Focus()
                Button1.Enabled = True
                Exit Sub
            ElseIf clsDosierung.Inkremente > My.Settings.MaxInkremente Then
                IsStarted = False
                MsgBox(My.Resources.Messages.ÜberschreitungMaxInkremente & My.Settings.MaxInkremente,
                       MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                TxtDosierVol.Focus()
                Button1.Enabled = True
                Exit Sub
            End If
        Else
            IsStarted = False
            MsgBox(My.Resources.Messages.UnterschreitungMinInkremente & -My.Settings.MaxInkremente,
                   MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
            TxtDosierVol.Focus()
            Button1.Enabled = True
            Exit Sub
        End If
        ' The retraction amount goes through the same three range checks as the dosing amount.
        If chkDrawBack.Checked Then
            clsDosierung.Rückzug = True
            If GetIncrements(RückzugMenge, CboUnit3.Text) > -My.Settings.MaxInkremente Then
                clsDosierung.InkrementeRückzug = GetIncrements(RückzugMenge, CboUnit3.Text)
                If clsDosierung.InkrementeRückzug < 1 And clsDosierung.InkrementeRückzug > -1 Then
                    IsStarted = False
                    MsgBox(My.Resources.Messages.UnterschreitungMinInkremente & "1.", MsgBoxStyle.Exclamation,
                           My.Resources.Messages.Fehler)
                    txtRückVol.Focus()
                    Button1.Enabled = True
                    Exit Sub
                ElseIf clsDosierung.InkrementeRückzug > My.Settings.MaxInkremente Then
                    IsStarted = False
                    MsgBox(My.Resources.Messages.ÜberschreitungMaxInkremente & My.Settings.MaxInkremente,
                           MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                    txtRückVol.Focus()
                    Button1.Enabled = True
                    Exit Sub
                End If
            Else
                IsStarted = False
                MsgBox(My.Resources.Messages.UnterschreitungMinInkremente & -My.Settings.MaxInkremente,
                       MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                txtRückVol.Focus()
                Button1.Enabled = True
                Exit Sub
            End If


        Else
            ' Without retraction the increments are cleared, so Dosierung never uses a value left
            ' over from an earlier run.
            clsDosierung.InkrementeRückzug = 0
            clsDosierung.Rückzug = False
        End If


        ' CLng rounds the pause to whole milliseconds, so for example 45.6 becomes 46.
        clsDosierung.Pause = CLng(Dosierpause)
        ' Anzahl starts at 1 while the label shows Anzahl - 1: a run of 5 first reads "0 von 5",
        ' and an endless run shows only "0".
        clsDosierung.Anzahl = 1

        ' Long.MaxValue acts as an unreachable repetition limit for endless dosing.
        If clsDosierung.Endlos Then clsDosierung.MaxAnzahl = Long.MaxValue _
        Else clsDosierung.MaxAnzahl = CLng(TxtWiederholungen.Text)
        LblRepetions.Text = clsDosierung.Anzahl - 1
        If Not clsDosierung.Endlos Then LblRepetions.Text += " " & My.Resources.Text.von & " " & clsDosierung.MaxAnzahl
        ' Refresh repaints the counter right away, before the commands are sent.
        LblRepetions.Refresh()
        Dosierung()
    End Sub

#End Region

End Class
