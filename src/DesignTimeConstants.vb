''' <summary>
''' Holds assembly-qualified type-name strings for a ribbon designer and two code serializers, as
''' constants only.
''' </summary>
Friend Module DesignTimeConstants
    ''' <summary>
    ''' The two literals join into one full strong-name identity, which must match the designer
    ''' assembly exactly.
    ''' </summary>
    Public Const RibbonTypeSerializer As String = "Microsoft.VisualStudio.Tools.Office.Ribbon.Serialization.RibbonTypeCodeDomSerializer, " & _
        "Microsoft.VisualStudio.Tools.Office.Designer, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" 'Cannot localize.

    ''' <summary>
    ''' Unlike the other two constants, this one names its assembly by simple name alone.
    ''' </summary>
    Public Const RibbonBaseTypeSerializer As String = "System.ComponentModel.Design.Serialization.TypeCodeDomSerializer, System.Design" 'Cannot localize.

    Public Const RibbonDesigner As String = "Microsoft.VisualStudio.Tools.Office.Ribbon.Design.RibbonDesigner, " & _
        "Microsoft.VisualStudio.Tools.Office.Designer, Version=10.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" 'Cannot localize.

End Module
