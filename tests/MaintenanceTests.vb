Imports System.Reflection
Imports WELDAVO.My

''' <summary>
''' The maintenance window (jobs 12 to 15) on the controller stand-in, the return to the main
''' window, and clsRS232_direkt's reading of the controller's status.
''' </summary>
Public Class MaintenanceTests

    ''' <summary>
    ''' Starts the main window on a stand-in, opens Extras › Maintenance, runs the job in the modal
    ''' window and closes it; then runs danach with the main window.
    ''' </summary>
    Private Shared Sub Wartung(ByVal job As Action(Of StandIn, frmMain, frmMaintenance), Optional ByVal danach As Action(Of StandIn, frmMain) = Nothing)
        Using standIn As New StandIn
            UI.Run(Sub()
                       ' Programm.Starten answers the port and pump dialogs and waits until the
                       ' status bar shows the connection. It closes the window itself if that wait
                       ' fails, so the window is taken before the Try.
                       Dim hauptfenster As frmMain = Programm.Starten(standIn)
                       Try
                           Dim fehler As Exception = Nothing
                           ' The answer is registered before the menu click. The maintenance
                           ' window opens modally, so PerformClick returns only once it has
                           ' closed, and the job runs while it is open.
                           UI.Answer(Of frmMaintenance)(Sub(f)
                                                            Try
                                                                job(standIn, hauptfenster, f)
                                                            Catch ex As Exception
                                                                ' Exceptions from the job are kept rather than left
                                                                ' inside the modal window. They are thrown again
                                                                ' once the menu click has returned, so assertion
                                                                ' failures reach the test.
                                                                fehler = ex
                                                            Finally
                                                                ' Closing in Finally ends the modal window even when
                                                                ' the job fails; otherwise the menu click below
                                                                ' would never return.
                                                                f.Close()
                                                            End Try
                                                        End Sub)
                           hauptfenster.MaintenanceToolStripMenuItem.PerformClick()
                           If fehler IsNot Nothing Then Throw fehler
                           ' danach runs after the maintenance window has closed, so it sees the
                           ' main window as it is on return from maintenance.
                           If danach IsNot Nothing Then danach(standIn, hauptfenster)
                       Finally
                           ' Clearing the default instance makes the next test's menu click build
                           ' a new frmMaintenance instead of reusing the closed one.
                           MyProject.Forms.frmMaintenance = Nothing
                           hauptfenster.Close()
                       End Try
                   End Sub)
        End Using
    End Sub

    ''' <summary>Raises a control's event as a user's action would, through its On... method.</summary>
    Private Shared Sub Auslösen(ByVal ziel As Object, ByVal ereignis As String, ByVal e As EventArgs)
        ' GetMethod matches the parameter type exactly, so e must have the On method's own
        ' argument type: MouseEventArgs for MouseDown, KeyEventArgs for KeyDown, plain EventArgs
        ' for DoubleClick. If nothing matches, GetMethod returns Nothing and Invoke fails with a
        ' NullReferenceException.
        ziel.GetType.GetMethod("On" & ereignis, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType}, Nothing).Invoke(ziel, {e})
    End Sub

    ''' <summary>
    ''' Returns the texts of the terminal's rows in order, with their "&gt; " and "&lt; " prefixes
    ''' as shown.
    ''' </summary>
    Private Shared Function Zeilen(ByVal f As frmMaintenance) As String()
        Return f.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
    End Function

    ''' <summary>Clicks or double clicks on the given line of the terminal's list.</summary>
    Private Shared Sub Klicken(ByVal f As frmMaintenance, ByVal zeile As Integer, ByVal ereignis As String)
        ' The point lies 5 by 3 pixels inside the row's top-left corner, so a hit test at these
        ' coordinates finds that row.
        Dim punkt As Drawing.Point = f.ListView1.Items(zeile).Bounds.Location + New Drawing.Size(5, 3)
        Auslösen(f.ListView1, ereignis, New MouseEventArgs(MouseButtons.Left, 1, punkt.X, punkt.Y, 0))
    End Sub

    ''' <summary>The commands the stand-in received from position von on, without the OST queries.</summary>
    Private Shared Function Seit(ByVal standIn As StandIn, ByVal von As Integer) As String()
        ' OST is sent by polling at times the test can't predict, so it is dropped before
        ' sequences are compared. von is a count taken from Commands.Length before the action.
        Return standIn.Commands.Skip(von).Where(Function(c) c <> "OST").ToArray
    End Function

    <Fact>
    Public Sub TerminalListsAnswersAndPolledPositionAndRecallsCommands()
        Wartung(Sub(standIn, hauptfenster, f)
                    ' ToolStripButton1 brings up the terminal. The command typed in lower case is
                    ' listed as "> GN", followed by its answer "< 0".
                    f.ToolStripButton1.PerformClick()
                    f.TextBox1.Text = "gn"
                    f.Button3.PerformClick()
                    ' The move takes about a second, so Timer1's polling reads the "p".
                    For Each befehl As String In {"NP", "LR100000", "M"}
                        ' Enter in TextBox1 sends just as Button3 does. NP, LR100000 and M get no
                        ' answer row of their own.
                        f.TextBox1.Text = befehl
                        Auslösen(f.TextBox1, "KeyDown", New KeyEventArgs(Keys.Enter))
                    Next
                    ' The six rows are GN and its answer, the three commands, and the "P" picked
                    ' up by polling.
                    UI.WaitFor(Function() f.ListView1.Items.Count = 6, "the P")
                    Assert.Equal({"> GN", "< 0", "> NP", "> LR100000", "> M", "< P"}, Zeilen(f))

                    ' A single click on row 3, "> LR100000", puts that command back into the input
                    ' box without its prefix.
                    Klicken(f, 3, "MouseClick")
                    Assert.Equal("LR100000", f.TextBox1.Text)
                    ' n marks the command count, so the wait below only accepts a GN sent by the
                    ' double click and not the first one.
                    Dim n As Integer = standIn.Commands.Length
                    Klicken(f, 0, "MouseDoubleClick")
                    Assert.True(standIn.WaitFor("GN", 2000, n))
                    ' The double click sends row 0's command again, and that command and its
                    ' answer are appended as rows 6 and 7.
                    Assert.Equal({"> GN", "< 0"}, Zeilen(f).Skip(6))

                    ' Clicking LinkLabel3 empties the terminal's list.
                    Auslösen(f.LinkLabel3, "LinkClicked", New LinkLabelLinkClickedEventArgs(f.LinkLabel3.Links(0)))
                    Assert.Empty(f.ListView1.Items)
                End Sub)
    End Sub

    <Fact>
    Public Sub ParametersShowModeNamedValuesAndProgramSequence()
        Wartung(Sub(standIn, hauptfenster, f)
                    ' GEARMOD and SP2500 are sent straight through the window's port, so the
                    ' parameters read below can be checked against known values.
                    f.RS232.BefehlSenden("GEARMOD")
                    f.RS232.BefehlSenden("SP2500")
                    f.ToolStripButton2.PerformClick()
                    ' Button4 reads the controller: ListBox1 receives the status and parameter
                    ' lines, and ListBox2 the stored program.
                    f.Button4.PerformClick()
                    Dim liste As String() = f.ListBox1.Items.Cast(Of String).ToArray
                    ' GEARMOD, sent above, comes first in the list, ahead of SOR5.
                    Assert.Equal({"GEARMOD", "SOR5"}, liste.Take(2))
                    ' All 28 parameters, each with its own name, among 19 status lines.
                    Assert.Equal(47, liste.Length)
                    ' SP2500 shows that the value sent above is read back. The two LL entries show
                    ' that both position limits appear, each with its sign.
                    For Each eintrag As String In {"MV30000", "LL1800000000", "LL-1800000000", "SP2500", "NODEADR0"}
                        Assert.Contains(eintrag, liste)
                    Next
                    ' The stored program is listed from PROGSEQ to END, one line for each command.
                    Assert.Equal({"PROGSEQ", "SOR0", "LR2000", "M", "END"}, f.ListBox2.Items.Cast(Of String))
                End Sub)
    End Sub

    <Fact>
    Public Sub RestartMovesAndFlushesWhileHeldResetsOnErrorAndStopsOnRelease()
        Wartung(Sub(standIn, hauptfenster, f)
                    ' The restart's step size and speed come from the selected pump's WAR_ values,
                    ' so the expected commands follow whichever pump the start chose.
                    Dim inc As String = clsParameter.GewähltePumpe.WAR_Inkremente
                    Dim rpm As String = clsParameter.GewähltePumpe.WAR_Drehzahl
                    f.ToolStripButton3.PerformClick()
                    ' The acceleration is set to 700 and confirmed as received before the press,
                    ' so the AC command seen after the release can be matched against it.
                    f.RS232.BefehlSenden("AC700")
                    Assert.True(standIn.WaitFor("AC700", 2000))
                    Dim knopf As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
                    Dim n As Integer = standIn.Commands.Length
                    ' Holding Button6 runs the restart; it keeps stepping until MouseUp.
                    Auslösen(f.Button6, "MouseDown", knopf)
                    ' Each tick reads POS for the position check before its step.
                    Dim erwartet As String() = {"VER", "GAC", "SOR0", "ERROUT", "DIPROG", "POS", "V0", "DI", "EN", "SOR0",
                        "POS", "LR-" & inc, "M", "POS", "LR" & inc, "M", "POS", "V-" & rpm, "POS", "V" & rpm, "POS", "LR-" & inc, "M"}
                    ' The first ten commands prepare the controller. Each round then moves back by
                    ' inc, forward by inc, and spins at -rpm and then at rpm; the last three
                    ' entries show the next round starting.
                    UI.WaitFor(Function() Seit(standIn, n).Length >= erwartet.Length, "two rounds")
                    ' Take limits the comparison to the expected length, because the restart keeps
                    ' sending for as long as the button is held.
                    Assert.Equal(erwartet, Seit(standIn, n).Take(erwartet.Length))

                    n = standIn.Commands.Length
                    standIn.Send("error 1")
                    UI.WaitFor(Function() Seit(standIn, n).Contains("DI"), "the reset")
                    ' The pause lets all four reset commands arrive before they are compared.
                    ' SkipWhile drops any POS sent before the V0.
                    UI.Pause(300)
                    Assert.Equal({"V0", "DI", "EN", "SOR0"}, Seit(standIn, n).SkipWhile(Function(c) c <> "V0").Take(4))

                    ' Released while the error flag is still set.
                    Auslösen(f.Button6, "MouseUp", knopf)
                    ' The 1.5 s give any further step time to show up, had the release not ended
                    ' the restart.
                    UI.Pause(1500)
                    Dim gesendet As String() = Seit(standIn, n)
                    ' After the release, AC700 is sent again and is followed only by POS and V0:
                    ' no move follows, even though the error flag was still set.
                    Assert.Equal({"AC700", "POS", "V0"}, gesendet.Skip(Array.LastIndexOf(gesendet, "AC700")))
                End Sub)
    End Sub

    <Fact>
    Public Sub EnableLabelsSendAndFollowTheController()
        Wartung(Sub(standIn, hauptfenster, f)
                    ' On opening, the labels already show the controller's state: enabled, program
                    ' off, connected.
                    Assert.Equal(Resources.Messages.Enabled, f.ToolStripStatusLabel5.Text)
                    Assert.Equal("DIPROG", f.ToolStripStatusLabel6.Text)
                    Assert.Equal(Resources.Text.Verbunden, f.ToolStripStatusLabel2.Text)

                    Dim n As Integer = standIn.Commands.Length
                    ' MouseUp on label 5 opens ContextMenuStrip1 with the current state checked.
                    Auslösen(f.ToolStripStatusLabel5, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                    Assert.True(f.ContextMenuStrip1.Visible And f.EnableToolStripMenuItem.Checked)
                    ' Choosing Disable sends DI, and label 5 follows it.
                    f.DisableToolStripMenuItem.PerformClick()
                    f.ContextMenuStrip1.Close()
                    Assert.True(standIn.WaitFor("DI", 2000, n))
                    Assert.Equal(Resources.Messages.Disabled, f.ToolStripStatusLabel5.Text)
                    n = standIn.Commands.Length
                    ' A double click toggles the enable state, here back to EN.
                    Auslösen(f.ToolStripStatusLabel5, "DoubleClick", EventArgs.Empty)
                    Assert.True(standIn.WaitFor("EN", 2000, n))
                    Assert.Equal(Resources.Messages.Enabled, f.ToolStripStatusLabel5.Text)

                    n = standIn.Commands.Length
                    ' Label 6 toggles the program state the same way. n is not renewed here, yet
                    ' it still excludes the DIPROG sent before the window opened, so the DIPROG
                    ' awaited below is the menu item's.
                    Auslösen(f.ToolStripStatusLabel6, "DoubleClick", EventArgs.Empty)
                    Assert.True(standIn.WaitFor("ENPROG", 2000, n))
                    Assert.Equal("ENPROG", f.ToolStripStatusLabel6.Text)
                    f.DIProgToolStripMenuItem.PerformClick()
                    Assert.True(standIn.WaitFor("DIPROG", 2000, n))
                    Assert.Equal("DIPROG", f.ToolStripStatusLabel6.Text)

                    ' Error flags set at the controller show at the next status check.
                    standIn.Send("error 8")
                    UI.WaitFor(Function()
                                   f.Button3.PerformClick()
                                   Return f.ToolStripStatusLabel4.Text = Resources.Text.FehlerÜbertemperatur
                               End Function, "overtemperature")
                End Sub)
    End Sub

    <Fact>
    Public Sub ClosingMaintenanceReconnectsTheMainWindowAndSendsTheMotorValues()
        ' n is declared outside both actions, so the count taken while maintenance is open reaches
        ' danach.
        Dim n As Integer
        Wartung(Sub(standIn, hauptfenster, f)
                    ' While maintenance is open, the main window is hidden and its own port is
                    ' closed. Or evaluates both sides.
                    Assert.False(hauptfenster.Visible Or hauptfenster.RS232.IsOpen)
                    ' Counting here means the check after closing sees only what the main window
                    ' sends when it reconnects.
                    n = standIn.Commands.Length
                End Sub,
                Sub(standIn, hauptfenster)
                    Dim pumpe As clsPumpe = clsParameter.GewähltePumpe
                    ' The reconnection enables and configures the controller, then sends the
                    ' selected pump's Drehzahl, Beschleunigung, Dauerstrom and Spitzenstrom
                    ' defaults.
                    Dim erwartet As String() = {"EN", "SOR0", "ANSW1", "EN", "CO", "SOR0", "V0", "SP" & pumpe.Drehzahl.Standard,
                        "AC" & pumpe.Beschleunigung.Standard, "LCC" & pumpe.Dauerstrom.Standard, "LPC" & pumpe.Spitzenstrom.Standard}
                    ' Without the monitoring's queries.
                    Dim gesendet As Func(Of String()) = Function() Seit(standIn, n).Where(Function(c) c <> "GN" And c <> "GRC").ToArray
                    ' GN and GRC are filtered out because the monitoring can interleave them
                    ' anywhere in the sequence.
                    UI.WaitFor(Function() gesendet().Length >= erwartet.Length, "the motor values")
                    Assert.Equal(erwartet, gesendet().Take(erwartet.Length))
                    ' A GN after n shows that the main window's monitoring has resumed.
                    Assert.True(standIn.WaitFor("GN", 3000, n), "monitoring again")
                    Assert.True(hauptfenster.Visible)
                    Assert.Equal(Resources.Text.Verbunden, hauptfenster.ToolStripStatusLabel2.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub DirectReadingDecodesErrorEnableAndProgramStatus()
        Using standIn As New StandIn
            Dim rs As New clsRS232_direkt
            Assert.True(rs.SchnittstelleÖffnen(standIn.PortName))
            Try
                ' CST holds the answer mode (bits 1-2) and the operating mode (bits 3-5) beside bit 10.
                rs.BefehlSenden("GEARMOD")
                ' EnabledStatus still reads true after GEARMOD has changed the mode bits.
                Assert.True(rs.EnabledStatus)
                rs.BefehlSenden("DI")
                Assert.False(rs.EnabledStatus)
                Assert.False(rs.ProgramStatus)
                rs.BefehlSenden("ENPROG")
                Assert.True(rs.ProgramStatus)
                Assert.Equal(clsRS232_direkt.ErrorStatusEnum.NoError, rs.ErrorStatus)
                ' Bits 4 to 7 of OST, beside the program bit 1, become the flags.
                For Each fehler As Integer In {5, 10}
                    standIn.Send("error " & fehler)
                    Dim ende As Date = Now.AddSeconds(3)
                    Do Until rs.ErrorStatus = fehler OrElse Now > ende
                    Loop
                    Assert.Equal(CType(fehler, clsRS232_direkt.ErrorStatusEnum), rs.ErrorStatus)
                Next
                ' The program bit set by ENPROG survives both error codes.
                Assert.True(rs.ProgramStatus)
            Finally
                rs.SchnittstelleSchließen()
            End Try
            ' No answer at all reads as indeterminate, disabled and no program.
            Assert.Equal(clsRS232_direkt.ErrorStatusEnum.Indeterminate, rs.ErrorStatus)
            ' Or is used rather than OrElse, so both properties are queried on the closed port.
            Assert.False(rs.EnabledStatus Or rs.ProgramStatus)
        End Using
    End Sub
End Class
