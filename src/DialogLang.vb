''' <summary>
''' Lets the user pick a language and a region, loading both choices from per-user registry values
''' and saving any changes back to them. The constructor fills both combo boxes from the registry,
''' the Shown handler records those starting values, and OK compares the current selections against
''' them. A changed language is passed to the add-in as a two-letter code, and a changed region
''' reloads the first frame of the add-in's browser with a page named after it.
''' </summary>
Public Class DialogLang

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Dim dil1 As String
        ' The codes follow the combo items by position (0 is "en", 8 is "hi"), so reordering the
        ' items changes which code gets saved.
        If ComboBox1.SelectedIndex <> dil Then
            Select Case ComboBox1.SelectedIndex
                Case 0 : Globals.ThisAddIn.dil2("en") : dil1 = "en"
                Case 1 : Globals.ThisAddIn.dil2("fr") : dil1 = "fr"
                Case 2 : Globals.ThisAddIn.dil2("de") : dil1 = "de"
                Case 3 : Globals.ThisAddIn.dil2("es") : dil1 = "es"
                Case 4 : Globals.ThisAddIn.dil2("tr") : dil1 = "tr"
                Case 5 : Globals.ThisAddIn.dil2("ru") : dil1 = "ru"
                Case 6 : Globals.ThisAddIn.dil2("ar") : dil1 = "ar"
                Case 7 : Globals.ThisAddIn.dil2("zh") : dil1 = "zh"
                Case 8 : Globals.ThisAddIn.dil2("hi") : dil1 = "hi"
                ' With no selection (index -1) no dil2 call is made, but "en" is still stored.
                Case Else : dil1 = "en"
            End Select
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\JalsaTia", "JalsaTiaValue2", dil1)
        End If
        If ulke <> ComboBox2.Text Then
            ThisAddIn.form1_1.WebBrowser1.Document.Window.Frames(0).Navigate("http://www.addin.example/pano/" & ComboBox2.Text & ".htm")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\JalsaTia", "JalsaTiaValue3", ComboBox2.Text)
        End If
        ' The form is hidden rather than closed, so its fields stay in place.
        Me.Visible = False
    End Sub
    
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Visible = False
    End Sub

    Public Sub New()
        Dim kayitli_dil As String = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\JalsaTia", "JalsaTiaValue2", Nothing))
        InitializeComponent()
        ' A missing value gives Nothing, which falls to Case Else and shows English.
        Select Case kayitli_dil
            Case "en" : kayitli_dil = "English"
            Case "fr" : kayitli_dil = "Français"
            Case "de" : kayitli_dil = "Deutsch"
            Case "es" : kayitli_dil = "Español"
            Case "tr" : kayitli_dil = "Türkçe"
            Case "ru" : kayitli_dil = "русский"
            Case "ar" : kayitli_dil = "العربية"
            Case "zh" : kayitli_dil = "中文"
            Case "hi" : kayitli_dil = "हिन्दी"
            Case Else : kayitli_dil = "English"
        End Select
        ComboBox1.Text = kayitli_dil
        ComboBox2.Text = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\JalsaTia", "JalsaTiaValue3", Nothing))
    End Sub
    Dim dil As Integer
    Dim ulke As String
    ''' <summary>
    ''' This runs after the constructor has filled the boxes, so the saved values become the
    ''' baseline that OK compares against.
    ''' </summary>
    Private Sub DialogLang_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        dil = ComboBox1.SelectedIndex
        ulke = ComboBox2.Text
    End Sub
End Class
