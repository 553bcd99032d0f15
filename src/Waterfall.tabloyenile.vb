' Copies one table's text and numbers from the shared arrays yazilar and sayilar into the output
' range sonalan(wfsayac), stacking later series below the first, and mirrors each row's second
' text into column 10 of yenisayfa. The table is picked by the module-level wfsayac, and
' ilkalan(wfsayac) gives its row count.
Imports Microsoft.Office.Interop
Partial Module Waterfall

    ''' <summary>
    ''' seri 1 writes the whole first block. Any higher seri appends that series below it and skips
    ''' the table's first row.
    ''' </summary>
    Sub tabloyenile(seri As Integer)
        If seri = 1 Then
            For x1 = 1 To ilkalan(wfsayac).Rows.Count
                sonalan(wfsayac).Cells(x1, 1) = yazilar(wfsayac, x1, 1)
                sonalan(wfsayac).Cells(x1, 2) = sayilar(wfsayac, x1, 3)
                sonalan(wfsayac).Cells(x1, 3) = sayilar(wfsayac, x1, 4)
                ' Column 10 is an absolute sheet column, so the row is shifted by the block's top
                ' row: if sonalan starts at sheet row 4, x1=1 lands on row 4.
                yenisayfa.Cells(sonalan(wfsayac).Row - 1 + x1, 10) = yazilar(wfsayac, x1, 2)
                ' Only inner rows are changed. When the fourth value is zero, column 3 gets a tiny
                ' nonzero value with the sign of the third value, so a third value of -5 gives
                ' -0.00123.
                If x1 > 1 And x1 < ilkalan(wfsayac).Rows.Count Then
                    If sayilar(wfsayac, x1, 4) = 0 Then
                        If sayilar(wfsayac, x1, 3) < 0 Then
                            sonalan(wfsayac).Cells(x1, 3) = -0.00123
                        Else
                            sonalan(wfsayac).Cells(x1, 3) = 0.00123
                        End If
                    End If
                End If
            Next
        Else
            For x1 = 2 To ilkalan(wfsayac).Rows.Count
                ' The offset is (seri-1)*(n-1). With 5 rows, seri=2 writes table rows 2-5 into block
                ' rows 6-9, right after block one.
                sonalan(wfsayac).Cells(x1 + (seri - 1) * ilkalan(wfsayac).Rows.Count - (seri - 1), 1) = yazilar(wfsayac, x1, 1)
                sonalan(wfsayac).Cells(x1 + (seri - 1) * ilkalan(wfsayac).Rows.Count - (seri - 1), 2) = sayilar(wfsayac, x1, 3)
                sonalan(wfsayac).Cells(x1 + (seri - 1) * ilkalan(wfsayac).Rows.Count - (seri - 1), 3) = sayilar(wfsayac, x1, 4)
                yenisayfa.Cells(sonalan(wfsayac).Row - 1 + x1 + (seri - 1) * ilkalan(wfsayac).Rows.Count - (seri - 1), 10) = yazilar(wfsayac, x1, 2)
                ' The first appended row (x1=2) is excluded here as well as the last, so only
                ' table rows 3 to n-1 get the zero replacement.
                If x1 > 2 And x1 < ilkalan(wfsayac).Rows.Count Then
                    If sayilar(wfsayac, x1, 4) = 0 Then
                        If sayilar(wfsayac, x1, 3) < 0 Then
                            sonalan(wfsayac).Cells(x1 + (seri - 1) * ilkalan(wfsayac).Rows.Count - (seri - 1), 3) = -0.00123
                        Else
                            sonalan(wfsayac).Cells(x1 + (seri - 1) * ilkalan(wfsayac).Rows.Count - (seri - 1), 3) = 0.00123
                        End If
                    End If
                End If
            Next
        End If

    End Sub
End Module
