' Stands in for the motor controller of the dosing pump, for running and testing WELDAVO where
' no controller is connected. Written from the commands WELDAVO itself sends and the answers it
' reads (clsRS232, clsRS232_direkt, frmMain*, frmMaintenance), not from a controller manual.
'
' Usage: mono Controller.exe PTY [-q]
'   PTY is the stand-in's end of the serial line that stubs/line.sh makes; WELDAVO has the
'   other end. -q starts quiet (see "quiet" below).
'
' On the line: a command ends at CR or LF, empty lines are ignored, case does not matter, an
' unknown command is ignored. A query is answered with one line ending CR LF. Plain commands
' get no answer in answer mode 0 (the start) and 1; in mode 2 (ANSW2) each gets "OK".
'   Queries: VER, OST, CST, IOC, HOC, POS, GN (speed, rpm), GRC (current, mA), GPROGSEQ and the
'     G... queries of My.Settings.ParameterList, which answer what their setting command
'     (My.Settings.ParameterNames: SP, AC, LCC, LPC, V, LL, ...) last set.
'   State: EN/DI, SOR0/SOR1 (potentiometer speed), CONTMOD ... IXRMOD, HO (position 0),
'     LA n / LR n then M (a move at speed SP, 4 * ENCRES increments a revolution), V n
'     (velocity, ramped at AC rev/s²; V0 stops), ENPROG/DIPROG, HP n/HN n (arm the external
'     input), ERROUT ... REFIN, SO/CO, ADR/ADL, SETPLC/SETTTL, ANSW n, APL/SIN/NET n,
'     HB/HD/SHA/SHN/SHL/POHOSEQ n.
'   Asynchronous lines: after NP, "p" when the next move reaches its target (NPOFF disarms);
'     after NV, "v" when the speed reaches the commanded one (NVOFF disarms); after HP/HN,
'     "t" when the operator fires the input.
'
' Standard output: "ready PTY" once the line is open, then "< COMMAND" for each command received
' and "> p", "> v", "> t" for each asynchronous line sent; other notes start with "#".
' Standard input, one command a line (the operator's console):
'   input        fire the external input: sends "t" if HP/HN armed it, then disarms it
'   error N      set the error flags to N, a sum of 1 current limit, 2 deviation,
'                4 overvoltage, 8 overtemperature (OST bits 4 to 7); "error 0" clears them
'   poti N       set the potentiometer speed used while SOR1 (rpm, default 1000)
'   status       print position, speed and state
'   quiet        stop printing the polled queries GN, GRC and OST; "verbose" prints them again
'   quit         end the stand-in
' At the end of standard input it keeps running; it ends by itself when the line goes away.
Option Strict On
Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

Module Program
    ' Everything below is guarded by Gate: the line reader, the motion ticker and the console
    ' thread all take it.
    Private ReadOnly Gate As New Object
    Private LineOut As FileStream
    Private Out As TextWriter
    Private Quiet As Boolean

    ' Status registers as the program reads them.
    ' CST: bits 1-2 answer mode, 3-5 operating mode, 10 drive enabled, 12 ADR, 13 APL, 14 SIN, 15 NET
    ' IOC: bits 0-7 HB, 8-15 HP, 16-23 HD, 24 output set, 25 PLC, 26-28 output mode
    ' HOC: bits 0-7 SHA, 8-15 SHN, 16-23 SHL, 24 POHOSEQ
    ' OST: bit 1 program enabled, bits 4-7 error flags
    Private Cst As Long = 0
    Private Ioc As Long = 0
    Private Hoc As Long = 0
    Private Ost As Long = 0

    ' Same order as frmMaintenance's ModeEnum and OutModeEnum.
    Private ReadOnly Modes As String() = {"CONTMOD", "STEPMOD", "APCMOD", "ENCMOD", "ENCSPEED", "GEARMOD", "VOLTMOD", "IXRMOD"}
    Private ReadOnly OutModes As String() = {"ERROUT", "ENCOUT", "DIGOUT", "DIRIN", "REFIN"}

    ' Values of the G... queries of My.Settings.ParameterList, set by the commands in Setters.
    Private ReadOnly Params As New Dictionary(Of String, Long) From {
        {"GMV", 30000}, {"GMAV", 30000}, {"GSTW", 1}, {"GSTN", 1}, {"GPL", 1800000000}, {"GNL", -1800000000},
        {"GDCE", 30000}, {"GPN", 0}, {"GHOSP", 100}, {"GENCRES", 512}, {"GTYP", 0}, {"GKN", 1000},
        {"GRM", 2000}, {"GSP", 3000}, {"GAC", 500}, {"GDEC", 500}, {"GSR", 1}, {"GPOR", 10}, {"GI", 20},
        {"GPP", 10}, {"GPD", 5}, {"GCI", 0}, {"GPC", 2000}, {"GCC", 500}, {"GDEV", 30000},
        {"GCORRIDOR", 128}, {"GV", 0}, {"GNODEADR", 0}}
    ' Setting command -> query that answers its value (as in My.Settings.ParameterNames).
    ' LL is special: a positive value sets GPL, a negative one GNL.
    Private ReadOnly Setters As New Dictionary(Of String, String) From {
        {"MV", "GMV"}, {"MAV", "GMAV"}, {"STW", "GSTW"}, {"STN", "GSTN"}, {"DCE", "GDCE"}, {"LPN", "GPN"},
        {"HOSP", "GHOSP"}, {"ENCRES", "GENCRES"}, {"MOTTYP", "GTYP"}, {"KN", "GKN"}, {"RM", "GRM"},
        {"SP", "GSP"}, {"AC", "GAC"}, {"DEC", "GDEC"}, {"SR", "GSR"}, {"POR", "GPOR"}, {"I", "GI"},
        {"PP", "GPP"}, {"PD", "GPD"}, {"CI", "GCI"}, {"LPC", "GPC"}, {"LCC", "GCC"}, {"DEV", "GDEV"},
        {"CORRIDOR", "GCORRIDOR"}, {"V", "GV"}, {"NODEADR", "GNODEADR"}}

    ' The stored program sequence (GPROGSEQ): lines parted by CR. One is always stored, so
    ' ENPROG never has to answer "n" (no program).
    Private ReadOnly ProgSeq As String = "SOR0" & vbCr & "LR2000" & vbCr & "M" & vbCr & "END"

    ' Motion. Positions in increments; 4 * ENCRES increments make one revolution.
    Private Pos As Double = 0
    Private Speed As Double = 0          ' actual speed, rpm
    Private VCmd As Double = 0           ' speed commanded with V
    Private PotiMode As Boolean = False  ' SOR1: the speed comes from the potentiometer
    Private PotiSpeed As Double = 1000
    Private Target As Double = 0         ' target loaded by LA or LR
    Private Moving As Boolean = False    ' a move started by M is running
    Private MoveEnd As Double = 0
    Private NpArmed, NvArmed, InputArmed As Boolean

    Sub Main(args As String())
        Dim stdout As New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True}
        Out = TextWriter.Synchronized(stdout)
        If args.Length = 0 OrElse args.Length > 2 Then
            Out.WriteLine("usage: mono Controller.exe PTY [-q]")
            Environment.Exit(2)
        End If
        Quiet = args.Length = 2 AndAlso args(1) = "-q"

        ' A pty opens as a plain file; buffer size 1 means unbuffered.
        Dim lineIn As New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        LineOut = New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)

        Dim reader As New Thread(Sub() ReadFromLine(lineIn)) With {.IsBackground = True}
        reader.Start()
        Dim ticker As New Thread(AddressOf Tick) With {.IsBackground = True}
        ticker.Start()
        Out.WriteLine("ready " & args(0))

        Do
            Dim l As String = Console.ReadLine()
            If l Is Nothing Then Thread.Sleep(Timeout.Infinite)
            OperatorCommand(l.Trim())
        Loop
    End Sub

#Region "Line"
    Private Sub ReadFromLine(lineIn As FileStream)
        Dim buf(255) As Byte
        Dim cmd As New StringBuilder
        Try
            Do
                Dim n As Integer = lineIn.Read(buf, 0, buf.Length)
                If n <= 0 Then Exit Do
                For i As Integer = 0 To n - 1
                    Dim c As Char = ChrW(buf(i))
                    If c = vbCr OrElse c = vbLf Then
                        If cmd.Length > 0 Then LineCommand(cmd.ToString().Trim())
                        cmd.Clear()
                    ElseIf c >= " "c Then
                        cmd.Append(c)
                    End If
                Next
            Loop
        Catch ex As IOException
        End Try
        Out.WriteLine("# line closed")
        Environment.Exit(0)
    End Sub

    ' Sends one line ending CR LF. Called with Gate held.
    Private Sub Send(text As String)
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(text & vbCrLf)
        LineOut.Write(bytes, 0, bytes.Length)
        LineOut.Flush()
    End Sub

    ' Sends an asynchronous line (p, v, t) and shows it. Called with Gate held.
    Private Sub Notify(text As String)
        Send(text)
        Out.WriteLine("> " & text)
    End Sub
#End Region

#Region "Commands"
    Private Sub LineCommand(text As String)
        Dim m As Match = Regex.Match(text.ToUpperInvariant(), "^([A-Z]+)\s*(-?\d+)?$")
        Dim name As String = If(m.Success, m.Groups(1).Value, text.ToUpperInvariant())
        If Not (Quiet AndAlso (name = "GN" OrElse name = "GRC" OrElse name = "OST")) Then Out.WriteLine("< " & text)
        If Not m.Success Then Return
        Dim hasArg As Boolean = m.Groups(2).Success
        Dim arg As Long = If(hasArg, CLng(m.Groups(2).Value), 0)

        SyncLock Gate
            Dim answer As String = Query(name)
            If answer IsNot Nothing Then
                If Not hasArg Then Send(answer)
                Return
            End If
            If Execute(name, hasArg, arg) AndAlso GetBits(Cst, 1, 2) = 2 Then Send("OK")
        End SyncLock
    End Sub

    ' The answer to a query, or Nothing when name is no query.
    Private Function Query(name As String) As String
        Select Case name
            Case "VER" : Return "VER 1.00 WELDAVO controller stand-in"
            Case "OST" : Return Ost.ToString()
            Case "CST" : Return Cst.ToString()
            Case "IOC" : Return Ioc.ToString()
            Case "HOC" : Return Hoc.ToString()
            Case "POS" : Return CLng(Math.Round(Pos)).ToString()
            Case "GN" : Return CLng(Math.Round(Speed)).ToString()
            Case "GRC" : Return Current().ToString()
            Case "GPROGSEQ" : Return ProgSeq
        End Select
        If Params.ContainsKey(name) Then Return Params(name).ToString()
        Return Nothing
    End Function

    ' Carries out a plain command; False when it is unknown or lacks its value.
    Private Function Execute(name As String, hasArg As Boolean, arg As Long) As Boolean
        Dim flag As Long = If(arg <> 0, 1, 0)
        Select Case name
            Case "EN" : SetBits(Cst, 10, 10, 1)
            Case "DI" : SetBits(Cst, 10, 10, 0) : Moving = False : VCmd = 0 : Speed = 0
            Case "ADR" : SetBits(Cst, 12, 12, 1)
            Case "ADL" : SetBits(Cst, 12, 12, 0)
            Case "SO" : SetBits(Ioc, 24, 24, 1)
            Case "CO" : SetBits(Ioc, 24, 24, 0)
            Case "SETPLC" : SetBits(Ioc, 25, 25, 1)
            Case "SETTTL" : SetBits(Ioc, 25, 25, 0)
            Case "ENPROG" : SetBits(Ost, 1, 1, 1)
            Case "DIPROG" : SetBits(Ost, 1, 1, 0)
            Case "NP" : NpArmed = True
            Case "NPOFF" : NpArmed = False
            Case "NV" : NvArmed = True
            Case "NVOFF" : NvArmed = False
            Case "HO" : Pos = 0 : Target = 0
            Case "M"
                If GetBits(Cst, 10, 10) = 1 Then Moving = True : MoveEnd = Target : VCmd = 0
            Case Else
                If Array.IndexOf(Modes, name) >= 0 Then
                    SetBits(Cst, 3, 5, Array.IndexOf(Modes, name))
                ElseIf Array.IndexOf(OutModes, name) >= 0 Then
                    SetBits(Ioc, 26, 28, Array.IndexOf(OutModes, name))
                ElseIf Not hasArg Then
                    Return False
                Else
                    Return ExecuteWithValue(name, arg, flag)
                End If
        End Select
        Return True
    End Function

    Private Function ExecuteWithValue(name As String, arg As Long, flag As Long) As Boolean
        Select Case name
            Case "ANSW" : SetBits(Cst, 1, 2, arg)
            Case "SOR" : PotiMode = (arg = 1)
            Case "APL" : SetBits(Cst, 13, 13, flag)
            Case "SIN" : SetBits(Cst, 14, 14, flag)
            Case "NET" : SetBits(Cst, 15, 15, flag)
            Case "HB" : SetBits(Ioc, 0, 7, arg)
            Case "HP" : SetBits(Ioc, 8, 15, arg) : InputArmed = True
            Case "HN" : InputArmed = True
            Case "HD" : SetBits(Ioc, 16, 23, arg)
            Case "SHA" : SetBits(Hoc, 0, 7, arg)
            Case "SHN" : SetBits(Hoc, 8, 15, arg)
            Case "SHL" : SetBits(Hoc, 16, 23, arg)
            Case "POHOSEQ" : SetBits(Hoc, 24, 24, flag)
            Case "LA" : Target = arg
            Case "LR" : Target = Math.Round(Pos) + arg
            Case "LL" : Params(If(arg >= 0, "GPL", "GNL")) = arg
            Case Else
                If Not Setters.ContainsKey(name) Then Return False
                Params(Setters(name)) = arg
                If name = "V" Then VCmd = arg : Moving = False
        End Select
        Return True
    End Function
#End Region

#Region "Motion"
    ' Every 10 ms: moves run at the speed SP; otherwise the speed ramps at AC (rev/s²) towards
    ' the commanded one (V, or the potentiometer while SOR1). POS follows the speed.
    Private Sub Tick()
        Dim clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do
            Thread.Sleep(10)
            Dim dt As Double = clock.Elapsed.TotalSeconds
            clock.Restart()
            SyncLock Gate
                Dim incPerRev As Double = 4 * Math.Max(Params("GENCRES"), 1)
                If GetBits(Cst, 10, 10) = 0 Then
                    Speed = 0
                    Moving = False
                ElseIf Moving Then
                    Dim sp As Double = Math.Max(Params("GSP"), 1)
                    Dim stepInc As Double = sp / 60 * incPerRev * dt
                    Speed = Math.Sign(MoveEnd - Pos) * sp
                    If Math.Abs(MoveEnd - Pos) <= stepInc Then
                        Pos = MoveEnd
                        Moving = False
                        Speed = 0
                        If NpArmed Then NpArmed = False : Notify("p")
                    Else
                        Pos += Math.Sign(MoveEnd - Pos) * stepInc
                    End If
                Else
                    Dim wanted As Double = If(PotiMode, PotiSpeed, VCmd)
                    Dim maxChange As Double = If(Params("GAC") > 0, Params("GAC") * 60 * dt, Double.MaxValue)
                    Speed += Math.Max(-maxChange, Math.Min(maxChange, wanted - Speed))
                    Pos += Speed / 60 * incPerRev * dt
                End If
                If NvArmed AndAlso Math.Abs(Speed - CommandedSpeed()) < 0.5 Then NvArmed = False : Notify("v")
            End SyncLock
        Loop
    End Sub

    Private Function CommandedSpeed() As Double
        If GetBits(Cst, 10, 10) = 0 Then Return 0
        If Moving Then Return Math.Sign(MoveEnd - Pos) * Math.Max(Params("GSP"), 1)
        Return If(PotiMode, PotiSpeed, VCmd)
    End Function

    ' Motor current in mA: a holding current plus a part growing with speed, limited by the
    ' peak current (LPC); at the limit while the current-limit error flag is set.
    Private Function Current() As Long
        If GetBits(Cst, 10, 10) = 0 Then Return 0
        If GetBits(Ost, 4, 4) = 1 Then Return Params("GPC")
        Return Math.Min(Params("GPC"), 30 + CLng(Math.Abs(Speed) / 10))
    End Function
#End Region

#Region "Console"
    Private Sub OperatorCommand(text As String)
        Dim words As String() = text.ToLowerInvariant().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        If words.Length = 0 Then Return
        Dim value As Long = 0
        Dim hasValue As Boolean = words.Length > 1 AndAlso Long.TryParse(words(1), value)
        SyncLock Gate
            Select Case words(0)
                Case "input"
                    If InputArmed Then
                        InputArmed = False
                        Notify("t")
                    Else
                        Out.WriteLine("# input not armed (HP/HN)")
                    End If
                Case "error"
                    If hasValue Then SetBits(Ost, 4, 7, value) : Out.WriteLine("# OST " & Ost)
                Case "poti"
                    If hasValue Then PotiSpeed = value
                Case "status"
                    Out.WriteLine(String.Format("# POS {0} GN {1} GRC {2} CST {3} OST {4} IOC {5} moving {6} SOR{7}",
                        CLng(Math.Round(Pos)), CLng(Math.Round(Speed)), Current(), Cst, Ost, Ioc, Moving, If(PotiMode, 1, 0)))
                Case "quiet" : Quiet = True
                Case "verbose" : Quiet = False
                Case "quit" : Environment.Exit(0)
                Case Else
                    Out.WriteLine("# commands: input | error N (1 current limit, 2 deviation, 4 overvoltage, 8 overtemperature, 0 clear) | poti N | status | quiet | verbose | quit")
            End Select
        End SyncLock
    End Sub
#End Region

    Private Function GetBits(reg As Long, first As Integer, last As Integer) As Long
        Return (reg >> first) And ((1L << (last - first + 1)) - 1)
    End Function

    Private Sub SetBits(ByRef reg As Long, first As Integer, last As Integer, value As Long)
        Dim mask As Long = ((1L << (last - first + 1)) - 1) << first
        reg = (reg And Not mask) Or ((value << first) And mask)
    End Sub
End Module
