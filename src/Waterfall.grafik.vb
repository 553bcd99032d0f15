' Builds one waterfall chart in Excel from a source range and records it in several shared
' module-level variables. Cell formulas first copy each pair of adjacent source columns into a
' helper sheet and compute their difference. A stacked column chart is then drawn over
' sonalan(wfsayac), with series 1 as the base and series 2 as the step. Each step is coloured by
' whether it rises or falls, and points listed in ayak are coloured as totals. The shared counters
' sira and ay are advanced or reset here, and the chart is stored in graf and in a numbered grafN
' variable.
Imports Microsoft.Office.Interop.Excel

Partial Module Waterfall
    ''' <summary>
    ''' Builds waterfall chart number wfsayac from ilkalan on ilksayfa. It writes helper formulas,
    ''' adds a stacked column chart over sonalan, then colours and records it. serisayisi is how
    ''' many extra points get their value shown when DialogWF.lab is set.
    ''' </summary>
    Sub grafik(ByVal serisayisi As Integer)

        ' a is read again after the loops end, when its value is f + 1.
        Dim a As Integer
        Dim i, f, sr, j As Integer
        Dim ilksatir As Integer
        ' f is the number of rows and sr the number of columns in the source range; one block of f
        ' - 1 helper rows is written for each of the sr - 2 column pairs.
        f = ilkalan(wfsayac).Rows.Count
        sr = ilkalan(wfsayac).Columns.Count
        ilksatir = ilksira + 1
        ' Guards ilksira = -1, since worksheet rows start at 1.
        If ilksatir = 0 Then
            ilksatir = 1
        End If
        ' ilkalan(wfsayac)(2)(n) picks the cell in column 2, row n of the range, because
        ' Range.Item with one index on a single cell moves down rows. This links column L of the
        ' helper sheet to the last row of column 2.
        Globals.ThisAddIn.Application.Worksheets("…").Cells(ilksatir, 12).formula = "=+'" & ilksayfa(wfsayac).Name & "'!" & ilkalan(wfsayac)(2)(ilkalan(wfsayac).Rows.Count).address

        ' Row sira + a + (f - 1)(i - 1) stacks the pairs one under another. With sira = 0 and f =
        ' 5, pair 1 fills rows 2 to 5 and pair 2 fills rows 6 to 9.
        For i = 1 To sr - 2
            For a = 2 To f
                Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + a + (f * (i - 1)) - (i - 1), 14).formula = "=+'" & ilksayfa(wfsayac).Name & "'!" & ilkalan(wfsayac)(i + 1)(a).Address
            Next
            For a = 2 To f
                ' Column O takes the right-hand column of the pair and column N the left-hand one.
                ' Column H holds right minus left, which later becomes the text of the step
                ' labels.
                Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + a + (f * (i - 1)) - (i - 1), 15).formula = "=+'" & ilksayfa(wfsayac).Name & "'!" & ilkalan(wfsayac)(i + 2)(a).Address
                Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + a + (f * (i - 1)) - (i - 1), 8).formula = "=+'" & ilksayfa(wfsayac).Name & "'!" & ilkalan(wfsayac)(i + 2)(a).Address & "-'" & ilksayfa(wfsayac).Name & "'!" & ilkalan(wfsayac)(i + 1)(a).Address
                ' The difference cells copy the number format of the first data cell, so labels
                ' read from them match the source formatting.
                Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + a + (f * (i - 1)) - (i - 1), 8).numberformat = ilkalan(wfsayac)(2)(2).numberformat
            Next
        Next
        ' ay is raised before the loop over ayak further down, which runs to ay - 1.
        ay = ay + 1
        ' a is now f + 1, so sira moves past every row just written plus one. With f = 5 and sr =
        ' 4, sira grows by 6 + 4 = 10.
        sira = sira + a + (f * (sr - 2 - 1)) - (sr - 2 - 1)
        ' Cell I1 keeps the next free helper row on the sheet as well as in the variable.
        yenisayfa.Range("I1").Value = sira
        ' AddChart works on the active sheet, so wfsayfa must be selected first. Every ActiveChart
        ' call below depends on the new chart staying active.
        wfsayfa.Select()
        Globals.ThisAddIn.Application.ActiveSheet.Shapes.AddChart.Select()
        Globals.ThisAddIn.Application.ActiveChart.ChartType = XlChartType.xlColumnStacked
        Globals.ThisAddIn.Application.ActiveChart.SetSourceData(Source:=sonalan(wfsayac))
        Globals.ThisAddIn.Application.ActiveChart.ChartArea.Width = 500
        Globals.ThisAddIn.Application.ActiveChart.ChartArea.Height = 300
        ' The label is placed at top 290 inside a 300-high chart area, which puts it along the
        ' bottom edge. The Selection calls that follow act on it only because of this Select.
        Globals.ThisAddIn.Application.ActiveChart.Shapes.AddLabel(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 0, 290, 100, 15).Select()
        Globals.ThisAddIn.Application.Selection.font.size = 4
        Globals.ThisAddIn.Application.Selection.font.name = "Ravie"
        Globals.ThisAddIn.Application.Selection.font.color = RGB(255, 0, 0)
        Globals.ThisAddIn.Application.Selection.text = "JalsaTia"
        Globals.ThisAddIn.Application.Selection.ShapeRange(1).TextFrame2.TextRange.Characters(5).Font.Fill.ForeColor.RGB = RGB(0, 256, 0)

        Globals.ThisAddIn.Application.ActiveChart.Shapes.Item(1).OnAction = 1

        ' The "PXWF" prefix plus the counter becomes the chart's object name, and the same name is
        ' written to the register below.
        Globals.ThisAddIn.Application.ActiveChart.Parent.Name = "PXWF" & wfsayac.ToString()
        graf(wfsayac) = Globals.ThisAddIn.Application.ActiveChart
        ' Row wfsayac of the helper sheet records the counter, the chart name, a formula pointing
        ' to the source range and a formula pointing to sonalan.
        Globals.ThisAddIn.Application.Worksheets("…").cells(wfsayac, 1) = wfsayac.ToString()
        Globals.ThisAddIn.Application.Worksheets("…").cells(wfsayac, 2) = "PXWF" & wfsayac.ToString()
        Globals.ThisAddIn.Application.Worksheets("…").cells(wfsayac, 3) = "=+'" & ilksayfa(wfsayac).Name & "'!" & ilkalan(wfsayac).address
        ' No sheet name is put before this address, so it resolves against the sheet that holds
        ' the formula.
        Globals.ThisAddIn.Application.Worksheets("…").cells(wfsayac, 4) = "=+" & sonalan(wfsayac).address

        With graf(wfsayac)
            .Legend.Delete()
            .Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary).MajorGridlines.Delete()
            .Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary).MajorGridlines.Delete()
            ' A gap width of 0 makes neighbouring columns touch.
            .ChartGroups(1).GapWidth = 0
            .SeriesCollection(1).Fill.Visible = Microsoft.Office.Core.MsoTriState.msoTrue
            .SeriesCollection(2).Format.Line.Visible = Microsoft.Office.Core.MsoTriState.msoTrue
            .SeriesCollection(2).Format.Line.ForeColor.RGB = RGB(0, 0, 0)
            ' Point 1 of series 1 gets colour rx1(wfsayac), an outline and a white bold label.
            .SeriesCollection(1).Points(1).Format.Fill.ForeColor.rgb = ColorTranslator.ToOle(rx1(wfsayac))
            .SeriesCollection(1).Points(1).Format.Line.Visible = Microsoft.Office.Core.MsoTriState.msoTrue
            .SeriesCollection(1).Points(1).Format.Line.ForeColor.RGB = RGB(0, 0, 0)
            .SeriesCollection(1).Points(1).ApplyDataLabels()
            .SeriesCollection(1).datalabels.font.name = "Comic Sans MS"
            .SeriesCollection(1).datalabels.font.fontstyle = "bold"
            .SeriesCollection(1).Points(1).DataLabel.Format.TextFrame2.TextRange.Font.Fill.ForeColor.rgb = RGB(255, 255, 255)
            ' Series 3 and 4 become lines on the secondary axis with their lines hidden. They stay
            ' in the chart but draw no line.
            .SeriesCollection(3).ChartType = XlChartType.xlLine
            .SeriesCollection(4).ChartType = XlChartType.xlLine
            .SeriesCollection(3).Format.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
            .SeriesCollection(4).Format.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
            .SeriesCollection(3).axisgroup = XlAxisGroup.xlSecondary
            .SeriesCollection(4).axisgroup = XlAxisGroup.xlSecondary
            .SeriesCollection(1).axisgroup = XlAxisGroup.xlPrimary
            .SeriesCollection(2).axisgroup = XlAxisGroup.xlPrimary
            .Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary).Format.Line.Visible = False
            .Axes(XlAxisType.xlValue, XlAxisGroup.xlSecondary).Format.Line.Visible = False
            ' The tick labels on both value axes are set to white.
            .Axes(XlAxisType.xlValue, XlAxisGroup.xlPrimary).TickLabels.Font.color = RGB(255, 255, 255)
            .Axes(XlAxisType.xlValue, XlAxisGroup.xlSecondary).TickLabels.Font.color = RGB(255, 255, 255)
            .ChartArea.Select()
        End With


        ' This runs over points 2 to Rows.Count - 1, so point 1 and the point for the last row
        ' keep the styling given elsewhere. Series 1 is hidden at each point, leaving series 2 to
        ' draw the step.
        For i = 2 To sonalan(wfsayac).Rows.Count - 1
            graf(wfsayac).SeriesCollection(1).Points(i).Fill.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
            graf(wfsayac).SeriesCollection(2).Points(i).ApplyDataLabels()
            ' Each step label is linked to column H of the helper sheet at row i + sonalan.Row -
            ' 1. When sonalan starts at row 10, point 2 reads H11.
            graf(wfsayac).SeriesCollection(2).Points(i).DataLabel.formula = "=…!" & Globals.ThisAddIn.Application.Worksheets("…").Cells(i + sonalan(wfsayac).Row - 1, 8).address
            graf(wfsayac).SeriesCollection(2).datalabels.font.name = "Comic Sans MS"
            graf(wfsayac).SeriesCollection(2).datalabels.font.fontstyle = "bold"

            ' Column 5 greater than column 4 gives colour rx2. Any other case, including a
            ' difference of exactly zero, gives rx3. renk keeps the chosen colour for the marker
            ' check that follows.
            If sonalan(wfsayac)(5)(i).value - sonalan(wfsayac)(4)(i).value > 0 Then
                graf(wfsayac).SeriesCollection(2).Points(i).Format.Fill.ForeColor.rgb = ColorTranslator.ToOle(rx2(wfsayac))
                renk = rx2(wfsayac)
            Else
                graf(wfsayac).SeriesCollection(2).Points(i).Format.Fill.ForeColor.rgb = ColorTranslator.ToOle(rx3(wfsayac))
                renk = rx3(wfsayac)
            End If

            ' Rows marked "A" or "B" in the first column of isaretler make the series 1 point
            ' visible in the same colour as the step, drawn with a black outline.
            If isaretler(wfsayac)(1)(i).value = "A" Or isaretler(wfsayac)(1)(i).value = "B" Then
                graf(wfsayac).SeriesCollection(1).Points(i).Fill.Visible = Microsoft.Office.Core.MsoTriState.msoTrue
                graf(wfsayac).SeriesCollection(1).Points(i).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(renk)
                graf(wfsayac).SeriesCollection(1).Points(i).Format.Line.ForeColor.RGB = RGB(0, 0, 0)
            Else
                graf(wfsayac).SeriesCollection(1).Points(i).Fill.Visible = Microsoft.Office.Core.MsoTriState.msoFalse

            End If
        Next

        ' Each point index in ayak(1) to ayak(ay - 1) is styled like point 1. Its series 1 bar is
        ' filled with rx1 and labelled in white, and its series 2 label is removed.
        For j = 1 To ay - 1

            With graf(wfsayac)
                .SeriesCollection(1).Points(ayak(j)).Fill.Visible = Microsoft.Office.Core.MsoTriState.msoTrue
                .SeriesCollection(1).Points(ayak(j)).Format.Fill.ForeColor.rgb = ColorTranslator.ToOle(rx1(wfsayac))
                .SeriesCollection(1).Points(ayak(j)).Format.Line.Visible = Microsoft.Office.Core.MsoTriState.msoTrue
                .SeriesCollection(1).Points(ayak(j)).Format.Line.ForeColor.RGB = RGB(0, 0, 0)
                .SeriesCollection(1).Points(ayak(j)).ApplyDataLabels()
                .SeriesCollection(2).Points(ayak(j)).hasdatalabel = False
                .SeriesCollection(1).Points(ayak(j)).DataLabel.Format.TextFrame2.TextRange.Font.Fill.ForeColor.RGB = RGB(255, 255, 255)

            End With

        Next

        ' ay is reset so the next chart starts with no total points from this one.
        ay = 0

        If DialogWF.lab = True Then

            ' When labels are switched on, category names move into the series 1 labels and the
            ' category axis labels are hidden. Values stay only on point 1 and on the points
            ' chosen in the loop below.
            graf(wfsayac).SeriesCollection(1).ApplyDataLabels()
            graf(wfsayac).Axes(XlAxisType.xlCategory, XlAxisGroup.xlPrimary).TickLabelposition = XlTickLabelPosition.xlTickLabelPositionNone

            graf(wfsayac).SeriesCollection(1).DataLabels.ShowCategoryName = True
            ' vbLf puts the category name and the value on separate lines in the same label.
            graf(wfsayac).SeriesCollection(1).DataLabels.Separator = vbLf
            graf(wfsayac).SeriesCollection(1).DataLabels.ShowCategoryName = True
            graf(wfsayac).SeriesCollection(1).DataLabels.ShowValue = False
            graf(wfsayac).SeriesCollection(1).points(1).DataLabel.ShowValue = True
            graf(wfsayac).SeriesCollection(1).datalabels.font.size = 8
            graf(wfsayac).SeriesCollection(1).points(1).datalabel.font.size = 10
            graf(wfsayac).SeriesCollection(1).DataLabels.Position = XlDataLabelPosition.xlLabelPositionInsideEnd

            For i = 1 To serisayisi
                ' The point index is (f - 1) * i + 1. With f = 5 and serisayisi = 2, that is points
                ' 5 and 9, so the series needs at least (f - 1) * serisayisi + 1 points.
                graf(wfsayac).SeriesCollection(1).points(((f) * i) - i + 1).DataLabel.ShowValue = True
                graf(wfsayac).SeriesCollection(1).points(((f) * i) - i + 1).datalabel.font.size = 10
            Next
        End If

        If DialogWF.ys1 Then
            ' This moves the chart onto its own chart sheet named like the chart object and hides
            ' the form. Code below still reads ActiveChart, now after the move.
            Globals.ThisAddIn.Application.ActiveChart.Location(XlChartLocation.xlLocationAsNewSheet, "PXWF" & wfsayac.ToString())
            ThisAddIn.form1_1.Hide()

        End If

        ' wfsayac from 1 to 49 also stores the chart in the matching numbered variable. Any other
        ' value only updates graf(wfsayac).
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
        End Select

    End Sub

End Module
