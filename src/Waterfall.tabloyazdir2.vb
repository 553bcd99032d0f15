' Writes one waterfall table, indexed by wfsayac, onto a worksheet: three colours go to row
' wfsayac as ARGB strings, and each source row's label and two values go to columns K–M below row
' sira. Values come from the shared arrays sayilar and yazilar, and the written range and its
' sheet are saved in sonalan and sonsayfa.
Imports Microsoft.Office.Interop

Imports VB = Microsoft.VisualBasic
Partial Module Waterfall
    Private Sub tabloyazdir2()
        ' The first data row takes column 3 from source cell (2,2) and has its column 4 zeroed.
        sayilar(wfsayac, 2, 3) = ilkalan(wfsayac)(2)(2).value
        sayilar(wfsayac, 2, 4) = 0
        yenisayfa.Activate()
        Globals.ThisAddIn.Application.Worksheets("…").Cells(wfsayac, 5).value = rx1(wfsayac).ToArgb.ToString()
        Globals.ThisAddIn.Application.Worksheets("…").Cells(wfsayac, 6).value = rx2(wfsayac).ToArgb.ToString()
        Globals.ThisAddIn.Application.Worksheets("…").Cells(wfsayac, 7).value = rx3(wfsayac).ToArgb.ToString()
        For i = 2 To ilkalan(wfsayac).Rows.Count
            ' Source row i lands on sheet row sira+i-1, so with sira=10 row 2 goes to row 11.
            Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i - 1, 11) = yazilar(wfsayac, i, 1)
            Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i - 1, 12) = sayilar(wfsayac, i, 3)
            Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i - 1, 13) = sayilar(wfsayac, i, 4)
            ' Only rows strictly between the first data row and the last one are checked.
            If (i > 2) And (i < ilkalan(wfsayac).Rows.Count) Then
                ' A zero column-4 value is written as ±0.00123, signed like the column-3 value.
                If sayilar(wfsayac, i, 4) = 0 Then
                    If sayilar(wfsayac, i, 3) < 0 Then
                        Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i - 1, 13) = -0.00123
                    Else
                        Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i - 1, 13) = 0.00123
                    End If
                End If
            End If
            Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i - 1, 12).numberformat = ilkalan(wfsayac)(2)(2).numberformat
            Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + i - 1, 13).numberformat = ilkalan(wfsayac)(2)(2).numberformat
        Next
        ' The range starts at column 11 and ends at column Columns.Count+12, so a 3-column source
        ' ends at column 15.
        sonalan(wfsayac) = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + 1, 11), Globals.ThisAddIn.Application.Worksheets("…").Cells(sira + (ilkalan(wfsayac).Rows.Count) - 1, ilkalan(wfsayac).Columns.Count + 12))
        sonsayfa(wfsayac) = Globals.ThisAddIn.Application.Worksheets("…")
    End Sub
End Module
