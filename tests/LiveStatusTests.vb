Imports WELDAVO.My

''' <summary>
''' The start on the controller stand-in (job 1) and the live status while connected (job 8).
''' </summary>
Public Class LiveStatusTests

    ''' <summary>
    ''' Starts the program against a new StandIn and checks the dialogs shown at start, the port
    ''' taken over from it, the pump shown and the commands the StandIn received afterwards.
    ''' </summary>
    <Fact>
    Public Sub StartChecksTheControllerOpensMonitoringAndSendsTheMotorValues()
        Using standIn As New StandIn
            UI.Run(Sub()
                       Dim hauptfenster As frmMain = Programm.Starten(standIn)
                       Try
                           ' Exactly two dialogs were shown during Programm.Starten: the port
                           ' dialog first, then the pump dialog.
                           Assert.Equal({GetType(frmPort), GetType(frmPumpselect)}, UI.Dialoge)
                           Assert.Equal(standIn.PortName, clsParameter.ComPort)
                           Assert.Equal(standIn.PortName, hauptfenster.ToolStripStatusLabel3.Text)
                           ' The first pump in the dialog's list is the one in use after the
                           ' start, so its standard values are what the commands below must carry.
                           Dim pumpe As clsPumpe = MyProject.Forms.frmPumpselect.Pumpen(0)
                           Assert.Equal(pumpe.Bezeichnung, hauptfenster.LblPumpentyp.Text)
                           ' GenerationPrüfen asks VER and OST before the monitoring connection opens.
                           Dim befehle As String() = standIn.Commands
                           Assert.True(Array.IndexOf(befehle, "VER") < Array.IndexOf(befehle, "DIPROG"))
                           ' Each command is its code followed by the pump's standard value, for
                           ' example SP plus Drehzahl.Standard. These commands can still arrive
                           ' after Starten returns, so WaitFor allows each up to 3000 ms and
                           ' reports the command on failure.
                           For Each befehl As String In {"SP" & pumpe.Drehzahl.Standard, "AC" & pumpe.Beschleunigung.Standard,
                                                         "LCC" & pumpe.Dauerstrom.Standard, "LPC" & pumpe.Spitzenstrom.Standard, "GN", "GRC", "OST"}
                               Assert.True(standIn.WaitFor(befehl, 3000), befehl)
                           Next
                           Assert.Contains("Max.: " & pumpe.Drehzahl.Maximal, hauptfenster.ToolTip1.GetToolTip(hauptfenster.TxtDrehzahl))
                           ' The pause limit is checked as fixed text that does not depend on the
                           ' pump.
                           Assert.Contains("Max.: 596", hauptfenster.ToolTip1.GetToolTip(hauptfenster.TxtPause))
                       Finally
                           ' Closed in Finally so that a failed assert does not leave the main
                           ' window open for the next test.
                           hauptfenster.Close()
                       End Try
                   End Sub)
        End Using
    End Sub

    ''' <summary>
    ''' Drives the StandIn through the main window's own clsRS232 and checks that the speed, current
    ''' and error shown follow it, each within UI.WaitFor.
    ''' </summary>
    <Fact>
    Public Sub SpeedCurrentAndErrorFollowTheController()
        Using standIn As New StandIn
            UI.Run(Sub()
                       Dim hauptfenster As frmMain = Programm.Starten(standIn)
                       Try
                           ' Commands are sent only once the status shows OK, so the connection is
                           ' known to be up.
                           UI.WaitFor(Function() hauptfenster.ToolStripStatusLabel4.Text = Resources.Messages.StatusOK, "status OK")
                           hauptfenster.RS232.BefehlSenden("V500")
                           ' Both speed labels must show the value that the V command set.
                           UI.WaitFor(Function() hauptfenster.lblActSpeed1.Text = "500" And hauptfenster.LblActSpeed2.Text = "500", "speed 500")
                           ' The current is only required to be above zero, and the second label
                           ' must mirror the first.
                           UI.WaitFor(Function() Val(hauptfenster.lblActCurrent1.Text) > 0 And hauptfenster.LblActCurrent2.Text = hauptfenster.lblActCurrent1.Text, "a current")
                           hauptfenster.RS232.BefehlSenden("V0")
                           UI.WaitFor(Function() hauptfenster.lblActSpeed1.Text = "0", "speed 0")

                           standIn.Send("error 1")
                           UI.WaitFor(Function() hauptfenster.ToolStripStatusLabel4.Text = Resources.Text.FehlerMotorstromlimit, "current limit")
                           standIn.Send("error 10")
                           ' Code 10 must show the overtemperature text rather than the deviation
                           ' text that code 2 shows on its own.
                           UI.WaitFor(Function() hauptfenster.ToolStripStatusLabel4.Text = Resources.Text.FehlerÜbertemperatur, "overtemperature over deviation")
                           standIn.Send("error 2")
                           UI.WaitFor(Function() hauptfenster.ToolStripStatusLabel4.Text = Resources.Text.FehlerDeviation, "deviation")
                           standIn.Send("error 0")
                           ' After error 0 the status returns to OK, so the error display does not
                           ' stay once the controller clears it.
                           UI.WaitFor(Function() hauptfenster.ToolStripStatusLabel4.Text = Resources.Messages.StatusOK, "status OK again")
                       Finally
                           hauptfenster.Close()
                       End Try
                   End Sub)
        End Using
    End Sub

    ''' <summary>A subscriber on the UI thread, as a form is: clsRS232 queues each call to it.</summary>
    Private Class Empfänger
        Inherits Control
        ''' <summary>
        ''' Every TraceEventArgs delivered, in order of delivery, read and written only on the
        ''' thread that owns this control.
        ''' </summary>
        Public ReadOnly Werte As New List(Of clsRS232.TraceEventArgs)
        Public Sub Trace(ByVal sender As Object, ByVal e As clsRS232.TraceEventArgs)
            Werte.Add(e)
        End Sub
    End Class

    ''' <summary>
    ''' Checks two things: that trace values queued while the UI thread is blocked each arrive with
    ''' their own arguments, and that a line ending in a bare CR is parsed as a position message.
    ''' </summary>
    <Fact>
    Public Sub QueuedTraceValuesKeepTheirOwnArgsAndALineEndingInCrIsAPositionMessage()
        Using standIn As New StandIn
            UI.Run(Sub()
                       Dim hauptfenster As frmMain = Programm.Starten(standIn)
                       Dim empfänger As New Empfänger
                       Try
                           ' Reading Handle creates the window handle. Without it the control
                           ' could not take the calls that clsRS232 queues to it.
                           Assert.NotEqual(IntPtr.Zero, empfänger.Handle)
                           AddHandler hauptfenster.RS232.TraceDataReceived, AddressOf empfänger.Trace
                           ' Values polled every 50 ms wait while the UI thread is busy.
                           Threading.Thread.Sleep(500)
                           ' The sleep blocks the UI thread so that several polled values pile up,
                           ' and UI.Pause then lets the queued calls run.
                           UI.Pause(200)
                           Assert.True(empfänger.Werte.Count >= 4, "values queued")
                           ' No entry occurs twice, so each queued call carried its own
                           ' TraceEventArgs instead of one shared object.
                           Assert.Equal(empfänger.Werte.Count, empfänger.Werte.Distinct.Count)

                           Dim positionen As New List(Of clsRS232.PositionStatusEventArgs.PositionStatusEnum)
                           AddHandler hauptfenster.RS232.PositionReached, Sub(sender, e) positionen.Add(e.PositionStatus)
                           ' The line "v" followed by a bare CR before the CRLF must raise
                           ' PositionReached with status V.
                           standIn.Schreiben("v" & vbCr & vbCrLf)
                           UI.WaitFor(Function() positionen.Count = 1, "the position message")
                           Assert.Equal(clsRS232.PositionStatusEventArgs.PositionStatusEnum.V, positionen(0))
                       Finally
                           hauptfenster.Close()
                           empfänger.Dispose()
                       End Try
                   End Sub)
        End Using
    End Sub
End Class
