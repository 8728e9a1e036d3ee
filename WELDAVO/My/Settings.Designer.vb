Option Strict On
Option Explicit On

Namespace My
<Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.8.1.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
Partial Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase

    Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region

    Public Shared ReadOnly Property [Default]() As MySettings
        Get

#If _MyType = "WindowsForms" Then
                   If Not addedHandler Then
                        SyncLock addedHandlerLockObject
                            If Not addedHandler Then
                                AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                                addedHandler = True
                            End If
                        End SyncLock
                    End If
#End If
            Return defaultInstance
        End Get
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("False")> _
    Public Property RestoreSettings() As Boolean
        Get
            Return CType(Me("RestoreSettings"), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me("RestoreSettings") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Property ParameterPumpe() As clsPumpe
        Get
            Return CType(Me("ParameterPumpe"), clsPumpe)
        End Get
        Set(ByVal value As clsPumpe)
            Me("ParameterPumpe") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property ParameterGetriebeIndex() As Integer
        Get
            Return CType(Me("ParameterGetriebeIndex"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("ParameterGetriebeIndex") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property ParameterEncoderIndex() As Integer
        Get
            Return CType(Me("ParameterEncoderIndex"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("ParameterEncoderIndex") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property ParameterDichte() As Double
        Get
            Return CType(Me("ParameterDichte"), Double)
        End Get
        Set(ByVal value As Double)
            Me("ParameterDichte") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property ParameterKalibrierfaktor() As Double
        Get
            Return CType(Me("ParameterKalibrierfaktor"), Double)
        End Get
        Set(ByVal value As Double)
            Me("ParameterKalibrierfaktor") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("")> _
    Public Property ComPort() As String
        Get
            Return CType(Me("ComPort"), String)
        End Get
        Set(ByVal value As String)
            Me("ComPort") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("6000")> _
    Public Property ParameterDrehzahl() As Integer
        Get
            Return CType(Me("ParameterDrehzahl"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("ParameterDrehzahl") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("500")> _
    Public Property ParameterBeschleunigung() As Integer
        Get
            Return CType(Me("ParameterBeschleunigung"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("ParameterBeschleunigung") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
    Public Property ParameterDauerstrom() As Integer
        Get
            Return CType(Me("ParameterDauerstrom"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("ParameterDauerstrom") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1200")> _
    Public Property ParameterSpitzenstrom() As Integer
        Get
            Return CType(Me("ParameterSpitzenstrom"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("ParameterSpitzenstrom") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("False")> _
    Public Property ShowExtendedSettings() As Boolean
        Get
            Return CType(Me("ShowExtendedSettings"), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me("ShowExtendedSettings") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("GMV;GMAV;GSTW;GSTN;GPL;GNL;GDCE;GPN;GHOSP;GENCRES;GTYP;GKN;GRM;GSP;GAC;GDEC;GSR;GPOR;GI;GPP;GPD;GCI;GPC;GCC;GDEV;GCORRIDOR;GV;GNODEADR")> _
    Public Property ParameterList() As String
        Get
            Return CType(Me("ParameterList"), String)
        End Get
        Set(ByVal value As String)
            Me("ParameterList") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("False")> _
    Public Property DigitalOutput() As Boolean
        Get
            Return CType(Me("DigitalOutput"), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me("DigitalOutput") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("100")> _
    Public Property DosierungMenge() As Single
        Get
            Return CType(Me("DosierungMenge"), Single)
        End Get
        Set(ByVal value As Single)
            Me("DosierungMenge") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property DosierungEinheitMenge() As Integer
        Get
            Return CType(Me("DosierungEinheitMenge"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("DosierungEinheitMenge") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("100")> _
    Public Property DosierungPause() As Long
        Get
            Return CType(Me("DosierungPause"), Long)
        End Get
        Set(ByVal value As Long)
            Me("DosierungPause") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property DosierungEinheitPause() As Integer
        Get
            Return CType(Me("DosierungEinheitPause"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("DosierungEinheitPause") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property DosierungAnzahl() As Long
        Get
            Return CType(Me("DosierungAnzahl"), Long)
        End Get
        Set(ByVal value As Long)
            Me("DosierungAnzahl") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("False")> _
    Public Property DosierungEndlos() As Boolean
        Get
            Return CType(Me("DosierungEndlos"), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me("DosierungEndlos") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
    Public Property FörderungVolumenstrom() As Single
        Get
            Return CType(Me("FörderungVolumenstrom"), Single)
        End Get
        Set(ByVal value As Single)
            Me("FörderungVolumenstrom") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("4")> _
    Public Property FörderungEinheitVolumenstrom() As Integer
        Get
            Return CType(Me("FörderungEinheitVolumenstrom"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("FörderungEinheitVolumenstrom") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("10")> _
    Public Property FörderungDauer() As Double
        Get
            Return CType(Me("FörderungDauer"), Double)
        End Get
        Set(ByVal value As Double)
            Me("FörderungDauer") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property FörderungEinheitDauer() As Integer
        Get
            Return CType(Me("FörderungEinheitDauer"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("FörderungEinheitDauer") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("False")> _
    Public Property FöderungEndlos() As Boolean
        Get
            Return CType(Me("FöderungEndlos"), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me("FöderungEndlos") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("False")> _
    Public Property FörderungPotentiometer() As Boolean
        Get
            Return CType(Me("FörderungPotentiometer"), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me("FörderungPotentiometer") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1")> _
    Public Property Modus() As Integer
        Get
            Return CType(Me("Modus"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("Modus") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("")> _
    Public Property Sprache() As String
        Get
            Return CType(Me("Sprache"), String)
        End Get
        Set(ByVal value As String)
            Me("Sprache") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("MV;MAV;STW;STN;LL;LL;DCE;LPN;HOSP;ENCRES;MOTTYP;KN;RM;SP;AC;DEC;SR;POR;I;PP;PD;CI;LPC;LCC;DEV;CORRIDOR;V;NODEADR")> _
    Public Property ParameterNames() As String
        Get
            Return CType(Me("ParameterNames"), String)
        End Get
        Set(ByVal value As String)
            Me("ParameterNames") = value
        End Set
    End Property

    <Global.System.Configuration.ApplicationScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("2140000000")> _
    Public ReadOnly Property MaxInkremente() As Long
        Get
            Return CType(Me("MaxInkremente"), Long)
        End Get
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("0")> _
    Public Property RückzugEinheitMenge() As Integer
        Get
            Return CType(Me("RückzugEinheitMenge"), Integer)
        End Get
        Set(ByVal value As Integer)
            Me("RückzugEinheitMenge") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("False")> _
    Public Property Rückzug() As Boolean
        Get
            Return CType(Me("Rückzug"), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me("Rückzug") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
    Public Property RückzugMenge() As Single
        Get
            Return CType(Me("RückzugMenge"), Single)
        End Get
        Set(ByVal value As Single)
            Me("RückzugMenge") = value
        End Set
    End Property

    <Global.System.Configuration.UserScopedSettingAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Configuration.DefaultSettingValueAttribute("False")> _
    Public Property ExternalStart() As Boolean
        Get
            Return CType(Me("ExternalStart"), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me("ExternalStart") = value
        End Set
    End Property
End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.WELDAVO.My.MySettings
            Get
                Return Global.WELDAVO.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
