Imports Microsoft.Office.Interop.Excel

Public Class StartTests
    Inherits HostTest

    <Fact>
    Sub Start_ShowsTheJalsaTiaTabWithItsGroupsAndButtons()
        Dim window = Host.Start()
        Dim ribbon = Globals.Ribbons.Ribbon1
        Dim tab = Assert.Single(Host.App.Ribbons.Cast(Of Microsoft.Office.Tools.Ribbon.RibbonBase).SelectMany(Function(r) r.Tabs))
        Assert.Equal("JalsaTia", tab.Label)
        Assert.Equal({"Charts", "Xtras", "Info"}, tab.Groups.Select(Function(g) g.Label).ToArray())
        Assert.Equal({6, 9, 3}, tab.Groups.Select(Function(g) g.Items.Count).ToArray())
        Assert.Same(ribbon.Button1, window.FindButton("Waterfall Chart"))
        window.Close()
    End Sub
End Class
