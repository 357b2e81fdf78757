Option Strict On
Option Explicit On
Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("CynoVan.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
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
        
        Friend ReadOnly Property Connected() As String
            Get
                Return ResourceManager.GetString("Connected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Disconnected() As String
            Get
                Return ResourceManager.GetString("Disconnected", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property FactoryReset() As String
            Get
                Return ResourceManager.GetString("FactoryReset", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Header_Config() As String
            Get
                Return ResourceManager.GetString("Header_Config", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Header_Distance() As String
            Get
                Return ResourceManager.GetString("Header_Distance", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Header_Grade() As String
            Get
                Return ResourceManager.GetString("Header_Grade", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Header_LocoAddress() As String
            Get
                Return ResourceManager.GetString("Header_LocoAddress", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Header_LocoFunction() As String
            Get
                Return ResourceManager.GetString("Header_LocoFunction", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Header_LocoStep() As String
            Get
                Return ResourceManager.GetString("Header_LocoStep", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Header_Slope() As String
            Get
                Return ResourceManager.GetString("Header_Slope", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Header_Speed() As String
            Get
                Return ResourceManager.GetString("Header_Speed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Header_Voltage() As String
            Get
                Return ResourceManager.GetString("Header_Voltage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property iconV1() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("iconV1", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Label_Brightness() As String
            Get
                Return ResourceManager.GetString("Label_Brightness", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Label_Distance() As String
            Get
                Return ResourceManager.GetString("Label_Distance", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Label_Grade() As String
            Get
                Return ResourceManager.GetString("Label_Grade", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Label_LocoAddrAuto() As String
            Get
                Return ResourceManager.GetString("Label_LocoAddrAuto", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Label_LocoAddress() As String
            Get
                Return ResourceManager.GetString("Label_LocoAddress", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Label_LocoStep() As String
            Get
                Return ResourceManager.GetString("Label_LocoStep", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Label_MC_Address() As String
            Get
                Return ResourceManager.GetString("Label_MC_Address", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Label_Slope() As String
            Get
                Return ResourceManager.GetString("Label_Slope", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Label_Speed() As String
            Get
                Return ResourceManager.GetString("Label_Speed", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Label_Voltage() As String
            Get
                Return ResourceManager.GetString("Label_Voltage", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LabelOff() As String
            Get
                Return ResourceManager.GetString("LabelOff", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property LabelOn() As String
            Get
                Return ResourceManager.GetString("LabelOn", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Manual_Connect() As String
            Get
                Return ResourceManager.GetString("Manual_Connect", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property msb_Calibration() As String
            Get
                Return ResourceManager.GetString("msb_Calibration", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property msb_ResetDistance() As String
            Get
                Return ResourceManager.GetString("msb_ResetDistance", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property New_Version() As String
            Get
                Return ResourceManager.GetString("New_Version", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property SOLDERA_transparent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SOLDERA_transparent", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Update_Download_Error() As String
            Get
                Return ResourceManager.GetString("Update_Download_Error", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Update_Download_Message() As String
            Get
                Return ResourceManager.GetString("Update_Download_Message", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Update_Download_Title() As String
            Get
                Return ResourceManager.GetString("Update_Download_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Value() As String
            Get
                Return ResourceManager.GetString("Value", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ValueMain() As String
            Get
                Return ResourceManager.GetString("ValueMain", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ValueSub() As String
            Get
                Return ResourceManager.GetString("ValueSub", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Version_OK() As String
            Get
                Return ResourceManager.GetString("Version_OK", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
