' Redraws a waterfall chart for the chart set chosen by wfsayac. It first links a cell of sonalan
' to the source sheet by formula and copies the source number format. It then colours each inner
' bar by whether its column-5 value exceeds its column-4 value, and shows a matching series-1 bar
' where column 10 holds A or B. Last, it restyles the points listed in ayak as solid bars with
' white labels. Module-level state (wfsayac, ay, ayak, renk) is shared with the rest of Waterfall.
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Partial Module Waterfall
    Sub grafikyenile(ByVal grafx As Excel.Chart)
        ' The sheet name is quoted so names containing spaces still resolve in the formula.
        sonalan(wfsayac)(2)(1) = "=+'" & ilksayfa(wfsayac).Name & "'!" + ilkalan(wfsayac)(2)(ilkalan(wfsayac).Rows.Count).address

        ' The formatted block starts three columns left of sonalan and runs one row and one column
        ' past its end.
        Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Worksheets("…").Cells(sonalan(wfsayac).Row, sonalan(wfsayac).Column - 3), Globals.ThisAddIn.Application.Worksheets("…").Cells(sonalan(wfsayac).Row + sonalan(wfsayac).Rows.Count, sonalan(wfsayac).Column + sonalan(wfsayac).Columns.Count)).NumberFormat = ilkalan(wfsayac)(2)(2).numberformat
        Dim i As Integer
        ' A series setting overrides its points' own, so the series is made visible before the
        ' points are hidden or shown.
        grafx.SeriesCollection(1).Fill.Visible = MsoTriState.msoTrue
        ' The first and last rows of sonalan are left out of this per-point styling.
        For i = 2 To sonalan(wfsayac).Rows.Count - 1
            grafx.SeriesCollection(1).Points(i).Fill.Visible = MsoTriState.msoFalse
            grafx.SeriesCollection(2).Points(i).ApplyDataLabels()
            ' Point i maps to worksheet row sonalan.Row + i - 1, and its label shows the column-8
            ' cell of that row.
            grafx.SeriesCollection(2).Points(i).DataLabel.formula = "=…!" + Globals.ThisAddIn.Application.Worksheets("…").Cells(i + sonalan(wfsayac).Row - 1, 8).address
            grafx.SeriesCollection(1).Points(i).Format.Line.ForeColor.RGB = ColorTranslator.ToOle(rx1(wfsayac))
            ' A positive difference takes rx2; zero or negative takes rx3. renk keeps the choice
            ' for the series-1 bar below.
            If sonalan(wfsayac)(5)(i).value - sonalan(wfsayac)(4)(i).value > 0 Then
                grafx.SeriesCollection(2).Points(i).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx2(wfsayac))
                renk = rx2(wfsayac)
            Else
                grafx.SeriesCollection(2).Points(i).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx3(wfsayac))
                renk = rx3(wfsayac)
            End If
            If yenisayfa.Cells(sonalan(wfsayac).Row + i - 1, 10).value = "A" Or yenisayfa.Cells(sonalan(wfsayac).Row + i - 1, 10).value = "B" Then
                grafx.SeriesCollection(1).Points(i).Fill.Visible = MsoTriState.msoTrue
                grafx.SeriesCollection(1).Points(i).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(renk)
                grafx.SeriesCollection(1).Points(i).Format.Line.visible = MsoTriState.msoTrue
            Else
                grafx.SeriesCollection(1).Points(i).Fill.Visible = MsoTriState.msoFalse
                grafx.SeriesCollection(1).Points(i).Format.Line.visible = MsoTriState.msoFalse
            End If
        Next
        For ay = 1 To ilkalan(wfsayac).Columns.Count - 2 'kutuları yeni etikete göre ayarlıyoruz.
            ' Example: with 5 source rows and 4 columns, ayak(1)=5 and ayak(2)=5+4*1=9, so the
            ' points are spaced Rows.Count-1 apart.
            If ay = 1 Then
                ayak(ay) = ilkalan(wfsayac).Rows.Count
            Else
                ayak(ay) = ayak(1) + (ilkalan(wfsayac).Rows.Count - 1) * (ay - 1)
            End If
        Next
        For j As Integer = 1 To ilkalan(wfsayac).Columns.Count - 2
            With grafx
                .SeriesCollection(1).Points(ayak(j)).Fill.Visible = MsoTriState.msoTrue '1.yığın görünür
                .SeriesCollection(1).Points(ayak(j)).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx1(wfsayac))
                .SeriesCollection(1).Points(ayak(j)).Format.Line.Visible = MsoTriState.msoTrue
                .SeriesCollection(1).Points(ayak(j)).Format.Line.ForeColor.RGB = RGB(0, 0, 0)
                .SeriesCollection(1).Points(ayak(j)).ApplyDataLabels()
                ' The series-2 label is removed here so only the white series-1 label shows.
                .SeriesCollection(2).Points(ayak(j)).hasdatalabel = False
                .SeriesCollection(1).Points(ayak(j)).DataLabel.Format.TextFrame2.TextRange.Font.Fill.ForeColor.RGB = RGB(255, 255, 255)
                If .SeriesCollection(1).DataLabels.Position = Excel.XlDataLabelPosition.xlLabelPositionInsideEnd Then
                    .SeriesCollection(1).points(ayak(j)).DataLabel.ShowCategoryName = True
                End If

            End With
        Next
        ' ay is module-level, so it is reset here for the next call.
        ay = 0
    End Sub
End Module
