' Builds waterfall data for the table range ilkalan(wfsayac) and refreshes its result sheet and
' chart. Every routine here reads and writes the shared arrays yazilar and sayilar through the
' module-level index wfsayac, which hadi points at one waterfall and then restores. For tables
' with more than two columns, adim1 turns each pair of adjacent value columns into steps, a
' running total, crossing marks and per-step bar values. formulno carries over from one step to
' the next, so steps must be computed in order from slot 2 down.
Imports Excel = Microsoft.Office.Interop.Excel
Partial Module Waterfall

    Public Sub hadi(ByVal wfs As Integer, ByVal grf As Excel.Chart)
        Dim sonuc As Boolean = True
        ' The caller's wfsayac is saved so every exit path can restore it, since the helpers take
        ' the index from it rather than from a parameter.
        Dim wfsayac2 As Integer = wfsayac
        wfsayac = wfs
        Try
            ' An exception from the check counts as a failed check, so the refresh is skipped and
            ' the error box is shown.
            sonuc = Ek1.check1(ilkalan(wfsayac), "wf")
        Catch ex As Exception
            sonuc = False
        End Try
        If sonuc Then
            ilksayfa(wfsayac).Activate()
            ' Turns Excel events off so cell writes made during the refresh do not fire event
            ' handlers. Finally turns them on again even when the refresh fails.
            Globals.ThisAddIn.Application.EnableEvents = False
            Try
                If ilkalan(wfsayac).Columns.Count > 2 Then
                    ' Each adjacent pair of value columns (seri+1, seri+2) gives one pass, so three
                    ' columns give one pass and four give two.
                    For w = 1 To ilkalan(wfsayac).Columns.Count - 2
                        ' adim1(w) fills the arrays for pass w before tabloyenile(w) runs. The
                        ' chart is refreshed once, after all passes.
                        adim1(w)
                        sonsayfa(wfsayac).Activate()
                        tabloyenile(w)
                    Next
                    grafikyenile(grf)
                Else
                    adim2()
                    sonsayfa(wfsayac).Activate()
                    tabloyenile2()
                    grafikyenile2(grf)
                End If
            Finally
                Globals.ThisAddIn.Application.EnableEvents = True
                wfsayac = wfsayac2
            End Try
            ' wfs is used here because wfsayac already holds the caller's value again.
            ilksayfa(wfs).Activate()
        Else
            wfsayac = wfsayac2
            MsgBox("Non-numeric value for numeric field in Table", , "Data Table Error")
        End If
    End Sub

    Public Sub adim1(ByVal seri As Integer)
        satirsayisi = ilkalan(wfsayac).Rows.Count
        ' Slots 2 to satirsayisi-1 are the steps. Slot 1 is the start bar and slot satirsayisi is
        ' the end bar.
        For w = 2 To satirsayisi - 1
            yazilar(wfsayac, w, 1) = ilkalan(wfsayac).Item(1)(w).value
        Next
        ' The last row holds the totals and row 1 the headers, so each end label joins the last
        ' row's first cell with a compared column's header.
        yazilar(wfsayac, 1, 1) = ilkalan(wfsayac).Item(1)(satirsayisi).value.ToString & " " & ilkalan(wfsayac).Item(seri + 1)(1).value.ToString
        yazilar(wfsayac, satirsayisi, 1) = ilkalan(wfsayac).Item(1)(satirsayisi).value.ToString & " " & ilkalan(wfsayac).Item(seri + 2)(1).value.ToString
        sayilar(wfsayac, 1, 1) = 0
        'hesaplamalar
        sayilar(wfsayac, 1, 2) = (ilkalan(wfsayac).Item(seri + 1)(satirsayisi).value)
        For w = 2 To satirsayisi - 1
            ' Each step is the change from column seri+1 to column seri+2 in its row; for example,
            ' 20 then 16 gives -4.
            sayilar(wfsayac, w, 1) = (ilkalan(wfsayac).Item(seri + 2)(w).value - ilkalan(wfsayac).Item(seri + 1)(w).value)
        Next
        For w = 1 To satirsayisi
            yazilar(wfsayac, w, 2) = "-"
        Next
        For w = 2 To satirsayisi - 1
            ' The running total starts from the start total in slot 1. A start of 10 with steps
            ' -4, -9 and +5 gives 10, 6, -3, 2.
            sayilar(wfsayac, w, 2) = sayilar(wfsayac, w - 1, 2) + sayilar(wfsayac, w, 1)
        Next
        sayilar(wfsayac, 1, 3) = (ilkalan(wfsayac).Item(seri + 1)(satirsayisi).value)
        sayilar(wfsayac, satirsayisi, 3) = (ilkalan(wfsayac).Item(seri + 2)(satirsayisi).value)
        For w = 2 To satirsayisi - 1
            ' A negative product means the total changed sign. In the example, slot 3 (6 to -3)
            ' gets B and slot 4 (-3 to 2) gets A. Reaching or leaving exactly zero gives a product
            ' of zero and is not marked.
            If sayilar(wfsayac, w, 2) * sayilar(wfsayac, w - 1, 2) < 0 Then
                If sayilar(wfsayac, w, 2) > 0 Then
                    yazilar(wfsayac, w, 2) = "A"
                Else
                    yazilar(wfsayac, w, 2) = "B"
                End If
            End If
        Next
        ' formul secimi
        For w = 2 To satirsayisi - 1
            ' The step size takes the sign of the running total, so a total of exactly zero gives
            ' a negative value.
            If sayilar(wfsayac, w, 2) > 0 Then
                sayilar(wfsayac, w, 4) = Math.Abs(sayilar(wfsayac, w, 1))
            Else
                sayilar(wfsayac, w, 4) = -Math.Abs(sayilar(wfsayac, w, 1))
            End If
        Next
        ' formulno picks the formula for each step, and each formula sets the next state: 4 then 3
        ' for plain steps, and 1, 2, 3 after a crossing. Later tests override earlier ones, so 6
        ' beats 5 and 5 beats 1.
        formulno = 4
        For w = 2 To satirsayisi - 1
            If yazilar(wfsayac, w, 2) <> "-" Then
                formulno = 1
            End If
            If sayilar(wfsayac, w - 1, 2) = 0 Then
                formulno = 5
            End If
            If sayilar(wfsayac, w, 2) = 0 Then
                If sayilar(wfsayac, w - 1, 2) > 0 Then
                    formulno = 6
                End If
            End If
            ' formulno is not reset per step, so formul3 stays chosen until a crossing or a zero
            ' total changes it.
            Select Case formulno
                Case 1
                    formul1(w)
                Case 2
                    formul2(w)
                Case 3
                    formul3(w)
                Case 4
                    formulx(w)
                Case 5
                    formuly(w)
                Case 6
                    formulz(w)
            End Select
        Next
    End Sub

    Public Sub formul1(ByVal i As Integer)
        ' At a crossing, column 3 holds the previous total and column 4 the new one; going from 10
        ' to -5 gives 10 and -5.
        sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 2)
        sayilar(wfsayac, i, 4) = sayilar(wfsayac, i, 2)
        formulno = 2
    End Sub
    Public Sub formul2(ByVal i As Integer)
        ' Column 3 takes the previous column 4, adding the step only when it moves against the
        ' previous total's sign. For example, a previous total of -5, a previous column 4 of -5
        ' and a step of -2 give -5.
        If sayilar(wfsayac, i - 1, 2) > 0 Then
            If sayilar(wfsayac, i, 1) < 0 Then
                sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 4) + sayilar(wfsayac, i, 1)
            Else
                sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 4)
            End If
        Else
            If sayilar(wfsayac, i, 1) > 0 Then
                sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 4) + sayilar(wfsayac, i, 1)
            Else
                sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 4)
            End If
        End If
        formulno = 3
    End Sub
    Public Sub formul3(ByVal i As Integer)
        ' The signs of the previous total, the previous step and this step pick the formula. For
        ' example, a previous total of -7, a previous step of -2, previous columns 3 and 4 of -5
        ' and -2, a step of +1 and a column 4 of -1 give (-5 + -2) - (-1) = -6.
        If sayilar(wfsayac, i - 1, 2) > 0 Then
            If sayilar(wfsayac, i - 1, 1) < 0 Then
                If sayilar(wfsayac, i, 1) < 0 Then
                    sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 3) + sayilar(wfsayac, i, 1)
                Else
                    sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 3)
                End If
            Else
                If sayilar(wfsayac, i, 1) < 0 Then
                    sayilar(wfsayac, i, 3) = (sayilar(wfsayac, i - 1, 3) + sayilar(wfsayac, i - 1, 4)) - sayilar(wfsayac, i, 4)
                Else
                    sayilar(wfsayac, i, 3) = (sayilar(wfsayac, i - 1, 3) + sayilar(wfsayac, i - 1, 4))
                End If
            End If
        Else
            If sayilar(wfsayac, i - 1, 1) > 0 Then
                If sayilar(wfsayac, i, 1) > 0 Then
                    sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 3) + sayilar(wfsayac, i, 1)
                Else
                    sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 3)
                End If
            Else
                If sayilar(wfsayac, i, 1) > 0 Then
                    sayilar(wfsayac, i, 3) = (sayilar(wfsayac, i - 1, 3) + sayilar(wfsayac, i - 1, 4)) - sayilar(wfsayac, i, 4)
                Else
                    sayilar(wfsayac, i, 3) = (sayilar(wfsayac, i - 1, 3) + sayilar(wfsayac, i - 1, 4))
                End If
            End If
        End If
    End Sub
    Public Sub formulx(ByVal i As Integer)
        ' Only a step against the previous total's sign moves column 3. From a start of 10, a step
        ' of -4 gives 6.
        If sayilar(wfsayac, i - 1, 2) > 0 Then
            If sayilar(wfsayac, i, 1) < 0 Then
                sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 3) + sayilar(wfsayac, i, 1)
            Else
                sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 3)
            End If
        Else
            If sayilar(wfsayac, i, 1) > 0 Then
                sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 3) + sayilar(wfsayac, i, 1)
            Else
                sayilar(wfsayac, i, 3) = sayilar(wfsayac, i - 1, 3)
            End If
        End If
        formulno = 3
    End Sub
    Public Sub formuly(ByVal i As Integer)
        ' This runs when the previous total is exactly zero, so column 3 starts again at 0.
        sayilar(wfsayac, i, 3) = 0
        formulno = 2
    End Sub
    Public Sub formulz(ByVal i As Integer)
        ' This runs when the total reaches zero from above. Column 4 becomes positive, which
        ' replaces the negative sign given to a zero total.
        sayilar(wfsayac, i, 3) = 0
        sayilar(wfsayac, i, 4) = Math.Abs(sayilar(wfsayac, i, 1))
        formulno = 2
    End Sub
End Module
