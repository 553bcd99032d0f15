' Turns the cells selected in Excel into waterfall charts, keeping each chart's source range,
' sheets and colors in module-level arrays indexed by a running counter. kontrol checks the
' selection and takes the next slot. It then calls sayfayap, so wfsayfa and yenisayfa are set
' before the table and chart steps run. Two-column tables take the adim2, tabloyazdir2, grafik2
' path. Wider ones repeat adim1 and tabloyazdir once for each column beyond the first two, then
' draw with grafik.
Imports System.Windows.Forms
Imports System.Drawing
Imports Microsoft.Office.Interop.Excel
Partial Module Waterfall
    Dim sira As Integer
    Dim satirsayisi, formulno As Integer
    Dim wfsayfa As Worksheet
    Dim yenisayfa As Worksheet
    Private WithEvents graf1 As Chart, graf2 As Chart, graf3 As Chart, graf4 As Chart, graf5 As Chart, graf6 As Chart, graf7 As Chart, graf8 As Chart, graf9 As Chart, graf10 As Chart, graf11 As Chart, graf12 As Chart, graf13 As Chart, graf14 As Chart, graf15 As Chart, graf16 As Chart, graf17 As Chart, graf18 As Chart, graf19 As Chart, graf20 As Chart, graf21 As Chart, graf22 As Chart, graf23 As Chart, graf24 As Chart, graf25 As Chart, graf26 As Chart, graf27 As Chart, graf28 As Chart, graf29 As Chart, graf30 As Chart, graf31 As Chart, graf32 As Chart, graf33 As Chart, graf34 As Chart, graf35 As Chart, graf36 As Chart, graf37 As Chart, graf38 As Chart, graf39 As Chart, graf40 As Chart, graf41 As Chart, graf42 As Chart, graf43 As Chart, graf44 As Chart, graf45 As Chart, graf46 As Chart, graf47 As Chart, graf48 As Chart, graf49 As Chart
    ''' <summary>
    ''' Arrays with upper bound 49 hold indices 0 to 49. wfsayac is raised before use, so slots run
    ''' from 1 to 49 and index 0 stays empty.
    ''' </summary>
    Dim ilkalan(49) As Range
    Dim sonalan(49) As Range
    Dim rx1(49) As Color, rx2(49) As Color, rx3(49) As Color
    Dim isaretler(49) As Range
    Dim ayak(20) As Integer
    Dim ay As Integer = 0
    Dim ilksira As Integer = 0
    Dim graf(49) As Chart
    Dim wfsayac As Integer = 0
    Dim sayilar(49, 100, 100) As Double
    Dim yazilar(49, 100, 3) As String
    Dim sonsayfa(49) As Worksheet, ilksayfa(49) As Worksheet

    Public Sub kontrol()
        Dim a As Boolean = True
        ' The counter is checked before it is raised, so at 48 one more table is accepted and
        ' fills slot 49.
        If wfsayac < 49 Then
            If Globals.ThisAddIn.Application.Selection.columns.count > 1 And Globals.ThisAddIn.Application.Selection.rows.count > 2 Then
                wfsayac = wfsayac + 1
                ilkalan(wfsayac) = Globals.ThisAddIn.Application.Selection
                ' If check1 throws, the selection is treated as not valid.
                Try
                    a = Ek1.check1(ilkalan(wfsayac), "wf")
                Catch ex As Exception
                    a = False
                End Try
                If a = True Then
                    rx1(wfsayac) = DialogWF.renkwf1
                    rx2(wfsayac) = DialogWF.renkwf2
                    rx3(wfsayac) = DialogWF.renkwf3
                    ilksayfa(wfsayac) = Globals.ThisAddIn.Application.ActiveSheet
                    sayfayap()
                    ' Adding a worksheet makes it the active sheet, so the source sheet is
                    ' selected again after sayfayap.
                    ilksayfa(wfsayac).Select()
                    ' A five-column selection runs the loop for i = 1 to 3 and passes 3 to grafik,
                    ' while a two-column selection takes this branch.
                    If ilkalan(wfsayac).Columns.Count < 3 Then
                        adim2()
                        tabloyazdir2()
                        grafik2()
                    Else
                        For i = 1 To ilkalan(wfsayac).Columns.Count - 2

                            adim1(i)
                            tabloyazdir(i)
                        Next
                        grafik(ilkalan(wfsayac).Columns.Count - 2)
                    End If
                Else
                    ' A refused table gives its slot back.
                    wfsayac = wfsayac - 1
                    MsgBox("Non-numeric value for numeric field in Table", , "Data Table Error")
                End If
            Else
                MsgBox("Table must have at least 2 columns and 3 rows")
            End If
        Else
            MsgBox("Maximum 49 WFCharts")
        End If
    End Sub

    ''' <summary>
    ''' Points wfsayfa at the active sheet and yenisayfa at a named helper sheet, creating that
    ''' sheet when Ek1.varmi returns False.
    ''' </summary>
    Public Sub sayfayap()
        wfsayfa = Globals.ThisAddIn.Application.ActiveSheet
        If Ek1.varmi() = False Then
            yenisayfa = Globals.ThisAddIn.Application.Worksheets.Add()
            yenisayfa.Name = "…"
            ' A very hidden sheet can't be unhidden from Excel's own interface, only through code.
            yenisayfa.Visible = Microsoft.Office.Interop.Excel.XlSheetVisibility.xlSheetVeryHidden
            yenisayfa.Range("I1").Value = 0
            ' sira is reset only when the helper sheet is created; when the sheet already exists,
            ' sira keeps its current value.
            sira = 0
        Else
            yenisayfa = Globals.ThisAddIn.Application.Worksheets("…")
        End If
    End Sub
End Module
