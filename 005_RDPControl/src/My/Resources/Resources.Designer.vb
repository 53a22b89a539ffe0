Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RDPControl.Resources", GetType(Resources).Assembly)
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
        
        Friend ReadOnly Property _15_button_addtofav() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_addtofav", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_addtofav_dark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_addtofav_dark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_addtofav_grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_addtofav_grey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_addtofav_light() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_addtofav_light", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_camera() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_camera", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_camera_dark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_camera_dark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_camera_grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_camera_grey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_camera_light() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_camera_light", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_disconnect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_disconnect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_disconnect_dark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_disconnect_dark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_disconnect_grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_disconnect_grey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_disconnect_light() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_disconnect_light", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_reconnect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_reconnect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_reconnect_dark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_reconnect_dark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_reconnect_grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_reconnect_grey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _15_button_reconnect_light() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("15_button_reconnect_light", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property _stop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stop", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_addtofav() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_addtofav", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_addtofav_dark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_addtofav_dark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_addtofav_grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_addtofav_grey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_addtofav_light() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_addtofav_light", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_camera() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_camera", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_camera_dark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_camera_dark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_camera_grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_camera_grey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_camera_light() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_camera_light", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_disconnect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_disconnect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_disconnect_dark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_disconnect_dark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_disconnect_grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_disconnect_grey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_disconnect_light() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_disconnect_light", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_reconnect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_reconnect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_reconnect_dark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_reconnect_dark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_reconnect_grey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_reconnect_grey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property button_reconnect_light() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("button_reconnect_light", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property camera() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("camera", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property camera_region() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("camera_region", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CloseTab() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CloseTab", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CloseTab_dark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CloseTab_dark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property CloseTab_lit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CloseTab_lit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property explorer_exe_Ico66_ico_Ico1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("explorer_exe_Ico66_ico_Ico1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property FillUpHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FillUpHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property new_add_favorite() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("new_add_favorite", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property new_reconnect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("new_reconnect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Rename() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Rename", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property shell32_dll_Ico41_ico_Ico1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("shell32_dll_Ico41_ico_Ico1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
