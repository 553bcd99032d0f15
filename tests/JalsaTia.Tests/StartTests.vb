Imports Microsoft.Office.Interop.Excel

Public Class StartTests
    Inherits HostTest

    <Fact>
    Sub Start_ShowsTheJalsaTiaTabWithItsGroupsAndButtonsInTheStoredLanguage()
        Dim window = Host.Start(language:="fr")
        Dim ribbon = Globals.Ribbons.Ribbon1
        ' Assert.Single requires exactly one tab across all of the add-in's ribbons.
        Dim tab = Assert.Single(Host.App.Ribbons.Cast(Of Microsoft.Office.Tools.Ribbon.RibbonBase).SelectMany(Function(r) r.Tabs))
        Assert.Equal("JalsaTia", tab.Label)
        ' With "fr" stored as the language, the group labels come out in French and Button1 no
        ' longer carries its English label.
        Assert.Equal({"Graphiques", "Extras", "Infos"}, tab.Groups.Select(Function(g) g.Label).ToArray())
        Assert.Equal({6, 9, 3}, tab.Groups.Select(Function(g) g.Items.Count).ToArray())
        Assert.NotEqual("Waterfall Chart", ribbon.Button1.Label)
        Assert.Same(ribbon.Button1, window.FindButton(ribbon.Button1.Label))
        window.Close()
    End Sub
End Class
