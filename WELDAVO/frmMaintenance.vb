''' <summary>
''' Maintenance window for a controller reached over the serial link held in RS232. It shows the
''' chosen pump, encoder and gear settings, sends typed commands and logs the replies, dumps the
''' controller configuration into two lists, and runs a restart routine while Button6 is held down.
''' Load opens the port and fills the status bar through the Get*Status functions, which later
''' handlers call again after each command that can change that state. Timer1 polls for further
''' replies, Timer2 steps the restart routine through ReStartStatus, and Timer3 repeats the
''' connection check until it succeeds. ReStartStatus, ActPos and AC serve the restart routine, and
''' dblclck serves the two status-label menus.
''' </summary>
Public Class frmMaintenance
    ''' <summary>
    ''' Member order matters: Button4 passes a 3-bit field of CST to Enum.GetName, so a member's
    ''' position 0 to 7 is the value it names; for example, 5 gives GEARMOD.
    ''' </summary>
    Private Enum ModeEnum
        CONTMOD
        STEPMOD
        APCMOD
        ENCMOD
        ENCSPEED
        GEARMOD
        VOLTMOD
        IXRMOD
    End Enum

    ''' <summary>
    ''' Named by position for the 3-bit IOC field at bits 26 to 28; values 0 to 4 have a name here.
    ''' </summary>
    Private Enum OutModeEnum
        ERROUT
        ENCOUT
        DIGOUT
        DIRIN
        REFIN
    End Enum
    ''' <summary>
    ''' States of the restart routine. Timer2_Tick acts on the current state and then picks the next
    ''' one, so the numbers only have to be distinct and are never combined here.
    ''' </summary>
    Private Enum ReStartEnum
        stoppen = 0
        vorwärts = 2
        rückwärts = 4
        zurücksetzen = 8
        spülenvor = 16
        spülenrück = 32
    End Enum

    Friend WithEvents RS232 As New clsRS232_direkt
    ''' <summary>
    ''' Button6 press sets zurücksetzen and release sets stoppen; Timer2_Tick reads and advances it
    ''' in between.
    ''' </summary>
    Private ReStartStatus As ReStartEnum = ReStartEnum.zurücksetzen
    ''' <summary>
    ''' Last position read by CheckPosition; 0 means there is no earlier reading, so the next check
    ''' only records the position.
    ''' </summary>
    Private ActPos As Long = 0
    ''' <summary>
    ''' Holds the value read with GAC on a Button6 press, so the release can send it back as "AC"
    ''' plus that number; 500 is sent if a release comes without a successful press.
    ''' </summary>
    Private AC As Integer = 500
    ''' <summary>
    ''' Set by a status-label double-click so the MouseUp that follows does not open the context
    ''' menu; every MouseUp clears it again.
    ''' </summary>
    Dim dblclck As Boolean = False

    ''' <summary>
    ''' One handler serves all three tool-strip buttons. Because sender is late-bound, this needs
    ''' Option Strict off, and the loop requires every ToolStrip1 item to be a ToolStripButton. Only
    ''' the panel matching the clicked button's Name stays visible.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton1.Click, ToolStripButton2.Click, ToolStripButton3.Click
        For Each _ts As ToolStripButton In ToolStrip1.Items
            _ts.Checked = False
        Next

        Button1.Visible = True

        sender.Checked = True

        Select Case sender.name
            Case "ToolStripButton1"
                Panel1.Visible = True
                Panel2.Visible = False
                Panel3.Visible = False
            Case "ToolStripButton2"
                Panel1.Visible = False
                Panel2.Visible = True
                Panel3.Visible = False
            Case "ToolStripButton3"
                Panel1.Visible = False
                Panel2.Visible = False
                Panel3.Visible = True
        End Select
    End Sub

    Private Sub frmMaintenance_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Application.DoEvents()
        RS232.SchnittstelleSchließen()
    End Sub

    Private Sub frmMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The window opens at the main form's position.
        Me.Location = frmMain.Location

        Try
            LblPumpentyp.Text = clsParameter.GewähltePumpe.Bezeichnung
            ' The count shown is four times the encoder's Inkremente, so 500 shows as 2000;
            ' CheckPosition compares this same figure against 100.
            LblEncoderauflösung.Text = clsParameter.GewählterEncoder.Bezeichnung & " (" & 4 * clsParameter.GewählterEncoder.Inkremente & " " & My.Resources.Text.InkrementeU & ")"
            LblGetriebe.Text = clsParameter.GewähltesGetriebe.Bezeichnung
            LblDichte.Text = clsParameter.Dichte.ToString & " g/ml"
            LblKalibrierfaktor.Text = clsParameter.Kalibrierfaktor.ToString
            LblVerdrängung.Text = clsParameter.GewähltePumpe.Verdrängungsvolumen & " " & My.Resources.Text.Mikroliter

            ToolStripStatusLabel3.Text = clsParameter.ComPort
            ToolStripStatusLabel4.Text = My.Resources.Text.PrüfeStatus
            Label3.Text = My.Resources.Messages.RestartProcedure

            ' The status queries run only if the port opened; otherwise label 4 keeps the
            ' PrüfeStatus text.
            If RS232.SchnittstelleÖffnen(clsParameter.ComPort) = True Then
                GetConnectionStatus()
                GetErrorStatus()
                GetEnabledStatus()
                GetProgStatus()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Application.DoEvents()
        RS232.SchnittstelleSchließen()
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Nothing is sent unless the connection check passes; a failed check may show a message
        ' and start Timer3.
        If GetConnectionStatus() = True Then
            GetErrorStatus()
            ' The log shows the command upper-cased behind "> ", but the text goes to AntwortLesen
            ' exactly as typed.
            Dim _lvi As ListViewItem = New ListViewItem("> " & TextBox1.Text.ToUpper)
            ListView1.Items.Add(_lvi)
            _lvi.EnsureVisible()

            Dim Antwort As String = RS232.AntwortLesen(TextBox1.Text)

            ' The upper-cased command selects a follow-up. NV and NP start Timer1 to keep
            ' collecting replies, NVOFF and NPOFF stop it, and the enable and program switches
            ' refresh their status labels.
            Select Case TextBox1.Text.ToUpper
                Case "NV", "NP"
                    Timer1.Start()
                Case "NVOFF", "NPOFF"
                    Timer1.Stop()
                Case "EN", "DI"
                    GetEnabledStatus()
                Case "ENPROG", "DIPROG"
                    GetProgStatus()
            End Select

            TextBox1.Text = ""
            If Antwort <> "" Then
                _lvi = New ListViewItem("< " & Antwort.ToUpper)
                ListView1.Items.Add(_lvi)
                _lvi.EnsureVisible()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each tick calls AntwortLesen without a command and logs any non-empty reply. The timer runs
    ''' from an NV or NP command until NVOFF, NPOFF or the PositionReached event.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            Dim Antwort As String = RS232.AntwortLesen
            If Antwort <> "" Then
                Dim _lvi As ListViewItem = New ListViewItem("< " & Antwort.ToUpper)
                ListView1.Items.Add(_lvi)
                _lvi.EnsureVisible()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub TextBox1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.Enter
        TextBox1.SelectAll()
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ListView1.Items.Clear()
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Pressing Enter acts like the Send button.
            Button3_Click(Button3, New System.EventArgs)
        End If
    End Sub

    Private Sub ListView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseClick
        ' Only sent lines, those starting with "> ", can be recalled. Substring(2) drops the
        ' prefix, so the box gets the upper-cased command; for example, "> EN" gives "EN".
        If ListView1.GetItemAt(e.X, e.Y) IsNot Nothing AndAlso ListView1.GetItemAt(e.X, e.Y).Text.StartsWith("> ") Then
            TextBox1.Text = ListView1.GetItemAt(e.X, e.Y).Text.Substring(2)
            TextBox1.Select()
        End If
    End Sub

    Private Sub ListView1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDoubleClick
        If ListView1.GetItemAt(e.X, e.Y) IsNot Nothing AndAlso ListView1.GetItemAt(e.X, e.Y).Text.StartsWith("> ") Then
            TextBox1.Text = ListView1.GetItemAt(e.X, e.Y).Text.Substring(2)
            ' A double-click recalls the command and sends it again in one step.
            Button3_Click(Button3, New System.EventArgs)
            TextBox1.Select()
        End If
    End Sub

    Private Sub ListView1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SizeChanged
        Try
            ' Keeps the single column as wide as the list; the Try covers the case where
            ' Columns(0) does not exist yet.
            ListView1.Columns(0).Width = ListView1.ClientSize.Width
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If RS232.ConnectionStatus <> clsRS232_direkt.ConnectionStatusEnum.Connected Then
            MsgBox(My.Resources.Messages.KeineVerbindungZurSteuerung, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Messages.Fehler)
        Else
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()

            ' The four status words are read first. CheckBit and GetBits take Long, so these
            ' strings are converted implicitly and each reply must be numeric text.
            Dim CST As String = RS232.AntwortLesen("CST")
            Dim OST As String = RS232.AntwortLesen("OST")
            Dim IOC As String = RS232.AntwortLesen("IOC")
            Dim HOC As String = RS232.AntwortLesen("HOC")

            ' Names and commands are paired by index. The loops below read indices 0 to 27, so
            ' both settings need at least 28 semicolon-separated entries.
            Dim ParameterList As String() = My.Settings.ParameterList.Split(";")
            Dim ParameterNames As String() = My.Settings.ParameterNames.Split(";")

            Dim ProgramSequence As String() = RS232.GetProgramSequence.ToUpper.Split(Chr(13))

            ' GetBits(CST, 3, 5) masks bits 3 to 5 and shifts them down. For example, CST = 40
            ' gives (40 And 56) >> 3 = 5, which is listed as GEARMOD and as "SOR5".
            ListBox1.Items.Add([Enum].GetName(GetType(ModeEnum), GetBits(CST, 3, 5)))
            ListBox1.Items.Add("SOR" & GetBits(CST, 3, 5))
            ListBox1.Items.Add(IIf(CheckBit(CST, 12), "ADR", "ADL"))

            For i As Integer = 0 To 5
                ListBox1.Items.Add(ParameterNames(i) & RS232.AntwortLesen(ParameterList(i)))
            Next

            ' In arithmetic a Boolean True becomes -1, so multiplying by -1 prints 1 for a set bit
            ' and 0 for a clear one, as in "APL1".
            ListBox1.Items.Add("APL" & (CheckBit(CST, 13) = True) * -1)
            ListBox1.Items.Add("SIN" & (CheckBit(CST, 14) = True) * -1)
            ListBox1.Items.Add(IIf(CheckBit(IOC, 25), "SETPLC", "SETTTL"))
            ListBox1.Items.Add([Enum].GetName(GetType(OutModeEnum), GetBits(IOC, 26, 28)))

            For i As Integer = 6 To 7
                ListBox1.Items.Add(ParameterNames(i) & RS232.AntwortLesen(ParameterList(i)))
            Next

            ListBox1.Items.Add(IIf(CheckBit(IOC, 24), "SO", "CO"))
            ' IOC bytes 0, 1 and 2 are listed as separate numbers from 0 to 255; HOC bytes 0 to 2
            ' follow in the same way.
            ListBox1.Items.Add("HB" & GetBits(IOC, 0, 7))
            ListBox1.Items.Add("HP" & GetBits(IOC, 8, 15))
            ListBox1.Items.Add("HD" & GetBits(IOC, 16, 23))
            ListBox1.Items.Add("SHA" & GetBits(HOC, 0, 7))
            ListBox1.Items.Add("SHN" & GetBits(HOC, 8, 15))
            ListBox1.Items.Add("SHL" & GetBits(HOC, 16, 23))
            ListBox1.Items.Add("POHOSEQ" & (CheckBit(HOC, 24) = True) * -1)

            For i As Integer = 8 To 25
                ListBox1.Items.Add(ParameterNames(i) & RS232.AntwortLesen(ParameterList(i)))
            Next

            ListBox1.Items.Add(IIf(CheckBit(CST, 10), "EN", "DI"))
            ListBox1.Items.Add(ParameterNames(26) & RS232.AntwortLesen(ParameterList(26)))
            ListBox1.Items.Add(IIf(CheckBit(OST, 1), "ENPROG", "DIPROG"))
            ListBox1.Items.Add("ANSW" & GetBits(CST, 1, 2))

            ListBox1.Items.Add("NET" & (CheckBit(CST, 15) = True) * -1)

            ListBox1.Items.Add(ParameterNames(27) & RS232.AntwortLesen(ParameterList(27)))


            ListBox2.Items.Add("PROGSEQ")
            ' ListBox2 gets the program sequence split at carriage returns, with all spaces
            ' removed from each line.
            For Each line As String In ProgramSequence
                ListBox2.Items.Add(line.Replace(" ", ""))
            Next
            ' The last split element is always replaced by "END", whatever it held.
            ListBox2.Items(ListBox2.Items.Count - 1) = "END"
        End If
    End Sub


    ''' <summary>
    ''' Pressing the button starts the restart routine. It saves AC, sends the setup commands,
    ''' clears ActPos so the first CheckPosition only records, and starts Timer2 in the zurücksetzen
    ''' state.
    ''' </summary>
    Private Sub Button6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button6.MouseDown
        If RS232.ConnectionStatus <> clsRS232_direkt.ConnectionStatusEnum.Connected Then
            MsgBox(My.Resources.Messages.KeineVerbindungZurSteuerung, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Messages.Fehler)
        Else
            ReStartStatus = ReStartEnum.zurücksetzen
            ' CInt needs the GAC reply to be numeric.
            AC = CInt(RS232.AntwortLesen("GAC"))
            RS232.BefehlSenden("SOR0")
            RS232.BefehlSenden("ERROUT")
            RS232.BefehlSenden("DIPROG")
            ActPos = 0
            Timer2.Start()
        End If
    End Sub

    ''' <summary>
    ''' Releasing the button does not stop Timer2 directly; the next tick sees stoppen, sends V0 and
    ''' ends the loop.
    ''' </summary>
    Private Sub Button6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button6.MouseUp
        ReStartStatus = ReStartEnum.stoppen
        RS232.BefehlSenden("AC" & AC)
    End Sub

    ''' <summary>
    ''' Runs one step of the restart loop per tick. The timer is stopped on entry and started again
    ''' only at the end, so each wait counts from the end of the current step's serial exchange.
    ''' From a press the order is zurücksetzen, rückwärts, vorwärts, spülenrück, spülenvor, then
    ''' back to rückwärts until the button is released.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As System.EventArgs) Handles Timer2.Tick
        Timer2.Stop()
        CheckPosition()
        Select Case ReStartStatus
            Case ReStartEnum.rückwärts
                ' A relative move of WAR_Inkremente backward, then one forward on the next tick,
                ' each followed by "M", with 300 ms before the next step.
                RS232.BefehlSenden("LR-" & clsParameter.GewähltePumpe.WAR_Inkremente)
                RS232.BefehlSenden("M")
                Timer2.Interval = 300
            Case ReStartEnum.vorwärts
                RS232.BefehlSenden("LR" & clsParameter.GewähltePumpe.WAR_Inkremente)
                RS232.BefehlSenden("M")
                Timer2.Interval = 300
            Case ReStartEnum.spülenrück
                ' Speed commands using WAR_Drehzahl run backward for 500 ms, then forward for 1000
                ' ms.
                RS232.BefehlSenden("V-" & clsParameter.GewähltePumpe.WAR_Drehzahl)
                Timer2.Interval = 500
            Case ReStartEnum.spülenvor
                RS232.BefehlSenden("V" & clsParameter.GewähltePumpe.WAR_Drehzahl)
                Timer2.Interval = 1000
            ' The zurücksetzen and stoppen steps leave the interval as the previous step set it.
            Case ReStartEnum.zurücksetzen
                Button6.Image = My.Resources.red
                RS232.BefehlSenden("V0")
                RS232.BefehlSenden("DI")
                RS232.BefehlSenden("EN")
                RS232.BefehlSenden("SOR0")
            Case ReStartEnum.stoppen
                RS232.BefehlSenden("V0")
        End Select
        Dim OST As String = RS232.AntwortLesen("OST")
        ' When bit 4 of OST is set the next tick runs zurücksetzen instead of the next step; after
        ' the release (stoppen) it stops all the same.
        If CheckBit(OST.Trim, 4) And ReStartStatus <> ReStartEnum.stoppen Then
            ReStartStatus = ReStartEnum.zurücksetzen
        Else
            ' Transition table: spülenvor leads back to rückwärts, so the four moving steps repeat
            ' for as long as the button is held.
            Select Case ReStartStatus
                Case ReStartEnum.rückwärts
                    ReStartStatus = ReStartEnum.vorwärts
                Case ReStartEnum.vorwärts
                    ReStartStatus = ReStartEnum.spülenrück
                Case ReStartEnum.spülenrück
                    ReStartStatus = ReStartEnum.spülenvor
                Case ReStartEnum.zurücksetzen, ReStartEnum.spülenvor
                    ReStartStatus = ReStartEnum.rückwärts
                ' stoppen ends the loop by returning before Timer2.Start, leaving Button6 yellow.
                Case ReStartEnum.stoppen
                    Button6.Image = My.Resources.yellow
                    Exit Sub
            End Select
        End If
        Timer2.Start()
    End Sub

    ''' <summary>
    ''' Reads POS and colours Button6 green if the position changed enough since the previous tick
    ''' and red otherwise, so the user can see whether the motor moved during the last step.
    ''' </summary>
    Private Sub CheckPosition()
        Dim Pos As String = RS232.AntwortLesen("POS")
        If Pos.Length > 0 Then
            Dim NeuePos As Long = CLng(Pos)
            If ActPos <> 0 Then
                ' And binds tighter than Or, so the threshold is 8 counts when 4 × Inkremente is
                ' 100 or less and 18 above that. With Inkremente 500 (2000), a change from 1000 to
                ' 1010 shows red and a change to 1020 shows green.
                If (4 * clsParameter.GewählterEncoder.Inkremente <= 100 And Math.Abs(NeuePos - ActPos) >= 8 Or
                            4 * clsParameter.GewählterEncoder.Inkremente > 100 And Math.Abs(NeuePos - ActPos) >= 18) Then
                    Button6.Image = My.Resources.green
                Else
                    Button6.Image = My.Resources.red
                End If
                Button6.Refresh()
            End If
            ' The position is stored even when no comparison was made, so the first reading after
            ' a press becomes the reference; a reading of 0 also skips the next comparison.
            ActPos = NeuePos
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the given bit is set; for example, wert 20 and bit 4 give 20 And 16 = 16,
    ''' so True.
    ''' </summary>
    Private Function CheckBit(ByVal wert As Long, ByVal BitNummer As Integer) As Boolean
        CheckBit = (wert And (2 ^ BitNummer)) = (2 ^ BitNummer)
    End Function

    ''' <summary>
    ''' Returns bits Startbit through Endbit as a number by building a mask of those bits, ANDing it
    ''' with wert and shifting right. For example, wert 300 with bits 8 to 15 gives a mask of 65280,
    ''' 300 And 65280 = 256, and 256 &gt;&gt; 8 = 1.
    ''' </summary>
    Private Function GetBits(ByVal wert As Long, ByVal Startbit As Integer, ByVal Endbit As Integer) As Long
        Dim Maske As Long = 0
        For i As Integer = Startbit To Endbit
            Maske = Maske + 2 ^ i
        Next
        GetBits = (wert And Maske) >> Startbit
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles enabling based on the label's current text, then reads the state back from the
    ''' controller. It hides any menu a MouseUp opened and sets dblclck so the next MouseUp does not
    ''' open it again.
    ''' </summary>
    Private Sub ToolStripStatusLabel5_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel5.DoubleClick
        If ToolStripStatusLabel5.Text = My.Resources.Messages.Enabled Then
            RS232.BefehlSenden("DI")
        Else
            RS232.BefehlSenden("EN")
        End If
        ContextMenuStrip1.Hide()
        dblclck = True
        GetEnabledStatus()
    End Sub

    Private Sub ToolStripStatusLabel5_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusLabel5.MouseUp
        If dblclck = False Then
            ' Either mouse button opens the menu above the label, with the item for the current
            ' state checked.
            If e.Button = System.Windows.Forms.MouseButtons.Right Or e.Button = System.Windows.Forms.MouseButtons.Left Then
                EnableToolStripMenuItem.Checked = (ToolStripStatusLabel5.Text = My.Resources.Messages.Enabled)
                DisableToolStripMenuItem.Checked = Not EnableToolStripMenuItem.Checked
                ContextMenuStrip1.Show(ToolStripStatusLabel5.Owner, ToolStripStatusLabel5.Bounds.Location, ToolStripDropDownDirection.AboveRight)
            End If
        End If
        dblclck = False
    End Sub

    Private Sub EnableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableToolStripMenuItem.Click
        ' Acts only when the label shows Disabled, so choosing the already-checked item sends
        ' nothing.
        If ToolStripStatusLabel5.Text = My.Resources.Messages.Disabled Then
            RS232.BefehlSenden("EN")
            GetEnabledStatus()
        End If
    End Sub

    Private Sub DisableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisableToolStripMenuItem.Click
        If ToolStripStatusLabel5.Text = My.Resources.Messages.Enabled Then
            RS232.BefehlSenden("DI")
            GetEnabledStatus()
        End If
    End Sub

    Private Sub ToolStripStatusLabel6_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel6.DoubleClick
        ' Same toggle pattern for program mode. After ENPROG, a reply of "n" shows the
        ' KeinAblaufprogramm message, and the label is re-read either way.
        If ToolStripStatusLabel6.Text = "ENPROG" Then
            RS232.BefehlSenden("DIPROG")
        Else
            RS232.BefehlSenden("ENPROG")
            If RS232.AntwortLesen = "n" Then MsgBox(My.Resources.Messages.KeinAblaufprogramm, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Text.Titel)
        End If
        ContextMenuStrip2.Hide()
        dblclck = True
        GetProgStatus()
    End Sub

    Private Sub ToolStripStatusLabel6_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusLabel6.MouseUp
        If dblclck = False Then
            If e.Button = System.Windows.Forms.MouseButtons.Right Or e.Button = System.Windows.Forms.MouseButtons.Left Then
                ENProgToolStripMenuItem.Checked = (ToolStripStatusLabel6.Text = "ENPROG")
                DIProgToolStripMenuItem.Checked = Not ENProgToolStripMenuItem.Checked
                ContextMenuStrip2.Show(ToolStripStatusLabel6.Owner, ToolStripStatusLabel6.Bounds.Location, ToolStripDropDownDirection.AboveRight)
            End If
        End If
        dblclck = False
    End Sub

    Private Sub ENProgToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ENProgToolStripMenuItem.Click
        If ToolStripStatusLabel6.Text = "DIPROG" Then
            RS232.BefehlSenden("ENPROG")
            If RS232.AntwortLesen = "n" Then MsgBox(My.Resources.Messages.KeinAblaufprogramm, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, My.Resources.Text.Titel)
            GetProgStatus()
        End If
    End Sub

    Private Sub DIProgToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DIProgToolStripMenuItem.Click
        If ToolStripStatusLabel6.Text = "ENPROG" Then
            RS232.BefehlSenden("DIPROG")
            GetProgStatus()
        End If
    End Sub

    ''' <summary>
    ''' Sets label 6 from ProgramStatus to ENPROG with green or DIPROG with grey, and an exception
    ''' counts as DIPROG. The toggle handlers compare against these exact texts, so changing them
    ''' changes which command a click sends.
    ''' </summary>
    Private Function GetProgStatus() As Boolean
        Try
            Dim Status As Boolean = RS232.ProgramStatus
            If Status = True Then
                ToolStripStatusLabel6.Image = My.Resources.green
                ToolStripStatusLabel6.Text = "ENPROG"
            Else
                ToolStripStatusLabel6.Image = My.Resources.grey
                ToolStripStatusLabel6.Text = "DIPROG"
            End If
            GetProgStatus = Status
        Catch ex As Exception
            ToolStripStatusLabel6.Image = My.Resources.grey
            ToolStripStatusLabel6.Text = "DIPROG"
            GetProgStatus = False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for the enabled state, using the Enabled and Disabled resource strings that the
    ''' toggle handlers compare against.
    ''' </summary>
    Private Function GetEnabledStatus() As Boolean
        Try
            Dim Status As Boolean = RS232.EnabledStatus
            If Status = True Then
                ToolStripStatusLabel5.Image = My.Resources.green
                ToolStripStatusLabel5.Text = My.Resources.Messages.Enabled
            Else
                ToolStripStatusLabel5.Image = My.Resources.grey
                ToolStripStatusLabel5.Text = My.Resources.Messages.Disabled
            End If
            GetEnabledStatus = Status
        Catch ex As Exception
            ToolStripStatusLabel5.Image = My.Resources.grey
            ToolStripStatusLabel5.Text = My.Resources.Messages.Disabled
            GetEnabledStatus = False
        End Try
    End Function

    ''' <summary>
    ''' Timer3 serves as the retry. On failure the message box appears and Timer3 starts only if it
    ''' is not already running, so repeated failures from Timer3_Tick stay silent; a success stops
    ''' Timer3.
    ''' </summary>
    Private Function GetConnectionStatus() As Boolean
        If RS232.ConnectionStatus = clsRS232_direkt.ConnectionStatusEnum.Connected Then
            Timer3.Stop()
            ToolStripStatusLabel2.Text = My.Resources.Text.Verbunden
            ToolStripStatusLabel2.Image = My.Resources.green
            GetEnabledStatus()
            GetErrorStatus()
            GetConnectionStatus = True
        Else
            If Timer3.Enabled = False Then
                ToolStripStatusLabel2.Text = My.Resources.Text.NichtVerbunden
                ToolStripStatusLabel2.Image = My.Resources.red
                GetEnabledStatus()
                GetErrorStatus()
                MsgBox(My.Resources.Messages.KeineVerbindungZurSteuerung, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Messages.Fehler)
                Timer3.Start()
            End If
            GetConnectionStatus = False
        End If
    End Function

    ''' <summary>
    ''' Sets label 4 from ErrorStatus. Returns True for NoError, Indeterminate and CTS, and False
    ''' for every other value.
    ''' </summary>
    Private Function GetErrorStatus() As Boolean
        Dim ES As clsRS232_direkt.ErrorStatusEnum = RS232.ErrorStatus
        Select Case ES
            Case clsRS232_direkt.ErrorStatusEnum.NoError
                ToolStripStatusLabel4.Image = My.Resources.green
                ToolStripStatusLabel4.Text = My.Resources.Messages.StatusOK
                GetErrorStatus = True
            Case clsRS232_direkt.ErrorStatusEnum.Indeterminate, clsRS232_direkt.ErrorStatusEnum.CTS
                ToolStripStatusLabel4.Image = My.Resources.yellow
                ToolStripStatusLabel4.Text = My.Resources.Messages.StatusUndef
                GetErrorStatus = True
            Case Else
                ' The four tests run in the order 1, 0, 2, 3, and each match overwrites the label
                ' set by an earlier one; with bits 0 and 1 set, the label ends red with
                ' FehlerMotorstromlimit. If none of the four matches, the label keeps its previous
                ' text while False is still returned.
                If frmMain.CheckBit(ES, 1) Then
                    ToolStripStatusLabel4.Image = My.Resources.yellow
                    ToolStripStatusLabel4.Text = My.Resources.Text.FehlerDeviation
                End If
                If frmMain.CheckBit(ES, 0) Then
                    ToolStripStatusLabel4.Image = My.Resources.red
                    ToolStripStatusLabel4.Text = My.Resources.Text.FehlerMotorstromlimit
                End If
                If frmMain.CheckBit(ES, 2) Then
                    ToolStripStatusLabel4.Image = My.Resources.red
                    ToolStripStatusLabel4.Text = My.Resources.Text.FehlerÜberspannung
                End If
                If frmMain.CheckBit(ES, 3) Then
                    ToolStripStatusLabel4.Image = My.Resources.red
                    ToolStripStatusLabel4.Text = My.Resources.Text.FehlerÜbertemperatur
                End If
                GetErrorStatus = False
        End Select
    End Function


    Private Sub RS232_PositionReached(sender As Object, e As clsRS232_direkt.PositionStatusEventArgs) Handles RS232.PositionReached
        ' Stops Timer1 polling, since this event already reports the outcome, and logs P or V as a
        ' reply line.
        Timer1.Stop()
        ' A status that is neither P nor V adds an empty line.
        Dim _lvi As New ListViewItem
        If e.PositionStatus = clsRS232_direkt.PositionStatusEventArgs.PositionStatusEnum.P Then
            _lvi = New ListViewItem("< P")
        ElseIf e.PositionStatus = clsRS232_direkt.PositionStatusEventArgs.PositionStatusEnum.V Then
            _lvi = New ListViewItem("< V")
        End If
        ListView1.Items.Add(_lvi)
        _lvi.EnsureVisible()
    End Sub

    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timer3.Tick
        ' Runs only after a failed connection check; GetConnectionStatus stops this timer once the
        ' connection is up.
        GetConnectionStatus()
    End Sub

    Private Sub InfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InfoToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub
End Class
