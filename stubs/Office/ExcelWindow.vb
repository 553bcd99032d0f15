' Stand-in for Excel's window: the ribbon, a grid of the active sheet, the sheet tabs, the charts
' of the sheet as data, and Save.
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon

Namespace Microsoft.Office.Interop.Excel
    Public Class ExcelWindow
        Inherits Form
        Private ReadOnly app As Application
        Private ReadOnly ribbonTabs As New TabControl With {.Dock = DockStyle.Top, .Height = 150}
        Private ReadOnly tools As New ToolStrip With {.Dock = DockStyle.Top}
        Private ReadOnly addressLabel As New ToolStripLabel("")
        Private ReadOnly grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersWidth = 50}
        Private ReadOnly sheetTabs As New ToolStrip With {.Dock = DockStyle.Top}
        Private ReadOnly charts As New TreeView With {.Dock = DockStyle.Right, .Width = 340}
        Private ReadOnly tips As New ToolTip()
        Private ReadOnly refreshTimer As New Timer With {.Interval = 150}
        Private dirty As Boolean = True, ribbonDirty As Boolean = True, filling As Boolean

        Public Sub New(ByVal app As Application)
            Me.app = app
            Text = "Excel"
            ClientSize = New Size(1240, 740)
            ' Below the add-in's FX strip, which sits at the top of the screen.
            StartPosition = FormStartPosition.Manual
            Location = New Drawing.Point(0, 140)
            Dim saveButton As New ToolStripButton("Save")
            AddHandler saveButton.Click, Sub() SaveWorkbook()
            tools.Items.Add(saveButton)
            tools.Items.Add(New ToolStripSeparator())
            tools.Items.Add(addressLabel)
            Controls.Add(grid)
            Controls.Add(charts)
            Controls.Add(sheetTabs)
            Controls.Add(tools)
            Controls.Add(ribbonTabs)
            AddHandler app.Changed, Sub() dirty = True
            AddHandler app.RibbonChanged, Sub() ribbonDirty = True
            AddHandler grid.SelectionChanged, AddressOf GridSelectionChanged
            AddHandler grid.CellBeginEdit, AddressOf GridBeginEdit
            AddHandler grid.CellEndEdit, AddressOf GridEndEdit
            AddHandler refreshTimer.Tick, Sub() RefreshView()
            app.Hwnd = CInt(Handle)
            refreshTimer.Start()
        End Sub

        ''' <summary>Brings the window up to date with the workbook and the ribbon.</summary>
        Public Sub RefreshView()
            If ribbonDirty Then
                ribbonDirty = False
                BuildRibbon()
            End If
            If dirty Then
                dirty = False
                FillGrid()
                FillSheetTabs()
                FillCharts()
            End If
        End Sub

        ''' <summary>The ribbon's buttons, found by their current label.</summary>
        Public Function FindButton(ByVal label As String) As RibbonButton
            For Each r As RibbonBase In app.Ribbons
                For Each t In r.Tabs
                    For Each g In t.Groups
                        For Each b In g.Items.OfType(Of RibbonButton)()
                            If b.Label = label Then Return b
                        Next
                    Next
                Next
            Next
            Return Nothing
        End Function

        Private Sub BuildRibbon()
            ribbonTabs.TabPages.Clear()
            For Each r As RibbonBase In app.Ribbons
                For Each t In r.Tabs
                    Dim page As New TabPage(t.Label)
                    Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
                    For Each g In t.Groups
                        Dim buttons = g.Items.OfType(Of RibbonButton)().ToList()
                        Dim box As New GroupBox With {.Text = g.Label, .Size = New Size(CInt(Math.Ceiling(buttons.Count / 3.0)) * 112 + 12, 118)}
                        Dim inner As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = True}
                        For Each b In buttons
                            Dim rb = b
                            ' Each ribbon button becomes a plain labelled button whose tooltip is
                            ' its ScreenTip; unlike Office, ControlSize, Image, ShowImage and
                            ' SuperTip are never shown, and group items other than RibbonButton
                            ' are left out.
                            Dim btn As New Button With {.Text = b.Label, .Size = New Size(106, 27), .Name = b.Name}
                            tips.SetToolTip(btn, b.ScreenTip)
                            AddHandler btn.Click, Sub() rb.PerformClick()
                            inner.Controls.Add(btn)
                        Next
                        box.Controls.Add(inner)
                        flow.Controls.Add(box)
                    Next
                    page.Controls.Add(flow)
                    ribbonTabs.TabPages.Add(page)
                Next
            Next
        End Sub

        Private ReadOnly Property Sheet As Worksheet
            Get
                Return TryCast(app.ActiveSheet, Worksheet)
            End Get
        End Property

        Private Sub FillGrid()
            filling = True
            grid.Rows.Clear()
            grid.Columns.Clear()
            Dim ws = Sheet
            grid.Visible = ws IsNot Nothing
            If ws IsNot Nothing Then
                Dim used = ws.UsedExtent()
                Dim cols = Math.Max(used.X + 2, 12), rows = Math.Max(used.Y + 5, 30)
                For c = 1 To cols
                    grid.Columns.Add(Range.ColumnName(c), Range.ColumnName(c))
                    grid.Columns(c - 1).SortMode = DataGridViewColumnSortMode.NotSortable
                    grid.Columns(c - 1).Width = 80
                Next
                grid.Rows.Add(rows)
                For r = 1 To rows
                    grid.Rows(r - 1).HeaderCell.Value = r.ToString()
                Next
                For Each kv In ws.CellMap
                    Dim r = CInt(kv.Key \ 100000L), c = CInt(kv.Key Mod 100000L)
                    If r > rows OrElse c > cols Then Continue For
                    Dim gc = grid.Rows(r - 1).Cells(c - 1)
                    Dim cell = kv.Value
                    gc.Value = NumberFormats.Format(cell.Value, cell.NumberFormat)
                    Dim style = gc.Style
                    If cell.Interior.HasValue Then style.BackColor = ColorTranslator.FromOle(cell.Interior.Value)
                    If cell.FontColor.HasValue Then style.ForeColor = ColorTranslator.FromOle(cell.FontColor.Value)
                    style.Alignment = If(cell.HAlign = XlHAlign.xlHAlignCenter, DataGridViewContentAlignment.MiddleCenter, If(TypeOf cell.Value Is String, DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleRight))
                    style.WrapMode = If(cell.Wrap, DataGridViewTriState.True, DataGridViewTriState.False)
                    ' Conditional formats: the first rule that holds decides.
                    For Each fc In ws.Conditions
                        If fc.AppliesTo.Contains(r, c) AndAlso fc.Matches(cell.Value) Then
                            style.ForeColor = ColorTranslator.FromOle(CInt(fc.Font.Color))
                            If fc.InteriorColor.HasValue Then style.BackColor = ColorTranslator.FromOle(fc.InteriorColor.Value)
                            ' Excel applies every rule that holds in priority order and combines
                            ' formats from several rules when they do not conflict, but this grid
                            ' stops at the first matching rule and never consults StopIfTrue.
                            Exit For
                        End If
                    Next
                    If cell.Border <> XlLineStyle.xlLineStyleNone Then gc.ToolTipText = "border"
                Next
                Dim sel = ws.LastSelection
                grid.ClearSelection()
                For r = sel.R1 To Math.Min(sel.R2, rows)
                    For c = sel.C1 To Math.Min(sel.C2, cols)
                        grid.Rows(r - 1).Cells(c - 1).Selected = True
                    Next
                Next
                addressLabel.Text = ws.Name & "!" & sel.Address & "   " & sel.Formula
            Else
                addressLabel.Text = CStr(app.ActiveSheet.Name)
            End If
            filling = False
        End Sub

        Private Sub FillSheetTabs()
            sheetTabs.Items.Clear()
            sheetTabs.Items.Add(New ToolStripLabel("Sheets:"))
            For Each s In app.ActiveWorkbook.Sheets
                If TypeOf s Is Worksheet AndAlso CType(s, Worksheet).Visible <> XlSheetVisibility.xlSheetVisible Then Continue For
                Dim target = s
                Dim b As New ToolStripButton(CStr(s.Name)) With {.Checked = s Is app.ActiveSheet}
                AddHandler b.Click, Sub() target.Activate()
                sheetTabs.Items.Add(b)
            Next
        End Sub

        Private Sub FillCharts()
            charts.BeginUpdate()
            charts.Nodes.Clear()
            Dim list As New List(Of Chart)
            If Sheet IsNot Nothing Then list.AddRange(Sheet.ChartList.Select(Function(o) o.Chart)) Else list.Add(app.ActiveSheet)
            For Each ch In list
                Dim node = charts.Nodes.Add(ch.Name & " (" & ch.ChartType.ToString() & ")")
                For Each s In ch.SeriesList
                    Dim sn = node.Nodes.Add("Series " & s.Name & " (" & s.ChartType.ToString() & ")")
                    Dim values = s.ValueList()
                    For i = 1 To values.Count
                        Dim p = CType(s.Points(i), Point)
                        Dim fill = If(CInt(p.Fill.Visible) = 0, "no fill", "fill " & ColourName(p.Format.Fill.ForeColor.RGB))
                        Dim label = If(p.HasDataLabel, "  label """ & p.DataLabel.Text.Replace(vbLf, " / ") & """", "")
                        sn.Nodes.Add(s.Category(i) & ": " & Calculator.FormulaText(values(i - 1)) & "  " & fill & label)
                    Next
                Next
                node.ExpandAll()
            Next
            charts.EndUpdate()
        End Sub

        Private Shared Function ColourName(ByVal ole As Integer) As String
            If ole = -1 Then Return "automatic"
            Dim c = ColorTranslator.FromOle(ole)
            Return "#" & c.R.ToString("X2") & c.G.ToString("X2") & c.B.ToString("X2")
        End Function

        Private Sub GridSelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
            If filling OrElse Sheet Is Nothing OrElse grid.SelectedCells.Count = 0 Then Return
            Dim cells = grid.SelectedCells.Cast(Of DataGridViewCell)()
            ' Any set of selected cells, even ones that are apart, becomes one rectangle from the
            ' smallest to the largest selected row and column, where Excel would keep a multi-area
            ' selection; picking B2 and D5 selects B2:D5.
            Dim rng As New Range(Sheet, cells.Min(Function(c) c.RowIndex) + 1, cells.Min(Function(c) c.ColumnIndex) + 1, cells.Max(Function(c) c.RowIndex) + 1, cells.Max(Function(c) c.ColumnIndex) + 1)
            app.SelectRange(rng)
            addressLabel.Text = Sheet.Name & "!" & rng.Address & "   " & rng.Formula
        End Sub

        Private Sub GridBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs)
            grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = CStr(Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Formula)
        End Sub

        Private Sub GridEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            Dim typed = CStr(If(grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, ""))
            BeginInvoke(New Action(Sub() Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Value = typed))
        End Sub

        Private Sub SaveWorkbook()
            If app.ActiveWorkbook.FullName = "" Then
                Using dlg As New SaveFileDialog With {.Filter = "Workbook (*.wbk)|*.wbk|All files|*.*"}
                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                    app.ActiveWorkbook.SaveAs(dlg.FileName)
                End Using
            Else
                app.ActiveWorkbook.Save()
            End If
            Text = "Excel - " & app.ActiveWorkbook.Name & " (saved)"
        End Sub
    End Class
End Namespace
