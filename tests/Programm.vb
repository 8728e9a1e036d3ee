Imports WELDAVO.My

''' <summary>
''' Starts the main window as the program does: the port dialog answered with the stand-in's port,
''' the pump dialog with its first pump, gear and encoder.
''' </summary>
Public Module Programm

    Public Function Starten(ByVal standIn As StandIn) As frmMain
        clsParameter.ComPort = ""
        UI.Answer(Of frmPort)(Sub(f)
                                  f.CboSchnittstelle.SelectedItem = standIn.PortName
                                  f.BtnOK.PerformClick()
                              End Sub)
        UI.Answer(Of frmPumpselect)(Sub(f) f.btnOK.PerformClick())
        Dim hauptfenster As frmMain = MyProject.Forms.frmMain
        hauptfenster.Show()
        Try
            UI.WaitFor(Function() hauptfenster.ToolStripStatusLabel2.Text = Resources.Text.Verbunden, "the connection")
        Catch
            hauptfenster.Close()
            Throw
        End Try
        Return hauptfenster
    End Function
End Module
