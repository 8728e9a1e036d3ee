' Converts dosing quantities and flow rates into encoder increments and motor frequencies,
' estimates dosing time from a triangular or trapezoidal speed profile, and runs the serial link
' to the motor controller. Opening the link first checks the controller on a separate direct
' connection on the same COM port, then sends a fixed start-up command sequence and turns on
' monitoring. Events raised by the RS232 object drive the form: status-bar labels, speed and
' current readouts, repetition counting, pauses and restarts. The shared StopPending flag links
' closing, position and trace handling, and a pending stop only completes once the reported speed
' drops below 3.
Imports System.IO.Ports
Imports System.Threading
Imports WELDAVO.clsDosierung.EnumModus

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Getriebemotor"

    ''' <summary>
    ''' Berechnet aus dem gewünschten Volumen, bzw. den Umdrehungen oder den Inkrementen des Inkrementgebers die für die Dosierung notwendigen Inkremente.
    ''' </summary>
    ''' <param name="Volumen">Volumen, das gefördert werden soll.</param>
    ''' <param name="Einheit">Dosierwert als Volumen oder als Inkremente.</param>
    ''' <returns>Inkremente</returns>
    Private Function GetIncrements(ByVal Volumen As Double, ByVal Einheit As String) As Long

        ' All inputs are read from clsParameter on each call, so the result follows whichever
        ' pump, encoder and gear are selected at that moment.
        Dim Verdrängung As Double = clsParameter.GewähltePumpe.Verdrängungsvolumen
        Dim Dichte As Double = clsParameter.Dichte
        Dim Inkremente As Double = clsParameter.GewählterEncoder.Inkremente
        Dim Kalibrierfaktor As Double = clsParameter.Kalibrierfaktor
        Dim Untersetzung As Double = clsParameter.GewähltesGetriebe.Untersetzung

        Dim Ergebnis As Long
        Try
            ' In every case except Inkremente, the encoder value is multiplied by 4 and by the
            ' gear ratio. For example, Umdrehungen with encoder 500, ratio 10 and Volumen 2 gives
            ' 4*500*2*10 = 40000. An unmatched unit leaves Ergebnis at 0, so 0 is returned.
            Select Case Einheit
                ' Math.Round uses banker's rounding, so 2.5 becomes 2 and 3.5 becomes 4.
                Case My.Resources.Text.Inkremente
                    'keine Berechnung nötig
                    Ergebnis = Math.Round(Volumen)

                Case My.Resources.Text.Umdrehungen
                    Ergebnis = Math.Round(4 * Inkremente * Volumen * Untersetzung)

                Case My.Resources.Text.Mikroliter
                    Ergebnis = Math.Round(4 * Inkremente * Volumen * Untersetzung / (Verdrängung * Kalibrierfaktor))

                ' This matches the microliter case times 1000, so the displacement is taken per
                ' microliter unit. The ml and mg units are compared against literal strings rather
                ' than resource texts.
                Case "ml"
                    Ergebnis = Math.Round(4 * Inkremente * Volumen * Untersetzung * 1000 / (Verdrängung * Kalibrierfaktor))

                ' Mass is turned into volume by also dividing by the density.
                Case "mg"
                    Ergebnis = Math.Round(4 * Inkremente * Volumen * Untersetzung / (Verdrängung * Dichte * Kalibrierfaktor))

            End Select

            Return Ergebnis

        Catch ex As Exception
            ' A zero divisor yields Infinity, and storing that in a Long throws OverflowException,
            ' so this sentinel is returned instead. Callers have to recognise Long.MinValue as a
            ' failed conversion.
            Return Long.MinValue
        End Try

    End Function


    ''' <summary>
    ''' Berechnet aus dem gewünschten Volumenstrom und der Pumpencharkteristik die Sollfrequenz, um einen bestimmten Volumenstrom zu erreichen.
    ''' </summary>
    ''' <param name="Volumenstrom">Gewünschter Volumenstrom</param>
    Private Function Drehzahl(ByVal Volumenstrom As Double) As Double
        Dim Verdrängung As Double = clsParameter.GewähltePumpe.Verdrängungsvolumen
        Dim Dichte As Double = clsParameter.Dichte
        Dim Inkremente As Double = clsParameter.GewählterEncoder.Inkremente
        Dim Kalibrierfaktor As Double = clsParameter.Kalibrierfaktor
        Dim Untersetzung As Double = clsParameter.GewähltesGetriebe.Untersetzung

        'Frequenz in Hz
        Dim Ergebnis As Double = 0

        Try
            ' The unit comes from the CboUnit2 text, not from a parameter. No encoder factor is
            ' applied, only the gear ratio and displacement. Example: 2 ml/min, ratio 10,
            ' displacement 100, calibration 1 gives 2*1000*10/100 = 200.
            Select Case CboUnit2.Text
                Case My.Resources.Text.Mikroliter & "/min"
                    Ergebnis = Volumenstrom * Untersetzung / (Verdrängung * Kalibrierfaktor)

                Case "ml/min"
                    Ergebnis = Volumenstrom * 1000 * Untersetzung / (Verdrängung * Kalibrierfaktor)

                ' l/h is first brought to microliters per minute: times 1000*1000, then divided by
                ' 60.
                Case "l/h"
                    Ergebnis = Volumenstrom * 1000 * 1000 * Untersetzung / (60 * Verdrängung * Kalibrierfaktor)

                Case "g/min"
                    Ergebnis = Volumenstrom * 1000 * Untersetzung / (Verdrängung * Kalibrierfaktor * Dichte)

                ' A speed given directly is only rounded; no gear ratio or displacement is
                ' applied.
                Case My.Resources.Text.DrehzahlMin
                    Ergebnis = Math.Round(Volumenstrom)

            End Select

            Return Ergebnis
        Catch ex As Exception
            ' An exception returns 0, the same value as an unmatched unit.
            Return 0
        End Try

    End Function


    ''' <summary>
    ''' Berechnet aus der Anzahl der erwünschten Inkremente (Impulse des Inkrementgebers) bei festgelegter Drehzahl und Beschleunigung die benötigte Zeit.
    ''' </summary>
    ''' <param name="Inkremente">gewünschte Inkremente bzw. Volumen</param>
    ''' <returns>benötigte Zeit (msec)</returns>
    ''' <remarks>msec ist nicht durch 2 teilbar, sonst 0 -> Endlosschleife!!!</remarks>
    Private Function GetDosageTime(ByVal Inkremente As Long) As Long

        ' Speed comes from TxtDrehzahl times the calibration factor divided by the gear ratio,
        ' stored as a rounded Long. Acceleration comes straight from TxtBeschleunigung.
        ' Non-numeric text throws, and nothing here catches it. ImpulseVier divides the increments
        ' by 4 times the encoder value, which undoes the factor applied in GetIncrements.
        Dim Puls As Double = clsParameter.GewählterEncoder.Inkremente
        ' A triangle profile is chosen when the threshold is below ImpulseVier/60, or when the
        ' squared speed term exceeds the acceleration. Its time is 2*sqrt(ImpulseVier/a) seconds.
        ' Otherwise the trapezoid time is v/(60a) + 60*ImpulseVier/v seconds. Both results are
        ' scaled to milliseconds.
        Dim Kalibrierfaktor As Double = clsParameter.Kalibrierfaktor
        ' Example: 40000 increments, encoder 500, v 600, a 100. ImpulseVier is 20, the threshold
        ' is sqrt(2*pi*20*100) ≈ 112, and Max is 360000/72000 = 5. Neither triangle condition
        ' holds, so the trapezoid gives (0.1 + 2) * 1000 = 2100 ms.
        Dim Untersetzung As Double = clsParameter.GewähltesGetriebe.Untersetzung

        'Schrittmotor-Geschwindigkeit in Hz
        Dim Geschwindigkeit As Long = (TxtDrehzahl.Text * Kalibrierfaktor / Untersetzung)
        'Beschleunigung in sek^-2
        Dim Beschleunigung As Long = TxtBeschleunigung.Text

        'Impulse / 4
        Dim ImpulseVier As Double = Inkremente / (4 * Puls)
        'Schwellenbeschleunigung
        Dim BSchwelle As Double = Math.Sqrt(2 * Math.PI * ImpulseVier * Beschleunigung)
        'hypothetisch erreichbare Geschwindigkeit bei dauerhafter Beschleunigung und Wahl von 4 impulsen als Dreieck-Kurve
        Dim Max As Double = (Geschwindigkeit ^ 2) / (ImpulseVier * 3600)

        'Kurven-Form prüfen (Dreieck oder Trapez)
        If (BSchwelle < (ImpulseVier / 60)) Or (Max > Beschleunigung) Then
            'Dreieck-Kurve
            'maximal erreichbare Drehzahl reicht nicht aus...   

            'Zeit in sek
            GetDosageTime = Math.Round(2 * Math.Sqrt(ImpulseVier / Beschleunigung) * 1000)

        Else
            'Trapez

            'Geschwindigkeit wird erreicht 
            'Zeit in msec
            GetDosageTime = Math.Round(((Geschwindigkeit / (60 * Beschleunigung)) + ((60 * ImpulseVier) / Geschwindigkeit)) * 1000)

        End If

    End Function


#End Region


#Region "RS232_Control"

    ''' <summary>
    ''' Öffnet die gewählte Com-Schnittstelle und startet die DeviceListen.
    ''' </summary>
    Private Function SchnittstelleÖffnen() As StatusCheckEnum

        'Try Catch fängt Fehler ab, während Schrittmotor nicht aktiv ist.
        Try
            'Versionsprüfung, ob Generation 1
            Select Case GenerationPrüfen()
                ' Only a Verbunden check result opens the main port. GenerationPrüfen closes the
                ' main port during the check and reopens it afterwards if it had been open. With
                ' an Abgebrochen result, such a reopened port passes the IsOpen test below, and
                ' Verbunden is returned without the start-up commands.
                Case StatusCheckEnum.Verbunden
                    'Öffnen
                    If RS232.SchnittstelleÖffnen(clsParameter.ComPort) Then

                        'Initialisierungsbefehle
                        RS232.BefehlSenden("SOR0")
                        ' These commands are sent in this order straight after opening, before
                        ' monitoring starts.
                        RS232.BefehlSenden("EN")
                        RS232.BefehlSenden("DIPROG")
                        RS232.StartMonitoring()

                        ' Connection, error and trace checking are switched on only after
                        ' monitoring has started.
                        RS232.DoConnectionCheck = True
                        RS232.DoErrorCheck = True
                        RS232.DoTrace = True

                    End If

                ' Reached when the controller answered but returned an empty reply to the OST
                ' query.
                Case StatusCheckEnum.NichtUnterstützt
                    MsgBox(My.Resources.Messages.ControllerNichtUnterstützt, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                    Return StatusCheckEnum.NichtUnterstützt

                ' No message is shown here, because GenerationPrüfen has already shown one for
                ' this case.
                Case StatusCheckEnum.KeineVerbindung
                    Return StatusCheckEnum.KeineVerbindung

            End Select
            ' The check (Abgebrochen) or the main connection could not open the port.
            If Not RS232.IsOpen Then Throw New IO.IOException(My.Resources.Messages.SchnittstelleÖffnen)

        Catch ex As Exception
            ' Every failure ends here, including the IOException thrown above and any error from
            ' the controller calls. The status bar is set to disconnected, and the caller receives
            ' KeineVerbindung.
            MsgBox(My.Resources.Messages.SchnittstelleÖffnen, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
            ToolStripStatusLabel2.Text = My.Resources.Text.NichtVerbunden
            Return StatusCheckEnum.KeineVerbindung
        End Try

        Return StatusCheckEnum.Verbunden

    End Function


    ''' <summary>
    ''' Schließt die com-Schnittstelle.
    ''' </summary>
    Private Function SchnittstelleSchließen() As Boolean

        ' StopPending is set first so the position and trace handlers treat the current run as
        ' stopping. DoEvents lets queued form events run before the port is closed.
        Try
            StopPending = True

            Application.DoEvents()

            'Com-Schnittstelle schließen
            RS232.SchnittstelleSchließen()

            ' The method does not return until IsOpen reports False. The loop has no delay and no
            ' timeout.
            Do
                'warten bis Port geschlossen wurde und auf Stopp reagiert wurde
            Loop Until Not RS232.IsOpen

            'Catch-Block fängt Fehler ab, während M-Steuerung nicht aktiv ist.
        Catch ex As Exception
            ' On an exception the caller receives False, after a message box.
            MsgBox(My.Resources.Messages.SchnittstelleSchließen, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
            Return False
        End Try

        Return True

    End Function


#End Region


#Region "RS232_Events"


    ''' <summary>
    ''' Answer data is received but not processed here.
    ''' </summary>
    Private Sub RS232_AnswerDataReceived(ByVal sender As Object, ByVal e As clsRS232.AnswerEventArgs) Handles RS232.AnswerDataReceived

    End Sub


    ''' <summary>
    ''' Any status other than Connected turns the label red and shows a modal message every time the
    ''' event fires.
    ''' </summary>
    Private Sub RS232_ConnectionStatusChanged(ByVal sender As Object, ByVal e As clsRS232.ConnectionStatusEventArgs) Handles RS232.ConnectionStatusChanged
        Select Case e.ConnectionStatus
            Case clsRS232.ConnectionStatusEventArgs.ConnectionStatusEnum.Connected 'verbunden
                ToolStripStatusLabel2.Text = My.Resources.Text.Verbunden
                ToolStripStatusLabel2.Image = My.Resources.green


            Case Else 'nicht verbunden
                ToolStripStatusLabel2.Text = My.Resources.Text.NichtVerbunden
                ToolStripStatusLabel2.Image = My.Resources.red

                MsgBox(My.Resources.Messages.KeineVerbindungZurSteuerung, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)

        End Select

    End Sub


    Private Sub RS232_ErrorStatusChanged(ByVal sender As Object, ByVal e As clsRS232.ErrorStatusEventArgs) Handles RS232.ErrorStatusChanged
        'hier wird die Statusmedung interpretiert

        'Status OK
        If e.ErrorNumber = clsRS232.ErrorStatusEventArgs.ErrorStatusEnum.NoError Then
            ToolStripStatusLabel4.Image = My.Resources.green
            ToolStripStatusLabel4.Text = My.Resources.Messages.StatusOK
        End If
        'Status undefined
        If e.ErrorNumber = clsRS232.ErrorStatusEventArgs.ErrorStatusEnum.Indeterminate Then
            ToolStripStatusLabel4.Image = My.Resources.yellow
            ToolStripStatusLabel4.Text = My.Resources.Messages.StatusUndef
        End If

        'Error Dev (2)
        If CheckBit(e.ErrorNumber, 1) Then
            ToolStripStatusLabel4.Image = My.Resources.yellow
            ToolStripStatusLabel4.Text = My.Resources.Text.FehlerDeviation
        End If

        'Error IMax (1)
        If CheckBit(e.ErrorNumber, 0) Then
            ToolStripStatusLabel4.Image = My.Resources.red
            ToolStripStatusLabel4.Text = My.Resources.Text.FehlerMotorstromlimit
        End If

        'Error UMin (4)
        If CheckBit(e.ErrorNumber, 2) Then
            ToolStripStatusLabel4.Image = My.Resources.red
            ToolStripStatusLabel4.Text = My.Resources.Text.FehlerÜberspannung
        End If

        'Error TMax (8)
        If CheckBit(e.ErrorNumber, 3) Then
            ToolStripStatusLabel4.Image = My.Resources.red
            ToolStripStatusLabel4.Text = My.Resources.Text.FehlerÜbertemperatur
        End If

    End Sub


    ''' <summary>
    ''' Bei der Positionserreichung wird überprüft, wie oft die Position erreicht wurde und ob eine Endlosdosierung läuft.
    ''' </summary>
    Private Sub RS232_PositionReached(ByVal sender As Object, ByVal e As clsRS232.PositionStatusEventArgs) Handles RS232.PositionReached
        ' Only the P and T statuses are handled; any other status is ignored.
        If e.PositionStatus = clsRS232.PositionStatusEventArgs.PositionStatusEnum.P Then
            ' Position erreicht
            If clsDosierung.RückzugAktiv Then
                ' Rückzugwert (automatisch oder invertiert) erreicht
                Dosierung(True)

            Else
                ' While repetitions remain and no stop is pending, the label shows the count
                ' before incrementing it. Example: Anzahl 2 with MaxAnzahl 5 shows "2 von 5", and
                ' Anzahl becomes 3. Endless mode shows only the count.
                If ((clsDosierung.Anzahl < clsDosierung.MaxAnzahl) And Not StopPending) Then
                    ' Pause
                    LblRepetions.Text = clsDosierung.Anzahl
                    clsDosierung.Anzahl += 1

                    If clsDosierung.Endlos = False Then
                        'Anzahl Wiederholungen anzeigen
                        LblRepetions.Text &= " " & My.Resources.Text.von & " " & clsDosierung.MaxAnzahl
                    End If
                    LblRepetions.Refresh()
                    'Pause
                    If clsDosierung.Pause > 0 Then
                        ' When the pause exceeds Timer3.Interval, CO is sent and the timer is
                        ' shortened by that interval. Example: a 1000 ms pause with a 200 ms
                        ' interval gives an 800 ms timer. Otherwise the full pause is used.
                        If (clsDosierung.Pause - Timer3.Interval) > 0 Then
                            ' für Timer verkürzte Pause, wenn Pause größer als Intervall
                            RS232.BefehlSenden("CO")
                            timer = New System.Timers.Timer(clsDosierung.Pause - Timer3.Interval)
                        Else
                            timer = New System.Timers.Timer(clsDosierung.Pause)
                        End If
                        ' With AutoReset off, the timer fires once. Each pause replaces the timer
                        ' field with a new instance.
                        timer.AutoReset = False
                        timer.Start()
                        ' Leaving here means this handler starts no further dosing while a pause
                        ' is running.
                        Exit Sub

                    Else
                        'Immer wieder kurzfristig starten
                        If My.Settings.ExternalStart = True Then
                            ' With external start, monitoring is stopped and two commands are sent
                            ' instead of calling Dosierung directly. Monitoring resumes when the T
                            ' status arrives.
                            RS232.StopMonitoring()
                            RS232.BefehlSenden("HP4")
                            RS232.BefehlSenden("HN4")
                        Else
                            Dosierung(False)
                        End If
                    End If


                Else
                    'Ende
                    StopPending = True
                    ' StopPending lets the trace handler complete the stop once the speed falls
                    ' below 3.
                    LblRepetions.Text = clsDosierung.Anzahl
                    If clsDosierung.Endlos = False Then
                        'Anzahl Wiederholungen anzeigen
                        LblRepetions.Text &= " " & My.Resources.Text.von & " " & clsDosierung.MaxAnzahl
                    End If
                    LblRepetions.Refresh()

                    RS232.BefehlSenden("CO")

                End If
            End If

        ElseIf e.PositionStatus = clsRS232.PositionStatusEventArgs.PositionStatusEnum.T Then
            ' Beschleunigungs-Verzögerungsrampe erreicht
            ' jetzt Stopp-Event aufheben
            RS232.StartMonitoring()

            ' The T status resumes the monitoring stopped in the external-start path. With a
            ' digital output configured, Timer3 is tagged "Start" and enabled instead of calling
            ' Start directly.
            If My.Settings.DigitalOutput Then
                RS232.BefehlSenden("DIGOUT")
                RS232.BefehlSenden("SO")
                Timer3.Tag = "Start"
                Timer3.Enabled = True

            Else
                Start()

            End If
        End If
    End Sub


    Private Sub RS232_TraceDataReceived(ByVal sender As Object, ByVal e As clsRS232.TraceEventArgs) Handles RS232.TraceDataReceived
        ' The elapsed TimeSpan is turned into a Date from its ticks, so the HH field wraps after
        ' 24 hours.
        If IsStarted AndAlso ((clsDosierung.Modus = Förderung) Or (clsDosierung.Modus = Potentiometer)) Then
            'Laufzeit aktualisieren
            'nur bei Volumenstrom- und Drehzahlmodus
            lblLaufzeit.Text = Strings.Format(New Date((Now - laufzeit).Ticks), "HH:mm:ss.f")
        End If

        ' Index 0 carries speed and index 1 carries current. Each value is mirrored to the labels
        ' on both panels and repainted at once.
        If e.Index = 0 Then
            'Drehzahl
            lblActSpeed1.Text = e.Result
            lblActSpeed1.Refresh()

            LblActSpeed2.Text = e.Result
            LblActSpeed2.Refresh()

        ElseIf e.Index = 1 Then
            'Stromstärke
            lblActCurrent1.Text = e.Result
            lblActCurrent1.Refresh()

            LblActCurrent2.Text = e.Result
            LblActCurrent2.Refresh()

        End If

        ' The test uses the speed label just written, so a pending stop completes on the first
        ' trace with a speed below 3. AndAlso keeps the label text from being converted while no
        ' stop is pending. Completing resets the run flags and the timer base, sends CO and
        ' re-enables Button1.
        If (StopPending) AndAlso (lblActSpeed1.Text < 3) Then
            StopPending = False
            IsStarted = False
            laufzeit = Now
            RS232.BefehlSenden("CO")
            Button1.Enabled = True
        End If
    End Sub


#End Region

#Region "Allgemeine Funktionen"

    ''' <summary>
    ''' Compares the masked value with the bit weight. Example: wert 5, bit 2 gives 5 And 4 = 4, so
    ''' True. Bit 1 gives 0, so False.
    ''' </summary>
    Friend Function CheckBit(ByVal wert As Long, ByVal BitNummer As Integer) As Boolean
        CheckBit = ((wert And CLng(2 ^ BitNummer)) = 2 ^ BitNummer)
    End Function


    ''' <summary>
    ''' Builds a mask of bits Startbit through Endbit, then shifts the masked value down. Example:
    ''' 54, bits 1 to 3: mask 14, 54 And 14 = 6, shifted right by 1 gives 3. A Startbit above Endbit
    ''' gives mask 0 and result 0.
    ''' </summary>
    Private Function GetBits(ByVal wert As Long, ByVal Startbit As Integer, ByVal Endbit As Integer) As Long
        Dim MaskeWert As Long = 0
        For b As Integer = Startbit To Endbit
            MaskeWert += 2 ^ b
        Next
        Return (wert And MaskeWert) >> Startbit
    End Function


#End Region

#Region "Funktionen zur Setup-Einstellung"

    Private Function GenerationPrüfen() As StatusCheckEnum

        ' Abgebrochen stays the result when the check connection cannot open the port.
        Dim FunktionsErgebnis As StatusCheckEnum = StatusCheckEnum.Abgebrochen
        Dim rs232Check As New clsRS232_direkt
        ' The main connection uses the same COM port, so it is closed for the check and its
        ' earlier state is remembered.
        Dim ControllerGeöffnet As Boolean = RS232.IsOpen

        'falls main-rs232 geöffnet -> für Prüfung schließen
        If RS232.IsOpen Then : RS232.SchnittstelleSchließen() : End If

        If rs232Check.SchnittstelleÖffnen(clsParameter.ComPort) Then
            rs232Check.BefehlSenden("SOR0")  'fehlerfreie Übertragung wird frühzeitig abgefragt, ENX besitzt interne Abfrage
            rs232Check.BefehlSenden("EN")

            If rs232Check.ConnectionStatus = clsRS232_direkt.ConnectionStatusEnum.Connected Then
                ' A non-empty reply to OST means Verbunden; an empty reply means NichtUnterstützt.
                FunktionsErgebnis = IIf(rs232Check.AntwortLesen("OST") <> "", StatusCheckEnum.Verbunden, StatusCheckEnum.NichtUnterstützt)
            Else
                'keine Verbindung
                MsgBox(My.Resources.Messages.KeineVerbindungZurSteuerung, MsgBoxStyle.Exclamation, My.Resources.Messages.Fehler)
                FunktionsErgebnis = StatusCheckEnum.KeineVerbindung
            End If

            ' The check port is closed before the main port is reopened, so both never hold the
            ' port at once.
            rs232Check.SchnittstelleSchließen()
        End If

        rs232Check = Nothing

        ' The main port is reopened only if it was open before the check.
        If ControllerGeöffnet Then
            RS232.SchnittstelleÖffnen(clsParameter.ComPort)
        End If

        Return FunktionsErgebnis

    End Function


    ''' <summary>
    ''' Sends a fixed command sequence in this exact order.
    ''' </summary>
    Private Sub SetzeNullPosition()
        RS232.BefehlSenden("DIPROG")
        RS232.BefehlSenden("SOR0")
        RS232.BefehlSenden("CONTMOD")
        RS232.BefehlSenden("NPOFF")
        RS232.BefehlSenden("HO")
        RS232.BefehlSenden("LA0")
        RS232.BefehlSenden("M")
    End Sub


#End Region


#Region "ToolStripButtons"



    ''' <summary>
    ''' One handler serves four buttons and unchecks every ToolStrip item first, for a radio-button
    ''' effect. Only buttons 1 and 2 switch panels. Buttons 3 and 4 only become checked and show
    ''' Button1 and Button2.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click, ToolStripButton2.Click, ToolStripButton3.Click, ToolStripButton4.Click
        'Ansicht wechseln
        For Each StateButton As ToolStripButton In ToolStrip1.Items
            StateButton.Checked = False
        Next

        Button1.Visible = True
        Button2.Visible = True

        'Radio-Button-Effekt
        sender.Checked = True

        ' sender is used late-bound, so its Checked and name members are resolved at run time.
        Select Case sender.name
            Case "ToolStripButton1" 'Dosage
                Panel1.Visible = True
                Panel2.Visible = False
                pnlDrawBack.Visible = True

            Case "ToolStripButton2" 'Pump
                Panel1.Visible = False
                Panel2.Visible = True
                pnlDrawBack.Visible = False

        End Select
    End Sub

#End Region


    ''' <summary>
    ''' Wenn die Applikation beendet werden soll, wird der Motor (falls dieser arbeitet) angehalten, die Geschwindigkeit langsam verringert
    ''' und abgewartet, bis der Motor tatsächlich stoppt (Positionserreichnung).
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The port is closed on every close, before and regardless of any settings being saved.
        SchnittstelleSchließen()

        ' Settings are stored only when restore is enabled and the user closed the form. Each text
        ' field is converted with CInt, CLng, CSng or CDbl, and invalid text throws here.
        If (My.Settings.RestoreSettings = True) AndAlso (e.CloseReason = CloseReason.UserClosing) Then
            'Einstellungen sichern
            My.Settings.ParameterDichte = clsParameter.Dichte
            My.Settings.ParameterKalibrierfaktor = clsParameter.Kalibrierfaktor
            My.Settings.ParameterPumpe = clsParameter.GewähltePumpe
            ' The pump object is stored, while encoder and gear are stored as list indexes of that
            ' pump.
            My.Settings.ParameterEncoderIndex = clsParameter.GewähltePumpe.EncoderListe.SelectedIndex
            My.Settings.ParameterGetriebeIndex = clsParameter.GewähltePumpe.GetriebeListe.SelectedIndex
            My.Settings.ComPort = clsParameter.ComPort

            My.Settings.ParameterDrehzahl = CInt(TxtDrehzahl.Text)
            My.Settings.ParameterBeschleunigung = CInt(TxtBeschleunigung.Text)

            My.Settings.ParameterDauerstrom = CInt(TxtDauerstrom.Text)
            My.Settings.ParameterSpitzenstrom = CInt(TxtSpitzenstrom.Text)

            My.Settings.DigitalOutput = chkDigitalOutput.Checked

            My.Settings.ShowExtendedSettings = clsParameter.ShowExtendedSettings

            'Einstellungen Dosierung
            My.Settings.DosierungAnzahl = CLng(TxtWiederholungen.Text)
            My.Settings.DosierungEinheitMenge = CboUnit1.SelectedIndex
            My.Settings.DosierungEinheitPause = CboZeiteinheiten1.SelectedIndex
            My.Settings.DosierungEndlos = ChkEndlos1.Checked
            My.Settings.DosierungMenge = CSng(TxtDosierVol.Text)
            My.Settings.DosierungPause = CLng(TxtPause.Text)

            'Einstellungen Förderung
            My.Settings.FöderungEndlos = ChkEndlos2.Checked
            My.Settings.FörderungDauer = CDbl(TxtDauer.Text)
            My.Settings.FörderungEinheitDauer = CboZeiteinheiten2.SelectedIndex
            My.Settings.FörderungEinheitVolumenstrom = CboUnit2.SelectedIndex
            My.Settings.FörderungPotentiometer = ChkPotentiometer.Checked
            My.Settings.FörderungVolumenstrom = CSng(TxtVolumenstrom.Text)

            'Einstellungen Entnahme
            My.Settings.Rückzug = chkDrawBack.Checked
            My.Settings.RückzugEinheitMenge = CboUnit3.SelectedIndex
            My.Settings.RückzugMenge = CSng(txtRückVol.Text)

            'Modus
            My.Settings.Modus = CInt(ToolStripButton1.Checked) + 2


            ' Modus has been stored as 1 when ToolStripButton1 is checked (CInt(True) is -1, plus
            ' 2) and as 2 otherwise. Save writes all values assigned above.
            My.Settings.Save()
        End If


    End Sub


End Class
