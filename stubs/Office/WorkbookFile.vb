' Stand-in for Excel's file format: a plain text workbook file, one tab-separated record a line.
'   sheet  NAME VISIBLE            a worksheet; the lines below belong to it
'   cell   A1 KIND TEXT            KIND: n number, d date, s text, b boolean, f formula
'   style  A1 FORMAT HALIGN WRAP INTERIOR FONTCOLOR BORDER
'   cond   A1:B2 TYPE OPERATOR FORMULA1 FONTCOLOR INTERIOR STOPIFTRUE
'   pivot  NAME A1:C5 ROWLAYOUT INGRIDDROPZONES
'   chart  NAME TYPE SOURCE        a chart object on the sheet above
'   chartsheet NAME TYPE SOURCE    a chart sheet
'   series NAME TYPE AXISGROUP VALUES XVALUES BUBBLESIZES   values only used when the chart has no source
'   point  SERIES INDEX FILLVISIBLE FILLRGB LINEVISIBLE LINERGB HASLABEL LABELFORMULA SHOWVALUE SHOWCATEGORY LABELTEXT
'   active NAME
' Ranges carry their sheet ('Sheet name'!$A$1:$B$2); lists of values are joined with ";".
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace Microsoft.Office.Interop.Excel
    Friend Module WorkbookFile
        Private ReadOnly ci As CultureInfo = CultureInfo.InvariantCulture

        Private Function Esc(ByVal s As String) As String
            Return If(s, "").Replace("\", "\\").Replace(vbTab, "\t").Replace(vbLf, "\n").Replace(vbCr, "\r")
        End Function

        Private Function Unesc(ByVal s As String) As String
            Dim sb As New StringBuilder
            Dim i = 0
            Do While i < s.Length
                If s(i) = "\"c AndAlso i + 1 < s.Length Then
                    i += 1
                    sb.Append(If(s(i) = "t"c, vbTab, If(s(i) = "n"c, vbLf, If(s(i) = "r"c, vbCr, s(i).ToString()))))
                Else
                    sb.Append(s(i))
                End If
                i += 1
            Loop
            Return sb.ToString()
        End Function

        Private Function RefText(ByVal r As Range) As String
            Return "'" & r.Sheet.Name.Replace("'", "''") & "'!" & r.Address
        End Function

        Private Function SourceText(ByVal src As Object) As String
            If src Is Nothing Then Return ""
            If TypeOf src Is Range Then Return RefText(src)
            Return "{" & String.Join(";", Series.ListOf(src).Select(Function(v) TypedText(v))) & "}"
        End Function

        Private Function TypedText(ByVal v As Object) As String
            If v Is Nothing Then Return ""
            ' Dates are written as ISO 8601 round-trip text together with their kind, while an
            ' xlsx file stores a date as a serial number with a date format.
            If TypeOf v Is Date Then Return "d:" & CDate(v).ToString("o", ci)
            If TypeOf v Is String Then Return "s:" & CStr(v)
            If TypeOf v Is Boolean Then Return "b:" & CStr(v)
            Return "n:" & CDbl(v).ToString("R", ci)
        End Function

        Private Function FromTyped(ByVal s As String) As Object
            If s = "" Then Return Nothing
            Dim body = s.Substring(2)
            Select Case s(0)
                Case "d"c : Return Date.Parse(body, ci, DateTimeStyles.RoundtripKind)
                Case "s"c : Return body
                Case "b"c : Return Boolean.Parse(body)
                Case Else : Return Double.Parse(body, ci)
            End Select
        End Function

        Public Sub Save(ByVal book As Workbook, ByVal path As String)
            Dim lines As New List(Of String)
            Dim add As Action(Of Object()) = Sub(f) lines.Add(String.Join(vbTab, f.Select(Function(x) Esc(Convert.ToString(x, ci)))))
            For Each s In book.Sheets
                If TypeOf s Is Worksheet Then
                    Dim ws = CType(s, Worksheet)
                    add({"sheet", ws.Name, CInt(ws.Visible)})
                    For Each kv In ws.CellMap.OrderBy(Function(k) k.Key)
                        Dim a = New Range(ws, CInt(kv.Key \ 100000L), CInt(kv.Key Mod 100000L), 0, 0).Address.Split(":"c)(0)
                        Dim c = kv.Value
                        If c.Formula IsNot Nothing Then
                            ' A formula cell is saved with its formula only and no computed value,
                            ' so Load gets the value back by recalculating the book, whereas an
                            ' xlsx file also stores each formula's last result.
                            add({"cell", a, "f", c.Formula})
                        ElseIf c.Value IsNot Nothing Then
                            Dim t = TypedText(c.Value)
                            add({"cell", a, t(0), t.Substring(2)})
                        End If
                        If c.NumberFormat <> "General" OrElse c.HAlign <> XlHAlign.xlHAlignGeneral OrElse c.Wrap OrElse c.Interior.HasValue OrElse c.FontColor.HasValue OrElse c.Border <> XlLineStyle.xlLineStyleNone Then
                            add({"style", a, c.NumberFormat, c.HAlign, c.Wrap, If(c.Interior.HasValue, CStr(c.Interior), ""), If(c.FontColor.HasValue, CStr(c.FontColor), ""), c.Border})
                        End If
                    Next
                    For Each fc In ws.Conditions
                        ' Only Formula1 is written, while an Excel file also keeps a second
                        ' formula for between-style rules, which this stub's operator enum does
                        ' not name either.
                        add({"cond", fc.AppliesTo.Address, fc.Type, fc.Operator, fc.Formula1, fc.Font.Color, If(fc.InteriorColor.HasValue, CStr(fc.InteriorColor), ""), CBool(fc.StopIfTrue)})
                    Next
                    For Each pt In ws.PivotList
                        ' A pivot table keeps only its name, area, row layout and drop-zone flag;
                        ' unlike an Excel file there are no fields and no pivot cache, so loading
                        ' restores only these settings.
                        add({"pivot", pt.Name, pt.Area.Address, CInt(pt.RowLayout), pt.InGridDropZones})
                    Next
                    For Each co In ws.ChartList
                        SaveChart(add, "chart", co.Chart)
                    Next
                Else
                    SaveChart(add, "chartsheet", CType(s, Chart))
                End If
            Next
            add({"active", book.Active.Name})
            File.WriteAllLines(path, lines, New UTF8Encoding(False))
        End Sub

        Private Sub SaveChart(ByVal add As Action(Of Object()), ByVal kind As String, ByVal ch As Chart)
            add({kind, ch.Name, CInt(ch.ChartType), If(ch.Source Is Nothing, "", RefText(ch.Source))})
            Dim n = 0
            For Each s In ch.SeriesList
                n += 1
                add({"series", s.NameSource, CInt(s.ChartType), CInt(s.AxisGroup), SourceText(s.ValuesSource), SourceText(s.XValuesSource), SourceText(s.BubbleSource)})
                For Each p In s.FormattedPoints
                    Dim l = p.DataLabel
                    add({"point", n, p.Index, CInt(p.Fill.Visible), p.Format.Fill.ForeColor.RGB, CInt(p.Format.Line.Visible), p.Format.Line.ForeColor.RGB, p.HasDataLabel, If(l.FormulaSource, ""), l.ShowValue, l.ShowCategoryName, l.Text})
                Next
            Next
        End Sub

        Private Function ParseSource(ByVal book As Workbook, ByVal s As String) As Object
            If s = "" Then Return Nothing
            If s.StartsWith("{") Then Return s.Trim("{"c, "}"c).Split(";"c).Select(Function(x) FromTyped(x)).ToArray()
            Dim ref = Calculator.ParseReference(s)
            Return New Range(CType(book.FindSheet(ref.Sheet), Worksheet), ref.R1, ref.C1, ref.R2, ref.C2)
        End Function

        Public Function Load(ByVal app As Application, ByVal path As String) As Workbook
            Dim book As New Workbook(app) With {.FullName = IO.Path.GetFullPath(path)}
            Dim ws As Worksheet = Nothing
            Dim ch As Chart = Nothing
            Dim pending As New List(Of Action)
            Dim lastChart As Chart = Nothing, seriesCount = 0
            Dim active = ""
            For Each raw In File.ReadAllLines(path, Encoding.UTF8)
                If raw.Trim() = "" OrElse raw.StartsWith("#") Then Continue For
                Dim f = raw.Split(ControlChars.Tab).Select(Function(x) Unesc(x)).ToArray()
                Dim fld = Function(i As Integer) If(i < f.Length, f(i), "")
                Select Case f(0)
                    Case "sheet"
                        ws = book.AddSheet(f(1), book.Sheets.Count)
                        If fld(2) <> "" Then ws.Visible = CType(CInt(fld(2)), XlSheetVisibility)
                    Case "cell"
                        Dim ref = Calculator.ParseReference(f(1))
                        Dim c = ws.EnsureCell(ref.R1, ref.C1)
                        If f(2) = "f" Then c.Formula = f(3) Else c.Value = FromTyped(f(2) & ":" & fld(3))
                    Case "style"
                        Dim ref = Calculator.ParseReference(f(1))
                        Dim c = ws.EnsureCell(ref.R1, ref.C1)
                        c.NumberFormat = f(2) : c.HAlign = CInt(f(3)) : c.Wrap = CBool(f(4))
                        If f(5) <> "" Then c.Interior = CInt(f(5))
                        If f(6) <> "" Then c.FontColor = CInt(f(6))
                        c.Border = CInt(f(7))
                    Case "cond"
                        Dim ref = Calculator.ParseReference(f(1))
                        Dim fc As New FormatCondition(New Range(ws, ref.R1, ref.C1, ref.R2, ref.C2), CInt(f(2)), CInt(f(3)), f(4))
                        fc.Font.Color = CInt(f(5))
                        If f(6) <> "" Then fc.InteriorColor = CInt(f(6))
                        fc.StopIfTrue = CBool(f(7))
                        ws.Conditions.Add(fc)
                    Case "pivot"
                        Dim ref = Calculator.ParseReference(f(2))
                        Dim pt As New PivotTable(ws, f(1), ref.R1, ref.C1, ref.R2, ref.C2)
                        If fld(3) <> "" Then pt.RowLayout = CType(CInt(f(3)), XlLayoutRowType)
                        If fld(4) <> "" Then pt.InGridDropZones = CBool(f(4))
                        ws.PivotList.Add(pt)
                    Case "chart", "chartsheet"
                        If f(0) = "chart" Then
                            Dim co As New ChartObject(ws, f(1))
                            ws.ChartList.Add(co)
                            ch = co.Chart
                        Else
                            ch = New Chart(book, Nothing) With {.SheetName = f(1)}
                            book.Sheets.Add(ch)
                        End If
                        ch.ChartType = CType(CInt(f(2)), XlChartType)
                        Dim c = ch, src = fld(3)
                        If src <> "" Then pending.Add(Sub() c.SetSourceData(ParseSource(book, src)))
                    Case "series"
                        Dim c = ch, g = f
                        seriesCount = If(ch Is lastChart, seriesCount + 1, 1)
                        lastChart = ch
                        Dim index = seriesCount
                        ' A chart with a source has its series already; the record sets their type.
                        pending.Add(Sub()
                                        Dim s As Series
                                        If c.Source Is Nothing Then
                                            s = CType(c.SeriesCollection(), SeriesCollection).NewSeries()
                                            s.Name = g(1)
                                            s.Values = ParseSource(book, g(4)) : s.XValues = ParseSource(book, g(5)) : s.BubbleSizes = ParseSource(book, g(6))
                                        Else
                                            s = c.SeriesCollection(index)
                                        End If
                                        s.ChartType = CType(CInt(g(2)), XlChartType) : s.AxisGroup = CType(CInt(g(3)), XlAxisGroup)
                                    End Sub)
                    Case "point"
                        Dim c = ch, g = f
                        pending.Add(Sub()
                                        Dim p = CType(CType(c.SeriesCollection(CInt(g(1))), Series).Points(CInt(g(2))), Point)
                                        p.Fill.Visible = CInt(g(3)) <> 0
                                        If CInt(g(4)) <> -1 Then p.Format.Fill.ForeColor.RGB = CInt(g(4))
                                        p.Format.Line.Visible = CInt(g(5)) <> 0
                                        If CInt(g(6)) <> -1 Then p.Format.Line.ForeColor.RGB = CInt(g(6))
                                        If CBool(g(7)) Then
                                            p.HasDataLabel = True
                                            If g(8) <> "" Then p.DataLabel.Formula = g(8)
                                            p.DataLabel.ShowValue = CBool(g(9))
                                            p.DataLabel.ShowCategoryName = CBool(g(10))
                                        End If
                                    End Sub)
                    Case "active"
                        active = f(1)
                End Select
            Next
            If book.Sheets.Count = 0 Then book.AddSheet("Sheet1", 0)
            book.Active = If(book.FindSheet(active), book.Sheets(0))
            book.CalculateFormulas()
            For Each a In pending
                a()
            Next
            For Each c In book.AllCharts()
                c.LastSignature = c.Signature()
            Next
            Return book
        End Function
    End Module
End Namespace
