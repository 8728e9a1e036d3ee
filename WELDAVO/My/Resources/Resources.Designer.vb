Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WELDAVO.Resources", GetType(Resources).Assembly)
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
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property Actions_go_down_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Actions_go_down_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property Actions_go_up_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Actions_go_up_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property banner() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("banner", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property direkt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("direkt", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property dosierung() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dosierung", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Icon.
        ''' </summary>
        Friend ReadOnly Property favicon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("favicon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property förderung() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("förderung", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property logo_200() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo_200", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property nach_oben() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nach_oben", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property nach_unten() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nach_unten", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property programm() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("programm", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property red() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("red", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property serial() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("serial", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property vor_rück() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vor_rück", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        ''' <summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Drawing.Bitmap.
        ''' </summary>
        Friend ReadOnly Property yellow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yellow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
