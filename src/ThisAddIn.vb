Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
''' <summary>
''' The add-in itself. The Shared members hold the state the ribbon and the forms share: whether a
''' chart dialog is open, the FX strip (Form1), the browser window (Form3), Excel's window as the
''' browser's owner and the browser's pin state.
''' </summary>
Partial Public Class ThisAddIn

    Public Shared menuacik As Boolean = False
    Public Shared form1_1 As New Form1
    Public Shared form3_1 As New Form3
    Public Shared excelpenceresi As NativeWindow
    Public Shared AOT As Boolean = False

    ''' <summary>Applies the stored language (English when none) and takes Excel's window as owner.</summary>
    Private Sub ThisAddIn_Startup(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Startup
        excelpenceresi = New NativeWindow
        excelpenceresi.AssignHandle(New IntPtr(Application.Hwnd))
        Dim dil As String = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\JalsaTia", "JalsaTiaValue2", Nothing))
        If String.IsNullOrEmpty(dil) Then dil = "en"
        dil2(dil)
    End Sub

    Private Sub ThisAddIn_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown
        excelpenceresi.ReleaseHandle()
    End Sub

    ''' <summary>While a chart dialog is open, its address label follows the selection.</summary>
    Private Sub Application_SheetSelectionChange(ByVal Sh As Object, ByVal Target As Range) Handles Application.SheetSelectionChange
        With Globals.Ribbons.Ribbon1
            If .dlg1 Then .d1.Label3.Text = Target.Address
            If .dlg2 Then .d2.Label2.Text = Target.Address
            If .dlg3 Then .d3.Label3.Text = Target.Address
            If .dlg4 Then .d4.Label2.Text = Target.Address
            If .dlg5 Then .d5.Label3.Text = Target.Address
            If .dlg7 Then .d7.Label3.Text = Target.Address
        End With
    End Sub

    ''' <summary>Hooks the waterfall charts of an opened workbook again.</summary>
    Private Sub Application_WorkbookOpen(ByVal Wb As Workbook) Handles Application.WorkbookOpen
        Waterfall.yeniacilis()
    End Sub

    ''' <summary>A new tab holding a browser in the browser window; it becomes the selected tab.</summary>
    Public Sub yenitab()
        Dim sekme As New TabPage
        Dim tarayici As New WebBrowser
        tarayici.Dock = DockStyle.Fill
        sekme.Text = "JalsaTia " & (form3_1.TabControl1.TabCount + 1).ToString
        sekme.Controls.Add(tarayici)
        form3_1.TabControl1.TabPages.Add(sekme)
        form3_1.TabControl1.SelectedTab = sekme
    End Sub

    ''' <summary>Pins the browser window over other windows while AOT is set.</summary>
    Public Sub sabitle()
        form3_1.TopMost = AOT
    End Sub

    ''' <summary>Only Button18_Click calls this, and no ribbon control raises that handler; it exists for the build.</summary>
    Public Sub sqlyazdir()
    End Sub

    ''' <summary>
    ''' Puts one language's texts on the ribbon (rb1..rb37: group labels, button labels, screen
    ''' tips, in the designer's order), the chart dialogs with their pictures, Tips, the settings
    ''' dialog and the browser window. The Arabic table has no texts for the browser window.
    ''' </summary>
    Public Sub dil2(ByVal dil As String)
        Dim rm As System.Resources.ResourceManager
        Select Case dil
            Case "fr" : rm = My.Resources.langfr.ResourceManager
            Case "de" : rm = My.Resources.langde.ResourceManager
            Case "es" : rm = My.Resources.langes.ResourceManager
            Case "tr" : rm = My.Resources.langtr.ResourceManager
            Case "ru" : rm = My.Resources.langru.ResourceManager
            Case "ar" : rm = My.Resources.langar.ResourceManager
            Case "zh" : rm = My.Resources.langzh.ResourceManager
            Case "hi" : rm = My.Resources.langhi.ResourceManager
            Case Else : rm = My.Resources.langen.ResourceManager
        End Select
        Dim r As Ribbon1 = Globals.Ribbons.Ribbon1
        Dim n As Integer = 0
        For Each k As Microsoft.Office.Tools.Ribbon.RibbonComponent In New Microsoft.Office.Tools.Ribbon.RibbonComponent() {r.Group1, r.Group2, r.Group3, r.Button1, r.Button2, r.Button13, r.Button19, r.Button10, r.Button12, r.Button6, r.Button7, r.Button9, r.Button8, r.Button11, r.Button15, r.Button5, r.Button16, r.Button14, r.Button3, r.Button4, r.Button17}
            n = n + 1
            k.Label = rm.GetString("rb" & n)
        Next
        For Each b As Microsoft.Office.Tools.Ribbon.RibbonButton In New Microsoft.Office.Tools.Ribbon.RibbonButton() {r.Button1, r.Button2, r.Button13, r.Button19, r.Button10, r.Button12, r.Button6, r.Button7, r.Button9, r.Button8, r.Button11, r.Button15, r.Button5, r.Button16, r.Button14, r.Button4}
            n = n + 1
            b.ScreenTip = rm.GetString("rb" & n)
        Next
        For Each d As Form In New Form() {r.d1, r.d2, r.d3, r.d4, r.d5, r.d7}
            d.Controls("OK_Button").Text = rm.GetString("ok")
            d.Controls("Cancel_Button").Text = rm.GetString("cancel")
        Next
        r.d1.Text = rm.GetString("dwf1")
        r.d1.Label1.Text = rm.GetString("dwf2")
        r.d1.CheckBox1.Text = rm.GetString("dwf3")
        r.d1.CheckBox2.Text = rm.GetString("dwf4")
        r.d1.GroupBox1.Text = rm.GetString("renkkutu")
        r.d1.Label4.Text = rm.GetString("renk1")
        r.d1.Label5.Text = rm.GetString("renk2")
        r.d1.Label6.Text = rm.GetString("renk3")
        r.d1.PictureBox1.Image = rm.GetObject("wft")
        r.d2.Text = rm.GetString("dga1")
        r.d2.Label1.Text = rm.GetString("dga2")
        r.d2.RadioButton1.Text = rm.GetString("dga3")
        r.d2.RadioButton2.Text = rm.GetString("dga4")
        r.d2.PictureBox1.Image = rm.GetObject("gan")
        r.d2.PictureBox2.Image = rm.GetObject("ga2")
        r.d2.PictureBox3.Image = rm.GetObject("ga3")
        r.d3.Text = rm.GetString("rb8")
        r.d3.Label1.Text = rm.GetString("dmr1")
        r.d3.PictureBox1.Image = rm.GetObject("mr")
        r.d4.Text = rm.GetString("rb9")
        r.d4.Label1.Text = rm.GetString("dbb1")
        r.d4.Label3.Text = rm.GetString("dbb2")
        r.d4.PictureBox1.Image = rm.GetObject("bb")
        r.d5.Text = rm.GetString("ddd1")
        r.d5.Label1.Text = rm.GetString("ddd2")
        r.d5.Label2.Text = rm.GetString("ddd3")
        r.d5.Label4.Text = rm.GetString("ddd4")
        r.d5.PictureBox1.Image = rm.GetObject("dd")
        r.d7.Text = rm.GetString("qg1")
        r.d7.Label1.Text = rm.GetString("qg2")
        r.d7.Label2.Text = rm.GetString("qg3")
        r.d7.qgt = New String() {rm.GetString("qgt1"), rm.GetString("qgt2"), rm.GetString("qgt3")}
        r.d7.PictureBox1.Image = rm.GetObject("qg")
        r.tip.Text = rm.GetString("rb19")
        For i As Integer = 1 To 7
            r.tip.Controls("Label" & i).Text = rm.GetString("h" & i)
        Next
        r.tip.OK_Button.Text = rm.GetString("ok")
        r.d6.Text = rm.GetString("sts3")
        r.d6.Label1.Text = rm.GetString("sts1")
        r.d6.Label2.Text = rm.GetString("sts2")
        r.d6.OK_Button.Text = rm.GetString("ok")
        r.d6.Cancel_Button.Text = rm.GetString("cancel")
        If dil <> "ar" Then
            form3_1.Button1.Text = rm.GetString("pxb1")
            form3_1.Button2.Text = rm.GetString("pxb2")
            form3_1.CheckBox1.Text = rm.GetString("pxb3")
        End If
    End Sub
End Class
