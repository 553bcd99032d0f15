Imports System.Windows.Forms
Imports Microsoft.Win32

''' <summary>
''' Drives the add-in through Host: each test starts a window, clicks ribbon buttons, answers any
''' modal form inside a Host.Modals callback, and then checks the ribbon, the registry or the
''' browser form reached through ThisAddIn.
''' </summary>
Public Class AddInTests
    Inherits HostTest

    ''' <summary>
    ''' Registry.GetValue gives Nothing both when the key is missing and, with this default, when
    ''' the value is missing, so an empty store reads as Nothing.
    ''' </summary>
    Private Shared Function StoredLanguage() As String
        Return CStr(Registry.GetValue("HKEY_CURRENT_USER\JalsaTia", "JalsaTiaValue2", Nothing))
    End Function

    <Fact>
    Sub Sets_SwitchesTheRibbonAndDialogsAtOnceAndStoresTheLanguage()
        Dim window = Host.Start()
        Dim ribbon = Globals.Ribbons.Ribbon1
        ' Cancel changes nothing.
        Host.Modals(Sub() Host.Click(ribbon.Button17), Sub(f) CType(f, DialogLang).Cancel_Button.PerformClick())
        Assert.Equal("Charts", ribbon.Group1.Label)
        ' The language already in use stores nothing.
        Registry.SetValue("HKEY_CURRENT_USER\JalsaTia", "JalsaTiaValue2", "kept")
        Host.Modals(Sub() Host.Click(ribbon.Button17), Sub(f) CType(f, DialogLang).OK_Button.PerformClick())
        Assert.Equal("kept", StoredLanguage())
        ' Index 2 of the combo box must store "de" and raise exactly one message. The checks that
        ' follow cover the ribbon, a ribbon dialog's label and the browser form, all switched
        ' without restarting the host.
        Dim seen = Host.Modals(Sub() Host.Click(ribbon.Button17), Sub(f)
                                                                        Dim d = CType(f, DialogLang)
                                                                        d.ComboBox1.SelectedIndex = 2
                                                                        d.OK_Button.PerformClick()
                                                                    End Sub)
        Assert.Contains("Sets", seen.Single())
        Assert.Equal("de", StoredLanguage())
        Assert.Equal("Diagramme", ribbon.Group1.Label)
        Assert.Same(ribbon.Button1, window.FindButton(ribbon.Button1.Label))
        Assert.Equal(Global.JalsaTia.My.Resources.langde.dwf1, ribbon.d1.Text)
        Assert.Equal(Global.JalsaTia.My.Resources.langde.sts1, ribbon.d6.Label1.Text)
        Assert.Equal(Global.JalsaTia.My.Resources.langde.pxb1, ThisAddIn.form3_1.Button1.Text)
        window.Close()
    End Sub

    <Fact>
    Sub Tips_ShowsTheTipsModally()
        Dim window = Host.Start(language:="es")
        Dim seen = Host.Modals(Sub() Host.Click(Globals.Ribbons.Ribbon1.Button3))
        Dim tips = seen.Single()
        ' Starting the host with "es" selects the Spanish resources, and all seven tips, h1 to h7,
        ' must appear in the single modal text.
        For i = 1 To 7
            Assert.Contains(Global.JalsaTia.My.Resources.langes.ResourceManager.GetString("h" & i), tips)
        Next
        window.Close()
    End Sub

    <Fact>
    Sub PXB_ShowsTheBrowserOwnedByExcelAndManagesItsTabs()
        Dim window = Host.Start()
        Dim ribbon = Globals.Ribbons.Ribbon1
        Dim browser = ThisAddIn.form3_1
        Host.Click(ribbon.Button16)
        Assert.True(browser.Visible)
        Assert.Same(window, browser.Owner)
        Assert.Equal(1, browser.TabControl1.TabCount)
        ' A second click hides the form instead of closing it, since the third click shows it
        ' again with its one tab kept.
        Host.Click(ribbon.Button16)
        Assert.False(browser.Visible)
        Host.Click(ribbon.Button16)
        Assert.True(browser.Visible)
        Assert.Equal(1, browser.TabControl1.TabCount)
        browser.Button1.PerformClick()
        Assert.Equal(2, browser.TabControl1.TabCount)
        Assert.IsType(Of WebBrowser)(browser.TabControl1.SelectedTab.Controls(0))
        ' After one tab was added, two clicks on Button2 leave one tab, so the last tab is never
        ' removed.
        browser.Button2.PerformClick()
        browser.Button2.PerformClick()
        Assert.Equal(1, browser.TabControl1.TabCount)
        browser.CheckBox1.Checked = True
        Assert.True(browser.TopMost)
        browser.CheckBox1.Checked = False
        Assert.False(browser.TopMost)
        browser.Hide()
        window.Close()
    End Sub
End Class
