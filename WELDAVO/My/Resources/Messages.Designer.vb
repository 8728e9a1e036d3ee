Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Messages
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WELDAVO.Messages", GetType(Messages).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property AntwortLesen() As String
            Get
                Return ResourceManager.GetString("AntwortLesen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ControllerNichtUnterstützt() As String
            Get
                Return ResourceManager.GetString("ControllerNichtUnterstützt", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Disabled() As String
            Get
                Return ResourceManager.GetString("Disabled", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Enabled() As String
            Get
                Return ResourceManager.GetString("Enabled", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Fehler() As String
            Get
                Return ResourceManager.GetString("Fehler", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FehlerDateiLaden() As String
            Get
                Return ResourceManager.GetString("FehlerDateiLaden", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FehlerDateiSpeichern() As String
            Get
                Return ResourceManager.GetString("FehlerDateiSpeichern", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FehlerDichte() As String
            Get
                Return ResourceManager.GetString("FehlerDichte", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FehlerKalibrierfaktor() As String
            Get
                Return ResourceManager.GetString("FehlerKalibrierfaktor", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FehlerPumpeninitialisierung() As String
            Get
                Return ResourceManager.GetString("FehlerPumpeninitialisierung", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property KeinAblaufprogramm() As String
            Get
                Return ResourceManager.GetString("KeinAblaufprogramm", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property KeinCOMPort() As String
            Get
                Return ResourceManager.GetString("KeinCOMPort", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property KeineVerbindungZurSteuerung() As String
            Get
                Return ResourceManager.GetString("KeineVerbindungZurSteuerung", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property MaintenanceMode() As String
            Get
                Return ResourceManager.GetString("MaintenanceMode", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property RestartProcedure() As String
            Get
                Return ResourceManager.GetString("RestartProcedure", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SchnittstelleÖffnen() As String
            Get
                Return ResourceManager.GetString("SchnittstelleÖffnen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SchnittstelleSchließen() As String
            Get
                Return ResourceManager.GetString("SchnittstelleSchließen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StatusOK() As String
            Get
                Return ResourceManager.GetString("StatusOK", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property StatusUndef() As String
            Get
                Return ResourceManager.GetString("StatusUndef", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ÜberschreitungMaxAnzahl() As String
            Get
                Return ResourceManager.GetString("ÜberschreitungMaxAnzahl", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ÜberschreitungMaxBeschleunigung() As String
            Get
                Return ResourceManager.GetString("ÜberschreitungMaxBeschleunigung", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ÜberschreitungMaxDrehzahl() As String
            Get
                Return ResourceManager.GetString("ÜberschreitungMaxDrehzahl", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ÜberschreitungMaxInkremente() As String
            Get
                Return ResourceManager.GetString("ÜberschreitungMaxInkremente", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ÜberschreitungMaxStrom() As String
            Get
                Return ResourceManager.GetString("ÜberschreitungMaxStrom", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ÜberschreitungMaxZeit() As String
            Get
                Return ResourceManager.GetString("ÜberschreitungMaxZeit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnteresLimit0ms() As String
            Get
                Return ResourceManager.GetString("UnteresLimit0ms", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnterschreitungMinAnzahl() As String
            Get
                Return ResourceManager.GetString("UnterschreitungMinAnzahl", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnterschreitungMinBeschleunigung() As String
            Get
                Return ResourceManager.GetString("UnterschreitungMinBeschleunigung", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnterschreitungMinDrehzahl() As String
            Get
                Return ResourceManager.GetString("UnterschreitungMinDrehzahl", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnterschreitungMinInkremente() As String
            Get
                Return ResourceManager.GetString("UnterschreitungMinInkremente", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnterschreitungMinStrom() As String
            Get
                Return ResourceManager.GetString("UnterschreitungMinStrom", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property UnterschreitungMinZeit() As String
            Get
                Return ResourceManager.GetString("UnterschreitungMinZeit", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
