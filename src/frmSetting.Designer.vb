<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Class frmSetting
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '<summary>
    '  Returns the cached ResourceManager instance used by this class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("priteTor.frmSetting", GetType(frmSetting).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '<summary>
    '  Overrides the current thread's CurrentUICulture property for all
    '  resource lookups using this strongly typed resource class.
    '</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Friend Shared ReadOnly Property cmdCancel_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("cmdCancel.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdFolderSetting_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("cmdFolderSetting.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdFont_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("cmdFont.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdOK_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("cmdOK.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property cmdRef_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("cmdRef.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Label1_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("Label1.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Label2_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("Label2.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Label3_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("Label3.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Label4_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("Label4.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Label5_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("Label5.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Label6_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("Label6.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Label7_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("Label7.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property Label8_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("Label8.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property lblMessage_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("lblMessage.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property objFontDialog_TrayLocation() As Global.System.Drawing.Point
        Get
            Dim obj As Object = ResourceManager.GetObject("objFontDialog.TrayLocation", resourceCulture)
            Return CType(obj,Global.System.Drawing.Point)
        End Get
    End Property
    
    Friend Shared ReadOnly Property objToolTip_TrayLocation() As Global.System.Drawing.Point
        Get
            Dim obj As Object = ResourceManager.GetObject("objToolTip.TrayLocation", resourceCulture)
            Return CType(obj,Global.System.Drawing.Point)
        End Get
    End Property
    
    Friend Shared ReadOnly Property txtColW_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("txtColW.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property txtComp_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("txtComp.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property txtFileTemplate_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("txtFileTemplate.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property txtFontBold_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("txtFontBold.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property txtFontName_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("txtFontName.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property txtFontSize_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("txtFontSize.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property txtFooter_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("txtFooter.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property txtRowH_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("txtRowH.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
    
    Friend Shared ReadOnly Property txtUser_Locked() As Boolean
        Get
            Dim obj As Object = ResourceManager.GetObject("txtUser.Locked", resourceCulture)
            Return CType(obj,Boolean)
        End Get
    End Property
End Class
