' Loads bitmaps from the "JigWork.Resources" resource set embedded in this module's own assembly.
' GetResourceManager creates one ResourceManager on first use, and every image getter reuses it
' after that. Each getter looks up one fixed key with the shared resourceCulture and casts the
' result to Bitmap. SetCulture changes the culture for all later lookups; while it is Nothing,
' lookups use the thread's UI culture.
Option Strict On
Option Explicit On


'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
Friend Module ImageResources

    ''' <summary>
    ''' Stays Nothing until the first GetResourceManager call, so the getters go through that method
    ''' instead of reading this field.
    ''' </summary>
    Private resourceMan As Global.System.Resources.ResourceManager

    ''' <summary>
    ''' Nothing by default, which makes GetObject use the calling thread's CurrentUICulture.
    ''' </summary>
    Private resourceCulture As Global.System.Globalization.CultureInfo

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    Friend Function GetResourceManager() As Global.System.Resources.ResourceManager
        ' ReferenceEquals tests for Nothing without any overloaded operator, so after the first
        ' call the cached manager is returned.
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("JigWork.Resources", GetType(ImageResources).Assembly)
            resourceMan = temp
        End If
        Return resourceMan
    End Function

    Friend Function GetCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    Friend Sub SetCulture(ByVal value As Global.System.Globalization.CultureInfo)
        resourceCulture = value
    End Sub

    Friend Function GetNoMachine() As System.Drawing.Bitmap
        ' GetObject returns Nothing for an unknown key, and CType then gives Nothing; an entry
        ' that is not a Bitmap makes the cast throw.
        Dim obj As Object = GetResourceManager().GetObject("no-Machine", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function GetStepRight() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject("StepRight", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function GetStepProcess() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject("Step-Process", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function GetMachine() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject("machine", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function GetLeftStep() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject("Left-Step", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function GetBar3() As System.Drawing.Bitmap
        ' Keys must match exactly as written, spaces and hyphens included.
        Dim obj As Object = GetResourceManager().GetObject("BAR - 3", resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
End Module
