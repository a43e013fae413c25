Option Strict On
Option Explicit On

Imports System

'''<summary>
'''  Clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Module UiResources
    
    Private resourceMan As Global.System.Resources.ResourceManager
    
    Private resourceCulture As Global.System.Globalization.CultureInfo
    
    '''<summary>
    '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
    '''</summary>
    Friend Function GetResourceManager() As Global.System.Resources.ResourceManager
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(StringTable.ze(-1043493193), GetType(UiResources).Assembly)
            resourceMan = temp
        End If
        Return resourceMan
    End Function
    
    '''<summary>
    '''  Devuelve la cultura usada para las búsquedas de recursos mediante esta clase.
    '''</summary>
    Friend Function GetResourceCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function
    
    '''<summary>
    '''  Reemplaza la propiedad CurrentUICulture del subproceso actual para todas las
    '''  búsquedas de recursos mediante esta clase de recurso fuertemente tipado.
    '''</summary>
    Friend Sub SetResourceCulture(ByVal value As Global.System.Globalization.CultureInfo)
        resourceCulture = value
    End Sub
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetBitmapOne() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.ze(-1043493190), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetBitmapTwo() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.ze(-1043493246), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetBitmapThree() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.ze(-1043493238), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetBitmapFour() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.ze(-1043493230), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetBitmapFive() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.ze(-1043493222), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetBitmapSix() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.ze(-1043493131), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca una cadena traducida.
    '''</summary>
    Friend Function GetStringOne() As String
        Return GetResourceManager().GetString(StringTable.ze(-1043493184), resourceCulture)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetBitmapSeven() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.ze(-1043493157), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetBitmapEight() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.ze(-1043493325), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetBitmapNine() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.ze(-1043493362), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function GetBitmapTen() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.ze(-1043493349), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca una cadena traducida.
    '''</summary>
    Friend Function GetStringTwo() As String
        Return GetResourceManager().GetString(StringTable.ze(-1043493251), resourceCulture)
    End Function
End Module
