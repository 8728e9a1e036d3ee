Imports WELDAVO.My

''' <summary>
''' The start up to the port dialog (job 1) and the about box (job 16).
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartReadsThePumpDataAndAsksForThePortWhenNoneIsKnown()
        UI.Run(Sub()
                   ' An empty port makes the start treat the port as unknown, so the port dialog
                   ' must open.
                   clsParameter.ComPort = ""
                   Dim angeboten As String() = Nothing
                   ' Registered before Show, since the UI timer answers the dialog once it is
                   ' modal.
                   UI.Answer(Of frmPort)(Sub(f)
                                             angeboten = f.CboSchnittstelle.Items.Cast(Of String).ToArray
                                             f.BtnAbbrechen.PerformClick()
                                         End Sub)
                   Dim hauptfenster As frmMain = MyProject.Forms.frmMain
                   hauptfenster.Show()
                   ' WaitFor keeps pumping messages so the timer can answer the dialog and cancel
                   ' it.
                   UI.WaitFor(Function() hauptfenster.IsDisposed, "the main window to close after the port dialog was cancelled")

                   ' Run cleared Dialoge first, so this proves the port dialog was the only dialog
                   ' answered.
                   Assert.Equal({GetType(frmPort)}, UI.Dialoge)
                   ' The offered ports must match the system's list exactly, in the same order.
                   Assert.Equal(IO.Ports.SerialPort.GetPortNames, angeboten)
                   Assert.Equal(2, MyProject.Forms.frmPumpselect.Pumpen.Count)
                   Assert.Equal("en-US", Globalization.CultureInfo.CurrentCulture.Name)
               End Sub)
    End Sub

    <Fact>
    Public Sub InfoOpensTheAboutBoxInBothWindows()
        UI.Run(Sub()
                   For Each menu As ToolStripMenuItem In {New frmMain().InfoToolStripMenuItem, New frmMaintenance().InfoToolStripMenuItem}
                       Dim gezeigt As String = Nothing
                       ' Registered anew on each pass, because an answer is removed once used.
                       UI.Answer(Of frmAbout)(Sub(f)
                                                  gezeigt = f.Text & "|" & f.LblTitel.Text & "|" & f.LblVersion.Text
                                                  f.BtnOK.PerformClick()
                                              End Sub)
                       ' The click blocks in the modal about box until the timer answers it.
                       menu.PerformClick()
                       Assert.Equal(Resources.Text.Titel & "|" & Resources.Text.Titel & "|" & GetType(frmMain).Assembly.GetName.Version.ToString, gezeigt)
                       ' After OK the about box must be hidden again.
                       Assert.False(MyProject.Forms.frmAbout.Visible)
                   Next
               End Sub)
    End Sub
End Class
