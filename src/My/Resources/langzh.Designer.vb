Namespace My.Resources
    
    '''<summary>
    '''  Yerelleştirilmiş dizeleri aramak vb. için kullanılan, kesin türlendirilmiş bir kaynak sınıfı.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class langzh
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
        End Sub
        
        '''<summary>
        '''  Bu sınıf tarafından kullanılan önbelleğe alınmış ResourceManager örneğini döndürür.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("JalsaTia.langzh", GetType(langzh).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Kaynak dizelerini tümüyle geçersiz kılan geçerli iş parçacığının CurrentUICulture özelliğini,
        '''  geçerli iş parçacığının CurrentUICulture özelliğinden
        '''  geçersiz kılmaktadır.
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
        
        '''<summary>
        '''  System.Drawing.Bitmap türünde yerelleştirilmiş bir kaynak aramaya benzer bir özellik.
        '''</summary>
        Friend Shared ReadOnly Property bb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  cancel benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property cancel() As String
            Get
                Return ResourceManager.GetString("cancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb1 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb1() As String
            Get
                Return ResourceManager.GetString("dbb1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb10 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb10() As String
            Get
                Return ResourceManager.GetString("dbb10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb11 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb11() As String
            Get
                Return ResourceManager.GetString("dbb11", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb12 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb12() As String
            Get
                Return ResourceManager.GetString("dbb12", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb13 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb13() As String
            Get
                Return ResourceManager.GetString("dbb13", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb14 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb14() As String
            Get
                Return ResourceManager.GetString("dbb14", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb15 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb15() As String
            Get
                Return ResourceManager.GetString("dbb15", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb16 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb16() As String
            Get
                Return ResourceManager.GetString("dbb16", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb17 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb17() As String
            Get
                Return ResourceManager.GetString("dbb17", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb18 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb18() As String
            Get
                Return ResourceManager.GetString("dbb18", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb19 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb19() As String
            Get
                Return ResourceManager.GetString("dbb19", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb2 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb2() As String
            Get
                Return ResourceManager.GetString("dbb2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb20 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb20() As String
            Get
                Return ResourceManager.GetString("dbb20", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb21 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb21() As String
            Get
                Return ResourceManager.GetString("dbb21", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb22 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb22() As String
            Get
                Return ResourceManager.GetString("dbb22", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb3 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb3() As String
            Get
                Return ResourceManager.GetString("dbb3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb4 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb4() As String
            Get
                Return ResourceManager.GetString("dbb4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb5 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb5() As String
            Get
                Return ResourceManager.GetString("dbb5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb6 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb6() As String
            Get
                Return ResourceManager.GetString("dbb6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb7 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb7() As String
            Get
                Return ResourceManager.GetString("dbb7", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb8 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb8() As String
            Get
                Return ResourceManager.GetString("dbb8", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dbb9 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dbb9() As String
            Get
                Return ResourceManager.GetString("dbb9", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap türünde yerelleştirilmiş bir kaynak aramaya benzer bir özellik.
        '''</summary>
        Friend Shared ReadOnly Property dd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dd", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  ddd1 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property ddd1() As String
            Get
                Return ResourceManager.GetString("ddd1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ddd2 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property ddd2() As String
            Get
                Return ResourceManager.GetString("ddd2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ddd3 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property ddd3() As String
            Get
                Return ResourceManager.GetString("ddd3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  ddd4 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property ddd4() As String
            Get
                Return ResourceManager.GetString("ddd4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dga1 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dga1() As String
            Get
                Return ResourceManager.GetString("dga1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dga2 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dga2() As String
            Get
                Return ResourceManager.GetString("dga2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dga3 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dga3() As String
            Get
                Return ResourceManager.GetString("dga3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dga4 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dga4() As String
            Get
                Return ResourceManager.GetString("dga4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dmr1 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dmr1() As String
            Get
                Return ResourceManager.GetString("dmr1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dwf1 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dwf1() As String
            Get
                Return ResourceManager.GetString("dwf1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dwf2 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dwf2() As String
            Get
                Return ResourceManager.GetString("dwf2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dwf3 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dwf3() As String
            Get
                Return ResourceManager.GetString("dwf3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  dwf4 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property dwf4() As String
            Get
                Return ResourceManager.GetString("dwf4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap türünde yerelleştirilmiş bir kaynak aramaya benzer bir özellik.
        '''</summary>
        Friend Shared ReadOnly Property ga2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ga2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap türünde yerelleştirilmiş bir kaynak aramaya benzer bir özellik.
        '''</summary>
        Friend Shared ReadOnly Property ga3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ga3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap türünde yerelleştirilmiş bir kaynak aramaya benzer bir özellik.
        '''</summary>
        Friend Shared ReadOnly Property gan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  h1 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property h1() As String
            Get
                Return ResourceManager.GetString("h1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  h2 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property h2() As String
            Get
                Return ResourceManager.GetString("h2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  h3 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property h3() As String
            Get
                Return ResourceManager.GetString("h3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  h4 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property h4() As String
            Get
                Return ResourceManager.GetString("h4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  h5 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property h5() As String
            Get
                Return ResourceManager.GetString("h5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  h6 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property h6() As String
            Get
                Return ResourceManager.GetString("h6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  h7 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property h7() As String
            Get
                Return ResourceManager.GetString("h7", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap türünde yerelleştirilmiş bir kaynak aramaya benzer bir özellik.
        '''</summary>
        Friend Shared ReadOnly Property mr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  ok benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property ok() As String
            Get
                Return ResourceManager.GetString("ok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  pxb1 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property pxb1() As String
            Get
                Return ResourceManager.GetString("pxb1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  pxb2 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property pxb2() As String
            Get
                Return ResourceManager.GetString("pxb2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  pxb3 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property pxb3() As String
            Get
                Return ResourceManager.GetString("pxb3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap türünde yerelleştirilmiş bir kaynak aramaya benzer bir özellik.
        '''</summary>
        Friend Shared ReadOnly Property qg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("qg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  qg1 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property qg1() As String
            Get
                Return ResourceManager.GetString("qg1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  qg2 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property qg2() As String
            Get
                Return ResourceManager.GetString("qg2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  qg3 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property qg3() As String
            Get
                Return ResourceManager.GetString("qg3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  qgt1 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property qgt1() As String
            Get
                Return ResourceManager.GetString("qgt1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  qgt2 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property qgt2() As String
            Get
                Return ResourceManager.GetString("qgt2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  qgt3 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property qgt3() As String
            Get
                Return ResourceManager.GetString("qgt3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb1 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb1() As String
            Get
                Return ResourceManager.GetString("rb1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb10 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb10() As String
            Get
                Return ResourceManager.GetString("rb10", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb11 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb11() As String
            Get
                Return ResourceManager.GetString("rb11", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb12 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb12() As String
            Get
                Return ResourceManager.GetString("rb12", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb13 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb13() As String
            Get
                Return ResourceManager.GetString("rb13", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb14 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb14() As String
            Get
                Return ResourceManager.GetString("rb14", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb15 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb15() As String
            Get
                Return ResourceManager.GetString("rb15", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb16 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb16() As String
            Get
                Return ResourceManager.GetString("rb16", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb17 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb17() As String
            Get
                Return ResourceManager.GetString("rb17", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb18 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb18() As String
            Get
                Return ResourceManager.GetString("rb18", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb19 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb19() As String
            Get
                Return ResourceManager.GetString("rb19", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb2 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb2() As String
            Get
                Return ResourceManager.GetString("rb2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb20 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb20() As String
            Get
                Return ResourceManager.GetString("rb20", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb21 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb21() As String
            Get
                Return ResourceManager.GetString("rb21", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb22 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb22() As String
            Get
                Return ResourceManager.GetString("rb22", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb23 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb23() As String
            Get
                Return ResourceManager.GetString("rb23", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb24 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb24() As String
            Get
                Return ResourceManager.GetString("rb24", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb25 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb25() As String
            Get
                Return ResourceManager.GetString("rb25", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb26 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb26() As String
            Get
                Return ResourceManager.GetString("rb26", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb27 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb27() As String
            Get
                Return ResourceManager.GetString("rb27", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb28 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb28() As String
            Get
                Return ResourceManager.GetString("rb28", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb29 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb29() As String
            Get
                Return ResourceManager.GetString("rb29", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb3 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb3() As String
            Get
                Return ResourceManager.GetString("rb3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb30 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb30() As String
            Get
                Return ResourceManager.GetString("rb30", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb31 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb31() As String
            Get
                Return ResourceManager.GetString("rb31", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb32 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb32() As String
            Get
                Return ResourceManager.GetString("rb32", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb33 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb33() As String
            Get
                Return ResourceManager.GetString("rb33", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb34 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb34() As String
            Get
                Return ResourceManager.GetString("rb34", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb35 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb35() As String
            Get
                Return ResourceManager.GetString("rb35", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb36 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb36() As String
            Get
                Return ResourceManager.GetString("rb36", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb37 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb37() As String
            Get
                Return ResourceManager.GetString("rb37", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb38 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb38() As String
            Get
                Return ResourceManager.GetString("rb38", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb39 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb39() As String
            Get
                Return ResourceManager.GetString("rb39", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb4 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb4() As String
            Get
                Return ResourceManager.GetString("rb4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb5 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb5() As String
            Get
                Return ResourceManager.GetString("rb5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb6 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb6() As String
            Get
                Return ResourceManager.GetString("rb6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb7 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb7() As String
            Get
                Return ResourceManager.GetString("rb7", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb8 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb8() As String
            Get
                Return ResourceManager.GetString("rb8", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  rb9 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property rb9() As String
            Get
                Return ResourceManager.GetString("rb9", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  renk1 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property renk1() As String
            Get
                Return ResourceManager.GetString("renk1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  renk2 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property renk2() As String
            Get
                Return ResourceManager.GetString("renk2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  renk3 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property renk3() As String
            Get
                Return ResourceManager.GetString("renk3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  renkkutu benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property renkkutu() As String
            Get
                Return ResourceManager.GetString("renkkutu", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  sts1 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property sts1() As String
            Get
                Return ResourceManager.GetString("sts1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  sts2 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property sts2() As String
            Get
                Return ResourceManager.GetString("sts2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  sts3 benzeri yerelleştirilmiş bir dize arar.
        '''</summary>
        Friend Shared ReadOnly Property sts3() As String
            Get
                Return ResourceManager.GetString("sts3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  System.Drawing.Bitmap türünde yerelleştirilmiş bir kaynak aramaya benzer bir özellik.
        '''</summary>
        Friend Shared ReadOnly Property wft() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("wft", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
