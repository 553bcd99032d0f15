' Refreshes a waterfall chart for the entry chosen by wfsayac, in two steps. tabloyenile2 copies
' labels and numbers from the yazilar and sayilar arrays into the output range sonalan.
' grafikyenile2 reads that range back to style the chart, so it should run after the table
' refresh. Series 2 points get a data label linked to column 4 and a color chosen by that cell's
' sign. Series 1 points are hidden except the first, the last and rows tagged "A" or "B".
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office
Imports Microsoft.Office.Core.MsoTriState

Module Waterfall
    ''' <summary>
    ''' Color chosen for the current series 2 point, reused in the same loop pass for the matching
    ''' series 1 point.
    ''' </summary>
    Dim renk As Color
    Public Sub tabloyenile2()
        ' Input row a is written to output row a-1, so the first data row (input row 2) lands on
        ' output row 1.
        For a = 2 To ilkalan(wfsayac).Rows.Count
            sonalan(wfsayac)(1)(a - 1).value = yazilar(wfsayac, a, 1)
            sonalan(wfsayac)(2)(a - 1).value = sayilar(wfsayac, a, 3)
            sonalan(wfsayac)(3)(a - 1).value = sayilar(wfsayac, a, 4)
            ' Only middle rows, neither the first nor the last: a zero in column 4 becomes
            ' ±0.00123 with column 3's sign. For example, column 3 = -5 gives -0.00123.
            If (a > 2 And a < ilkalan(wfsayac).Rows.Count) Then
                If sayilar(wfsayac, a, 4) = 0 Then
                    If sayilar(wfsayac, a, 3) < 0 Then
                        sonalan(wfsayac)(3)(a - 1).value = -0.00123
                    Else
                        sonalan(wfsayac)(3)(a - 1).value = 0.00123
                    End If
                End If
            End If
            sonalan(wfsayac)(1)(a - 1).numberformat = ilkalan(wfsayac)(2)(2).numberformat
            sonalan(wfsayac)(2)(a - 1).numberformat = ilkalan(wfsayac)(2)(2).numberformat
            sonalan(wfsayac)(3)(a - 1).numberformat = ilkalan(wfsayac)(2)(2).numberformat
            sonalan(wfsayac)(4)(a - 1).numberformat = ilkalan(wfsayac)(2)(2).numberformat
        Next
        ' Output row 1 takes columns 4 and 3 of input row 2 in swapped order, overwriting what the
        ' loop wrote.
        sonalan(wfsayac)(2)(1).value = sayilar(wfsayac, 2, 4)
        sonalan(wfsayac)(3)(1).value = sayilar(wfsayac, 2, 3)
    End Sub
    Public Sub grafikyenile2(grafx As Microsoft.Office.Interop.Excel.Chart)
        For a = 2 To sonalan(wfsayac).Rows.Count - 1
            grafx.SeriesCollection(1).Points(a).Fill.Visible = msoFalse
            grafx.SeriesCollection(2).Points(a).ApplyDataLabels()
            grafx.SeriesCollection(2).Points(a).DataLabel.formula = "=…!" + sonalan(wfsayac)(4)(a + 1).address
            ' Positive values take rx2, while zero and negative values take rx3.
            If sonalan(wfsayac)(4)(a + 1).value > 0 Then
                grafx.SeriesCollection(2).Points(a).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx2(wfsayac))
                renk = rx2(wfsayac)
            Else
                grafx.SeriesCollection(2).Points(a).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx3(wfsayac))
                renk = rx3(wfsayac)
            End If
            ' Tagged rows show their series 1 point in the same color as series 2, with a black
            ' 1-point outline.
            If (yazilar(wfsayac, a + 1, 2) = "A" Or yazilar(wfsayac, a + 1, 2) = "B") And a > 1 Then
                grafx.SeriesCollection(1).Points(a).Fill.Visible = msoTrue
                grafx.SeriesCollection(1).Points(a).format.fill.ForeColor.rgb = ColorTranslator.ToOle(renk)
                grafx.SeriesCollection(1).Points(a).Format.Line.visible = msoTrue
                grafx.SeriesCollection(1).Points(a).Format.Line.forecolor.rgb = RGB(0, 0, 0)
                grafx.SeriesCollection(1).Points(a).Format.Line.transparency = 0
                grafx.SeriesCollection(1).Points(a).Format.Line.weight = 1
            Else
                grafx.SeriesCollection(1).Points(a).Fill.Visible = msoFalse
                grafx.SeriesCollection(1).Points(a).Format.Line.visible = msoFalse
            End If
        Next
        ' The first and last series 1 points are always shown in rx1, whatever the loop set.
        grafx.SeriesCollection(1).Points(1).Fill.Visible = msoTrue
        grafx.SeriesCollection(1).Points(1).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx1(wfsayac))
        grafx.SeriesCollection(1).Points(sonalan(wfsayac).Rows.Count).Fill.Visible = msoTrue
        grafx.SeriesCollection(1).Points(sonalan(wfsayac).Rows.Count).Format.Fill.ForeColor.RGB = ColorTranslator.ToOle(rx1(wfsayac))
    End Sub
End Module
