Imports System.Reflection
Imports WELDAVO.My
Imports M = WELDAVO.My.Resources.Messages

''' <summary>
''' The main window's run modes on the controller stand-in: dosing (job 4), flow (job 5),
''' potentiometer (job 6), external start and digital output (job 7); then the unit conversions
''' and the limit checks they rest on.
''' </summary>
Public Class RunModeTests

    ''' <summary>The main window on the stand-in with the first pump, gear and encoder (GP3: 3 µl a
    ''' revolution, direct drive, 512 lines, 3000 rpm) at calibration factor and density 1.</summary>
    Private Shared Function Starten(ByVal standIn As StandIn) As frmMain
        ' The calibration factor and density are shared settings. Setting both to 1 here keeps the
        ' expected increments and speeds independent of earlier tests.
        clsParameter.Kalibrierfaktor = 1
        clsParameter.Dichte = 1
        Return Programm.Starten(standIn)
    End Function

    ''' <summary>The commands the stand-in received from position ab on, without the polled ones.</summary>
    Private Shared Function Gesendet(ByVal standIn As StandIn, ByVal ab As Integer) As String()
        ' GN, GRC and OST come from polling at unpredictable times, so they are removed before
        ' sequences are compared.
        Return standIn.Commands.Skip(ab).Where(Function(b) b <> "GN" And b <> "GRC" And b <> "OST").ToArray
    End Function

    Private Shared Sub Stellen(ByVal feld As TextBox, ByVal text As String, ByVal einheit As ComboBox, ByVal eintrag As String)
        ' The value and its unit are set together, because the conversion to increments or speed
        ' reads both.
        feld.Text = text
        einheit.SelectedItem = eintrag
    End Sub

    <Fact>
    Public Sub DosingRunsItsCyclesWithPauseAndDrawbackAndStops()
        Using standIn As New StandIn
            UI.Run(Sub()
                       Dim f As frmMain = Starten(standIn)
                       Try
                           ' ToolStripButton1 selects dosing.
                           f.ToolStripButton1.PerformClick()
                           Stellen(f.TxtDosierVol, "10", f.CboUnit1, Resources.Text.Mikroliter)
                           Stellen(f.TxtPause, "500", f.CboZeiteinheiten1, "ms")
                           f.TxtWiederholungen.Text = "3"
                           ' 10 µl / 3 µl a revolution × 2048 increments = 6826.7.
                           Dim zyklus As String() = {"HO", "LR6827", "NP", "M", "NV", "CO"}
                           Dim ab As Integer = standIn.Commands.Length
                           ' The start time is taken just before the click, so the measured time
                           ' covers the moves as well as the pauses.
                           Dim beginn As Date = Now
                           f.Button1.PerformClick()
                           ' LblRepetions shows the finished cycle count as "n von total".
                           UI.WaitFor(Function() f.LblRepetions.Text = "3 " & Resources.Text.von & " 3", "3 of 3")
                           Assert.True((Now - beginn).TotalMilliseconds >= 1000, "two pauses of 500 ms")
                           UI.WaitFor(Function() f.Button1.Enabled, "the end of the run")
                           ' The three cycles are followed by one further CO at the end of the
                           ' run.
                           Assert.Equal(zyklus.Concat(zyklus).Concat(zyklus).Concat({"CO"}), Gesendet(standIn, ab))

                           ' Once with a drawback of 2 µl (1365 increments) after the dose.
                           f.chkDrawBack.Checked = True
                           ' The drawback follows the dose within the same repetition as its own
                           ' HO to NV block with a negative LR. It is followed by the cycle's CO
                           ' and the run's final CO.
                           Stellen(f.txtRückVol, "2", f.CboUnit3, Resources.Text.Mikroliter)
                           f.TxtWiederholungen.Text = "1"
                           ab = standIn.Commands.Length
                           f.Button1.PerformClick()
                           UI.WaitFor(Function() f.Button1.Enabled, "the end of the run with drawback")
                           Assert.Equal({"HO", "LR6827", "NP", "M", "NV", "HO", "LR-1365", "NP", "M", "NV", "CO", "CO"}, Gesendet(standIn, ab))

                           ' Stop in the middle of an endless run.
                           f.chkDrawBack.Checked = False
                           ' ChkEndlos1 makes the run repeat until Stop, whatever
                           ' TxtWiederholungen says.
                           f.ChkEndlos1.Checked = True
                           ab = standIn.Commands.Length
                           f.Button1.PerformClick()
                           ' Waiting for the second dose makes the stop fall inside a running
                           ' endless cycle.
                           UI.WaitFor(Function() Gesendet(standIn, ab).Count(Function(b) b = "LR6827") = 2, "a second dose")
                           ' halt marks the count just before Stop, so only commands sent by the
                           ' stop and after it are checked.
                           Dim halt As Integer = standIn.Commands.Length
                           f.Button2.PerformClick()
                           ' The pause gives a cycle that was still running time to send another
                           ' move, had the stop not ended it.
                           UI.Pause(800)
                           ' The stop begins with SOR0 and V0, and no LR follows it.
                           Assert.Equal({"SOR0", "V0"}, Gesendet(standIn, halt).Take(2))
                           Assert.DoesNotContain(Gesendet(standIn, halt), Function(b) b.StartsWith("LR"))
                           Assert.True(f.Button1.Enabled)
                       Finally
                           f.Close()
                       End Try
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub FlowRunsAtItsSpeedForItsDurationOrUntilStop()
        Using standIn As New StandIn
            UI.Run(Sub()
                       Dim f As frmMain = Starten(standIn)
                       Try
                           ' ToolStripButton2 switches to flow, swapping Panel1 for Panel2.
                           f.ToolStripButton2.PerformClick()
                           Assert.True(f.Panel2.Visible And Not f.Panel1.Visible)
                           ' 1000 µl/min / 3 µl a revolution = 333 rpm, for 300 ms.
                           Stellen(f.TxtVolumenstrom, "1000", f.CboUnit2, Resources.Text.Mikroliter & "/min")
                           Stellen(f.TxtDauer, "300", f.CboZeiteinheiten2, "ms")
                           Dim ab As Integer = standIn.Commands.Length
                           Dim beginn As Date = Now
                           f.Button1.PerformClick()
                           ' The end of the duration is recognised by its SOR0, and the elapsed
                           ' time is checked against the 300 ms.
                           UI.WaitFor(Function() Gesendet(standIn, ab).Contains("SOR0"), "the stop after the duration")
                           Assert.True((Now - beginn).TotalMilliseconds >= 300)
                           UI.WaitFor(Function() f.Button1.Enabled, "the end of the run")
                           ' A timed flow run sends only the speed at its start, then SOR0, V0 and
                           ' CO at its end.
                           Assert.Equal({"V333", "SOR0", "V0", "CO"}, Gesendet(standIn, ab))
                           ' The run-time label parses as a TimeSpan and must lie between 200 and
                           ' 1500 ms.
                           Assert.InRange(TimeSpan.Parse(f.lblLaufzeit.Text).TotalMilliseconds, 200, 1500)

                           f.ChkEndlos2.Checked = True
                           ab = standIn.Commands.Length
                           f.Button1.PerformClick()
                           ' An endless flow run keeps turning until Stop; lblActSpeed1 shows the
                           ' speed read back.
                           UI.WaitFor(Function() f.lblActSpeed1.Text = "333", "speed 333")
                           Assert.Equal({"V333"}, Gesendet(standIn, ab))
                           f.Button2.PerformClick()
                           UI.WaitFor(Function() f.Button1.Enabled, "the end of the endless run")
                           ' Stop ends the endless run with the same SOR0, V0, CO as the timed
                           ' end.
                           Assert.Equal({"V333", "SOR0", "V0", "CO"}, Gesendet(standIn, ab))
                       Finally
                           f.Close()
                       End Try
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub PotentiometerRunLocksTheFlowFieldsAndStops()
        Using standIn As New StandIn
            UI.Run(Sub()
                       Dim f As frmMain = Starten(standIn)
                       Try
                           f.ToolStripButton2.PerformClick()
                           ' Checking ChkPotentiometer disables the flow, unit, duration and
                           ' endless fields; unchecking it below enables them again.
                           f.ChkPotentiometer.Checked = True
                           Dim felder As Control() = {f.TxtVolumenstrom, f.CboUnit2, f.TxtDauer, f.CboZeiteinheiten2, f.ChkEndlos2}
                           Assert.All(felder, Sub(c) Assert.False(c.Enabled, c.Name))
                           Dim ab As Integer = standIn.Commands.Length
                           f.Button1.PerformClick()
                           ' The stand-in's potentiometer stands at 1000 rpm.
                           UI.WaitFor(Function() f.lblActSpeed1.Text = "1000", "the potentiometer speed")
                           ' The start sends only SOR1 and no V command, since the speed comes
                           ' from the controller.
                           Assert.Equal({"SOR1"}, Gesendet(standIn, ab))
                           f.Button2.PerformClick()
                           UI.WaitFor(Function() f.Button1.Enabled, "the stop")
                           ' Stop ends a potentiometer run like a flow run.
                           Assert.Equal({"SOR1", "SOR0", "V0", "CO"}, Gesendet(standIn, ab))
                           f.ChkPotentiometer.Checked = False
                           Assert.All(felder, Sub(c) Assert.True(c.Enabled, c.Name))
                       Finally
                           f.Close()
                       End Try
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub ExternalStartStartsEachCycleAndDigitalOutputPrecedesTheStart()
        Using standIn As New StandIn
            UI.Run(Sub()
                       Dim f As frmMain = Starten(standIn)
                       Try
                           ' OnLinkClicked is found on LinkLabel itself and invoked on LinkLabel1,
                           ' which shows GrpExternalOutput with the external start and digital
                           ' output options.
                           GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.LinkLabel1, {New LinkLabelLinkClickedEventArgs(f.LinkLabel1.Links(0))})
                           Assert.True(f.GrpExternalOutput.Visible)
                           Stellen(f.TxtDosierVol, "10", f.CboUnit1, Resources.Text.Mikroliter)
                           Stellen(f.TxtPause, "100", f.CboZeiteinheiten1, "ms")
                           f.TxtWiederholungen.Text = "2"

                           f.chkExternalStart.Checked = True
                           Dim ab As Integer = standIn.Commands.Length
                           f.Button1.PerformClick()
                           ' Each cycle waits for the controller's "t", which the stand-in sends on "input".
                           For Each n As Integer In {1, 2}
                               Dim zyklus As Integer = n
                               ' An HN4 marks a cycle armed for input. Before each "input",
                               ' exactly zyklus - 1 doses have been sent, so no dose starts before
                               ' the controller's signal.
                               UI.WaitFor(Function() Gesendet(standIn, ab).Count(Function(b) b = "HN4") = zyklus, "input armed " & zyklus)
                               Assert.Equal(zyklus - 1, Gesendet(standIn, ab).Count(Function(b) b = "LR6827"))
                               standIn.Send("input")
                               UI.WaitFor(Function() f.LblRepetions.Text = zyklus & " " & Resources.Text.von & " 2", zyklus & " of 2")
                           Next
                           UI.WaitFor(Function() f.Button1.Enabled, "the end of the externally started run")
                           ' Each of the two cycles sends exactly one HN4.
                           Assert.Equal(2, Gesendet(standIn, ab).Count(Function(b) b = "HN4"))

                           f.chkExternalStart.Checked = False
                           ab = standIn.Commands.Length
                           ' With external start off, digital output puts DIGOUT twice and SO
                           ' ahead of the dose, and Timer3 runs from the start.
                           f.chkDigitalOutput.Checked = True
                           f.TxtWiederholungen.Text = "1"
                           f.Button1.PerformClick()
                           Assert.True(f.Timer3.Enabled)
                           UI.WaitFor(Function() f.Button1.Enabled AndAlso f.LblRepetions.Text = "1 " & Resources.Text.von & " 1", "the run with digital output")
                           Assert.Equal({"DIGOUT", "DIGOUT", "SO", "HO", "LR6827", "NP", "M", "NV", "CO", "CO"}, Gesendet(standIn, ab))
                           f.chkDigitalOutput.Checked = False
                           ' Unchecking digital output sends ERROUT.
                           Assert.True(standIn.WaitFor("ERROUT", 2000, ab))
                       Finally
                           f.Close()
                           ' These settings are saved values, so they are switched off in Finally
                           ' whatever the outcome.
                           MySettings.Default.ExternalStart = False
                           MySettings.Default.DigitalOutput = False
                           clsParameter.ShowExtendedSettings = False
                       End Try
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub GetIncrementsAndDrehzahlConvertEachUnit()
        Using standIn As New StandIn
            UI.Run(Sub()
                       Dim f As frmMain = Starten(standIn)
                       Dim vorher As clsPumpe = clsParameter.GewähltePumpe
                       Try
                           ' 4 µl a revolution at factor 0.5 give 2 µl; reduction 2 and 100 lines give
                           ' 800 increments and 2 motor revolutions a pump revolution; density 2 g/ml.
                           Dim pumpe As New clsPumpe With {.Verdrängungsvolumen = 4}
                           pumpe.GetriebeListe.Add(New clsGetriebe With {.Untersetzungsformel = "2"})
                           pumpe.EncoderListe.Add(New clsEncoder With {.Inkremente = 100})
                           pumpe.GetriebeListe.SelectedIndex = 0
                           pumpe.EncoderListe.SelectedIndex = 0
                           clsParameter.GewähltePumpe = pumpe
                           clsParameter.Kalibrierfaktor = 0.5
                           clsParameter.Dichte = 2
                           ' methode fetches frmMain's non-public conversion methods by name, for
                           ' calling on f.
                           Dim methode = Function(name As String) GetType(frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance)

                           ' µl, ml, mg, revolutions, increments
                           Dim inkremente As Long() = f.CboUnit1.Items.Cast(Of String).Select(Function(einheit) CLng(methode("GetIncrements").Invoke(f, New Object() {1.5, einheit}))).ToArray
                           ' 1.5 µl / 2 µl × 800 = 600. 1.5 ml = 1500 µl gives 600000. 1.5 mg at 2
                           ' g/ml is 0.75 µl, giving 300. 1.5 revolutions × 800 = 1200. 1.5
                           ' increments come back as 2.
                           Assert.Equal({600L, 600000L, 300L, 1200L, 2L}, inkremente)

                           ' µl/min, ml/min, l/h, g/min, rpm
                           Dim drehzahlen As New List(Of Double)
                           For i As Integer = 0 To f.CboUnit2.Items.Count - 1
                               ' Drehzahl takes its unit from CboUnit2's selection, so each unit
                               ' is selected before the call.
                               f.CboUnit2.SelectedIndex = i
                               drehzahlen.Add(CDbl(methode("Drehzahl").Invoke(f, New Object() {1.5})))
                           Next
                           ' Motor rpm is the flow in µl/min divided by 2 µl and multiplied by the
                           ' reduction of 2. So 1.5 µl/min gives 1.5, 1.5 ml/min gives 1500, and
                           ' 1.5 l/h = 25000 µl/min gives 25000. 1.5 g/min at 2 g/ml is 750
                           ' µl/min, giving 750, and 1.5 rpm comes back as 2.
                           Assert.Equal({1.5, 1500.0, 25000.0, 750.0, 2.0}, drehzahlen)
                       Finally
                           ' The pump, factor and density are shared state, restored here for the
                           ' other tests.
                           clsParameter.GewähltePumpe = vorher
                           clsParameter.Kalibrierfaktor = 1
                           clsParameter.Dichte = 1
                           f.Close()
                       End Try
                   End Sub)
        End Using
    End Sub

    ''' <summary>Clicks Start with the settings made by the action and returns the message shown,
    ''' "" for none; the start must be refused (no move, speed or SOR sent; Start enabled again).</summary>
    Private Shared Function Abgelehnt(ByVal f As frmMain, ByVal standIn As StandIn, ByVal einstellen As Action) As String
        ' The settings are made first and the counts taken afterwards, so only the click's own
        ' commands and messages are looked at.
        einstellen()
        Dim ab As Integer = standIn.Commands.Length, meldungen As Integer = UI.Meldungen.Count
        f.Button1.PerformClick()
        ' The 100 ms give a start that was wrongly accepted time to send its first commands before
        ' the check.
        UI.Pause(100)
        Assert.DoesNotContain(Gesendet(standIn, ab), Function(b) b = "HO" Or b.StartsWith("V") Or b.StartsWith("SOR"))
        Assert.True(f.Button1.Enabled)
        ' Only the messages added by this click are joined with "|"; "" means the start was
        ' refused without a message.
        Return String.Join("|", UI.Meldungen.Skip(meldungen))
    End Function

    <Fact>
    Public Sub DosingStartRefusesValuesOutsideItsLimits()
        Using standIn As New StandIn
            UI.Run(Sub()
                       Dim f As frmMain = Starten(standIn)
                       Try
                           Dim max As Long = MySettings.Default.MaxInkremente
                           ' gut is a valid baseline. Each case adds a single change to it, so
                           ' each refusal has a single cause.
                           Dim gut As Action = Sub()
                                                   Stellen(f.TxtDosierVol, "10", f.CboUnit1, Resources.Text.Mikroliter)
                                                   Stellen(f.TxtPause, "100", f.CboZeiteinheiten1, "ms")
                                                   f.TxtWiederholungen.Text = "1"
                                                   f.ChkEndlos1.Checked = False
                                                   f.chkDrawBack.Checked = False
                                               End Sub
                           Dim fall = Function(einstellen As Action) Abgelehnt(f, standIn, Sub()
                                                                                            gut()
                                                                                            einstellen()
                                                                                        End Sub)
                           ' 597 h lies over the maximum pause of 596 h.
                           Assert.Equal(M.ÜberschreitungMaxZeit & "596" & Resources.Text.Std & " .", fall(Sub() Stellen(f.TxtPause, "597", f.CboZeiteinheiten1, "h")))
                           Dim unter30 As String = M.UnterschreitungMinZeit & "30 ms." & vbCrLf & M.UnteresLimit0ms
                           ' Both 20 ms and -1 ms give the same two-line message.
                           Assert.Equal(unter30, fall(Sub() f.TxtPause.Text = "20"))
                           Assert.Equal(unter30, fall(Sub() f.TxtPause.Text = "-1"))
                           Assert.Equal(M.UnterschreitungMinAnzahl & "1.", fall(Sub() f.TxtWiederholungen.Text = "0"))
                           ' A fractional repetition count and an empty pause are refused with no
                           ' message.
                           Assert.Equal("", fall(Sub() f.TxtWiederholungen.Text = "2.5"))
                           Assert.Equal("", fall(Sub() f.TxtPause.Text = ""))
                           ' A non-numeric volume is reported as below the minimum of 1 increment.
                           Assert.Equal(M.UnterschreitungMinInkremente & "1.", fall(Sub() f.TxtDosierVol.Text = "viel"))
                           ' 0.0001 µl is 0.07 increments.
                           Assert.Equal(M.UnterschreitungMinInkremente & "1.", fall(Sub() f.TxtDosierVol.Text = "0.0001"))
                           ' 2,000,000 ml is about 1.37e12 increments; the message names
                           ' MaxInkremente, and its negative below for -2,000,000 ml.
                           Assert.Equal(M.ÜberschreitungMaxInkremente & max, fall(Sub() Stellen(f.TxtDosierVol, "2000000", f.CboUnit1, "ml")))
                           Assert.Equal(M.UnterschreitungMinInkremente & -max, fall(Sub() Stellen(f.TxtDosierVol, "-2000000", f.CboUnit1, "ml")))
                           ' Drawback amounts in ml go through the same limits: 0.0000001 ml is
                           ' 0.0001 µl, or 0.07 increments.
                           Dim rückzug = Function(menge As String) fall(Sub()
                                                                              f.chkDrawBack.Checked = True
                                                                              Stellen(f.txtRückVol, menge, f.CboUnit3, "ml")
                                                                          End Sub)
                           Assert.Equal(M.UnterschreitungMinInkremente & "1.", rückzug("0.0000001"))
                           Assert.Equal(M.ÜberschreitungMaxInkremente & max, rückzug("2000000"))
                           Assert.Equal(M.UnterschreitungMinInkremente & -max, rückzug("-2000000"))

                           ' An endless run, after one that was not, does not look at the repetitions;
                           ' without drawback its amount is not looked at either.
                           gut()
                           ' An empty drawback amount is accepted while drawback is off.
                           f.txtRückVol.Text = ""
                           f.Button1.PerformClick()
                           UI.WaitFor(Function() f.Button1.Enabled, "one dose")
                           ' Zero repetitions are accepted once endless is on.
                           f.TxtWiederholungen.Text = "0"
                           f.ChkEndlos1.Checked = True
                           Dim ab As Integer = standIn.Commands.Length
                           f.Button1.PerformClick()
                           ' The first M shows that the endless run started.
                           UI.WaitFor(Function() Gesendet(standIn, ab).Contains("M"), "an endless run")
                           f.Button2.PerformClick()
                           UI.WaitFor(Function() f.Button1.Enabled, "the stop")
                       Finally
                           f.Close()
                       End Try
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub FlowStartRefusesValuesOutsideItsLimits()
        Using standIn As New StandIn
            UI.Run(Sub()
                       Dim f As frmMain = Starten(standIn)
                       Try
                           ' ToolStripButton2 selects flow, whose fields the cases below fill.
                           f.ToolStripButton2.PerformClick()
                           Dim fall = Function(fluss As String, dauer As String, einheit As String) Abgelehnt(f, standIn, Sub()
                                                                                                                                Stellen(f.TxtVolumenstrom, fluss, f.CboUnit2, Resources.Text.Mikroliter & "/min")
                                                                                                                                Stellen(f.TxtDauer, dauer, f.CboZeiteinheiten2, einheit)
                                                                                                                            End Sub)
                           ' 10000 µl/min / 3 µl = 3333 rpm, over the 3000 of TxtDrehzahl.
                           Assert.Equal(M.ÜberschreitungMaxDrehzahl & "3000 " & Resources.Text.Umdrehungen & ".", fall("10000", "1", "s"))
                           ' A reverse flow is refused at the same speed with a minus sign.
                           Assert.Equal(M.UnterschreitungMinDrehzahl & "-3000 " & Resources.Text.Umdrehungen & ".", fall("-10000", "1", "s"))
                           ' A non-numeric flow is refused without a message.
                           Assert.Equal("", fall("viel", "1", "s"))
                           Assert.Equal(M.ÜberschreitungMaxZeit & "596 " & Resources.Text.Std & ".", fall("1000", "597", "h"))
                           ' 20 ms is below the 30 ms minimum; unlike dosing, no second line
                           ' follows.
                           Assert.Equal(M.UnterschreitungMinZeit & "30 ms.", fall("1000", "20", "ms"))
                           ' A non-numeric duration is refused without a message.
                           Assert.Equal("", fall("1000", "lang", "ms"))
                       Finally
                           f.Close()
                       End Try
                   End Sub)
        End Using
    End Sub
End Class
