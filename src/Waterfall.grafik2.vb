' Builds one waterfall chart for the chart slot numbered by wfsayac, taking its data from the
' source range ilkalan(wfsayac) and the chart range sonalan(wfsayac). It styles the chart in
' layers: series 1 draws the start and end totals and an invisible base under each step, series 2
' draws the rising and falling steps, and series 3 rides undrawn on a secondary axis. Along the
' way it links the source values into column 14 of a helper sheet and advances the shared row
' offset sira. It also records the chart's number, name and ranges in a registry row. The per-slot
' arrays sayilar, yazilar, rx1, rx2 and rx3 are read for the current wfsayac, so they must be
' filled before grafik2 runs.
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop
Imports Microsoft
Imports Microsoft.Office.Core
Imports System.Windows.Forms
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools

Partial Module Waterfall

    Public Sub grafik2()
        Dim i, s, sonsuts As Integer
        ' sonsuts, the source row count, sets the loop bounds and point indices below; with 6
        ' rows, points 1 and 5 are the totals and points 2 to 4 are the steps.
        sonsuts = ilkalan(wfsayac).Rows.Count
        s = ilkalan(wfsayac).Columns.Count
        yenisayfa.Activate()
        'Excelde wf2 grafik işlemleri
        For i = 2 To sonsuts - 1
            ' Each cell gets a formula rather than a copied value, so it follows later edits to
            ' the source; the sheet name is quoted so names with spaces still resolve, and i from
            ' 2 to sonsuts-1 fills rows sira+2 through sira+sonsuts-1.
            Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i, 14) = "=+'" + ilksayfa(wfsayac).Name + "'!" + ilkalan(wfsayac)(2)(i).Address
            ' Every linked cell takes the number format of one source cell, so a differently
            ' formatted source cell is shown in that single format.
            Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i, 14).numberformat = ilkalan(wfsayac)(2)(2).numberformat
        Next i
        ' Advancing sira by sonsuts puts the next chart's block below this one, and saving it in
        ' I1 keeps the offset in the workbook; for example, sira 0 with 6 rows writes rows 2 to 5
        ' and leaves sira at 6.
        sira = sira + sonsuts
        yenisayfa.Range("I1").Value = sira
        ' Selecting wfsayfa first makes it the ActiveSheet that AddChart uses; a very hidden sheet
        ' can only be shown again from code, not from Excel's Unhide command.
        wfsayfa.Select()
        yenisayfa.Visible = XlSheetVisibility.xlSheetVeryHidden
        ' Select makes the new chart the ActiveChart, which every ActiveChart call after this
        ' relies on.
        Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
        Globals.ThisAddIn.Application.ActiveChart.ChartType = XlChartType.xlColumnStacked
        Globals.ThisAddIn.Application.ActiveChart.SetSourceData(sonalan(wfsayac))
        Globals.ThisAddIn.Application.ActiveChart.ChartArea.Width = 500
        Globals.ThisAddIn.Application.ActiveChart.ChartArea.Height = 300
        ' The label sits at the chart's left edge, 290 points down, near the bottom of the
        ' 300-point-high chart area.
        Globals.ThisAddIn.Application.ActiveChart.Shapes.AddLabel(MsoTextOrientation.msoTextOrientationHorizontal, 0, 290, 100, 15).Select()
        Globals.ThisAddIn.Application.Selection.font.size = 4
        Globals.ThisAddIn.Application.Selection.Font.name = "Ravie"
        Globals.ThisAddIn.Application.Selection.Font.Color = RGB(255, 0, 0)
        Globals.ThisAddIn.Application.Selection.text = "JalsaTia"
        ' From character 5 on, the caption gets its own colour.
        Globals.ThisAddIn.Application.Selection.ShapeRange(1).TextFrame2.TextRange.Characters(5).Font.Fill.ForeColor.RGB = RGB(0, 256, 0)
        Globals.ThisAddIn.Application.ActiveChart.Shapes.Item(1).OnAction = 1
        ' The container name "PXWF" plus the counter is the same name written to column 2 of the
        ' registry row below.
        Globals.ThisAddIn.Application.ActiveChart.Parent.Name = "PXWF" & wfsayac.ToString
        graf(wfsayac) = Globals.ThisAddIn.Application.ActiveChart
        ' The registry row number equals the counter; it holds the counter, the chart name, a
        ' formula pointing at the source range and a formula pointing at the chart range.
        Globals.ThisAddIn.Application.Worksheets("…").cells(wfsayac, 1) = wfsayac.ToString
        Globals.ThisAddIn.Application.Worksheets("…").cells(wfsayac, 2) = "PXWF" & wfsayac.ToString
        Globals.ThisAddIn.Application.Worksheets("…").cells(wfsayac, 3) = "=+'" & ilksayfa(wfsayac).Name & "'!" & ilkalan(wfsayac).Address
        Globals.ThisAddIn.Application.Worksheets("…").cells(wfsayac, 4) = "=+" & sonalan(wfsayac).Address

        With graf(wfsayac)
            .Legend.Delete()
            .Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary).MajorGridlines.Delete()
            .Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary).MajorGridlines.Delete()

            ' A gap width of 0 makes neighbouring columns touch, so the steps read as one
            ' continuous waterfall.
            .ChartGroups(1).GapWidth = 0

            .SeriesCollection(1).Fill.Visible = MsoTriState.msoTrue
            .SeriesCollection(2).Format.Line.Visible = MsoTriState.msoTrue
            .SeriesCollection(2).Format.Line.ForeColor.RGB = RGB(0, 0, 0)


            ' ColorTranslator.ToOle turns the stored Color into the OLE colour value that Excel's
            ' RGB property expects.
            .SeriesCollection(1).Points(1).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx1(wfsayac))
            ' Index Rows.Count - 1 is treated as the last point, the end total; with 6 source rows
            ' that is point 5.
            .SeriesCollection(1).Points(ilkalan(wfsayac).Rows.Count - 1).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx1(wfsayac))

            .SeriesCollection(1).Points(1).Format.Line.Visible = MsoTriState.msoTrue
            .SeriesCollection(1).Points(ilkalan(wfsayac).Rows.Count - 1).Format.Line.Visible = MsoTriState.msoTrue
            .SeriesCollection(1).Points(1).Format.Line.ForeColor.RGB = RGB(0, 0, 0)
            .SeriesCollection(1).Points(ilkalan(wfsayac).Rows.Count - 1).Format.Line.ForeColor.RGB = RGB(0, 0, 0)

            ' Labels are applied to the two total points only, while the font settings apply to
            ' the whole series' labels.
            .SeriesCollection(1).Points(1).ApplyDataLabels()
            .SeriesCollection(1).datalabels.font.name = "Comic Sans MS"
            .SeriesCollection(1).datalabels.font.fontstyle = "bold"
            .SeriesCollection(1).Points(ilkalan(wfsayac).Rows.Count - 1).ApplyDataLabels()
            .SeriesCollection(1).Points(1).DataLabel.Format.TextFrame2.TextRange.Font.Fill.ForeColor.RGB = RGB(255, 255, 255)
            .SeriesCollection(1).Points(ilkalan(wfsayac).Rows.Count - 1).DataLabel.Format.TextFrame2.TextRange.Font.Fill.ForeColor.RGB = RGB(255, 255, 255)

            ' As a line with no visible stroke on the secondary axis, series 3 keeps its values in
            ' the chart without drawing them.
            .SeriesCollection(3).ChartType = XlChartType.xlLine
            .SeriesCollection(3).Format.Line.Visible = MsoTriState.msoFalse
            .SeriesCollection(3).axisgroup = XlAxisGroup.xlSecondary
            .SeriesCollection(1).axisgroup = XlAxisGroup.xlPrimary
            .SeriesCollection(2).axisgroup = XlAxisGroup.xlPrimary
            .Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary).Format.Line.Visible = False
            .Axes(XlAxisType.xlValue, XlAxisGroup.xlSecondary).Format.Line.Visible = False
            ' With their axis lines hidden and tick labels set to white, both value axes show no
            ' scale.
            .Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary).TickLabels.Font.color = RGB(255, 255, 255)
            .Axes(XlAxisType.xlValue, XlAxisGroup.xlSecondary).TickLabels.Font.color = RGB(255, 255, 255)

            .ChartArea.Select()
        End With


        Dim j As Integer
        With graf(wfsayac)
            ' j runs only over the intermediate points; with 6 source rows it takes the values 2,
            ' 3 and 4.
            For j = 2 To ilkalan(wfsayac).Rows.Count - 2
                ' Hiding the series 1 point leaves it as an invisible base, so the series 2 step
                ' stacked on it appears to float at the right height.
                .SeriesCollection(1).Points(j).Fill.Visible = MsoTriState.msoFalse

                .SeriesCollection(2).Points(j).ApplyDataLabels()
                ' The label is linked to the fourth column of sonalan at row j+1, so it shows that
                ' cell's content instead of the bar's plotted height.
                .SeriesCollection(2).Points(j).DataLabel.formula = "=…!" + sonalan(wfsayac)(4)(j + 1).address
                .SeriesCollection(2).datalabels.font.name = "Comic Sans MS"
                .SeriesCollection(2).datalabels.font.fontstyle = "bold"

                ' A positive value gets rx2 and a zero or negative value gets rx3; after the loop,
                ' renk holds the colour chosen for the last step.
                If sayilar(wfsayac, j + 1, 1) > 0 Then
                    .SeriesCollection(2).Points(j).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx2(wfsayac))
                    renk = rx2(wfsayac)
                Else
                    .SeriesCollection(2).Points(j).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx3(wfsayac))
                    renk = rx3(wfsayac)
                End If

                ' Point j shows source row j+1, so its flag is read at j+1 like sayilar. An "A"
                ' or "B" flag fills point j of series 1 instead of hiding it.
                If (yazilar(wfsayac, j + 1, 2) = "A" Or yazilar(wfsayac, j + 1, 2) = "B") Then
                    .SeriesCollection(1).Points(j).Fill.Visible = MsoTriState.msoTrue
                    .SeriesCollection(1).Points(j).Format.Line.ForeColor.RGB = RGB(0, 0, 0)

                    If (yazilar(wfsayac, j + 1, 2) = "A") Then
                        .SeriesCollection(1).Points(j).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx2(wfsayac))
                    Else
                        .SeriesCollection(1).Points(j).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx3(wfsayac))
                    End If
                Else
                    .SeriesCollection(1).Points(j).Fill.Visible = MsoTriState.msoFalse
                End If
            Next
            ' With the lab option, category names move from the axis into the series 1 labels, and
            ' values show only on the two totals.
            If DialogWF.lab Then
                .SeriesCollection(1).ApplyDataLabels()
                .Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary).TickLabelposition = XlTickLabelPosition.xlTickLabelPositionNone
                .SeriesCollection(1).DataLabels.ShowCategoryName = True
                ' Chr(10) is a line break, so a total's label shows its category name and value on
                ' separate lines.
                .SeriesCollection(1).DataLabels.Separator = Chr(10)
                .SeriesCollection(1).DataLabels.ShowCategoryName = True
                .SeriesCollection(1).DataLabels.ShowValue = False
                .SeriesCollection(1).points(1).DataLabel.ShowValue = True
                ' sonsuts - 1 is the same last point that Rows.Count - 1 picked out above.
                .SeriesCollection(1).points(sonsuts - 1).DataLabel.ShowValue = True
                .SeriesCollection(1).datalabels.font.size = 8
                .SeriesCollection(1).points(1).datalabel.font.size = 10
                .SeriesCollection(1).points(sonsuts - 1).datalabel.font.size = 10
                .SeriesCollection(1).DataLabels.Position = XlDataLabelPosition.xlLabelPositionInsideEnd
            End If
        End With

        ' Moving the chart to a new chart sheet named after it leaves ActiveChart pointing at the
        ' chart in its new place.
        If DialogWF.ys1 Then
            Globals.ThisAddIn.Application.ActiveChart.Location(XlChartLocation.xlLocationAsNewSheet, "PXWF" & wfsayac.ToString)
            Call ThisAddIn.form1_1.Hide()
        End If


        ' This runs after the optional move, so graf1 to graf49 hold the chart where it ends up; a
        ' counter outside 1 to 49 leaves all of them unchanged, and only graf(wfsayac) refers to
        ' the chart.
        Select Case wfsayac
            Case 1
                graf1 = Globals.ThisAddIn.Application.ActiveChart
            Case 2
                graf2 = Globals.ThisAddIn.Application.ActiveChart
            Case 3
                graf3 = Globals.ThisAddIn.Application.ActiveChart
            Case 4
                graf4 = Globals.ThisAddIn.Application.ActiveChart
            Case 5
                graf5 = Globals.ThisAddIn.Application.ActiveChart
            Case 6
                graf6 = Globals.ThisAddIn.Application.ActiveChart
            Case 7
                graf7 = Globals.ThisAddIn.Application.ActiveChart
            Case 8
                graf8 = Globals.ThisAddIn.Application.ActiveChart
            Case 9
                graf9 = Globals.ThisAddIn.Application.ActiveChart
            Case 10
                graf10 = Globals.ThisAddIn.Application.ActiveChart
            Case 11
                graf11 = Globals.ThisAddIn.Application.ActiveChart
            Case 12
                graf12 = Globals.ThisAddIn.Application.ActiveChart
            Case 13
                graf13 = Globals.ThisAddIn.Application.ActiveChart
            Case 14
                graf14 = Globals.ThisAddIn.Application.ActiveChart
            Case 15
                graf15 = Globals.ThisAddIn.Application.ActiveChart
            Case 16
                graf16 = Globals.ThisAddIn.Application.ActiveChart
            Case 17
                graf17 = Globals.ThisAddIn.Application.ActiveChart
            Case 18
                graf18 = Globals.ThisAddIn.Application.ActiveChart
            Case 19
                graf19 = Globals.ThisAddIn.Application.ActiveChart
            Case 20
                graf20 = Globals.ThisAddIn.Application.ActiveChart
            Case 21
                graf21 = Globals.ThisAddIn.Application.ActiveChart
            Case 22
                graf22 = Globals.ThisAddIn.Application.ActiveChart
            Case 23
                graf23 = Globals.ThisAddIn.Application.ActiveChart
            Case 24
                graf24 = Globals.ThisAddIn.Application.ActiveChart
            Case 25
                graf25 = Globals.ThisAddIn.Application.ActiveChart
            Case 26
                graf26 = Globals.ThisAddIn.Application.ActiveChart
            Case 27
                graf27 = Globals.ThisAddIn.Application.ActiveChart
            Case 28
                graf28 = Globals.ThisAddIn.Application.ActiveChart
            Case 29
                graf29 = Globals.ThisAddIn.Application.ActiveChart
            Case 30
                graf30 = Globals.ThisAddIn.Application.ActiveChart
            Case 31
                graf31 = Globals.ThisAddIn.Application.ActiveChart
            Case 32
                graf32 = Globals.ThisAddIn.Application.ActiveChart
            Case 33
                graf33 = Globals.ThisAddIn.Application.ActiveChart
            Case 34
                graf34 = Globals.ThisAddIn.Application.ActiveChart
            Case 35
                graf35 = Globals.ThisAddIn.Application.ActiveChart
            Case 36
                graf36 = Globals.ThisAddIn.Application.ActiveChart
            Case 37
                graf37 = Globals.ThisAddIn.Application.ActiveChart
            Case 38
                graf38 = Globals.ThisAddIn.Application.ActiveChart
            Case 39
                graf39 = Globals.ThisAddIn.Application.ActiveChart
            Case 40
                graf40 = Globals.ThisAddIn.Application.ActiveChart
            Case 41
                graf41 = Globals.ThisAddIn.Application.ActiveChart
            Case 42
                graf42 = Globals.ThisAddIn.Application.ActiveChart
            Case 43
                graf43 = Globals.ThisAddIn.Application.ActiveChart
            Case 44
                graf44 = Globals.ThisAddIn.Application.ActiveChart
            Case 45
                graf45 = Globals.ThisAddIn.Application.ActiveChart
            Case 46
                graf46 = Globals.ThisAddIn.Application.ActiveChart
            Case 47
                graf47 = Globals.ThisAddIn.Application.ActiveChart
            Case 48
                graf48 = Globals.ThisAddIn.Application.ActiveChart
            Case 49
                graf49 = Globals.ThisAddIn.Application.ActiveChart
            Case Else

        End Select

    End Sub


End Module
