Imports System.Reflection

''' <summary>
''' Runs the tests' forms on one UI thread, as the program runs its own, and answers the message
''' boxes and dialogs that the program opens while a test waits.
''' </summary>
Public Module UI
    Private Host As Control
    Private ReadOnly Bereit As New Threading.ManualResetEvent(False)
    Private ReadOnly Antworten As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    ''' <summary>The texts of the message boxes shown, in order; each box is answered OK.</summary>
    Public ReadOnly Meldungen As New List(Of String)
    ''' <summary>The types of the dialogs that were answered, in order.</summary>
    Public ReadOnly Dialoge As New List(Of Type)

    ''' <summary>Runs the action on the UI thread and passes its failure on.</summary>
    Public Sub Run(ByVal action As Action)
        If Host Is Nothing Then
            Dim t As New Threading.Thread(AddressOf Schleife)
            t.IsBackground = True
            t.SetApartmentState(Threading.ApartmentState.STA)
            t.Start()
            Bereit.WaitOne()
        End If
        Dim fehler As Exception = Nothing
        Host.Invoke(Sub()
                        Try
                            Meldungen.Clear()
                            Dialoge.Clear()
                            action()
                        Catch ex As Exception
                            fehler = ex
                        Finally
                            Antworten.Clear()
                        End Try
                    End Sub)
        If fehler IsNot Nothing Then Throw New Exception(fehler.Message, fehler)
    End Sub

    Private Sub Schleife()
        Host = New Control
        Host.CreateControl()
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, AddressOf Beantworten
        timer.Start()
        Bereit.Set()
        Application.Run()
    End Sub

    ''' <summary>The next dialog of type T that opens is handed to the action, which closes it.</summary>
    Public Sub Answer(Of T As Form)(ByVal action As Action(Of T))
        Antworten.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) action(DirectCast(f, T))))
    End Sub

    Private Sub Beantworten(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible OrElse Not f.Modal Then Continue For
            If f.GetType.Name = "MessageBoxForm" Then
                Meldungen.Add(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = DialogResult.OK
                Continue For
            End If
            Dim antwort = Antworten.FirstOrDefault(Function(a) a.Key Is f.GetType)
            If antwort.Key Is Nothing Then Continue For
            Antworten.Remove(antwort)
            Dialoge.Add(f.GetType)
            antwort.Value.Invoke(f)
        Next
    End Sub

    ''' <summary>Lets the UI thread work until the condition holds; fails after the timeout.</summary>
    Public Sub WaitFor(ByVal bedingung As Func(Of Boolean), ByVal was As String, Optional ByVal sekunden As Double = 10)
        Dim ende As Date = Now.AddSeconds(sekunden)
        Do Until bedingung()
            If Now > ende Then Throw New TimeoutException("Waited in vain for: " & was)
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Lets the UI thread work for the given time.</summary>
    Public Sub Pause(ByVal millisekunden As Integer)
        Dim ende As Date = Now.AddMilliseconds(millisekunden)
        Do While Now < ende
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub
End Module
