''' <summary>
''' Gives typed access to the add-in's ribbon, with the property asking the base ribbon collection
''' for its instance by type.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "10.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend NotInheritable Class ThisRibbonCollection

    Inherits Microsoft.Office.Tools.Ribbon.RibbonCollectionBase

    <DebuggerNonUserCode()> _
    Friend ReadOnly Property Ribbon1() As Ribbon1
        Get
            ' The ribbon is found by its type, Ribbon1, through the base collection's generic
            ' lookup.
            Return Me.GetRibbon(Of Ribbon1)()
        End Get
    End Property

    Friend Sub New(ByVal factory As Microsoft.Office.Tools.Ribbon.RibbonFactory)
        MyBase.New(factory)
    End Sub
End Class
