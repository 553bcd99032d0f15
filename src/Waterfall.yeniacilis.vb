' Rebuilds per-chart state from rows of a very hidden worksheet. Each row gives a slot number, a
' chart name, a source-range formula, a table-range formula and three colors. yeniacilis parses
' these into the module's slot-indexed arrays and binds the named embedded chart to the matching
' graf WithEvents variable. Once bound, a chart's Calculate event reaches hadi through its own
' handler, tagged with its slot. adim2 reads the source range of slot wfsayac, builds running
' totals and sign-change marks in yazilar and sayilar, and then picks a formul routine for each
' middle row. yeniacilis must run first, because the later code depends on the ilkalan, wfsayac
' and graf values it sets.
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core


Partial Module Waterfall

    ''' <summary>
    ''' Both blocks depend on Ek1.varmi. The first block finds the settings sheet, and the second
    ''' block reads up to 100 of its rows, stopping at the first row whose column A is empty.
    ''' </summary>
    Public Sub yeniacilis()
        Dim sayfasayisi, kaynaksonu, tablosonu, arti, unlem, grafiksayisi As Integer
        Dim adres, kaynakformul, tabloformul, sayfa, sayac, grafikadi As String
        If Ek1.varmi Then
            ' sayfasayisi is counted once here and reused later in the chart search, so a
            ' worksheet added after this point is not searched.
            sayfasayisi = Globals.ThisAddIn.Application.Worksheets.Count
            For i = 1 To sayfasayisi
                ' If no sheet has this name, yenisayfa is not set here, and the row reading below
                ' uses whatever value it already held.
                If Globals.ThisAddIn.Application.Worksheets(i).name = "…" Then
                    sira = Globals.ThisAddIn.Application.Worksheets(i).range("I1").value
                    yenisayfa = Globals.ThisAddIn.Application.Worksheets(i)
                    ' xlSheetVeryHidden keeps the settings sheet out of Excel's Unhide dialog, so
                    ' a user can only bring it back through code.
                    yenisayfa.Visible = Excel.XlSheetVisibility.xlSheetVeryHidden
                End If
            Next
        End If
        If Ek1.varmi Then
            For i = 1 To 100
                ' Setting i to 100 makes Next step it to 101 and end the loop, so rows after the
                ' first blank column-A cell are never read.
                If String.IsNullOrEmpty(yenisayfa.Cells(i, 1).value) Then
                    i = 100
                Else
                    ' Column A is the slot number. It indexes every per-slot array and selects
                    ' which graf variable receives the chart.
                    sayac = yenisayfa.Cells(i, 1).value
                    grafikadi = yenisayfa.Cells(i, 2).value
                    kaynakformul = yenisayfa.Cells(i, 3).formula
                    tabloformul = yenisayfa.Cells(i, 4).formula
                    ' wfsayac is shared module state, so when the loop ends it holds the slot of
                    ' the last row read, and adim2 works on that slot.
                    wfsayac = sayac
                    ' Columns E to G hold packed ARGB integers. An empty cell converts to 0, which
                    ' gives fully transparent black.
                    rx1(wfsayac) = Color.FromArgb(Convert.ToInt32(yenisayfa.Cells(i, 5).value))
                    rx2(wfsayac) = Color.FromArgb(Convert.ToInt32(yenisayfa.Cells(i, 6).value))
                    rx3(wfsayac) = Color.FromArgb(Convert.ToInt32(yenisayfa.Cells(i, 7).value))
                    ' kaynaksonu and tablosonu are last-character indexes, not lengths. The
                    ' Substring arithmetic below relies on this.
                    kaynaksonu = kaynakformul.Length - 1
                    tablosonu = tabloformul.Length - 1
                    ' Scanning starts at index 1, so the first character (the "=" of a formula) is
                    ' never matched. arti and unlem end on the last "+" and the last "!". They are
                    ' not reset per row, so a formula missing either character reuses the previous
                    ' row's position.
                    For j = 1 To kaynaksonu
                        If kaynakformul(j) = "+" Then
                            arti = j
                        End If
                        If kaynakformul(j) = "!" Then
                            unlem = j
                        End If
                    Next
                    ' Drops the first two characters of the table formula. For "=+A1:B5" (length
                    ' 7, tablosonu 6), Substring(2, 5) gives "A1:B5".
                    tabloformul = tabloformul.Substring(2, tablosonu - 1)
                    ' Worked example: for "=0+Data!A1:B5" (length 13, kaynaksonu 12), arti is 2 and
                    ' unlem is 7, which gives sheet "Data" and range "A1:B5". A sheet name that
                    ' itself contains "+" or "!" splits in the wrong place. A name with spaces comes
                    ' quoted, as in "=+'Sales data'!A1:B5", and loses its quotes.
                    sayfa = kaynakformul.Substring(arti + 1, unlem - arti - 1).Trim("'"c)
                    ' Takes everything after the last "!" up to the end of the formula.
                    adres = kaynakformul.Substring(unlem + 1, kaynaksonu - unlem)
                    ' The sheet is looked up by the parsed name, so the call fails if that sheet
                    ' has been renamed or deleted since the row was written.
                    ilksayfa(wfsayac) = Globals.ThisAddIn.Application.Worksheets(sayfa)
                    ilkalan(wfsayac) = Globals.ThisAddIn.Application.Worksheets(sayfa).range(adres)
                    ' The table range always resolves on the same fixed-name settings sheet,
                    ' whatever sheet the source range is on.
                    sonsayfa(wfsayac) = Globals.ThisAddIn.Application.Worksheets("…")
                    sonalan(wfsayac) = Globals.ThisAddIn.Application.Worksheets("…").range(tabloformul)
                    For j = 1 To sayfasayisi
                        ' ChartObjects covers only charts embedded in worksheets, so a chart on
                        ' its own chart sheet is never matched.
                        grafiksayisi = Globals.ThisAddIn.Application.Worksheets(j).chartobjects.count
                        If Not grafiksayisi = 0 Then
                            For k = 1 To grafiksayisi
                                ' Every sheet is searched without stopping early. If the name
                                ' appears more than once, the last match wins, and its sheet is
                                ' left active.
                                If Globals.ThisAddIn.Application.Worksheets(j).chartobjects(k).name = grafikadi Then
                                    Globals.ThisAddIn.Application.Worksheets(j).activate()
                                    ' Selecting the chart object makes it Application.ActiveChart,
                                    ' which is the only way the Select Case below obtains the
                                    ' Chart.
                                    Globals.ThisAddIn.Application.Worksheets(j).chartobjects(k).select()
                                    ' Assigning a WithEvents variable attaches its Calculate
                                    ' handler further down. A slot outside 1 to 49 matches no
                                    ' Case, so no chart is bound and no event is handled for it.
                                    Select Case wfsayac
                                        Case 1
                                            graf1 = Globals.ThisAddIn.Application.activechart
                                        Case 2
                                            graf2 = Globals.ThisAddIn.Application.activechart
                                        Case 3
                                            graf3 = Globals.ThisAddIn.Application.activechart
                                        Case 4
                                            graf4 = Globals.ThisAddIn.Application.activechart
                                        Case 5
                                            graf5 = Globals.ThisAddIn.Application.activechart
                                        Case 6
                                            graf6 = Globals.ThisAddIn.Application.activechart
                                        Case 7
                                            graf7 = Globals.ThisAddIn.Application.activechart
                                        Case 8
                                            graf8 = Globals.ThisAddIn.Application.activechart
                                        Case 9
                                            graf9 = Globals.ThisAddIn.Application.activechart
                                        Case 10
                                            graf10 = Globals.ThisAddIn.Application.activechart
                                        Case 11
                                            graf11 = Globals.ThisAddIn.Application.activechart
                                        Case 12
                                            graf12 = Globals.ThisAddIn.Application.activechart
                                        Case 13
                                            graf13 = Globals.ThisAddIn.Application.activechart
                                        Case 14
                                            graf14 = Globals.ThisAddIn.Application.activechart
                                        Case 15
                                            graf15 = Globals.ThisAddIn.Application.activechart
                                        Case 16
                                            graf16 = Globals.ThisAddIn.Application.activechart
                                        Case 17
                                            graf17 = Globals.ThisAddIn.Application.activechart
                                        Case 18
                                            graf18 = Globals.ThisAddIn.Application.activechart
                                        Case 19
                                            graf19 = Globals.ThisAddIn.Application.activechart
                                        Case 20
                                            graf20 = Globals.ThisAddIn.Application.activechart
                                        Case 21
                                            graf21 = Globals.ThisAddIn.Application.activechart
                                        Case 22
                                            graf22 = Globals.ThisAddIn.Application.activechart
                                        Case 23
                                            graf23 = Globals.ThisAddIn.Application.activechart
                                        Case 24
                                            graf24 = Globals.ThisAddIn.Application.activechart
                                        Case 25
                                            graf25 = Globals.ThisAddIn.Application.activechart
                                        Case 26
                                            graf26 = Globals.ThisAddIn.Application.activechart
                                        Case 27
                                            graf27 = Globals.ThisAddIn.Application.activechart
                                        Case 28
                                            graf28 = Globals.ThisAddIn.Application.activechart
                                        Case 29
                                            graf29 = Globals.ThisAddIn.Application.activechart
                                        Case 30
                                            graf30 = Globals.ThisAddIn.Application.activechart
                                        Case 31
                                            graf31 = Globals.ThisAddIn.Application.activechart
                                        Case 32
                                            graf32 = Globals.ThisAddIn.Application.activechart
                                        Case 33
                                            graf33 = Globals.ThisAddIn.Application.activechart
                                        Case 34
                                            graf34 = Globals.ThisAddIn.Application.activechart
                                        Case 35
                                            graf35 = Globals.ThisAddIn.Application.activechart
                                        Case 36
                                            graf36 = Globals.ThisAddIn.Application.activechart
                                        Case 37
                                            graf37 = Globals.ThisAddIn.Application.activechart
                                        Case 38
                                            graf38 = Globals.ThisAddIn.Application.activechart
                                        Case 39
                                            graf39 = Globals.ThisAddIn.Application.activechart
                                        Case 40
                                            graf40 = Globals.ThisAddIn.Application.activechart
                                        Case 41
                                            graf41 = Globals.ThisAddIn.Application.activechart
                                        Case 42
                                            graf42 = Globals.ThisAddIn.Application.activechart
                                        Case 43
                                            graf43 = Globals.ThisAddIn.Application.activechart
                                        Case 44
                                            graf44 = Globals.ThisAddIn.Application.activechart
                                        Case 45
                                            graf45 = Globals.ThisAddIn.Application.activechart
                                        Case 46
                                            graf46 = Globals.ThisAddIn.Application.activechart
                                        Case 47
                                            graf47 = Globals.ThisAddIn.Application.activechart
                                        Case 48
                                            graf48 = Globals.ThisAddIn.Application.activechart
                                        Case 49
                                            graf49 = Globals.ThisAddIn.Application.activechart
                                    End Select
                                End If
                            Next
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each handler passes its fixed slot number and its chart to hadi, so the number must match
    ''' the graf variable's index for hadi to read that slot's arrays.
    ''' </summary>
    Public Sub graf1_Calculate() Handles graf1.Calculate
        hadi(1, graf1)
    End Sub
    Public Sub graf2_Calculate() Handles graf2.Calculate
        hadi(2, graf2)
    End Sub
    Public Sub graf3_Calculate() Handles graf3.Calculate
        hadi(3, graf3)
    End Sub
    Public Sub graf4_Calculate() Handles graf4.Calculate
        hadi(4, graf4)
    End Sub
    Public Sub graf5_Calculate() Handles graf5.Calculate
        hadi(5, graf5)
    End Sub
    Public Sub graf6_Calculate() Handles graf6.Calculate
        hadi(6, graf6)
    End Sub
    Public Sub graf7_Calculate() Handles graf7.Calculate
        hadi(7, graf7)
    End Sub
    Public Sub graf8_Calculate() Handles graf8.Calculate
        hadi(8, graf8)
    End Sub
    Public Sub graf9_Calculate() Handles graf9.Calculate
        hadi(9, graf9)
    End Sub
    Public Sub graf10_Calculate() Handles graf10.Calculate
        hadi(10, graf10)
    End Sub
    Public Sub graf11_Calculate() Handles graf11.Calculate
        hadi(11, graf11)
    End Sub
    Public Sub graf12_Calculate() Handles graf12.Calculate
        hadi(12, graf12)
    End Sub
    Public Sub graf13_Calculate() Handles graf13.Calculate
        hadi(13, graf13)
    End Sub
    Public Sub graf14_Calculate() Handles graf14.Calculate
        hadi(14, graf14)
    End Sub
    Public Sub graf15_Calculate() Handles graf15.Calculate
        hadi(15, graf15)
    End Sub
    Public Sub graf16_Calculate() Handles graf16.Calculate
        hadi(16, graf16)
    End Sub
    Public Sub graf17_Calculate() Handles graf17.Calculate
        hadi(17, graf17)
    End Sub
    Public Sub graf18_Calculate() Handles graf18.Calculate
        hadi(18, graf18)
    End Sub
    Public Sub graf19_Calculate() Handles graf19.Calculate
        hadi(19, graf19)
    End Sub
    Public Sub graf20_Calculate() Handles graf20.Calculate
        hadi(20, graf20)
    End Sub
    Public Sub graf21_Calculate() Handles graf21.Calculate
        hadi(21, graf21)
    End Sub
    Public Sub graf22_Calculate() Handles graf22.Calculate
        hadi(22, graf22)
    End Sub
    Public Sub graf23_Calculate() Handles graf23.Calculate
        hadi(23, graf23)
    End Sub
    Public Sub graf24_Calculate() Handles graf24.Calculate
        hadi(24, graf24)
    End Sub
    Public Sub graf25_Calculate() Handles graf25.Calculate
        hadi(25, graf25)
    End Sub
    Public Sub graf26_Calculate() Handles graf26.Calculate
        hadi(26, graf26)
    End Sub
    Public Sub graf27_Calculate() Handles graf27.Calculate
        hadi(27, graf27)
    End Sub
    Public Sub graf28_Calculate() Handles graf28.Calculate
        hadi(28, graf28)
    End Sub
    Public Sub graf29_Calculate() Handles graf29.Calculate
        hadi(29, graf29)
    End Sub
    Public Sub graf30_Calculate() Handles graf30.Calculate
        hadi(30, graf30)
    End Sub
    Public Sub graf31_Calculate() Handles graf31.Calculate
        hadi(31, graf31)
    End Sub
    Public Sub graf32_Calculate() Handles graf32.Calculate
        hadi(32, graf32)
    End Sub
    Public Sub graf33_Calculate() Handles graf33.Calculate
        hadi(33, graf33)
    End Sub
    Public Sub graf34_Calculate() Handles graf34.Calculate
        hadi(34, graf34)
    End Sub
    Public Sub graf35_Calculate() Handles graf35.Calculate
        hadi(35, graf35)
    End Sub
    Public Sub graf36_Calculate() Handles graf36.Calculate
        hadi(36, graf36)
    End Sub
    Public Sub graf37_Calculate() Handles graf37.Calculate
        hadi(37, graf37)
    End Sub
    Public Sub graf38_Calculate() Handles graf38.Calculate
        hadi(38, graf38)
    End Sub
    Public Sub graf39_Calculate() Handles graf39.Calculate
        hadi(39, graf39)
    End Sub
    Public Sub graf40_Calculate() Handles graf40.Calculate
        hadi(40, graf40)
    End Sub
    Public Sub graf41_Calculate() Handles graf41.Calculate
        hadi(41, graf41)
    End Sub
    Public Sub graf42_Calculate() Handles graf42.Calculate
        hadi(42, graf42)
    End Sub
    Public Sub graf43_Calculate() Handles graf43.Calculate
        hadi(43, graf43)
    End Sub
    Public Sub graf44_Calculate() Handles graf44.Calculate
        hadi(44, graf44)
    End Sub
    Public Sub graf45_Calculate() Handles graf45.Calculate
        hadi(45, graf45)
    End Sub
    Public Sub graf46_Calculate() Handles graf46.Calculate
        hadi(46, graf46)
    End Sub
    Public Sub graf47_Calculate() Handles graf47.Calculate
        hadi(47, graf47)
    End Sub
    Public Sub graf48_Calculate() Handles graf48.Calculate
        hadi(48, graf48)
    End Sub
    Public Sub graf49_Calculate() Handles graf49.Calculate
        hadi(49, graf49)
    End Sub
    ''' <summary>
    ''' Works on slot wfsayac, whichever slot was set last. The range's first column holds labels
    ''' and its second holds values. Row 1 is skipped, and the last row satirsayisi is the total.
    ''' </summary>
    Public Sub adim2()
        ' carp has upper bounds of 50, so a source range with more than 50 rows overflows the
        ' array in the loop below.
        Dim carp(50, 2) As Double
        ' Calling (1)(j) on the range steps j cells down from its first cell. When the range is
        ' two columns wide, (2) is row 1 of column 2, so (2)(j) is row j of the value column.
        satirsayisi = ilkalan(wfsayac).Rows.Count
        For j = 2 To satirsayisi - 1
            ' Only the middle rows are copied here. The total row's label is read separately at
            ' the end.
            yazilar(wfsayac, j, 1) = ilkalan(wfsayac)(1)(j).value
        Next
        For j = 2 To satirsayisi
            ' Column 1 of carp is always zero, so sayilar column 1 ends up equal to the row's
            ' value.
            carp(j, 1) = 0
            carp(j, 2) = ilkalan(wfsayac)(2)(j).value
        Next
        ' Only this label goes through ToString. A non-text total label becomes text, and an empty
        ' cell (Nothing) fails here.
        yazilar(wfsayac, satirsayisi, 1) = ilkalan(wfsayac)(1)(satirsayisi).value.ToString
        For j = 2 To satirsayisi - 1
            sayilar(wfsayac, j, 1) = carp(j, 2) - carp(j, 1)
        Next
        ' Every row, including row 1 and the total row, starts as "-". The loop below then
        ' overwrites only the middle rows where the sign changes.
        For j = 1 To satirsayisi
            yazilar(wfsayac, j, 2) = "-"
        Next
        For j = 2 To satirsayisi - 1
            ' Column 2 is a running total. Row 1 is not written in this method, so the sum starts
            ' from whatever sayilar(wfsayac, 1, 2) already holds. For values 10, -15 and 8 in rows
            ' 2 to 4, with row 1 at 0, the totals are 10, -5 and 3.
            sayilar(wfsayac, j, 2) = sayilar(wfsayac, j - 1, 2) + sayilar(wfsayac, j, 1)
        Next
        ' The total row's value is stored as read in column 3, not recomputed from the running
        ' total.
        sayilar(wfsayac, satirsayisi, 3) = ilkalan(wfsayac)(2)(satirsayisi).value
        For j = 2 To satirsayisi - 1
            ' A strictly negative product means the running total changed sign. Touching zero does
            ' not count. With totals 10, -5 and 3, row 3 becomes "B", row 4 becomes "A", and row 2
            ' stays "-" because 10 times 0 is 0.
            If sayilar(wfsayac, j, 2) * sayilar(wfsayac, j - 1, 2) < 0 Then
                If (sayilar(wfsayac, j, 2) > 0) Then
                    yazilar(wfsayac, j, 2) = "A"
                Else
                    yazilar(wfsayac, j, 2) = "B"
                End If
            End If
        Next
        For j = 2 To satirsayisi - 1
            ' Column 4 is the row's magnitude carrying the sign of the running total, not of the
            ' row itself. In the example, rows 2 to 4 get 10, -15 and 8.
            If (sayilar(wfsayac, j, 2) > 0) Then
                sayilar(wfsayac, j, 4) = Math.Abs(sayilar(wfsayac, j, 1))
            Else
                sayilar(wfsayac, j, 4) = -Math.Abs(sayilar(wfsayac, j, 1))
            End If
        Next
        ' formulno is set to 4 only once, before the loop, so a row that matches none of the tests
        ' below keeps the previous row's choice. Later tests override earlier ones.
        formulno = 4
        For k = 2 To satirsayisi - 1
            ' With the example rows, k = 2 stays "-" but has a zero total at row 1, so it gets
            ' formulno 5 (formuly). Rows k = 3 and k = 4 are marked, so they get formulno 1
            ' (formul1).
            If Not yazilar(wfsayac, k, 2) = "-" Then
                formulno = 1
            End If
            ' The total before row k is checked. A zero there, including an unset row 1, selects
            ' 5.
            If sayilar(wfsayac, k - 1, 2) = 0 Then
                formulno = 5
            End If
            ' This only catches a fall to zero from a positive total. Reaching zero from a
            ' negative total leaves formulno unchanged.
            If sayilar(wfsayac, k, 2) = 0 Then
                If sayilar(wfsayac, k - 1, 2) > 0 Then
                    formulno = 6
                End If
            End If
            ' Within this loop formulno only takes 4, 1, 5 or 6, so Cases 2 and 3 are never chosen
            ' here.
            Select Case formulno
                ' Each routine receives only the row index and works on its own from the shared
                ' arrays and wfsayac.
                Case 1
                    formul1(k)
                Case 2
                    formul2(k)
                Case 3
                    formul3(k)
                Case 4
                    formulx(k)
                Case 5
                    formuly(k)
                Case 6
                    formulz(k)
            End Select
        Next
    End Sub
End Module
