<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPort
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPort))
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.CboSchnittstelle = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnAbbrechen = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'CboSchnittstelle
        '
        Me.CboSchnittstelle.AccessibleDescription = Nothing
        Me.CboSchnittstelle.AccessibleName = Nothing
        resources.ApplyResources(Me.CboSchnittstelle, "CboSchnittstelle")
        Me.CboSchnittstelle.BackgroundImage = Nothing
        Me.CboSchnittstelle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboSchnittstelle.Font = Nothing
        Me.CboSchnittstelle.FormattingEnabled = True
        Me.CboSchnittstelle.Items.AddRange(New Object() {resources.GetString("CboSchnittstelle.Items")})
        Me.CboSchnittstelle.Name = "CboSchnittstelle"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'BtnOK
        '
        Me.BtnOK.AccessibleDescription = Nothing
        Me.BtnOK.AccessibleName = Nothing
        resources.ApplyResources(Me.BtnOK, "BtnOK")
        Me.BtnOK.BackgroundImage = Nothing
        Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOK.Font = Nothing
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnAbbrechen
        '
        Me.BtnAbbrechen.AccessibleDescription = Nothing
        Me.BtnAbbrechen.AccessibleName = Nothing
        resources.ApplyResources(Me.BtnAbbrechen, "BtnAbbrechen")
        Me.BtnAbbrechen.BackgroundImage = Nothing
        Me.BtnAbbrechen.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAbbrechen.Font = Nothing
        Me.BtnAbbrechen.Name = "BtnAbbrechen"
        Me.BtnAbbrechen.UseVisualStyleBackColor = True
        '
        'frmPort
        '
        Me.AcceptButton = Me.BtnOK
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.CancelButton = Me.BtnAbbrechen
        Me.Controls.Add(Me.CboSchnittstelle)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnAbbrechen)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPort"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents CboSchnittstelle As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnAbbrechen As System.Windows.Forms.Button
End Class
