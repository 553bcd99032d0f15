' Formatting helpers for an Excel add-in act on the current selection. The formatting helpers
' check the host Excel version first and show a message instead when the check fails. check1
' checks that a range's cells hold numbers or dates in a layout chosen by a mode string, and in
' the gantt modes it also rewrites date cells in place. koru locks a worksheet, and varmi reports
' whether a sheet with a given name exists in the workbook.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel


Module Ek1

    Sub binler()

        ' And binds tighter than Or. Version is a string converted to a number here, so 14 passes
        ' through the second pair (14 < 100 and 14 < 15), while 15 fails both pairs and gets the
        ' message.
        If Globals.ThisAddIn.Application.Version > 100 And Globals.ThisAddIn.Application.Version < 150 Or Globals.ThisAddIn.Application.Version < 100 And Globals.ThisAddIn.Application.Version < 15 Then
            Globals.ThisAddIn.Application.Selection.NumberFormat = "#,##0"
        Else
            MsgBox("JalsaTia version designed for Excel 2007 and 2010")
        End If
    End Sub
    Sub virgul()

        If Globals.ThisAddIn.Application.Version > 100 And Globals.ThisAddIn.Application.Version < 150 Or Globals.ThisAddIn.Application.Version < 100 And Globals.ThisAddIn.Application.Version < 15 Then
            Globals.ThisAddIn.Application.Selection.NumberFormat = "#,##0.00"
        Else
            MsgBox("JalsaTia version designed for Excel 2007 and 2010")
        End If

    End Sub

    Sub ortawrap()
        If Globals.ThisAddIn.Application.Version > 100 And Globals.ThisAddIn.Application.Version < 150 Or Globals.ThisAddIn.Application.Version < 100 And Globals.ThisAddIn.Application.Version < 15 Then
            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.Selection.WrapText = True
        Else
            MsgBox("JalsaTia version designed for Excel 2007 and 2010")
        End If
    End Sub

    Sub sart()
        If Globals.ThisAddIn.Application.Version > 100 And Globals.ThisAddIn.Application.Version < 150 Or Globals.ThisAddIn.Application.Version < 100 And Globals.ThisAddIn.Application.Version < 15 Then
            ' Each new rule is moved to first priority right after it is added, so index 1 then
            ' refers to that rule when its font, fill and StopIfTrue are set. Without this, index
            ' 1 could point at an older rule.
            Globals.ThisAddIn.Application.Selection.FormatConditions.Add(Type:=Excel.XlFormatConditionType.xlCellValue, Operator:=Excel.XlFormatConditionOperator.xlGreater, Formula1:="=0")
            Globals.ThisAddIn.Application.Selection.FormatConditions(Globals.ThisAddIn.Application.Selection.FormatConditions.Count).SetFirstPriority()
            Globals.ThisAddIn.Application.Selection.FormatConditions(1).Font.Color = -16752384
            Globals.ThisAddIn.Application.Selection.FormatConditions(1).Interior.Color = 13561798
            Globals.ThisAddIn.Application.Selection.FormatConditions(1).StopIfTrue = False
            ' Added second and also raised to first, so the less-than-zero rule ends up ahead of
            ' the greater-than-zero rule.
            Globals.ThisAddIn.Application.Selection.FormatConditions.Add(Type:=Excel.XlFormatConditionType.xlCellValue, Operator:=Excel.XlFormatConditionOperator.xlLess, Formula1:="=0")
            Globals.ThisAddIn.Application.Selection.FormatConditions(Globals.ThisAddIn.Application.Selection.FormatConditions.Count).SetFirstPriority()
            Globals.ThisAddIn.Application.Selection.FormatConditions(1).Font.Color = -16383844
            Globals.ThisAddIn.Application.Selection.FormatConditions(1).Interior.Color = 13551615
            Globals.ThisAddIn.Application.Selection.FormatConditions(1).StopIfTrue = False
        Else
            MsgBox("JalsaTia version designed for Excel 2007 and 2010")
        End If
    End Sub
    Sub ortawrap2()
        If Globals.ThisAddIn.Application.Version > 100 And Globals.ThisAddIn.Application.Version < 150 Or Globals.ThisAddIn.Application.Version < 100 And Globals.ThisAddIn.Application.Version < 15 Then
            Globals.ThisAddIn.Application.Selection.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.Selection.WrapText = True
            Globals.ThisAddIn.Application.Selection.interior.color = RGB(255, 255, 0)
            Globals.ThisAddIn.Application.Selection.Borders.linestyle = Excel.XlLineStyle.xlContinuous
        Else
            MsgBox("JalsaTia version designed for Excel 2007 and 2010")
        End If
    End Sub
    ''' <summary>
    ''' Returns False if any checked cell fails its test, otherwise True. An empty or header-only
    ''' range returns True. The loops never stop early, so every row is visited even after a
    ''' failure.
    ''' </summary>
    Function check1(ByVal x As Excel.Range, ByVal m As String)

        Dim i As Integer
        Dim h As Date
        Dim k As Integer
        Dim l As Integer
        Dim t As Integer
        Dim p As Integer
        Dim sonuc As Boolean = True
        ' Column 2 must hold a date and column 3 a number, starting below the header row. Valid
        ' dates have their time part dropped in place, and this change stays even when other rows
        ' fail.
        If m = "gantt1" Then
            For i = 2 To x.rows.count
                If IsNumeric(x(i, 3).value) And IsDate(x(i, 2).value) Then

                    h = x(i, 2).value
                    x(i, 2).value = h.Date
                Else
                    sonuc = False
                End If
            Next
        ElseIf m = "gantt2" Then
            ' Every cell past the first row and column must be a date. Valid cells are truncated
            ' to their date the same way.
            For k = 2 To x.rows.count
                For l = 2 To x.columns.count
                    If IsDate(x(k, l).value) Then

                        h = x(k, l).value
                        x(k, l).value = h.Date

                    Else
                        sonuc = False
                    End If
                Next
            Next
        ElseIf m = "donut" Then
            ' The check starts at row 1, so a text header in column 3 makes the result False.
            For t = 1 To x.rows.count
                If IsNumeric(x(t, 3).value) Then


                Else
                    sonuc = False
                End If

            Next

        ElseIf m = "qg" Then
            For p = 2 To x.rows.count
                For s = 2 To x.columns.count
                    If IsNumeric(x(p, s).value) Then
                    Else
                        sonuc = False
                    End If
                Next
            Next


        Else
            For p = 2 To x.rows.count
                For s = 2 To x.columns.count
                    If IsNumeric(x(p, s).value) Then
                    Else
                        sonuc = False
                    End If
                Next
            Next
        End If
        Return sonuc

    End Function
    ''' <summary>
    ''' Protects the given sheet with a literal password, so unprotecting it later needs the same
    ''' string.
    ''' </summary>
    Sub koru(ByVal s As Excel.Worksheet)
        s.Protect("120909")
    End Sub

    ''' <summary>
    ''' Walks the 1-based Worksheets collection and does not stop at the first match. It returns
    ''' True if any sheet name equals the literal.
    ''' </summary>
    Function varmi()
        Dim bulundu As Boolean = False
        For i = 1 To Globals.ThisAddIn.Application.worksheets.Count
            If Globals.ThisAddIn.Application.worksheets(i).name = "…" Then bulundu = True
        Next
        Return bulundu

    End Function
End Module
