' Wraps one serial port that exchanges line-based text commands with a device. Queries send a
' command and read back one answer line, and lines that are just "p" or "v" are treated as
' position notices instead. Those notices raise PositionReached through _PositionData and are
' skipped until the real answer arrives. Status properties turn numeric answers into flags by
' masking bits. SchnittstelleÖffnen must succeed first; while the port is closed, sends do nothing
' and reads return an empty string.
Option Compare Text

Public Class clsRS232_direkt
    Private SerialPort1 As New System.IO.Ports.SerialPort
    Public Enum ErrorStatusEnum
        Indeterminate = -1
        NoError = 0
        CurrentLimit = 1
        Deviation = 2
        Overvoltage = 4
        Overtemperature = 8
        ' Not produced by any OST reading, whose flags range from 0 to 15.
        CTS = 16
    End Enum

    Public Enum ConnectionStatusEnum
        Disconnected = 0
        Connected = 1
        Indeterminate = 2
    End Enum

    Public ReadOnly Property GetProgramSequence As String
        Get
            ' The timeout goes up and XOn/XOff handshaking is switched on only for this answer.
            ' Both are then set back to 200 ms and no handshake, which are the values
            ' SchnittstelleÖffnen sets. AntwortLesen catches every exception, so the restore
            ' always runs.
            SerialPort1.ReadTimeout = 700
            SerialPort1.Handshake = System.IO.Ports.Handshake.XOnXOff
            Dim Antwort As String = AntwortLesen("GPROGSEQ")
            SerialPort1.Handshake = System.IO.Ports.Handshake.None
            SerialPort1.ReadTimeout = 200
            Return Antwort
        End Get
    End Property

    Public ReadOnly Property IsOpen As Boolean
        Get
            Return SerialPort1.IsOpen
        End Get
    End Property


    Public ReadOnly Property ConnectionStatus As ConnectionStatusEnum
        Get

            ' An empty answer, from a closed port or a timeout, counts as Disconnected, so
            ' Indeterminate is never returned here.
            If AntwortLesen("VER").ToUpper.StartsWith("VER") Then
                Return ConnectionStatusEnum.Connected
            End If
            Return ConnectionStatusEnum.Disconnected

        End Get
    End Property

    Public ReadOnly Property ErrorStatus As ErrorStatusEnum
        Get
            Dim Antwort As String = AntwortLesen("OST")
            If Antwort.Length = 0 OrElse CLng(Antwort) = -1 Then Return ErrorStatusEnum.Indeterminate
            ' Bits 4 to 7 of the OST answer are shifted down to flags 0 to 15. For example, 80
            ' becomes (80 And 240) >> 4 = 5, which is CurrentLimit plus Overvoltage, a value with
            ' no single enum name.
            Return GetBits(CLng(Antwort), 4, 7)
        End Get
    End Property
    Public ReadOnly Property EnabledStatus As Boolean
        Get
            Dim Antwort As String = AntwortLesen("CST")
            If Antwort.Length = 0 OrElse CLng(Antwort) = -1 Then Return False
            ' Bit 10 has the value 1024. An answer of 1030 gives True and 6 gives False.
            Return CheckBit(CLng(Antwort), 10)
        End Get
    End Property

    Public ReadOnly Property ProgramStatus As Boolean
        Get
            Dim Antwort As String = AntwortLesen("OST")
            If Antwort.Length = 0 OrElse CLng(Antwort) = -1 Then Return False
            ' Bit 1 of the same OST word, value 2, gives the program state.
            Return CheckBit(CLng(Antwort), 1)
        End Get
    End Property


    Public Function SchnittstelleÖffnen(COM As String) As Boolean

        Try
            ' A fresh port is created because SchnittstelleSchließen disposes the old one; a port
            ' still open is released first.
            SerialPort1.Dispose()
            SerialPort1 = New System.IO.Ports.SerialPort
            SerialPort1.PortName = COM
            SerialPort1.ReadTimeout = 200
            SerialPort1.WriteTimeout = 200
            ' ReadLine strips this CR LF pair and WriteLine appends it.
            SerialPort1.NewLine = Chr(13) & Chr(10)
            SerialPort1.Open()
            If SerialPort1.IsOpen Then
                ' These set-up commands go out in this order right after opening. Any replies are
                ' left unread in the buffer.
                BefehlSenden("EN")
                BefehlSenden("SOR0")
                BefehlSenden("ANSW1")
                Return True
            End If
        Catch ex As Exception

        End Try

        Return False
    End Function

    Public Function SchnittstelleSchließen() As Boolean
        Try
            SerialPort1.Close()
            SerialPort1.Dispose()
            Return Not SerialPort1.IsOpen
        Catch ex As Exception
            Return False
        End Try

    End Function

    Public Sub BefehlSenden(Befehl As String)
        Try
            If SerialPort1.IsOpen Then
                ' WriteLine adds NewLine, so each command ends with CR followed by CR LF. Write
                ' failures, including write timeouts, are ignored.
                SerialPort1.WriteLine(Befehl & vbCr)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Function AntwortLesen(Befehl As String) As String
        BefehlSenden(Befehl)
        Return AntwortLesen()
    End Function

    Public Function AntwortLesen() As String
        Try
            If SerialPort1.IsOpen Then
                Dim Puffer As String
                ' Notice lines raise the event on this thread before reading goes on. The first
                ' other line ends the loop and becomes the answer.
                Do
                    Puffer = SerialPort1.ReadLine
                    If Puffer.ToLower = "p" Then
                        _PositionData = New PositionStatusEventArgs
                        _PositionData.PositionStatus = PositionStatusEventArgs.PositionStatusEnum.P
                        RaiseEvent PosReached()
                    ElseIf Puffer.ToLower = "v" Then
                        _PositionData = New PositionStatusEventArgs
                        _PositionData.PositionStatus = PositionStatusEventArgs.PositionStatusEnum.V
                        RaiseEvent PosReached()
                    Else
                        Exit Do
                    End If
                Loop

                ' Any leftover carriage returns are trimmed from both ends of the answer.
                Return Puffer.Trim(Chr(13))

            End If
            Return ""
        Catch ex As TimeoutException
            ' A read timeout, 200 ms by default, returns the same empty string as a closed port.
            Return ""
        Catch ex As Exception
            Return ""
        End Try

    End Function

    Public ReadOnly Property IsDebugMode As Boolean
        Get
            Return False
        End Get
    End Property


    Public Class PositionStatusEventArgs
        Inherits EventArgs
        Enum PositionStatusEnum
            None = 0
            P = 1
            V = 2
        End Enum
        Private _PositionStatus As PositionStatusEnum = PositionStatusEnum.None
        Public Property PositionStatus As PositionStatusEnum
            Get
                Return _PositionStatus
            End Get
            Set(value As PositionStatusEnum)
                _PositionStatus = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' This field is replaced just before each PosReached and read by clsRS232_PosReached, so
    ''' handlers get the latest notice.
    ''' </summary>
    Private _PositionData As New PositionStatusEventArgs
    Private Event PosReached()
    Public Event PositionReached As EventHandler(Of PositionStatusEventArgs)

    Private Sub clsRS232_PosReached() Handles Me.PosReached
        ' PositionReachedEvent is the delegate field behind PositionReached, and it is Nothing
        ' when no handler is attached.
        OnEvent(Me, _PositionData, PositionReachedEvent)
    End Sub

    ''' <summary>
    ''' Handlers whose target needs marshalling, such as a control owned by another thread, are
    ''' queued with BeginInvoke. All other handlers run at once through DynamicInvoke.
    ''' </summary>
    Private Sub OnEvent(ByVal sender As Object, ByVal e As EventArgs, ByVal [event] As [Delegate])
        Dim successfullyInvoked As Boolean = False

        If [event] IsNot Nothing Then

            For Each d As [Delegate] In [event].GetInvocationList()

                successfullyInvoked = False

                Try
                    Dim syncer As ComponentModel.ISynchronizeInvoke = TryCast(d.Target, ComponentModel.ISynchronizeInvoke)

                    If syncer IsNot Nothing AndAlso syncer.InvokeRequired Then
                        successfullyInvoked = True
                        syncer.BeginInvoke(d, New Object() {sender, e})
                    Else
                        successfullyInvoked = True
                        d.DynamicInvoke(New Object() {sender, e})
                    End If
                Catch ex As Reflection.TargetInvocationException
                    ' The flag is already True before each call. A handler exception wrapped in
                    ' TargetInvocationException is therefore absorbed, and the loop moves on to
                    ' the next subscriber.
                    If Not successfullyInvoked Then
                        d.DynamicInvoke(New Object() {sender, e})
                    End If
                End Try

            Next
        End If
    End Sub

    Private Function CheckBit(ByVal wert As Long, ByVal BitNummer As Integer) As Boolean
        Return (wert And CLng(2 ^ BitNummer)) = 2 ^ BitNummer
    End Function

    ''' <summary>
    ''' For bits 4 to 7 the mask sums 16 + 32 + 64 + 128 = 240.
    ''' </summary>
    Private Function GetBits(ByVal wert As Long, ByVal Startbit As Integer, ByVal Endbit As Integer) As Long
        Dim BitMask As Long = 0
        For Bit As Integer = Startbit To Endbit
            BitMask += 2 ^ Bit
        Next
        Return (wert And BitMask) >> Startbit
    End Function
End Class
