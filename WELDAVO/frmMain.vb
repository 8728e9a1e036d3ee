<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"

    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread unless SynchronizingObject is
    ''' set, so handlers that touch controls must marshal to the UI thread.
    ''' </summary>
    Private WithEvents timer As Timers.Timer

    Private WithEvents timer4 As Timers.Timer

    Private StopPending As Boolean

    Private Structure Sprache
        Public Name As String
        Public DisplayName As String
        Public IETF As String
        Public TwoLetter As String
    End Structure

    ''' <summary>
    ''' Negative values mark failed or cancelled checks, and zero means unsupported.
    ''' </summary>
    Private Enum StatusCheckEnum As Integer
        NichtUnterstützt = 0
        Verbunden = 1
        KeineVerbindung = -1
        Abgebrochen = -2
    End Enum

    ''' <summary>
    ''' Each value is milliseconds per unit, so a count times a member gives a timer interval, e.g.
    ''' 2 * min = 120000 ms.
    ''' </summary>
    Private Enum ZeitEnum As Integer
        ms = 1
        s = 1000
        min = 60000
        h = 3600000
    End Enum

#End Region

    'Erforderlich für den Windows Form-Designer
    Private components As System.ComponentModel.IContainer

End Class
