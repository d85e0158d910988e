''' <summary>
''' Strongly typed accessor for the resource set named frmListRiskPrefrences in this assembly,
''' exposing three stored designer settings of ctlListRightLimits: its modifiers, default modifiers
''' and locked flag. A single ResourceManager is created on first use and kept in a shared field,
''' and every property reads through it, passing the Culture override when one was set.
''' </summary>
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")> _
Friend Class frmListRiskPrefrences
    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
    End Sub

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            ' Created only on the first read; later reads reuse the stored instance.
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("frmListRiskPrefrences", GetType(frmListRiskPrefrences).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            ' Setting Nothing makes lookups fall back to the current thread's CurrentUICulture, as
            ' GetObject treats a null culture that way.
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property ctlListRightLimits_DefaultModifiers() As Global.System.CodeDom.MemberAttributes
        Get
            ' GetObject returns Nothing for an absent key, and the CType below then yields the
            ' type's default (False, or zero for MemberAttributes) instead of failing.
            Dim obj As System.Object = ResourceManager.GetObject("ctlListRightLimits.DefaultModifiers", resourceCulture)
            Return CType(obj, Global.System.CodeDom.MemberAttributes)
        End Get
    End Property

    Friend Shared ReadOnly Property ctlListRightLimits_Locked() As Boolean
        Get
            Dim obj As System.Object = ResourceManager.GetObject("ctlListRightLimits.Locked", resourceCulture)
            Return CType(obj, Boolean)
        End Get
    End Property

    Friend Shared ReadOnly Property ctlListRightLimits_Modifiers() As Global.System.CodeDom.MemberAttributes
        Get
            Dim obj As System.Object = ResourceManager.GetObject("ctlListRightLimits.Modifiers", resourceCulture)
            Return CType(obj, Global.System.CodeDom.MemberAttributes)
        End Get
    End Property
End Class
