Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkExternalStart As System.Windows.Forms.CheckBox
    Friend WithEvents Timer7 As System.Windows.Forms.Timer

    Private Structure Sprache
        Public Name As String
        Public DisplayName As String
        Public IETF As String
        Public TwoLetter As String
    End Structure

    Private Enum StatusCheckEnum As Integer
        NichtUnterstützt = 0
        Verbunden = 1
        KeineVerbindung = -1
        Abgebrochen = -2
    End Enum

    Private Enum ZeitEnum As Integer
        ms = 1
        s = 1000
        min = 60000
        h = 3600000
    End Enum
End Class
