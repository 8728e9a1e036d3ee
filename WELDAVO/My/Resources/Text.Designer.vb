Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Text
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WELDAVO.Text", GetType(Text).Assembly)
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
        
        Friend Shared ReadOnly Property ComVersion() As String
            Get
                Return ResourceManager.GetString("ComVersion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Datafile() As String
            Get
                Return ResourceManager.GetString("Datafile", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DrehzahlMin() As String
            Get
                Return ResourceManager.GetString("DrehzahlMin", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FehlerDeviation() As String
            Get
                Return ResourceManager.GetString("FehlerDeviation", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FehlerMotorstromlimit() As String
            Get
                Return ResourceManager.GetString("FehlerMotorstromlimit", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FehlerÜberspannung() As String
            Get
                Return ResourceManager.GetString("FehlerÜberspannung", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FehlerÜbertemperatur() As String
            Get
                Return ResourceManager.GetString("FehlerÜbertemperatur", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Inkremente() As String
            Get
                Return ResourceManager.GetString("Inkremente", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property InkrementeU() As String
            Get
                Return ResourceManager.GetString("InkrementeU", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Mikroliter() As String
            Get
                Return ResourceManager.GetString("Mikroliter", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property DorronixVersion() As String
            Get
                Return ResourceManager.GetString("DorronixVersion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property NichtVerbunden() As String
            Get
                Return ResourceManager.GetString("NichtVerbunden", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Programmversion() As String
            Get
                Return ResourceManager.GetString("Programmversion", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property PrüfeStatus() As String
            Get
                Return ResourceManager.GetString("PrüfeStatus", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Std() As String
            Get
                Return ResourceManager.GetString("Std", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property System() As String
            Get
                Return ResourceManager.GetString("System", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Titel() As String
            Get
                Return ResourceManager.GetString("Titel", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Umdrehungen() As String
            Get
                Return ResourceManager.GetString("Umdrehungen", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Verbunden() As String
            Get
                Return ResourceManager.GetString("Verbunden", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property von() As String
            Get
                Return ResourceManager.GetString("von", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
