Namespace My.Resources

    '''<summary>
    '''  A resource class of localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("JalsaTia.Resources", GetType(Resources).Assembly)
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

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _74_22() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("74-22", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property a1() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("a1", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property a2() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("a2", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property a3() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("a3", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property a4() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("a4", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property a5() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("a5", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property a6() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("a6", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property a7() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("a7", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property a8() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("a8", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property abou41() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("abou41", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bb() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("bb", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bb_en() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("bb-en", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bb1() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("bb1", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property brw() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("brw", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bubble() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("bubble", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cf1() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("cf1", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property comma3() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("comma3", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property configuration() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("configuration", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property copypage1() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("copypage1", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d1() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("d1", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d2() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("d2", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d3() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("d3", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d4() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("d4", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d5() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("d5", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d6() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("d6", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d7() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("d7", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property d8() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("d8", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dd_en() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("dd-en", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property donut1() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("donut1", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property donut2() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("donut2", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dot2() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("dot2", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ga2_en() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("ga2-en", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ga3_en() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("ga3-en", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gan_en() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("gan-en", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gantt_yeni() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("gantt-yeni", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gantt11() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("gantt11", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gantt21() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("gantt21", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gantt3() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("gantt3", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property globe3() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("globe3", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property hdr12() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("hdr12", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property hdr23() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("hdr23", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property help1() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("help1", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property logo2() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("logo2", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property logo21() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("logo21", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property logox() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("logox", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mirror1() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("mirror1", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mirror2() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("mirror2", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mirror21() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("mirror21", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mr_en() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("mr-en", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property piv() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("piv", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property qg_en() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("qg-en", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property qgbut() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("qgbut", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property refresh() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("refresh", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property waterfall() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("waterfall", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wf1() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("wf1", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wfl1() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("wfl1", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wfl2() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("wfl2", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property wft_en() As System.Drawing.Bitmap
            Get
                Dim [object] As Object = ResourceManager.GetObject("wft-en", resourceCulture)
                Return CType([object],System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
