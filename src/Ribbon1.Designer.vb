Partial Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub


    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New(Globals.Factory.GetRibbonFactory())

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer.
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer.
    'It can be modified using the Component Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.JalsaTia = Factory.CreateRibbonTab
        Me.Group1 = Factory.CreateRibbonGroup
        Me.Button1 = Factory.CreateRibbonButton
        Me.Button2 = Factory.CreateRibbonButton
        Me.Button13 = Factory.CreateRibbonButton
        Me.Button19 = Factory.CreateRibbonButton
        Me.Button10 = Factory.CreateRibbonButton
        Me.Button12 = Factory.CreateRibbonButton
        Me.Group2 = Factory.CreateRibbonGroup
        Me.Button6 = Factory.CreateRibbonButton
        Me.Button7 = Factory.CreateRibbonButton
        Me.Button9 = Factory.CreateRibbonButton
        Me.Button8 = Factory.CreateRibbonButton
        Me.Button11 = Factory.CreateRibbonButton
        Me.Button15 = Factory.CreateRibbonButton
        Me.Button5 = Factory.CreateRibbonButton
        Me.Button16 = Factory.CreateRibbonButton
        Me.Button14 = Factory.CreateRibbonButton
        Me.Group3 = Factory.CreateRibbonGroup
        Me.Button3 = Factory.CreateRibbonButton
        Me.Button4 = Factory.CreateRibbonButton
        Me.Button17 = Factory.CreateRibbonButton
        Me.JalsaTia.SuspendLayout()
        Me.Group1.SuspendLayout()
        Me.Group2.SuspendLayout()
        Me.Group3.SuspendLayout()
        '
        'JalsaTia
        '
        Me.JalsaTia.ControlId.ControlIdType = Microsoft.Office.Tools.Ribbon.RibbonControlIdType.Office
        Me.JalsaTia.Groups.Add(Me.Group1)
        Me.JalsaTia.Groups.Add(Me.Group2)
        Me.JalsaTia.Groups.Add(Me.Group3)
        Me.JalsaTia.Label = "JalsaTia"
        Me.JalsaTia.Name = "JalsaTia"
        '
        'Group1
        '
        Me.Group1.Items.Add(Me.Button1)
        Me.Group1.Items.Add(Me.Button2)
        Me.Group1.Items.Add(Me.Button13)
        Me.Group1.Items.Add(Me.Button19)
        Me.Group1.Items.Add(Me.Button10)
        Me.Group1.Items.Add(Me.Button12)
        Me.Group1.Label = "Charts"
        Me.Group1.Name = "Group1"
        '
        'Button1
        '
        Me.Button1.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button1.Image = My.Resources.Resources.wf1
        Me.Button1.Label = "Waterfall Chart"
        Me.Button1.Name = "Button1"
        Me.Button1.ScreenTip = "Create Waterfall Chart"
        Me.Button1.ShowImage = True
        Me.Button1.SuperTip = "Waterfall Charts analyze two periods, two entities, etc and show the differences"
        '
        'Button2
        '
        Me.Button2.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button2.Image = My.Resources.Resources.gantt_yeni
        Me.Button2.Label = "Gantt Chart"
        Me.Button2.Name = "Button2"
        Me.Button2.ScreenTip = "Create Gantt Chart"
        Me.Button2.ShowImage = True
        Me.Button2.SuperTip = "Show sub periods and processes of projects or schedules by time or finishing date"
        '
        'Button13
        '
        Me.Button13.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button13.Image = My.Resources.Resources.donut1
        Me.Button13.Label = "Double Donut"
        Me.Button13.Name = "Button13"
        Me.Button13.ScreenTip = "Create Double Donut Chart"
        Me.Button13.ShowImage = True
        Me.Button13.SuperTip = "Main and sub units are organized and summed."
        '
        'Button19
        '
        Me.Button19.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Button19.Image = My.Resources.Resources.qgbut
        Me.Button19.Label = "QIGS Chart"
        Me.Button19.Name = "Button19"
        Me.Button19.ScreenTip = "Create QIGS Chart"
        Me.Button19.ShowImage = True
        Me.Button19.SuperTip = "Splits earning differences into 3 key factors"
        '
        'Button10
        '
        Me.Button10.Image = My.Resources.Resources.mirror1
        Me.Button10.Label = "Mirror"
        Me.Button10.Name = "Button10"
        Me.Button10.ScreenTip = "Create Mirror Chart"
        Me.Button10.ShowImage = True
        Me.Button10.SuperTip = "Compare two periods, two entities, etc on an increasing scale"
        '
        'Button12
        '
        Me.Button12.Image = My.Resources.Resources.bb1
        Me.Button12.Label = "BubbleX"
        Me.Button12.Name = "Button12"
        Me.Button12.ScreenTip = "Create BubbleX Chart"
        Me.Button12.ShowImage = True
        Me.Button12.SuperTip = "Show 3 dimensional data (x,y,bubble size). Fully labeled and organized."
        '
        'Group2
        '
        Me.Group2.Items.Add(Me.Button6)
        Me.Group2.Items.Add(Me.Button7)
        Me.Group2.Items.Add(Me.Button9)
        Me.Group2.Items.Add(Me.Button8)
        Me.Group2.Items.Add(Me.Button11)
        Me.Group2.Items.Add(Me.Button15)
        Me.Group2.Items.Add(Me.Button5)
        Me.Group2.Items.Add(Me.Button16)
        Me.Group2.Items.Add(Me.Button14)
        Me.Group2.Label = "Xtras"
        Me.Group2.Name = "Group2"
        '
        'Button6
        '
        Me.Button6.Image = My.Resources.Resources.dot2
        Me.Button6.Label = "1.000"
        Me.Button6.Name = "Button6"
        Me.Button6.ScreenTip = "Apply 1.000 seperator"
        Me.Button6.ShowImage = True
        '
        'Button7
        '
        Me.Button7.Image = My.Resources.Resources.comma3
        Me.Button7.Label = "0,12"
        Me.Button7.Name = "Button7"
        Me.Button7.ScreenTip = "Show 2 digits"
        Me.Button7.ShowImage = True
        '
        'Button9
        '
        Me.Button9.Image = My.Resources.Resources.cf1
        Me.Button9.Label = "CoFo"
        Me.Button9.Name = "Button9"
        Me.Button9.ScreenTip = "Format Positives green, negatives red"
        Me.Button9.ShowImage = True
        '
        'Button8
        '
        Me.Button8.Image = My.Resources.Resources.hdr12
        Me.Button8.Label = "Header1"
        Me.Button8.Name = "Button8"
        Me.Button8.ScreenTip = "Wrap and Center selection"
        Me.Button8.ShowImage = True
        '
        'Button11
        '
        Me.Button11.Image = My.Resources.Resources.hdr23
        Me.Button11.Label = "Header2"
        Me.Button11.Name = "Button11"
        Me.Button11.ScreenTip = "Wrap, Center, Paint and Outline selection"
        Me.Button11.ShowImage = True
        '
        'Button15
        '
        Me.Button15.Image = My.Resources.Resources.copypage1
        Me.Button15.Label = "PageCopy"
        Me.Button15.Name = "Button15"
        Me.Button15.ScreenTip = "Copy selected Sheet"
        Me.Button15.ShowImage = True
        '
        'Button5
        '
        Me.Button5.Image = My.Resources.Resources.piv
        Me.Button5.Label = "CPL"
        Me.Button5.Name = "Button5"
        Me.Button5.ScreenTip = "Classic Pivot Table Layout"
        Me.Button5.ShowImage = True
        '
        'Button16
        '
        Me.Button16.Image = My.Resources.Resources.brw
        Me.Button16.Label = "PXB"
        Me.Button16.Name = "Button16"
        Me.Button16.ScreenTip = "JalsaTia Browser"
        Me.Button16.ShowImage = True
        '
        'Button14
        '
        Me.Button14.Image = My.Resources.Resources.refresh
        Me.Button14.Label = "Fix"
        Me.Button14.Name = "Button14"
        Me.Button14.ScreenTip = "Refresh Pane"
        Me.Button14.ShowImage = True
        '
        'Group3
        '
        Me.Group3.Items.Add(Me.Button3)
        Me.Group3.Items.Add(Me.Button4)
        Me.Group3.Items.Add(Me.Button17)
        Me.Group3.Label = "Info"
        Me.Group3.Name = "Group3"
        '
        'Button3
        '
        Me.Button3.Image = My.Resources.Resources.help1
        Me.Button3.Label = "Tips"
        Me.Button3.Name = "Button3"
        Me.Button3.ShowImage = True
        '
        'Button4
        '
        Me.Button4.Image = My.Resources.Resources.globe3
        Me.Button4.Label = "Web"
        Me.Button4.Name = "Button4"
        Me.Button4.ScreenTip = "www.charttools.example"
        Me.Button4.ShowImage = True
        Me.Button4.SuperTip = "http://charttools.example"
        '
        'Button17
        '
        Me.Button17.Image = My.Resources.Resources.configuration
        Me.Button17.Label = "Sets"
        Me.Button17.Name = "Button17"
        Me.Button17.ShowImage = True
        '
        'Ribbon1
        '
        Me.Name = "Ribbon1"
        Me.RibbonType = "Microsoft.Excel.Workbook"
        Me.Tabs.Add(Me.JalsaTia)
        Me.JalsaTia.ResumeLayout(False)
        Me.JalsaTia.PerformLayout()
        Me.Group1.ResumeLayout(False)
        Me.Group1.PerformLayout()
        Me.Group2.ResumeLayout(False)
        Me.Group2.PerformLayout()
        Me.Group3.ResumeLayout(False)
        Me.Group3.PerformLayout()

    End Sub

    Friend WithEvents JalsaTia As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents Group1 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Button1 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button2 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button3 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button4 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button5 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Group2 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Button6 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button7 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button8 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button9 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button10 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button11 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Group3 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents Button12 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button13 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button14 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button15 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button16 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button17 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Button19 As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class
