' Stands in for the DataReceived event of System.IO.Ports.SerialPort, which Mono never raises on
' Linux. clsRS232 reads only in its DataReceived handler, so without this it never sees a reply.
'
' Compiled into WELDAVO.exe only where the OS is not Windows (see WELDAVO.vbproj). The class sits
' in the root namespace, so the "New SerialPort" in clsRS232 finds WELDAVO.SerialPort before the
' System.IO.Ports.SerialPort of its Imports. It is the real serial port in every other respect;
' only DataReceived is shadowed: a background thread watches BytesToRead while the port is open
' and raises the event, as .NET does, on that thread when new bytes have arrived.
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading

Public Class SerialPort
    Inherits System.IO.Ports.SerialPort

    Public Shadows Event DataReceived As SerialDataReceivedEventHandler

    Private _watcher As Thread
    Private _stop As Boolean

    Public Shadows Sub Open()
        MyBase.Open()
        _stop = False
        _watcher = New Thread(AddressOf Watch)
        _watcher.IsBackground = True
        _watcher.Name = "SerialPort DataReceived"
        _watcher.Start()
    End Sub

    ' Close and Dispose both end here.
    Protected Overrides Sub Dispose(disposing As Boolean)
        _stop = True
        MyBase.Dispose(disposing)
    End Sub

    Private Sub Watch()
        ' The event's arguments have no public constructor.
        Dim args As SerialDataReceivedEventArgs = Nothing
        Try
            args = CType(Activator.CreateInstance(GetType(SerialDataReceivedEventArgs),
                BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing,
                New Object() {SerialData.Chars}, Nothing), SerialDataReceivedEventArgs)
        Catch ex As Exception
        End Try

        ' Bytes left unread after the last event; the event is raised again only when more arrive.
        Dim seen As Integer = 0
        Do Until _stop
            Try
                If Not IsOpen Then Exit Do
                If BytesToRead > seen Then
                    RaiseEvent DataReceived(Me, args)
                End If
                seen = If(IsOpen, BytesToRead, 0)
            Catch ex As Exception
                ' The port was closed by another thread, or a handler failed; carry on like .NET.
            End Try
            Thread.Sleep(5)
        Loop
    End Sub
End Class
