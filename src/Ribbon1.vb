' Drives an Excel ribbon. Most handlers open one of the add-in's dialogs, call a routine on the
' add-in, or change the active sheet or pivot table directly. The dialog buttons share one
' sequence: they check and set the shared ThisAddIn.menuacik flag, show their dialog modelessly,
' write the selection's address into a label and copy the selection to the clipboard. Three
' actions run only when Application.Version passes a numeric range test; otherwise they show a
' message box. The shared brw1 and brw2 flags hold the show/hide state of ThisAddIn.form3_1 across
' clicks.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.Interaction
Public Class Ribbon1

    ''' <summary>
    ''' Each dialog is created once with the ribbon and reused, so a dialog keeps its control state
    ''' between openings.
    ''' </summary>
    Public d1 As New DialogWF
    Public d2 As New DialogGA
    Public d3 As New DialogMR
    Public d4 As New DialogBB
    Public d5 As New DialogDT
    Public d6 As New DialogLang
    Public d7 As New DialogQG

    ''' <summary>
    ''' The matching button sets each flag to True after showing its dialog, and this class never
    ''' resets them; d6 has no flag because it is opened modally.
    ''' </summary>
    Public dlg1 As Boolean = False
    Public dlg2 As Boolean = False
    Public dlg3 As Boolean = False
    Public dlg4 As Boolean = False
    Public dlg5 As Boolean = False
    Public dlg7 As Boolean = False

    Public tip As New Tips
    Public about1 As New About

    ''' <summary>
    ''' These are shared, so they hold across ribbon instances. brw1 records whether form3_1 has
    ''' ever been shown, and brw2 records whether it is currently visible.
    ''' </summary>
    Public Shared brw1 As Boolean = False
    Public Shared brw2 As Boolean = False

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button1.Click
        ' menuacik is shared by all dialog buttons, so while it is True every dialog button here
        ' does nothing. This class only ever sets it and never clears it.
        If Not (ThisAddIn.menuacik) Then
            ThisAddIn.menuacik = True
            ' CreateControl forces the handle and child controls to exist before the dialog is
            ' made visible and its label is written.
            d1.CreateControl()
            d1.Visible = True
            ThisAddIn.form1_1.Visible = True
            Try
                ' Selection is late-bound, so Address or Copy throws if it is not a range, for
                ' example when a chart is selected. The empty Catch then leaves the label's old
                ' text and the clipboard unchanged, but the dialog stays open and dlg1 is still
                ' set.
                d1.Label3.Text = Globals.ThisAddIn.Application.Selection.address
                Globals.ThisAddIn.Application.Selection.copy()
            Catch ex As Exception
            End Try
            dlg1 = True
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button2.Click
        If Not (ThisAddIn.menuacik) Then
            ThisAddIn.menuacik = True
            d2.CreateControl()
            d2.Visible = True
            Try
                d2.Label2.Text = Globals.ThisAddIn.Application.Selection.address
                Globals.ThisAddIn.Application.Selection.copy()
            Catch ex As Exception
            End Try
            dlg2 = True
        End If
    End Sub

    ''' <summary>
    ''' Buttons 6 to 9 and 11 each call a parameterless routine outside this class and do not check
    ''' menuacik, so they run even while a dialog is open.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button6.Click
        binler()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button7.Click
        virgul()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button8.Click
        ortawrap()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button9.Click
        sart()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button10.Click
        If Not (ThisAddIn.menuacik) Then
            ThisAddIn.menuacik = True
            d3.CreateControl()
            d3.Visible = True
            Try
                d3.Label3.Text = Globals.ThisAddIn.Application.Selection.address
                Globals.ThisAddIn.Application.Selection.copy()
            Catch ex As Exception
            End Try

            dlg3 = True
        End If
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button11.Click
        ortawrap2()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button3.Click
        ' The tips form is shown modally, so this handler blocks until it closes.
        tip.CreateControl()
        tip.ShowDialog()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button4.Click
        Try
            ' Opens the address with the system's default handler; any failure, such as no
            ' registered handler, is ignored.
            System.Diagnostics.Process.Start("http://www.charttools.example")
        Catch
        End Try
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button5.Click
        ' The test passes when Version is strictly between 100 and 150, or below 15, since the
        ' second clause reduces to Version < 15. For example, 14 passes and 16 fails. And and Or
        ' evaluate every operand.
        If (Globals.ThisAddIn.Application.Version > 100 And Globals.ThisAddIn.Application.Version < 150) Or (Globals.ThisAddIn.Application.Version < 100 And Globals.ThisAddIn.Application.Version < 15) Then
            Dim myPivotTable As PivotTable
            Dim SourceRange As Microsoft.Office.Interop.Excel.Range
            Try
                SourceRange = Globals.ThisAddIn.Application.Selection
                ' Reading SourceRange.PivotTable throws when the selection is outside a pivot
                ' table, so such clicks change nothing. Otherwise the table is fetched from the
                ' active sheet by its name.
                myPivotTable = Globals.ThisAddIn.Application.ActiveSheet.PivotTables(SourceRange.PivotTable.Name)
                ' Tabular row layout together with in-grid drop zones lets fields be dragged
                ' directly on the grid.
                myPivotTable.RowAxisLayout(Microsoft.Office.Interop.Excel.XlLayoutRowType.xlTabularRow)
                myPivotTable.InGridDropZones = True
            Catch ex As Exception
            End Try
        Else
            MsgBox("JalsaTia version designed for Excel 2007 and 2010")
        End If
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button12.Click
        If Not (ThisAddIn.menuacik) Then
            ThisAddIn.menuacik = True
            d4.CreateControl()
            d4.Visible = True
            ' Clipboard mode is set before Copy here, unlike in the other dialog buttons.
            Globals.ThisAddIn.Application.CutCopyMode = True
            Try
                d4.Label2.Text = Globals.ThisAddIn.Application.Selection.address
                Globals.ThisAddIn.Application.Selection.copy()
            Catch ex As Exception
            End Try


            dlg4 = True
        End If
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button13.Click
        If Not (ThisAddIn.menuacik) Then
            ThisAddIn.menuacik = True
            d5.CreateControl()
            d5.Visible = True
            Try
                d5.Label3.Text = Globals.ThisAddIn.Application.Selection.address
                Globals.ThisAddIn.Application.Selection.copy()
            Catch ex As Exception
            End Try

            dlg5 = True
        End If
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button15.Click
        If (Globals.ThisAddIn.Application.Version > 100 And Globals.ThisAddIn.Application.Version < 150) Or (Globals.ThisAddIn.Application.Version < 100 And Globals.ThisAddIn.Application.Version < 15) Then
            ' The copy is inserted immediately after the original and becomes the active sheet.
            Globals.ThisAddIn.Application.ActiveSheet.Copy(After:=Globals.ThisAddIn.Application.ActiveSheet)
        Else
            MsgBox("JalsaTia version designed for Excel 2007 and 2010")
        End If


    End Sub


    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button16.Click
        If (Globals.ThisAddIn.Application.Version > 100 And Globals.ThisAddIn.Application.Version < 150) Or (Globals.ThisAddIn.Application.Version < 100 And Globals.ThisAddIn.Application.Version < 15) Then
            ' This is a three-state toggle. Click 1 shows form3_1, calls yenitab and sets both
            ' flags. Click 2 hides the form and sets brw2 to False, and click 3 shows it again.
            ' yenitab never runs a second time.
            If Not brw1 Then
                ' Showing with an owner keeps form3_1 in front of that window and minimises it
                ' along with it.
                ThisAddIn.form3_1.Show(ThisAddIn.excelpenceresi)
                Globals.ThisAddIn.yenitab()
                brw1 = True
                brw2 = True

            Else
                If brw2 Then
                    ThisAddIn.form3_1.Visible = False
                    brw2 = False
                Else
                    ThisAddIn.form3_1.Visible = True
                    brw2 = True
                End If
            End If
        Else
            MsgBox("JalsaTia version designed for Excel 2007 and 2010")
        End If


    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button17.Click
        d6.CreateControl()
        ' d6 is modal, so form1_1 is made visible only after the dialog closes.
        d6.ShowDialog()
        ThisAddIn.form1_1.Visible = True

    End Sub


    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        ThisAddIn.form1_1.WebBrowser1.Refresh()
    End Sub

    Private Sub Button14_Click_2(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button14.Click
        ' Reloads whatever page form1_1's browser control currently shows.
        ThisAddIn.form1_1.WebBrowser1.Refresh()
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Globals.ThisAddIn.sqlyazdir()

    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Button19.Click
        If Not (ThisAddIn.menuacik) Then
            ThisAddIn.menuacik = True
            ' Follows the same sequence as Button1, using d7 and dlg7, and also makes form1_1
            ' visible.
            d7.CreateControl()
            d7.Visible = True
            ThisAddIn.form1_1.Visible = True
            Try
                d7.Label3.Text = Globals.ThisAddIn.Application.Selection.address
                Globals.ThisAddIn.Application.Selection.copy()
            Catch ex As Exception
            End Try
            dlg7 = True
        End If
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Globals.ThisAddIn.Application.Worksheets("…").Visible = XlSheetVisibility.xlSheetVisible


    End Sub

End Class
