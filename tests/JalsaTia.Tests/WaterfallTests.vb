Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core

Public Class WaterfallTests
    Inherits HostTest

    ''' <summary>
    ''' Start 100, Sales 40, Costs -70 and Tax -90. End is a formula, so it reads 100 + 40 - 70 - 90
    ''' = -20.
    ''' </summary>
    Private Shared ReadOnly TwoColumns As String() = {
        "sheet|Data|-1", "cell|A1|s|Item", "cell|B1|s|Value", "cell|A2|s|Start", "cell|B2|n|100",
        "cell|A3|s|Sales", "cell|B3|n|40", "cell|A4|s|Costs", "cell|B4|n|-70", "cell|A5|s|Tax",
        "cell|B5|n|-90", "cell|A6|s|End", "cell|B6|f|=B2+B3+B4+B5"}

    ''' <summary>
    ''' The Total row sums each year: 40 for 2022, 30 for 2023 and 70 for 2024.
    ''' </summary>
    Private Shared ReadOnly ThreeColumns As String() = {
        "sheet|Data|-1", "cell|A1|s|Item", "cell|B1|s|2022", "cell|C1|s|2023", "cell|D1|s|2024",
        "cell|A2|s|Sales", "cell|B2|n|100", "cell|C2|n|120", "cell|D2|n|150",
        "cell|A3|s|Costs", "cell|B3|n|-60", "cell|C3|n|-90", "cell|D3|n|-80",
        "cell|A4|s|Total", "cell|B4|f|=B2+B3", "cell|C4|f|=C2+C3", "cell|D4|f|=D2+D3"}

    ''' <summary>Selects a range, clicks Waterfall Chart, sets the options and clicks OK; returns the messages.</summary>
    Friend Shared Function Build(ByVal address As String, Optional ByVal labels As Boolean = False, Optional ByVal newSheet As Boolean = False) As List(Of String)
        Dim ribbon = Globals.Ribbons.Ribbon1
        Host.Sheet.Range(address).Select()
        ' The options are set after Button1's click and before OK. Only the OK click runs under
        ' Host.Modals, so the messages it raises are collected and closed.
        Host.Click(ribbon.Button1)
        ribbon.d1.CheckBox1.Checked = labels
        ribbon.d1.CheckBox2.Checked = newSheet
        Return Host.Modals(Sub() ribbon.d1.OK_Button.PerformClick())
    End Function

    Private Shared Function Ole(ByVal c As Drawing.Color) As Integer
        ' ToOle gives the BGR integer that Excel's RGB properties hold, so Drawing colours can be
        ' compared with them directly.
        Return Drawing.ColorTranslator.ToOle(c)
    End Function

    Private Shared Function Pt(ByVal ch As Chart, ByVal s As Integer, ByVal i As Integer) As Point
        Return CType(ch.SeriesCollection(s), Series).Points(i)
    End Function

    Private Shared Function Values(ByVal ch As Chart, ByVal s As Integer) As Double()
        ' Empty values come back as Nothing and are read as 0.
        Return CType(CType(ch.SeriesCollection(s), Series).Values, Object()).Select(Function(v) CDbl(If(v, 0.0))).ToArray()
    End Function

    <Fact>
    Sub TwoColumns_BuildsHelperTableRegisterAndColouredChart()
        Dim window = Host.Start(TwoColumns)
        Dim ribbon = Globals.Ribbons.Ribbon1
        Host.Sheet.Range("A1:B6").Select()
        Host.Click(ribbon.Button1)
        Assert.Equal("$A$1:$B$6", ribbon.d1.Label3.Text)
        Assert.Empty(Host.Modals(Sub() ribbon.d1.OK_Button.PerformClick()))
        Assert.False(ribbon.d1.Visible)
        Assert.False(ThisAddIn.menuacik)

        Dim helper As Worksheet = Host.App.Worksheets("…")
        Assert.Equal(XlSheetVisibility.xlSheetVeryHidden, helper.Visible)
        Dim co As ChartObject = Host.Sheet.ChartObjects(1)
        ' The text after the chart name's fourth character gives its row in the helper sheet. A
        ' five-character name ending in 3 gives row 3, where column A repeats the number, column C
        ' holds the source range formula and column F the colour.
        Dim slot = CInt(co.Name.Substring(4))
        Assert.Equal(CStr(slot), CStr(helper.Cells(slot, 1).Value))
        Assert.Equal("=+Data!$A$1:$B$6", helper.Cells(slot, 3).Formula)
        Assert.Equal(CStr(Ole(DialogWF.renkwf2).ToString()), CStr(Ole(Drawing.Color.FromArgb(CInt(helper.Cells(slot, 6).Value)))))
        Dim ch = co.Chart
        Assert.Equal(3, CType(ch.SeriesCollection(), SeriesCollection).Count)
        ' Start 100, Sales +40, Costs -70, Tax -90 (crosses zero), End -20.
        Assert.Equal({100.0, 100, 70, 70, -20}, Values(ch, 1))
        ' Series 1 is each bar's base and series 2 its visible step. Costs sits on a hidden base
        ' of 70 with a step of 70, reaching 140. Tax falls from 70 to -20, so it shows its base of
        ' 70 above zero and its step of -20 below.
        Assert.Equal({0.0, 40, 70, -20, 0}, Values(ch, 2))
        Assert.Equal(Ole(DialogWF.renkwf1), CInt(Pt(ch, 1, 1).Format.Fill.ForeColor.RGB))
        Assert.Equal(Ole(DialogWF.renkwf1), CInt(Pt(ch, 1, 5).Format.Fill.ForeColor.RGB))
        Assert.Equal(Ole(DialogWF.renkwf2), CInt(Pt(ch, 2, 2).Format.Fill.ForeColor.RGB))
        Assert.Equal(Ole(DialogWF.renkwf3), CInt(Pt(ch, 2, 3).Format.Fill.ForeColor.RGB))
        Assert.Equal(MsoTriState.msoFalse, Pt(ch, 1, 3).Fill.Visible)
        ' The sign change of Tax shows its base bar in the fall colour.
        Assert.Equal(MsoTriState.msoTrue, Pt(ch, 1, 4).Fill.Visible)
        Assert.Equal(Ole(DialogWF.renkwf3), CInt(Pt(ch, 1, 4).Format.Fill.ForeColor.RGB))
        ' The step's label shows the source value -90, not the bar height of -20.
        Assert.Equal("-90", Pt(ch, 2, 4).DataLabel.Text)
        window.Close()
    End Sub

    <Fact>
    Sub ThreeColumns_BuildsOneBlockPerPeriodPairWithSubtotals()
        Dim window = Host.Start(ThreeColumns)
        Assert.Empty(Build("A1:D4"))
        Dim ch = Host.Sheet.ChartObjects(1).Chart
        Assert.Equal(4, CType(ch.SeriesCollection(), SeriesCollection).Count)
        ' The seven points are a subtotal, two steps, a subtotal, two steps and a last subtotal.
        ' 2022 to 2023 gives Sales +20 and Costs -30; 2023 to 2024 gives Sales +30 and Costs +10.
        ' Each step is drawn at its size.
        Assert.Equal({0.0, 20, 30, 0, 30, 10, 0}, Values(ch, 2))
        For Each subtotal In {1, 4, 7}
            Assert.Equal(MsoTriState.msoTrue, Pt(ch, 1, subtotal).Fill.Visible)
            Assert.Equal(Ole(DialogWF.renkwf1), CInt(Pt(ch, 1, subtotal).Format.Fill.ForeColor.RGB))
        Next
        ' The visible bases at points 1, 4 and 7 are the Total row's 40, 30 and 70.
        Assert.Equal({40.0, 30, 70}, {Values(ch, 1)(0), Values(ch, 1)(3), Values(ch, 1)(6)})
        ' The steps' base bars stay hidden under the subtotals.
        For Each stepPoint In {2, 3, 5, 6}
            Assert.Equal(MsoTriState.msoFalse, Pt(ch, 1, stepPoint).Fill.Visible)
        Next
        ' Step labels read the differences in column H: Costs 2022 to 2023 is -30.
        Assert.Equal("-30", Pt(ch, 2, 3).DataLabel.Text)
        window.Close()
    End Sub

    <Fact>
    Sub LabelsAndNewSheet_MoveTheChartToItsOwnSheetWithEndValuesShown()
        Dim window = Host.Start(TwoColumns)
        Assert.Empty(Build("A1:B6", labels:=True, newSheet:=True))
        ' The chart sheet becomes the active sheet, so it is read from ActiveSheet as a Chart and
        ' not through Host.Sheet.
        Dim ch As Chart = Host.App.ActiveSheet
        Assert.StartsWith("PXWF", ch.Name)
        Assert.Equal(0, CType(Host.App.Worksheets("Data"), Worksheet).ChartObjects.Count)
        ' With labels on, the start and end bars show name and value on two lines, while a step
        ' shows only its name.
        Assert.Equal("Start" & vbLf & "100", Pt(ch, 1, 1).DataLabel.Text)
        Assert.Equal("End" & vbLf & "-20", Pt(ch, 1, 5).DataLabel.Text)
        Assert.Equal("Sales", Pt(ch, 1, 2).DataLabel.Text)
        window.Close()
    End Sub

    <Fact>
    Sub BadTables_GiveTheirMessagesAndNoChart()
        Dim window = Host.Start(TwoColumns)
        ' B1:B6 has one column and A1:B2 only two rows. Single requires exactly one message from
        ' each build.
        Assert.Contains("Table must have at least 2 columns and 3 rows", Build("B1:B6").Single())
        Assert.Contains("Table must have at least 2 columns and 3 rows", Build("A1:B2").Single())
        Host.Sheet.Range("B4").Value = "n/a"
        Assert.Contains("Non-numeric value for numeric field in Table", Build("A1:B6").Single())
        Assert.Equal(0, Host.Sheet.ChartObjects.Count)
        window.Close()
    End Sub

    <Fact>
    Sub FiftiethChart_IsRefused()
        Dim window = Host.Start(TwoColumns)
        Dim messages As New List(Of String)
        ' Fifty builds run on the same range. The last message must name the limit of 49, and
        ' fewer than 50 chart objects may remain.
        For i = 1 To 50
            messages.AddRange(Build("A1:B6"))
        Next
        Assert.Contains("Maximum 49 WFCharts", messages.Last())
        Assert.True(Host.Sheet.ChartObjects.Count < 50)
        window.Close()
    End Sub

    <Fact>
    Sub EditingASourceValue_RecomputesTheHelperTableAndColours()
        Dim window = Host.Start(TwoColumns)
        Build("A1:B6")
        Dim ch = Host.Sheet.ChartObjects(1).Chart
        ' Setting the cell through the object model is enough for the chart to follow, with no
        ' further click. Sales still rises from 100 to 140, Costs now falls to 110, and Tax falls
        ' to 20.
        Host.Sheet.Range("B4").Value = -30
        ' Start 100, +40, -30, -90: no sign change any more, End 20.
        Assert.Equal({100.0, 100, 110, 20, 20}, Values(ch, 1))
        ' Tax now falls from 110 to 20 without crossing zero, so its base bar is hidden again.
        Assert.Equal(MsoTriState.msoFalse, Pt(ch, 1, 4).Fill.Visible)
        ' Sales turned negative is now a fall, so it takes the fall colour and the label -40.
        Host.Sheet.Range("B3").Value = -40
        Assert.Equal(Ole(DialogWF.renkwf3), CInt(Pt(ch, 2, 2).Format.Fill.ForeColor.RGB))
        Assert.Equal("-40", Pt(ch, 2, 2).DataLabel.Text)
        ' A refresh that fails on a blank total label leaves Excel's events on: with the label
        ' back, the chart follows again.
        Host.Sheet.Range("A6").Value = Nothing
        Record.Exception(Sub() Host.Sheet.Range("B3").Value = 0)
        Host.Sheet.Range("A6").Value = "End"
        Host.Sheet.Range("B3").Value = 40
        Assert.Equal({100.0, 100, 110, 20, 20}, Values(ch, 1))
        window.Close()
    End Sub

    <Fact>
    Sub ReopenedWorkbook_HooksItsChartsAgain()
        Dim window = Host.Start(ThreeColumns)
        ' The register quotes a sheet name with a space.
        Host.Sheet.Name = "Sales data"
        Build("A1:D4")
        Dim path = IO.Path.GetTempFileName()
        Host.App.ActiveWorkbook.SaveAs(path)
        window.Close()
        ' The saved workbook is opened by calling Program.Start directly, so the registry write
        ' and static resets in Host.Start are not repeated.
        window = ExcelHost.Program.Start(path)
        IO.File.Delete(path)
        Host.App.Worksheets("Sales data").Activate()
        Host.Sheet.Range("C3").Value = -30
        Dim ch = Host.Sheet.ChartObjects(1).Chart
        ' Total 2023 follows the edited cost: 120 - 30 = 90, and the Costs step turns into a rise.
        Assert.Equal(90.0, Values(ch, 1)(3))
        ' Costs for 2022 to 2023 now goes from -60 to -30, a rise of 30, so the step takes the
        ' rise colour and its base stays hidden.
        Assert.Equal(Ole(DialogWF.renkwf2), CInt(Pt(ch, 2, 3).Format.Fill.ForeColor.RGB))
        Assert.Equal(MsoTriState.msoFalse, Pt(ch, 1, 3).Fill.Visible)
        window.Close()
    End Sub
End Class
