' Runs the pump and applies its settings by sending text commands over RS232, driven by form
' buttons, field Leave events and timers. Button1_Click checks the connection, resets the run
' state, and picks a start path: external start arms the device with HP4/HN4, digital output sends
' DIGOUT/SO and defers Start() to a Timer3 tick, and otherwise Start() runs at once. Start()
' dispatches on the toolbar mode to dosing, timed or endless transfer, or potentiometer control. A
' one-shot timer ends a timed transfer or hands over to the next dosing step, while Button2 stops
' everything with SOR0/V0. The fields IsStarted, StopPending, timer and clsDosierung.Modus are
' shared between these paths, so each exit path restores Button1 and clears IsStarted.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Förderung"

    Private Sub StartFörderung()

        ' Only a Disconnected status aborts here; Button1_Click has already demanded Connected, so
        ' this guards calls that arrive by other routes.
        If RS232.ConnectionStatus = clsRS232.ConnectionStatusEventArgs.ConnectionStatusEnum.Disconnected Then
            'Keine Verbindung zur Pumpensteuerung
            Button1.Enabled = True
            IsStarted = False
            Exit Sub
        End If

        Dim Volumenstrom As Single
        Dim MaxDrehzahl As Integer
        ' A Drehzahl() result equal to Single.MinValue counts as an invalid conversion, just like
        ' non-numeric flow or max-speed text; any of these sends the user back to the max-speed
        ' box.
        If Single.TryParse(TxtVolumenstrom.Text, Volumenstrom) AndAlso Drehzahl(Volumenstrom) > Single.MinValue AndAlso Integer.TryParse(TxtDrehzahl.Text, MaxDrehzahl) Then
            ' In speed mode the flow box is rewritten with the rounded speed, so the box shows
            ' exactly the value that will be sent.
            If CboUnit2.Text = My.Resources.Text.DrehzahlMin Then 'Format wenn Einstellung in Drehzahl
                TxtVolumenstrom.Text = Math.Round(Drehzahl(Volumenstrom), 0)
            End If
            ' The limit is symmetric around zero: with a max of 500, a computed 520 fails here and
            ' -520 fails the next check, while -500 to 500 pass.
            If Math.Round(Drehzahl(Volumenstrom), 0) > TxtDrehzahl.Text Then
                IsStarted = False
                MsgBox(My.Resources.Messages.ÜberschreitungMaxDrehzahl & TxtDrehzahl.Text & " " & My.Resources.Text.Umdrehungen & ".",
                           MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                TxtDrehzahl.Focus()
                Button1.Enabled = True
                Exit Sub
            End If
            If Math.Round(Drehzahl(Volumenstrom), 0) < -CDbl(TxtDrehzahl.Text) Then
                IsStarted = False
                MsgBox(My.Resources.Messages.UnterschreitungMinDrehzahl & "-" & TxtDrehzahl.Text & " " & My.Resources.Text.Umdrehungen & ".",
                           MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                TxtDrehzahl.Focus()
                Button1.Enabled = True
                Exit Sub
            End If
        Else
            TxtDrehzahl.Focus()
            Button1.Enabled = True
            IsStarted = False
            Exit Sub
        End If

        ' Stays 0 in endless mode, which matters for the start check and the stop timer below.
        Dim LaufzeitMs As Single
        If Not ChkEndlos2.Checked Then
            If Single.TryParse(TxtDauer.Text, LaufzeitMs) Then
                ' The enum value of the chosen time unit is the factor to milliseconds, so the
                ' duration text times that value gives the run time in ms.
                LaufzeitMs *= [Enum].Parse(GetType(ZeitEnum), CboZeiteinheiten2.Text) 'ms
                ' 2,145,600,000 ms is exactly 596 h, the figure shown in the message, and stays
                ' below Int32.MaxValue, the largest interval System.Timers.Timer accepts.
                If LaufzeitMs > 2145600000 Then
                    IsStarted = False
                    MsgBox(My.Resources.Messages.ÜberschreitungMaxZeit & 596 & " " & My.Resources.Text.Std & ".",
                       MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                    TxtDauer.Focus()
                    Button1.Enabled = True
                    Exit Sub
                ElseIf LaufzeitMs < 30 Then
                    IsStarted = False
                    MsgBox(My.Resources.Messages.UnterschreitungMinZeit & "30 ms.",
                        MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                    TxtDauer.Focus()
                    Button1.Enabled = True
                    Exit Sub
                End If
            Else
                TxtDauer.Focus()
                Button1.Enabled = True
                IsStarted = False
                Exit Sub
            End If
        End If

        ' Start time of the run; the label is reset to 00:00:00.0 because New Date is midnight of
        ' the zero date.
        laufzeit = Now
        lblLaufzeit.Text = Format(New Date, "HH:mm:ss.f")

        ' Either endless is set, or the duration has passed the 30 ms minimum, so every path that
        ' reaches here sends the speed command.
        If LaufzeitMs <> 0 Or ChkEndlos2.Checked Then
            'Steuerung starten
            RS232.BefehlSenden("V" & Math.Round(Drehzahl(Volumenstrom), 0))
        End If

        If Not ChkEndlos2.Checked Then
            'Stopp-Timer einstellen
            timer = New Timers.Timer(LaufzeitMs)
            timer.AutoReset = False
            timer.Start()
        End If

    End Sub
#End Region

#Region "Potentiometer"
    ''' <summary>
    ''' No stop timer is set here; potentiometer mode runs until Button2 sends SOR0 and V0.
    ''' </summary>
    Public Sub StartPotentiometer()
        If RS232.ConnectionStatus = clsRS232.ConnectionStatusEventArgs.ConnectionStatusEnum.Connected Then
            laufzeit = Now
            ' Same display reset as in StartFörderung, so the run clock starts at zero.
            lblLaufzeit.Text = Format(New Date, "HH:mm:ss.f")

            RS232.BefehlSenden("SOR1")
        End If
    End Sub
#End Region

#Region "Button1"
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click

        ' Without a connection nothing changes: IsStarted and Button1 keep their current state.
        If RS232.ConnectionStatus <> clsRS232.ConnectionStatusEventArgs.ConnectionStatusEnum.Connected Then
            MsgBox(My.Resources.Messages.KeineVerbindungZurSteuerung,
                   MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
            Exit Sub
        End If

        ' StopPending is cleared before the run begins, since the stop paths set it to mark the
        ' end of a transfer.
        StopPending = False
        IsStarted = True
        Button1.Enabled = False
        ' Anzahl 0 marks a run not begun yet, so that Start sets it up.
        clsDosierung.Anzahl = 0
        ' The check boxes are copied into the settings here because timer_Elapsed reads
        ' My.Settings, not the controls, to choose the next dosing step.
        My.Settings.DigitalOutput = chkDigitalOutput.Checked
        My.Settings.ExternalStart = chkExternalStart.Checked

        If My.Settings.ExternalStart Then
            ' With external start the device itself triggers the run, so monitoring is paused
            ' until Button2 restarts it.
            RS232.StopMonitoring()
            RS232.BefehlSenden("HP4")
            RS232.BefehlSenden("HN4")
        ElseIf My.Settings.DigitalOutput Then
            'digitales Signal vom Gerät starten
            RS232.BefehlSenden("DIGOUT")
            RS232.BefehlSenden("SO")
            ' The tag marks a pending start; Timer3_Tick calls Start() only when it finds this
            ' value, giving the device a tick to act on DIGOUT/SO first.
            Timer3.Tag = "Start"
            Timer3.Enabled = True
        Else
            Start()
        End If

    End Sub

    Private Sub Start()
        ' The two mode checks are separate Ifs, not ElseIf, so the mode is set from whichever
        ' toolbar button is checked.
        If ToolStripButton1.Checked Then
            'Mode Dosierung
            clsDosierung.Modus = clsDosierung.EnumModus.Dosierung
            ' A start within a begun run (the "t" of an external start for each further cycle)
            ' doses the next cycle instead of beginning the run again.
            If clsDosierung.Anzahl > 0 Then Dosierung() Else StartDosierung()
        End If

        If ToolStripButton2.Checked Then
            'Mode Förderung oder Potentiometer
            If ChkPotentiometer.Checked Then
                clsDosierung.Modus = clsDosierung.EnumModus.Potentiometer
                StartPotentiometer()
            Else
                clsDosierung.Modus = clsDosierung.EnumModus.Förderung
                StartFörderung()
            End If
        End If
    End Sub

#End Region

#Region "Button2"
    ''' <summary>
    ''' Stops the pump and resumes the monitoring that the external-start path paused.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        ResetMetering()
        RS232.StartMonitoring()
    End Sub

    'Stop Pumpe
    Private Sub ResetMetering()
        ' Marks the transfer as ended and lets Button1 start again once it is re-enabled
        ' elsewhere.
        StopPending = True
        IsStarted = False
        ' Clearing the WithEvents field detaches timer_Elapsed, so a pending timed stop or dosing
        ' step no longer runs after a manual stop.
        timer = Nothing
        RS232.BefehlSenden("SOR0")
        RS232.BefehlSenden("V0")
    End Sub

    'Pumpe wird gestoppt NACHDEM timer abgelaufen ist.
    Private Sub timer_Elapsed(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs) Handles timer.Elapsed
        ' A stop at this moment may already have set the field to Nothing; the run is over then.
        If timer Is Nothing Then Exit Sub
        ' The sender is stopped rather than the field, because the field may already point to a
        ' newer timer.
        DirectCast(sender, Timers.Timer).Stop()

        ' In dosing mode the end of one step leads to the next: a 20 ms delayed Dosierung after an
        ' SO signal, a new external arm via HP4/HN4, or Dosierung(False) at once.
        If clsDosierung.Modus = clsDosierung.EnumModus.Dosierung Then
            If My.Settings.DigitalOutput Then
                'digitales Signal an das Gerät geben
                RS232.BefehlSenden("SO")
                ' timer4 restarts with AutoReset on, but timer4_Elapsed stops it first, so each SO
                ' is followed by a single Dosierung call.
                timer4 = New Timers.Timer(20)
                timer4.AutoReset = True
                timer4.Start()
            ElseIf My.Settings.ExternalStart Then
                RS232.BefehlSenden("HP4")
                RS232.BefehlSenden("HN4")
            Else
                Dosierung(False)
            End If
        Else
            'Flag wir nur benötigt, um das Ende der Förderung anzuzeigen
            StopPending = True
            RS232.BefehlSenden("SOR0")
            RS232.BefehlSenden("V0")
        End If
    End Sub
#End Region

#Region "Sprache"
    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OptionsToolStripMenuItem.Click
        'Das Icon beim Designer lässt es nicht zu, daher muss es hier noch mal gesetzt werden.
        frmOptions.Icon = My.Resources.favicon

        ' English is always offered, next to the system entry and any culture folders found below.
        Dim ci As Globalization.CultureInfo = Globalization.CultureInfo.GetCultureInfoByIetfLanguageTag("en")
        ' The list is rebuilt on each opening; entries are not de-duplicated, so an "en" folder
        ' adds English a second time.
        sprachen.Clear()
        frmOptions.cboSprache.Items.Clear()

        sprachen.Add(AddSprache(My.Resources.Text.System, My.Computer.Info.InstalledUICulture.Name,
                                My.Computer.Info.InstalledUICulture.IetfLanguageTag, My.Computer.Info.InstalledUICulture.TwoLetterISOLanguageName))
        sprachen.Add(AddSprache(ci.DisplayName, ci.Name, ci.IetfLanguageTag, ci.TwoLetterISOLanguageName))

        ' Every subfolder named after a language offers it; other subfolders are passed over.
        For Each di As IO.DirectoryInfo In FileIO.FileSystem.GetDirectoryInfo(My.Application.Info.DirectoryPath).GetDirectories
            Try
                ci = Globalization.CultureInfo.GetCultureInfoByIetfLanguageTag(di.Name)
                sprachen.Add(AddSprache(ci.DisplayName, ci.Name, ci.IetfLanguageTag, ci.TwoLetterISOLanguageName))
            Catch ex As ArgumentException
            End Try
        Next

        ' The combo box order matches the sprachen list, so index 0 is always the system entry
        ' used as the fallback below.
        For Each eintrag As Sprache In sprachen
            frmOptions.cboSprache.Items.Add(eintrag.DisplayName)
        Next

        'Aktuelle Sprache einsetzen
        Try
            ' Selects the saved language by its display name; an unknown or invalid saved tag
            ' throws or misses and falls back to index 0.
            If frmOptions.cboSprache.SelectedIndex = frmOptions.cboSprache.FindStringExact(Globalization.CultureInfo.GetCultureInfoByIetfLanguageTag(My.Settings.Sprache).DisplayName) > -1 Then
                frmOptions.cboSprache.SelectedIndex = frmOptions.cboSprache.FindStringExact(Globalization.CultureInfo.GetCultureInfoByIetfLanguageTag(My.Settings.Sprache).DisplayName)
            Else
                'Wenn die Sprache nicht vorhanden ist, soll immer auf [Systemstandard] gesetzt werden.
                frmOptions.cboSprache.SelectedIndex = 0
            End If
        Catch ex As Exception 'Wenn der Eintrag leer ist.
            frmOptions.cboSprache.SelectedIndex = 0
        End Try

        frmOptions.chkRestoreSettings.Checked = My.Settings.RestoreSettings
        If frmOptions.ShowDialog = Windows.Forms.DialogResult.OK Then
            My.Settings.RestoreSettings = frmOptions.chkRestoreSettings.Checked
            ' The choice is stored as an IETF tag found by display name; the system entry is
            ' stored as an empty string instead of a tag.
            If frmOptions.cboSprache.SelectedItem <> My.Resources.Text.System Then
                My.Settings.Sprache = GetCultureInfoByDisplayName(frmOptions.cboSprache.SelectedItem).IetfLanguageTag
            Else
                My.Settings.Sprache = ""
            End If
            My.Settings.Save()
        End If

    End Sub

    ''' <summary>
    ''' Bundles the four culture names into one Sprache entry for the language list.
    ''' </summary>
    Private Function AddSprache(ByVal _DisplayName As String, ByVal _Name As String, ByVal _IETF As String, ByVal _TwoLetter As String) As Sprache
        Dim neu As New Sprache()
        neu.DisplayName = _DisplayName
        neu.IETF = _IETF
        neu.Name = _Name
        neu.TwoLetter = _TwoLetter
        Return neu
    End Function

    ''' <summary>
    ''' Linear search over every culture for the first one whose DisplayName matches; gives Nothing
    ''' when none does. DisplayName depends on the current UI culture, so the match uses the same
    ''' language the list was built in.
    ''' </summary>
    Private Function GetCultureInfoByDisplayName(ByVal name As String) As Globalization.CultureInfo
        'Returns a CultureInfo by DisplayName
        Dim ci As Globalization.CultureInfo
        For Each ci In Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.AllCultures)
            If ci.DisplayName = name Then Return ci
        Next
        Return Nothing
    End Function
#End Region

#Region "Com-Port, Pumpentyp"
    Private Sub SelectComPortToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectComPortToolStripMenuItem.Click
        SetzeComPort()
    End Sub

    Private Sub SelectPumpTypeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectPumpTypeToolStripMenuItem.Click
        SetzePumpentyp()
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Resets the four motor values to the selected pump's standard values, then sends them to
        ' the device in the same order as the boxes.
        TxtDrehzahl.Text = Pumpen.SelectedItem.Drehzahl.Standard
        TxtBeschleunigung.Text = Pumpen.SelectedItem.Beschleunigung.Standard
        TxtDauerstrom.Text = Pumpen.SelectedItem.Dauerstrom.Standard
        TxtSpitzenstrom.Text = Pumpen.SelectedItem.Spitzenstrom.Standard

        SetzeTTFlow()
        RS232.BefehlSenden("SP" & Pumpen.SelectedItem.Drehzahl.Standard)
        RS232.BefehlSenden("AC" & Pumpen.SelectedItem.Beschleunigung.Standard)
        RS232.BefehlSenden("LCC" & Pumpen.SelectedItem.Dauerstrom.Standard)
        RS232.BefehlSenden("LPC" & Pumpen.SelectedItem.Spitzenstrom.Standard)
        ' CO is sent after the motor values, together with the reset of the other settings.
        RS232.BefehlSenden("CO") 'Kalibrierfaktor Reset

        ' The warning colour from TxtDrehzahl_Leave and TxtSpitzenstrom_Leave is cleared, since
        ' standard values are inside the normal range.
        TxtDrehzahl.BackColor = Drawing.SystemColors.Window
        TxtSpitzenstrom.BackColor = Drawing.SystemColors.Window
    End Sub

#End Region

#Region "General Settings"
    'Kalibrierfaktor für alle Pumpen gleich
    Private Sub LblKalibrierfaktor_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles LblKalibrierfaktor.Leave
        Try
            ' Accepted range is greater than 0 up to 1: 0.95 passes, while 0 or 1.2 are rejected
            ' and focus stays in the box.
            If Convert.ToDouble(Konvertierer(LblKalibrierfaktor.Text)) > 1 Or Convert.ToDouble(Konvertierer(LblKalibrierfaktor.Text)) <= 0 Then
                MsgBox(My.Resources.Messages.FehlerKalibrierfaktor,
                       MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                LblKalibrierfaktor.Focus()
                LblKalibrierfaktor.SelectAll()
                Exit Sub
            End If
            ' Only a valid factor is stored, and the menge and flow tooltips are then refreshed
            ' from it.
            clsParameter.Kalibrierfaktor = Convert.ToDouble(Konvertierer(LblKalibrierfaktor.Text))
            SetzeTTMenge()
            SetzeTTFlow()
        Catch ex As Exception 'Keine Gleitpunktzahl
            ' Text that does not parse lands here, for example "1,000.5", which Konvertierer turns
            ' into a number with two decimal separators.
            MsgBox(My.Resources.Messages.FehlerKalibrierfaktor,
                       MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
            LblKalibrierfaktor.Focus()
            LblKalibrierfaktor.SelectAll()
        End Try
    End Sub

    ''' <summary>
    ''' Both "." and "," become the current culture's decimal separator, so with a German culture
    ''' "0.8" turns into "0,8" and parses either way.
    ''' </summary>
    Private Function Konvertierer(ByVal Text As String) As String
        Dim Trennzeichen As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Return Replace(Replace(Text, ".", Trennzeichen), ",", Trennzeichen)
    End Function

    Private Sub TxtDrehzahl_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles TxtDrehzahl.Leave
        Try
            Dim Drehzahl As Integer
            If Integer.TryParse(TxtDrehzahl.Text, Drehzahl) Then
                ' Three bands: below Minimal resets to Minimal; up to Maximal is normal; up to
                ' Kritisch keeps the value but marks it; above Kritisch resets to Maximal. With
                ' Maximal 500 and Kritisch 600, 550 turns amber and 650 becomes 500.
                If Drehzahl >= clsParameter.GewähltePumpe.Drehzahl.Minimal Then

                    If Drehzahl <= clsParameter.GewähltePumpe.Drehzahl.Maximal Then
                        TxtDrehzahl.BackColor = Drawing.SystemColors.Window

                    ElseIf Drehzahl <= clsParameter.GewähltePumpe.Drehzahl.Kritisch Then
                        TxtDrehzahl.BackColor = ColorWarning
                    Else
                        MsgBox(My.Resources.Messages.ÜberschreitungMaxDrehzahl & clsParameter.GewähltePumpe.Drehzahl.Maximal & " " & My.Resources.Text.Umdrehungen & ".",
                               MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                        TxtDrehzahl.Text = clsParameter.GewähltePumpe.Drehzahl.Maximal
                        TxtDrehzahl.BackColor = Drawing.SystemColors.Window
                        Drehzahl = clsParameter.GewähltePumpe.Drehzahl.Maximal
                        TxtDrehzahl.Select()
                    End If
                Else
                    MsgBox(My.Resources.Messages.UnterschreitungMinDrehzahl & clsParameter.GewähltePumpe.Drehzahl.Minimal & " " & My.Resources.Text.Umdrehungen & ".",
                           MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                    TxtDrehzahl.Text = clsParameter.GewähltePumpe.Drehzahl.Minimal
                    TxtDrehzahl.BackColor = Drawing.SystemColors.Window
                    Drehzahl = clsParameter.GewähltePumpe.Drehzahl.Minimal
                    TxtDrehzahl.Select()
                End If

                ' The SP command carries the value after clamping, so the device never receives a
                ' speed outside Minimal to Kritisch.
                SetzeTTFlow()
                RS232.BefehlSenden("SP" & Drehzahl)
            Else
                ' Non-integer text sends nothing and keeps the focus in the box.
                TxtDrehzahl.Focus()
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TxtBeschleunigung_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles TxtBeschleunigung.Leave
        Try
            Dim Beschleunigung As Integer
            If Integer.TryParse(TxtBeschleunigung.Text, Beschleunigung) Then
                ' Acceleration is clamped to the pump's Minimal to Maximal range, written back to
                ' the box and then sent as AC; there is no warning band.
                If Beschleunigung < clsParameter.GewähltePumpe.Beschleunigung.Minimal Then
                    MsgBox(My.Resources.Messages.UnterschreitungMinBeschleunigung & clsParameter.GewähltePumpe.Beschleunigung.Minimal & " " & My.Resources.Text.Umdrehungen & "/s².",
                                  MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                    Beschleunigung = clsParameter.GewähltePumpe.Beschleunigung.Minimal
                    TxtBeschleunigung.Select()
                End If

                If Beschleunigung > clsParameter.GewähltePumpe.Beschleunigung.Maximal Then
                    MsgBox(My.Resources.Messages.ÜberschreitungMaxBeschleunigung & clsParameter.GewähltePumpe.Beschleunigung.Maximal & " " & My.Resources.Text.Umdrehungen & "/s².",
                           MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                    Beschleunigung = clsParameter.GewähltePumpe.Beschleunigung.Maximal
                    TxtBeschleunigung.Select()
                End If
                TxtBeschleunigung.Text = Beschleunigung
                RS232.BefehlSenden("AC" & Beschleunigung)
            Else
                TxtBeschleunigung.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TxtDauerstrom_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles TxtDauerstrom.Leave
        Try
            Dim Dauerstrom As Integer
            If Integer.TryParse(TxtDauerstrom.Text, Dauerstrom) Then
                ' Continuous current is clamped like acceleration, written back, and sent as LCC.
                If Dauerstrom < clsParameter.GewähltePumpe.Dauerstrom.Minimal Then
                    MsgBox(My.Resources.Messages.UnterschreitungMinStrom & clsParameter.GewähltePumpe.Dauerstrom.Minimal & " mA.",
                                  MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                    Dauerstrom = clsParameter.GewähltePumpe.Dauerstrom.Minimal
                    TxtDauerstrom.Select()
                End If

                If Dauerstrom > clsParameter.GewähltePumpe.Dauerstrom.Maximal Then
                    MsgBox(My.Resources.Messages.ÜberschreitungMaxStrom & clsParameter.GewähltePumpe.Dauerstrom.Maximal & " mA.",
                           MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                    Dauerstrom = clsParameter.GewähltePumpe.Dauerstrom.Maximal
                    TxtDauerstrom.Select()
                End If

                TxtDauerstrom.Text = Dauerstrom
                RS232.BefehlSenden("LCC" & Dauerstrom)
            Else
                TxtDauerstrom.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub TxtSpitzenstrom_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles TxtSpitzenstrom.Leave
        Try
            Dim Spitzenstrom As Integer
            If Integer.TryParse(TxtSpitzenstrom.Text, Spitzenstrom) Then
                ' Same bands as the speed check, but the warning band reaches Maximal plus 2000 mA
                ' and exists only for pump types whose name does not end in "Ex". With Maximal
                ' 3000, a non-Ex pump keeps 4500 marked and resets 5500 to 3000, while an Ex pump
                ' resets 3100.
                If Spitzenstrom >= clsParameter.GewähltePumpe.Spitzenstrom.Minimal Then

                    If Spitzenstrom <= clsParameter.GewähltePumpe.Spitzenstrom.Maximal Then
                        TxtSpitzenstrom.BackColor = Drawing.SystemColors.Window

                        'bis zu 2000 mA mehr erlaubt. Die Ströme sind im Datenblatt angegeben.
                    ElseIf Strings.Right(clsParameter.GewähltePumpe.Typ, 2) <> "Ex" And Spitzenstrom <= clsParameter.GewähltePumpe.Spitzenstrom.Maximal + 2000 Then
                        TxtSpitzenstrom.BackColor = ColorWarning
                    Else
                        MsgBox(My.Resources.Messages.ÜberschreitungMaxStrom & clsParameter.GewähltePumpe.Spitzenstrom.Maximal & " mA.",
                               MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                        TxtSpitzenstrom.Text = clsParameter.GewähltePumpe.Spitzenstrom.Maximal
                        TxtSpitzenstrom.BackColor = Drawing.SystemColors.Window
                        Spitzenstrom = clsParameter.GewähltePumpe.Spitzenstrom.Maximal
                        TxtSpitzenstrom.Select()
                    End If
                Else
                    MsgBox(My.Resources.Messages.UnterschreitungMinStrom & clsParameter.GewähltePumpe.Spitzenstrom.Minimal & " mA.",
                           MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                    TxtSpitzenstrom.Text = clsParameter.GewähltePumpe.Spitzenstrom.Minimal
                    TxtSpitzenstrom.BackColor = Drawing.SystemColors.Window
                    Spitzenstrom = clsParameter.GewähltePumpe.Spitzenstrom.Minimal
                    TxtSpitzenstrom.Select()
                End If
                ' LPC is sent with the value after any reset, even when it lies in the warning
                ' band.
                RS232.BefehlSenden("LPC" & Spitzenstrom)
            Else
                TxtSpitzenstrom.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    'Mehr (nicht-notwendige) Einstellmöglichkeiten anzeigen
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The flag is toggled first; the panel visibility, arrow image and form height all follow
        ' from its new value.
        clsParameter.ShowExtendedSettings = Not clsParameter.ShowExtendedSettings
        GrpMotorParameter.Visible = clsParameter.ShowExtendedSettings
        GrpExternalOutput.Visible = clsParameter.ShowExtendedSettings

        LinkLabel1.Image = IIf(clsParameter.ShowExtendedSettings, My.Resources.nach_unten, My.Resources.nach_oben)

        If clsParameter.ShowExtendedSettings Then
            ' The form grows or shrinks by the motor group's height alone, and the SizeChanged
            ' handler then moves the bottom panel along.
            Me.Height += GrpMotorParameter.Height
        Else
            Me.Height -= GrpMotorParameter.Height
        End If
    End Sub

#End Region

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub frmMain_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        ' Keeps TableLayoutPanel2 at a fixed distance above the bottom edge whenever the form
        ' height changes.
        TableLayoutPanel2.Top = Me.Height - TableLayoutPanel2.Height - 163
    End Sub

    Private Sub chkDigitalOutput_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDigitalOutput.CheckedChanged
        ' While a run is active the device is left unchanged; Button1_Click copies the box into
        ' the settings at the next start anyway.
        If Not IsStarted Then
            My.Settings.DigitalOutput = chkDigitalOutput.Checked
            If My.Settings.DigitalOutput Then
                RS232.BefehlSenden("DIGOUT")
            Else
                RS232.BefehlSenden("ERROUT")
            End If
        End If
    End Sub

    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer3.Tick
        ' Disabled first so each pending start fires once.
        Timer3.Enabled = False
        If Timer3.Tag = "Start" Then
            Timer3.Tag = ""
            Start()
        End If
    End Sub

    Private Sub timer4_Elapsed(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs) Handles timer4.Elapsed
        ' Stops the repeating timer before calling Dosierung, so the 20 ms delay triggers only one
        ' dosing step.
        timer4.Stop()
        Dosierung(False)
    End Sub

End Class
