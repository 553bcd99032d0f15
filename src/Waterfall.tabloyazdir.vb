' Copies one series of chart wfsayac's data from yazilar and sayilar into a helper sheet as rows
' in columns 10-13, and stores the chart's colours there. Series 1 writes every source row, while
' later series drop source row 1 and follow straight after the previous block. Each call adds the
' block's end row, counted from sira, to ayak through the shared counter ay. On the last series
' (column count minus 2), the whole written area is formatted and its ranges are stored, so calls
' must run for seri 1 upward with the same sira.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Module Waterfall

    Private Sub tabloyazdir(ByVal seri As Integer)
        ' Row wfsayac holds this chart's colours as ARGB integer text in columns 5-7 of the "…"
        ' helper sheet.
        Globals.ThisAddIn.Application.Worksheets("…").Cells(wfsayac, 5).Value = rx1(wfsayac).ToArgb.ToString
        Globals.ThisAddIn.Application.Worksheets("…").Cells(wfsayac, 6).Value = rx2(wfsayac).ToArgb.ToString
        Globals.ThisAddIn.Application.Worksheets("…").Cells(wfsayac, 7).Value = rx3(wfsayac).ToArgb.ToString

        ' ilksira takes sira so ayak entries come out relative; sira is not changed here, so the
        ' subtraction leaves only the block length.
        ilksira = sira

        If seri = 1 Then
            ' With seri=1 the row offset (seri-1)*rows is zero, so source row i lands on sheet row
            ' sira+i.
            For i As Integer = 1 To ilkalan(wfsayac).Rows.Count
                Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)), 11).Value = yazilar(wfsayac, i, 1)
                Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)), 12).Value = sayilar(wfsayac, i, 3)
                Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)), 13).Value = sayilar(wfsayac, i, 4)
                Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)), 10).Value = yazilar(wfsayac, i, 2)
                ' Only interior rows get the substitute below; the first and last rows keep column
                ' 13 as written.
                If i > 1 And i < ilkalan(wfsayac).Rows.Count Then
                    ' A zero in column 13 becomes 0.00123 or -0.00123, taking the sign of column
                    ' 12's value; an exact 0 in column 12 gives the positive one.
                    If sayilar(wfsayac, i, 4) = 0 Then
                        If sayilar(wfsayac, i, 3) < 0 Then
                            Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)), 13).Value = -0.00123
                        Else
                            Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)), 13).Value = 0.00123
                        End If
                    End If
                End If
            Next
            ay = ay + 1
            ' Rows written so far, relative to sira. With sira=10 and 5 rows, seri=1 gives 5 and
            ' seri=2 gives 9. ay is raised first, so ayak starts at index 1 and must be sized past
            ' ay.
            ayak(ay) = sira + ilkalan(wfsayac).Rows.Count + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)) - (seri - 1) - ilksira
        Else


            ' Later series skip source row 1 and shift up by seri-1 so each block follows the
            ' previous one. With sira=10 and 5 rows, seri=1 fills rows 11-15 and seri=2 fills 16-19.
            For i As Integer = 2 To ilkalan(wfsayac).Rows.Count
                Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)) - (seri - 1), 11).Value = yazilar(wfsayac, i, 1)
                Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)) - (seri - 1), 12).Value = sayilar(wfsayac, i, 3)
                Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)) - (seri - 1), 13).Value = sayilar(wfsayac, i, 4)
                Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)) - (seri - 1), 10).Value = yazilar(wfsayac, i, 2)
                ' The bound starts at 3, so this block's first row (source row 2) and its last row
                ' keep column 13 as written.
                If i > 2 And i < ilkalan(wfsayac).Rows.Count Then
                    If sayilar(wfsayac, i, 4) = 0 Then
                        If sayilar(wfsayac, i, 3) < 0 Then
                            Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)) - (seri - 1), 13).Value = -0.00123
                        Else
                            Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)) - (seri - 1), 13).Value = 0.00123
                        End If
                    End If
                End If
            Next
            ' Same end-row formula as the first branch; seri=2 with 5 rows gives 5+5-1=9, both
            ' blocks together.
            ay = ay + 1
            ayak(ay) = sira + ilkalan(wfsayac).Rows.Count + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)) - (seri - 1) - ilksira
        End If

        ' This runs only on the last series; with sira=10, 5 rows and 4 columns, seri=2 ends at
        ' row 19, so the ranges cover rows 11-19.
        If seri = ilkalan(wfsayac).Columns.Count - 2 Then


            isaretler(wfsayac) = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + 1, 10), Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + ilkalan(wfsayac).Rows.Count + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)) - (seri - 1), 10))
            ' Columns 11-15 of all blocks take the number format of the source range's row 2,
            ' column 2 cell.
            Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + 1, 11), Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + ilkalan(wfsayac).Rows.Count + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)) - (seri - 1), 15)).NumberFormat = ilkalan(wfsayac).Item(2)(2).numberformat
            sonalan(wfsayac) = Globals.ThisAddIn.Application.Worksheets("…").Range(Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + 1, 11), Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + ilkalan(wfsayac).Rows.Count + ((seri - 1) * (ilkalan(wfsayac).Rows.Count)) - (seri - 1), 15))
            sonsayfa(wfsayac) = Globals.ThisAddIn.Application.Worksheets("…")

        End If

    End Sub

End Module
