Imports System.Diagnostics
Imports System.IO
Imports System.Threading

''' <summary>
''' Test fixture that stands in for the motor controller and its serial cable: starts the line
''' (stubs/line.sh: a socat pty pair, one end linked to PortName in /dev) and the controller
''' stand-in (stubs/bin/Controller.exe, run with mono) on the other end, with its console
''' redirected. Dispose stops both and removes the links.
''' Needs root (for the link in /dev), the stand-in built (dotnet build stubs/controller) and the
''' test process started with LD_PRELOAD=&lt;repo&gt;/stubs/bin/ptyshim.so (bash stubs/line.sh --build),
''' without which Mono cannot open the pty as a serial port.
''' </summary>
Public Class StandIn
    Implements IDisposable

    Private Shared NextNumber As Integer = 40
    Private ReadOnly _line As Process
    Private ReadOnly _controller As Process
    Private ReadOnly _end As String
    Private ReadOnly _commands As New List(Of String)
    Private _ready As Boolean

    ''' <summary>The program's side of the line, e.g. /dev/ttyUSB40; pass it to SchnittstelleÖffnen.</summary>
    Public ReadOnly Property PortName As String

    Public Sub New()
        ' The repository is the nearest folder above the test assembly that holds stubs/line.sh.
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until dir Is Nothing OrElse File.Exists(Path.Combine(dir.FullName, "stubs", "line.sh"))
            dir = dir.Parent
        Loop
        If dir Is Nothing Then Throw New FileNotFoundException("stubs/line.sh not found above the test assembly")
        Dim repo As String = dir.FullName
        Dim exe As String = Path.Combine(repo, "stubs", "bin", "Controller.exe")
        If Not File.Exists(exe) Then Throw New FileNotFoundException("Build the stand-in first: dotnet build stubs/controller", exe)

        SyncLock GetType(StandIn)
            Do
                PortName = "/dev/ttyUSB" & NextNumber
                NextNumber += 1
            Loop While File.Exists(PortName)
        End SyncLock
        _end = "/tmp/weldavo-standin-" & Process.GetCurrentProcess().Id & "-" & PortName.Substring(11)

        _line = Process.Start(New ProcessStartInfo("bash", String.Format("""{0}"" {1} {2}", Path.Combine(repo, "stubs", "line.sh"), PortName, _end)) With {.UseShellExecute = False})
        Dim deadline As Date = Now.AddSeconds(10)
        Do Until File.Exists(PortName) AndAlso File.Exists(_end)
            If Now > deadline OrElse _line.HasExited Then Dispose() : Throw New TimeoutException("The line did not start")
            Thread.Sleep(20)
        Loop

        _controller = New Process With {.StartInfo = New ProcessStartInfo("mono", String.Format("""{0}"" {1}", exe, _end)) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}}
        AddHandler _controller.OutputDataReceived, AddressOf OnOutput
        _controller.Start()
        _controller.BeginOutputReadLine()
        _controller.StandardInput.AutoFlush = True
        SyncLock _commands
            If Not _ready Then Monitor.Wait(_commands, 10000)
        End SyncLock
        If Not _ready Then Dispose() : Throw New TimeoutException("The stand-in did not start")
    End Sub

    Private Sub OnOutput(sender As Object, e As DataReceivedEventArgs)
        If e.Data Is Nothing Then Return
        SyncLock _commands
            If e.Data.StartsWith("ready ") Then _ready = True
            If e.Data.StartsWith("< ") Then _commands.Add(e.Data.Substring(2))
            Monitor.PulseAll(_commands)
        End SyncLock
    End Sub

    ''' <summary>Types a line at the stand-in's console: "input", "error 1" (1 current limit,
    ''' 2 deviation, 4 overvoltage, 8 overtemperature, 0 clears), "poti 1500", ...</summary>
    Public Sub Send(operatorCommand As String)
        _controller.StandardInput.WriteLine(operatorCommand)
    End Sub

    ''' <summary>Writes on the line as the controller would, byte for byte (e.g. "v" &amp; vbCr &amp; vbCrLf).</summary>
    Public Sub Schreiben(zeile As String)
        Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(zeile)
        Using leitung As New FileStream(_end, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
            leitung.Write(bytes, 0, bytes.Length)
        End Using
    End Sub

    ''' <summary>The commands the stand-in received so far, in order, as sent (e.g. "LR2000").</summary>
    Public ReadOnly Property Commands As String()
        Get
            SyncLock _commands
                Return _commands.ToArray()
            End SyncLock
        End Get
    End Property

    ''' <summary>Waits until the stand-in has received the command (case ignored), counting only
    ''' those from position <paramref name="from"/> of Commands on; False after the timeout.</summary>
    Public Function WaitFor(command As String, timeoutMs As Integer, Optional from As Integer = 0) As Boolean
        Dim deadline As Date = Now.AddMilliseconds(timeoutMs)
        SyncLock _commands
            Do
                For i As Integer = from To _commands.Count - 1
                    If String.Equals(_commands(i), command, StringComparison.OrdinalIgnoreCase) Then Return True
                Next
                Dim left As TimeSpan = deadline - Now
                If left <= TimeSpan.Zero Then Return False
                Monitor.Wait(_commands, left)
            Loop
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If _controller IsNot Nothing AndAlso Not _controller.HasExited Then
                Send("quit")
                If Not _controller.WaitForExit(3000) Then _controller.Kill()
            End If
        Catch ex As Exception
        End Try
        Try
            ' SIGTERM, so that socat removes its links itself.
            If _line IsNot Nothing AndAlso Not _line.HasExited Then
                Process.Start("kill", _line.Id.ToString()).WaitForExit()
                If Not _line.WaitForExit(3000) Then _line.Kill()
            End If
        Catch ex As Exception
        End Try
        For Each link As String In {PortName, _end}
            Try
                If link IsNot Nothing Then File.Delete(link)
            Catch ex As Exception
            End Try
        Next
    End Sub
End Class
