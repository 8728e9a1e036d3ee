' Drives a device over a serial port and keeps polling it in the background. Opening the port
' sends three setup commands and enables TraceTimer. Each tick sends one query from a rotating
' cycle, records the expected reply kind in TraceQueue and starts a 500 ms timeout. Polling stays
' paused until a reply or that timeout resumes it. DataReceived reads reply lines, pairs each with
' the oldest queue entry and turns it into answer, trace or error events, while the single letters
' p, v and t become position events. Five silent queries in a row mark the connection lost, and
' every public event is raised through OnEvent, which moves handler calls to the subscriber's
' thread where needed.
Option Compare Text
Imports System.IO.Ports

Public Class clsRS232




#Region "Variablen"
    ''' <summary>
    ''' DataReceived runs on a thread of the port, not on the thread that opened it or sent the
    ''' command.
    ''' </summary>
    Private WithEvents SerialPort1 As New SerialPort
    ''' <summary>
    ''' Sets the polling pace: 1000 ms normally, 50 ms while tracing (see FastMonitoring). It is
    ''' stopped while a query is outstanding and restarted by ResumeMonitoring.
    ''' </summary>
    Private WithEvents TraceTimer As New Timers.Timer
    ''' <summary>
    ''' Armed once per outstanding query. Any incoming data stops it, so it fires only when the
    ''' device stays silent for its whole interval.
    ''' </summary>
    Private WithEvents TimeoutTimer As New Timers.Timer

    ''' <summary>
    ''' Holds one DataTypeEnum per query sent and not yet answered, in send order. Each reply line
    ''' other than p, v or t takes the oldest entry to decide how it is parsed.
    ''' </summary>
    Private TraceQueue As New Queue
    ''' <summary>
    ''' Count of timeouts since the last incoming data; reaching 5 marks the device disconnected.
    ''' </summary>
    Private _timeouts As Integer = 0
    ''' <summary>
    ''' Time of the previous trace value, or of the last DoTrace change, used to compute
    ''' TraceEventArgs.TimeElapsed.
    ''' </summary>
    Private _StartTime As Date
    Private _SummedTime As Long = 0
    ''' <summary>
    ''' Query strings sent on the first and second trace step; an empty second parameter drops the
    ''' Trace2 step from the cycle.
    ''' </summary>
    Private _TraceParameter1 As String = "GN"
    Private _TraceParameter2 As String = "GRC"

    ''' <summary>
    ''' Starts as Indeterminate, so the first reply always counts as a change to Connected.
    ''' </summary>
    Private _ConnectionStatus As ConnectionStatusEventArgs.ConnectionStatusEnum = ConnectionStatusEventArgs.ConnectionStatusEnum.Indeterminate
    ''' <summary>
    ''' Starts at -1, which no value decoded from bits 4 to 7 can equal, so the first error check
    ''' always raises ErrorStatusChanged.
    ''' </summary>
    Private _ErrorStatus As ErrorStatusEventArgs.ErrorStatusEnum = ErrorStatusEventArgs.ErrorStatusEnum.Indeterminate
    ''' <summary>
    ''' Next step of the polling cycle that TraceTimer_Elapsed will send; ClearBuffer resets it to
    ''' Trace1.
    ''' </summary>
    Private DataTypeIndex As DataTypeEnum = DataTypeEnum.Trace1

    Private _DoTrace As Boolean = False
    Private _DoConnectionCheck As Boolean = False
    Private _DoErrorCheck As Boolean = False
    ''' <summary>
    ''' True between StartMonitoring and StopMonitoring; decides whether ResumeMonitoring restarts
    ''' TraceTimer.
    ''' </summary>
    Private _Monitoring As Boolean = False

    Private _FastMonitoring As Boolean = False

#Region "Events"
    ''' <summary>
    ''' Private events, each handled by a sub below that forwards the matching args field to the
    ''' public event through OnEvent.
    ''' </summary>
    Private Event AnswerReceived()
    Private Event TraceReceived()
    Private Event ConnectionChanged()
    Private Event ErrorReceived()
    Private Event PosReached()

    Public Event AnswerDataReceived As EventHandler(Of AnswerEventArgs)
    Public Event TraceDataReceived As EventHandler(Of TraceEventArgs)
    Public Event ConnectionStatusChanged As EventHandler(Of ConnectionStatusEventArgs)
    Public Event ErrorStatusChanged As EventHandler(Of ErrorStatusEventArgs)
    Public Event PositionReached As EventHandler(Of PositionStatusEventArgs)
#End Region

#Region "Datenstrukturen"
    ''' <summary>
    ''' Args objects handed to the public events; the receive code fills or replaces them right
    ''' before raising the private event.
    ''' </summary>
    Private _AnswerData As New AnswerEventArgs
    Private _TraceData As New TraceEventArgs
    Private _ConnectionData As New ConnectionStatusEventArgs
    Private _ErrorData As New ErrorStatusEventArgs
    Private _PositionData As New PositionStatusEventArgs

    Public Class ConnectionStatusEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Friend so SetConnectionStatus can set it while the public property stays read-only.
        ''' </summary>
        Friend _ConnectionStatus As ConnectionStatusEnum = ConnectionStatusEnum.Indeterminate

        Public Enum ConnectionStatusEnum
            Disconnected = 0
            Connected = 1
            Indeterminate = 2
        End Enum

        Public ReadOnly Property ConnectionStatus() As ConnectionStatusEnum
            Get
                Return _ConnectionStatus
            End Get
        End Property
    End Class

    Public Class ErrorStatusEventArgs
        Inherits EventArgs

        Private _ErrorStatus As ErrorStatusEnum = ErrorStatusEnum.NoError

        ''' <summary>
        ''' The values 1, 2, 4 and 8 match bits of the decoded OST reply. A reply with several bits
        ''' set yields a sum such as 3, which has no named member.
        ''' </summary>
        Public Enum ErrorStatusEnum
            Indeterminate = -1
            NoError = 0
            CurrentLimit = 1
            Deviation = 2
            Overvoltage = 4
            Overtemperature = 8
        End Enum

        Public Property ErrorNumber() As ErrorStatusEnum
            Get
                Return _ErrorStatus
            End Get
            Set(ByVal value As ErrorStatusEnum)
                _ErrorStatus = value
            End Set
        End Property
    End Class

    Public Class PositionStatusEventArgs
        Inherits EventArgs

        Private _PositionStatus As PositionStatusEnum = PositionStatusEnum.None

        ''' <summary>
        ''' Named after the single-letter lines p, v and t that the device sends without being
        ''' asked.
        ''' </summary>
        Public Enum PositionStatusEnum
            None = 0
            P = 1
            V = 2
            T = 4
        End Enum

        Public Property PositionStatus() As PositionStatusEnum
            Get
                Return _PositionStatus
            End Get
            Set(ByVal value As PositionStatusEnum)
                _PositionStatus = value
            End Set
        End Property
    End Class

    Public Class AnswerEventArgs
        Inherits EventArgs

        Private _Result As String = ""
        Private _Command As String = ""

        Public Property Result() As String
            Get
                Return _Result
            End Get
            Set(ByVal value As String)
                _Result = value
            End Set
        End Property

        Public Property Command() As String
            Get
                Return _Command
            End Get
            Set(ByVal value As String)
                _Command = value
            End Set
        End Property
    End Class


    Public Class TraceEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Milliseconds since the previous trace value. Result holds the reply converted to
        ''' Integer, and Index is 0 for Trace1 and 1 for Trace2.
        ''' </summary>
        Private _TimeElapsed As Long
        Private _Result As Integer
        Private _TimeCode As Byte
        Private _Index As Integer

        Public Property TimeElapsed() As Long
            Get
                Return _TimeElapsed
            End Get
            Set(ByVal value As Long)
                _TimeElapsed = value
            End Set
        End Property

        Public Property Result() As Integer
            Get
                Return _Result
            End Get
            Set(ByVal value As Integer)
                _Result = value
            End Set
        End Property

        Public Property TimeCode() As Byte
            Get
                Return _TimeCode
            End Get
            Set(ByVal value As Byte)
                _TimeCode = value
            End Set
        End Property

        Public Property Index() As Integer
            Get
                Return _Index
            End Get
            Set(ByVal value As Integer)
                _Index = value
            End Set
        End Property

    End Class
#End Region

#End Region

#Region "Properties"

    ReadOnly Property IsOpen() As Boolean
        Get
            Return SerialPort1.IsOpen
        End Get
    End Property


#Region "Abfrageparameter"

    Property TraceParameter1() As String
        Get
            Return _TraceParameter1
        End Get
        Set(ByVal value As String)
            _TraceParameter1 = value
        End Set
    End Property

    Property TraceParameter2() As String
        Get
            Return _TraceParameter2
        End Get
        Set(ByVal value As String)
            _TraceParameter2 = value
        End Set
    End Property
#End Region


    Property DoTrace() As Boolean
        Get
            Return _DoTrace
        End Get
        Set(ByVal value As Boolean)
            _DoTrace = value
            ' Switching tracing also switches the poll rate, and the next line restarts the
            ' elapsed-time reference, so the first TimeElapsed is measured from this moment.
            Me.FastMonitoring = value
            _StartTime = Now()
        End Set
    End Property
    Property DoConnectionCheck() As Boolean
        Get
            Return _DoConnectionCheck
        End Get
        Set(ByVal value As Boolean)
            _DoConnectionCheck = value
        End Set
    End Property
    Property DoErrorCheck() As Boolean
        Get
            Return _DoErrorCheck
        End Get
        Set(ByVal value As Boolean)
            _DoErrorCheck = value
        End Set
    End Property
    Private Property FastMonitoring() As Boolean
        Get
            Return _FastMonitoring
        End Get
        Set(ByVal value As Boolean)
            _FastMonitoring = value
            ' Setting Interval on a running Timers.Timer restarts its countdown with the new
            ' value.
            If (value = True) Then
                TraceTimer.Interval = 50
            Else
                TraceTimer.Interval = 1000
            End If
        End Set
    End Property
    ReadOnly Property ConnectionStatus() As ConnectionStatusEventArgs.ConnectionStatusEnum
        Get
            Return _ConnectionStatus
        End Get
    End Property

#End Region


#Region "Konstrukor und Destruktor"
    Public Sub New()

        Me.TraceTimer.Interval = 1000
        ' A reply must arrive within 500 ms of a query; otherwise TimeoutTimer_Elapsed counts a
        ' timeout.
        Me.TimeoutTimer.Interval = 500


    End Sub

#End Region

#Region "Methods"
    Public Function Schnittstelle_Offen() As Boolean
        Return SerialPort1.IsOpen
    End Function
    Public Function SchnittstelleÖffnen(ByVal COM As String) As Boolean
        'BESCHREIBUNG: Eröffnet den Port COM, initialisiert die Geräteschnittstelle
        'PARAMETER:     COM : Port
        'ERGEBNIS:      Bool (erfolgreich = True)

        Try
            ' A port still open is released first. Assigning to the WithEvents field moves the
            ' DataReceived handler to the new port.
            SerialPort1.Dispose()
            SerialPort1 = New SerialPort
            SerialPort1.PortName = COM
            ' ReadLine waits at most 200 ms for a complete CR LF line. A partial line throws, and
            ' DataReceived's catch discards the buffers.
            SerialPort1.ReadTimeout = 200
            SerialPort1.WriteTimeout = 200
            ' ReadLine strips this CR LF ending. WriteLine appends it after the extra vbCr that
            ' the send methods add.
            SerialPort1.NewLine = vbCrLf
            SerialPort1.Open()

            If SerialPort1.IsOpen Then
                ' Setup commands go out through BefehlSenden, which writes without adding a queue
                ' entry.
                Me.BefehlSenden("EN")
                Me.BefehlSenden("SOR0")
                Me.BefehlSenden("ANSW1")
                ' Polling starts at the 1 s interval as soon as the port is open; without
                ' StartMonitoring it stops at the first command, reply or timeout.
                Me.TraceTimer.Enabled = True
                Return True
            End If
        Catch ex As Exception
        End Try

        ' Any exception from opening, such as a missing or busy port, ends up here as False.
        Return False
    End Function

    Public Function SchnittstelleSchließen() As Boolean
        'BESCHREIBUNG: Serielle Schnittstelle freigeben
        'PARAMTER:      –
        'RÜCKGABE:      TRUE wenn erfolgreich geschlossen

        Try

            ' Buffers are discarded while the port is still open. On a port that is already closed
            ' the discard throws and the method returns False.
            Me.ClearBuffer()
            _TraceData = New TraceEventArgs
            StopMonitoring()

            SerialPort1.Close()
            SerialPort1.Dispose()
            Return Not SerialPort1.IsOpen

        Catch ex As Exception
            Return False

        End Try

    End Function

    Public Sub BefehlSenden(ByVal Befehl As String)
        'BESCHREIBUNG: Sendung eines Kommandos über die Serielle Schnittstelle

        'PARAMTER:      Befehl : 	Kommando
        'RÜCKGABE       –

        If SerialPort1.IsOpen Then
            ' Pausing polling keeps a tick from writing a query in the middle of this command.
            ' Polling resumes only if StartMonitoring is active.
            SuspendMonitoring()
            SerialPort1.WriteLine(Befehl & vbCr)
            If _Monitoring Then ResumeMonitoring()
        End If

    End Sub

    Public Sub TraceAbfrageSenden(ByVal Befehl As String)
        'BESCHREIBUNG: Sendung einer Abfrage an die Kommunikationsschnittstelle

        'PARAMTER:      Befehl :        Abfragekommando
        'RÜCKGABE       –

        If SerialPort1.IsOpen Then
            ' Used only for polling steps. The caller has already queued the expected reply type,
            ' and TraceTimer stays stopped until the reply or the timeout resumes it.
            SuspendMonitoring()
            SerialPort1.WriteLine(Befehl & vbCr)
            TimeoutTimer.Start()
        End If
    End Sub
    Public Sub AbfrageSenden(ByVal Befehl As String)
        'BESCHREIBUNG: Sendung einer Abfrage an die Kommunikationsschnittstelle
        'PARAMTER:      Befehl :        Abfragekommando
        'RÜCKGABE       –

        If SerialPort1.IsOpen Then

            SuspendMonitoring()
            ' Clearing first drops outstanding polling queries and their pending replies, so
            ' Command is the only queue entry and the next reply line is taken as this query's
            ' answer. The polling cycle restarts at Trace1.
            ClearBuffer()
            TraceQueue.Enqueue(DataTypeEnum.Command)
            SerialPort1.WriteLine(Befehl & vbCr)
            TimeoutTimer.Start()

        End If

    End Sub

#Region "Monitoring einer Kommunikationsschnittstelle"
    Public Sub StartMonitoring()
        'BESCHREIBUNG: Monitoring starten
        'PARAMTER:      –
        'RÜCKGABE       –

        Me.FastMonitoring = DoTrace
        _Monitoring = True
        Me.TraceTimer.Start()

    End Sub

    Public Sub StopMonitoring()
        'BESCHREIBUNG: Monitoring stoppen
        'PARAMTER:      –
        'RÜCKGABE       –
        TraceTimer.Stop()
        Me.FastMonitoring = False
        _Monitoring = False
    End Sub

    ''' <summary>
    ''' Only stops the timer; _Monitoring stays unchanged so ResumeMonitoring can restart it.
    ''' </summary>
    Public Sub SuspendMonitoring()
        'BESCHREIBUNG: Monitoring temporär stoppen
        'PARAMTER:      –
        'RÜCKGABE       –

        Me.TraceTimer.Stop()

    End Sub

    Public Sub ResumeMonitoring()
        'BESCHREIBUNG: Monitoring wiederaufstarten
        'PARAMTER:      –
        'RÜCKGABE       –

        Me.TraceTimer.Stop()
        ' Fast polling applies only while both tracing and monitoring are on. After
        ' StopMonitoring, polling stays off until StartMonitoring.
        Me.FastMonitoring = DoTrace And _Monitoring
        If _Monitoring Then Me.TraceTimer.Start()

    End Sub


#End Region


#End Region


#Region "Privat"
#Region "TraceTimer"
    Private Sub TraceTimer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TraceTimer.Elapsed
        'BESCHREIBUNG: Läuft das Monitoring an, so wird die Datenfolge nach folgendem Zyklus 
        '(DataTypeIndex) generiert
        '1     Trace_1 (IE 0): z.B. strom
        'z.B.   TraceParameter1 = IE 0 oder GN

        '2     Trace_2 (IM 0): z.B. automatische temp-begrenzung ein/aus.
        'z.B.	TraceParameter2 = IM 0 OR GRC

        '3     Fehler (OST): 1:überstrom; 2:aggregatabgleich; 4:spannung, 8:übertemperatur

        Select Case DataTypeIndex

            ' With the defaults GN and GRC and DoErrorCheck on, the ticks send GN, GRC, OST, GN
            ' and so on. With TraceParameter2 empty and DoErrorCheck off, every tick sends GN.
            Case DataTypeEnum.Trace1

                If Me._TraceParameter2 = "" Then
                    If Me._DoErrorCheck Then
                        DataTypeIndex = DataTypeEnum.ErrCheck
                    Else
                        DataTypeIndex = DataTypeEnum.Trace1
                    End If
                Else
                    DataTypeIndex = DataTypeEnum.Trace2
                End If
                ' The entry is queued before the write so a fast reply always finds it.
                TraceQueue.Enqueue(DataTypeEnum.Trace1)
                TraceAbfrageSenden(Me._TraceParameter1)

            Case DataTypeEnum.Trace2

                If Not _DoErrorCheck Then
                    DataTypeIndex = DataTypeEnum.Trace1
                Else
                    DataTypeIndex = DataTypeEnum.ErrCheck
                End If
                TraceQueue.Enqueue(DataTypeEnum.Trace2)
                TraceAbfrageSenden(TraceParameter2)
            Case DataTypeEnum.ErrCheck

                DataTypeIndex = DataTypeEnum.Trace1
                TraceQueue.Enqueue(DataTypeEnum.ErrCheck)
                ' OST asks for the error status; DataReceived decodes the reply with GetBits.
                TraceAbfrageSenden("OST")

        End Select

    End Sub


#End Region


    ReadOnly Property IsDebugMode() As Boolean
        Get
            Return False
        End Get
    End Property
#Region "DataHandling"

#Region "EventMethods"
    Private Sub clsRS232_AnswerReceived() Handles Me.AnswerReceived
        OnEvent(Me, _AnswerData, AnswerDataReceivedEvent)
    End Sub
    Private Sub clsRS232_ConnectionChanged() Handles Me.ConnectionChanged
        OnEvent(Me, _ConnectionData, ConnectionStatusChangedEvent)
    End Sub

    Private Sub clsRS232_TraceReceived() Handles Me.TraceReceived
        OnEvent(Me, _TraceData, TraceDataReceivedEvent)
    End Sub
    Private Sub clsRS232_ErrorReceived() Handles Me.ErrorReceived
        OnEvent(Me, _ErrorData, ErrorStatusChangedEvent)
    End Sub
    Private Sub clsRS232_PosReached() Handles Me.PosReached
        OnEvent(Me, _PositionData, PositionReachedEvent)
    End Sub

    Private Sub OnEvent(ByVal sender As Object, ByVal e As EventArgs, ByVal [event] As [Delegate])
        Dim eventHandled As Boolean = False

        ' [event] is the delegate field behind the public event (AnswerDataReceivedEvent and so
        ' on); Nothing means nobody subscribed.
        If Not [event] Is Nothing Then
            For Each functionToCall As [Delegate] In [event].GetInvocationList()
                eventHandled = False

                Try
                    Dim syncInvoke As ComponentModel.ISynchronizeInvoke = _
                        TryCast(functionToCall.Target, ComponentModel.ISynchronizeInvoke)
                    ' Handlers on an object that implements ISynchronizeInvoke, such as a Windows
                    ' Forms control, are posted to that object's thread without waiting. Others
                    ' run right here on the serial or timer thread.
                    If syncInvoke IsNot Nothing AndAlso syncInvoke.InvokeRequired Then
                        eventHandled = True
                        syncInvoke.BeginInvoke(functionToCall, New Object() {sender, e})
                    Else
                        eventHandled = True
                        functionToCall.DynamicInvoke(New Object() {sender, e})
                    End If
                Catch exception As System.Reflection.TargetInvocationException
                    If Not eventHandled Then
                        functionToCall.DynamicInvoke(New Object() {sender, e})
                    End If
                End Try
            Next
        End If
    End Sub
#End Region

    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        'BESCHREIBUNG: Serial Data received event: will be handled in a separate thread!!

        'PARAMETER:     –
        'ERGEBNIS:      –

        Dim DataRow As String
        Dim DataCode As DataTypeEnum

        ' Any incoming data counts as a sign of life: the pending timeout is cancelled and the
        ' count of consecutive timeouts starts over.
        TimeoutTimer.Stop()
        _timeouts = 0
        If Not Me.SerialPort1 Is Nothing Then
            ' On the change to Connected, the just-received bytes and the queue are discarded, so
            ' parsing starts clean from the next query. The loop below then usually finds nothing
            ' to read.
            If SetConnectionStatus(ConnectionStatusEventArgs.ConnectionStatusEnum.Connected) Then
                _TraceData = New TraceEventArgs
                Me.ClearBuffer()
            End If

            If (_ConnectionStatus = ConnectionStatusEventArgs.ConnectionStatusEnum.Connected) Then
                Try
                    ' Loops until the input buffer is empty, so one event can handle several reply
                    ' lines.
                    Do While SerialPort1.BytesToRead > 0
                        DataRow = SerialPort1.ReadLine
                        DataRow = DataRow.Trim(ControlChars.Cr)
                        ' p, v and t arrive without a query, so they raise PositionReached without
                        ' taking a queue entry. ToLower and Option Compare Text make the match
                        ' ignore case.
                        If DataRow.ToLower = "p" Then
                            _PositionData = New PositionStatusEventArgs
                            _PositionData.PositionStatus = PositionStatusEventArgs.PositionStatusEnum.P
                            RaiseEvent PosReached()
                        ElseIf DataRow.ToLower = "v" Then
                            _PositionData = New PositionStatusEventArgs
                            _PositionData.PositionStatus = PositionStatusEventArgs.PositionStatusEnum.V
                            RaiseEvent PosReached()
                        ElseIf DataRow.ToLower = "t" Then
                            _PositionData = New PositionStatusEventArgs
                            _PositionData.PositionStatus = PositionStatusEventArgs.PositionStatusEnum.T
                            RaiseEvent PosReached()
                        Else
                            ' Every other line is taken as the reply to the oldest outstanding
                            ' query. With an empty queue, Dequeue throws and the catch below
                            ' clears the buffers.
                            DataCode = TraceQueue.Dequeue
                            Select Case DataCode
                                Case DataTypeEnum.Command
                                    _AnswerData.Result = DataRow
                                    RaiseEvent AnswerReceived()
                                    ' An answer ends the AbfrageSenden pause at once; the call at
                                    ' the end of this method runs it again.
                                    ResumeMonitoring()
                                Case DataTypeEnum.ErrCheck
                                    If (DoErrorCheck = True) Then
                                        _ErrorData = New ErrorStatusEventArgs
                                        ' The reply is converted to a number and bits 4 to 7 are
                                        ' shifted down: 53 (0x35) gives (53 And 240) >> 4 = 3. A
                                        ' non-numeric reply throws and lands in the catch.
                                        _ErrorData.ErrorNumber = GetBits(DataRow, 4, 7)
                                        ' Only a change of the decoded value is reported.
                                        If (_ErrorData.ErrorNumber <> _ErrorStatus) Then
                                            _ErrorStatus = _ErrorData.ErrorNumber
                                            RaiseEvent ErrorReceived()
                                        End If
                                    End If
                                Case DataTypeEnum.Trace1, DataTypeEnum.Trace2
                                    If DoTrace Then
                                        ' Each value gets its own args object, so handlers still
                                        ' queued through BeginInvoke keep their own value.
                                        _TraceData = New TraceEventArgs
                                        _TraceData.Result = DataRow
                                        ' Ticks are 100 ns, so dividing by 10000 gives
                                        ' milliseconds: 5,000,000 ticks become 500.
                                        _TraceData.TimeElapsed = (Now.Ticks - _StartTime.Ticks) / 10000
                                        _StartTime = Now
                                        _TraceData.Index = DataCode
                                        RaiseEvent TraceReceived()
                                    End If
                            End Select
                        End If
                    Loop
                Catch ex As Exception
                    ' Any read or parse failure (ReadLine timeout, conversion error, empty queue)
                    ' throws away all buffered data and queue entries and restarts the cycle at
                    ' Trace1.
                    Me.ClearBuffer()
                    _TraceData = New TraceEventArgs
                End Try
            Else
                Me.ClearBuffer()
                _TraceData = New TraceEventArgs
            End If


            ' Every arrival ends the suspension started by the query, restarting TraceTimer when
            ' monitoring is on.
            ResumeMonitoring()
        End If

    End Sub


    ''' <summary>
    ''' Stops the timeout first so it does not fire for a query whose queue entry is being cleared.
    ''' The port must be open for the discards.
    ''' </summary>
    Private Sub ClearBuffer()
        TimeoutTimer.Stop()
        SerialPort1.DiscardOutBuffer()
        TraceQueue.Clear()
        SerialPort1.DiscardInBuffer()
        DataTypeIndex = DataTypeEnum.Trace1
    End Sub

    ''' <summary>
    ''' Builds a mask of bits Startbit through Endbit by summing powers of two, then ANDs and shifts
    ''' right; for bits 4 to 7 the mask is 16+32+64+128 = 240.
    ''' </summary>
    Private Function GetBits(ByVal wert As Long, ByVal Startbit As Integer, ByVal Endbit As Integer) As Long

        Dim i As Integer, Mask As Long, Result As Long
        Mask = 0
        For i = Startbit To Endbit
            Mask = Mask + 2 ^ i
        Next
        Result = wert And Mask
        Result = Result >> Startbit

        Return Result
    End Function

#Region "TimeoutTimer"
    Private Sub TimeoutTimer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles TimeoutTimer.Elapsed

        'BESCHREIBUNG: der TimeoutTimer terminiert die Antwort auf einen Monitoring-Befehl
        'PARAMTER:      -
        'RÜCKGABE       -

        TimeoutTimer.Stop()
        _timeouts += 1
        ' Drops the entry of the query that got no reply, keeping the queue in step with later
        ' replies.
        TraceQueue.Dequeue()
        ' Testing for equality means the disconnect is handled once per silent stretch; incoming
        ' data resets the count.
        If _timeouts = 5 Then
            If SetConnectionStatus(ConnectionStatusEventArgs.ConnectionStatusEnum.Disconnected) Then
                Me.FastMonitoring = False
                Me.ClearBuffer()
            End If
        End If
        ' Polling continues after a timeout, so a device that comes back is detected by its next
        ' reply.
        ResumeMonitoring()

    End Sub
#End Region

#Region "Ereignisverarbeitung"
    ''' <summary>
    ''' Returns True only when the status actually changes, and only then raises
    ''' ConnectionStatusChanged with a fresh args object. Callers use the result to clear buffers
    ''' once per transition.
    ''' </summary>
    Private Function SetConnectionStatus(ByVal status As ConnectionStatusEventArgs.ConnectionStatusEnum) As Boolean

        'BESCHREIBUNG: der ConnectionStatus wird abgeglichen 
        'PARAMTER:      -
        'RÜCKGABE       -

        If status <> Me._ConnectionStatus Then
            _ConnectionData = New ConnectionStatusEventArgs
            _ConnectionData._ConnectionStatus = status
            _ConnectionStatus = status
            RaiseEvent ConnectionChanged()
            Return True
        Else
            Return False
        End If
    End Function
#End Region


#End Region

#End Region

#Region "Datentypen"
    ''' <summary>
    ''' Labels each queued query; Trace1 and Trace2 also serve as TraceEventArgs.Index.
    ''' </summary>
    Private Enum DataTypeEnum
        Trace1 = 0
        Trace2 = 1
        ErrCheck = 2
        Command = 4
    End Enum
#End Region

End Class
