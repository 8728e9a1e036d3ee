''' <summary>
''' Dialog for choosing a serial port from the names the system reports. On load, an empty
''' clsParameter.ComPort falls back to the saved setting and then to the first port. OK writes the
''' choice to both My.Settings.ComPort and clsParameter.ComPort; cancel changes neither.
''' </summary>
Public Class frmPort
    Private Sub frmPort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Resources.Text.Titel
        CboSchnittstelle.Items.Clear()
        For intL = 0 To IO.Ports.SerialPort.GetPortNames.Length - 1
            CboSchnittstelle.Items.Add(IO.Ports.SerialPort.GetPortNames(intL))
        Next
        Try
            If clsParameter.ComPort = "" Then
                ' FindStringExact picks the port of the saved name, or -1 if none is listed.
                CboSchnittstelle.SelectedIndex = CboSchnittstelle.FindStringExact(My.Settings.ComPort)
                ' With no ports listed, setting index 0 throws, so the Catch below leaves nothing
                ' selected.
                If CboSchnittstelle.SelectedIndex < 0 Then CboSchnittstelle.SelectedIndex = 0 'setze Default-Device
            Else
                CboSchnittstelle.SelectedItem = clsParameter.ComPort
            End If
        Catch ex As Exception
            CboSchnittstelle.SelectedIndex = -1
        End Try
    End Sub

    Private ButtonClick As Boolean

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOK.Click
        ' If nothing is selected, both values receive Nothing.
        My.Settings.ComPort = CboSchnittstelle.SelectedItem
        clsParameter.ComPort = CboSchnittstelle.SelectedItem
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnAbbrechen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAbbrechen.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
