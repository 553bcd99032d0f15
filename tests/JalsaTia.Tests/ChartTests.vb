Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core

''' <summary>
''' Each test seeds one sheet through Host.Start, then Run selects the data, clicks a ribbon chart
''' button and presses OK in its dialog, returning the messages shown. Chart and Series read the
''' newest chart object, so their assertions must follow the Run that made it. The bad-data tests
''' check that a data table message appears and that no chart object is added.
''' </summary>
Public Class ChartTests
    Inherits HostTest

    ''' <summary>Selects a range, clicks a chart button and OK in the form it opens; returns the messages.</summary>
    Private Shared Function Run(ByVal button As Microsoft.Office.Tools.Ribbon.RibbonButton, ByVal dialog As System.Windows.Forms.Form, ByVal address As String, Optional ByVal before As Action = Nothing) As List(Of String)
        ' The range is selected before the click, so the dialog opens with that selection as its
        ' data.
        Host.Sheet.Range(address).Select()
        Host.Click(button)
        ' The before action runs while the dialog is open and before OK, so a test can change
        ' options in the form, such as a radio button.
        If before IsNot Nothing Then before()
        ' Only the OK click sits inside Host.Modals, so the list holds just the messages raised by
        ' building the chart; an empty list means no message.
        Return Host.Modals(Sub() CType(dialog.Controls("OK_Button"), System.Windows.Forms.Button).PerformClick())
    End Function

    Private Shared Function Chart() As Chart
        ' ChartObjects is 1-based, so indexing by the count picks the most recently added chart.
        Return Host.Sheet.ChartObjects(Host.Sheet.ChartObjects.Count).Chart
    End Function

    Private Shared Function Series(ByVal i As Integer) As Series
        Return Chart().SeriesCollection(i)
    End Function

    Private Shared Function Numbers(ByVal values As Object) As Double()
        ' Series values come back as an Object() array; each item goes through CDbl so it can be
        ' compared with a Double array.
        Return CType(values, Object()).Select(Function(v) CDbl(v)).ToArray()
    End Function

    <Fact>
    Sub Gantt_ByDuration_StacksAnUnfilledStartAndTheDuration()
        Dim window = Host.Start({"sheet|Plan|-1", "cell|A1|s|Task", "cell|B1|s|Start", "cell|C1|s|Days",
            "cell|A2|s|Design", "cell|B2|d|2024-03-04T14:30:00", "cell|C2|n|5",
            "cell|A3|s|Build", "cell|B3|d|2024-03-11", "cell|C3|n|10",
            "cell|A4|s|Test", "cell|B4|d|2024-03-18", "cell|C4|n|4"})
        Dim ribbon = Globals.Ribbons.Ribbon1
        Assert.Empty(Run(ribbon.Button2, ribbon.d2, "A1:C4"))
        Assert.Equal(XlChartType.xlBarStacked, Chart().ChartType)
        ' Series 1 carries each start date as an OLE date number and has no fill, and series 2
        ' stacks the days on top of it, so every visible bar begins at its start date.
        Assert.Equal({#3/4/2024#.ToOADate, #3/11/2024#.ToOADate, #3/18/2024#.ToOADate}, Numbers(Series(1).Values))
        Assert.Equal(MsoTriState.msoFalse, Series(1).Format.Fill.Visible)
        Assert.Equal({5.0, 10, 4}, Numbers(Series(2).Values))
        Assert.Equal("Days", Series(2).Name)
        Assert.Equal({"Design", "Build", "Test"}, CType(Series(2).XValues, Object()).Cast(Of String).ToArray())
        ' Reversed category order draws the first task at the top, and the value axis begins at
        ' the earliest start, 3/4/2024, instead of zero.
        Assert.True(Chart().Axes(XlAxisType.xlCategory).ReversePlotOrder)
        Assert.Equal(#3/4/2024#.ToOADate, Chart().Axes(XlAxisType.xlValue).MinimumScale)
        ' The check keeps the day and drops the time of a start date.
        Assert.Equal(#3/4/2024#, Host.Sheet.Range("B2").Value)
        Assert.False(ThisAddIn.menuacik)
        window.Close()
    End Sub

    <Fact>
    Sub Gantt_ByFinishingDates_MakesOneSeriesPerSubPeriod()
        Dim window = Host.Start({"sheet|Plan|-1", "cell|A1|s|Task", "cell|B1|s|Start", "cell|C1|s|Draft", "cell|D1|s|Final",
            "cell|A2|s|Roof", "cell|B2|d|2024-05-01", "cell|C2|d|2024-05-04", "cell|D2|d|2024-05-10",
            "cell|A3|s|Walls", "cell|B3|d|2024-04-20", "cell|C3|d|2024-04-30", "cell|D3|d|2024-05-02",
            "cell|A4|s|Doors", "cell|B4|d|2024-05-05", "cell|C4|d|2024-05-06", "cell|D4|d|2024-05-16"})
        Dim ribbon = Globals.Ribbons.Ribbon1
        Assert.Empty(Run(ribbon.Button2, ribbon.d2, "A1:D4", Sub() ribbon.d2.RadioButton2.Checked = True))
        Assert.Equal(3, CType(Chart().SeriesCollection(), SeriesCollection).Count)
        ' Each later series holds the days since the previous date: Roof 05-01 to 05-04 is 3 and
        ' to 05-10 is 6, Walls 04-20 to 04-30 is 10 and to 05-02 is 2, Doors 05-05 to 05-06 is 1
        ' and to 05-16 is 10.
        Assert.Equal({3.0, 10, 1}, Numbers(Series(2).Values))
        Assert.Equal({6.0, 2, 10}, Numbers(Series(3).Values))
        Assert.Equal("Final", Series(3).Name)
        ' The axis begins at the earliest start of all rows, Walls on 4/20, not at the first row's
        ' date.
        Assert.Equal(#4/20/2024#.ToOADate, Chart().Axes(XlAxisType.xlValue).MinimumScale)
        window.Close()
    End Sub

    <Fact>
    Sub Gantt_TextForADate_GivesTheDataTableMessage()
        Dim window = Host.Start({"sheet|Plan|-1", "cell|A1|s|Task", "cell|B1|s|Start", "cell|C1|s|Days",
            "cell|A2|s|Design", "cell|B2|s|soon", "cell|C2|n|5"})
        Dim ribbon = Globals.Ribbons.Ribbon1
        Dim messages = Run(ribbon.Button2, ribbon.d2, "A1:C2")
        Assert.Contains("Non-numeric value for numeric field in Table", messages.Single())
        Assert.Equal(0, Host.Sheet.ChartObjects.Count)
        window.Close()
    End Sub

    <Fact>
    Sub ChartDialogs_OkAndCancelFreeTheRibbonForTheNextButton()
        Dim window = Host.Start()
        Dim ribbon = Globals.Ribbons.Ribbon1
        ' While d3 is open, Button12 does not show d4, so one open chart dialog holds back the
        ' others until it is cancelled or closed.
        Host.Click(ribbon.Button10)
        Assert.True(ribbon.d3.Visible)
        Host.Click(ribbon.Button12)
        Assert.False(ribbon.d4.Visible)
        ribbon.d3.Cancel_Button.PerformClick()
        Assert.False(ribbon.d3.Visible)
        Assert.False(ribbon.dlg3)
        Host.Click(ribbon.Button12)
        Assert.True(ribbon.d4.Visible)
        ' With d4 open, a new selection shows up in Label2 as an absolute address, in the same
        ' form Range.Address gives.
        Host.Sheet.Range("C2:E5").Select()
        Assert.Equal("$C$2:$E$5", ribbon.d4.Label2.Text)
        ribbon.d4.Close()
        Assert.False(ribbon.d4.Visible)
        Assert.False(ThisAddIn.menuacik)
        window.Close()
    End Sub

    <Fact>
    Sub DoubleDonut_GroupsSubUnitsUnderTheirMainUnits()
        Dim window = Host.Start({"sheet|Shops|-1",
            "cell|A1|s|North", "cell|B1|s|Bread", "cell|C1|n|10",
            "cell|A2|s|South", "cell|B2|s|Milk", "cell|C2|n|7",
            "cell|A3|s|North", "cell|B3|s|Cheese", "cell|C3|n|5",
            "cell|A4|s|South", "cell|B4|s|Eggs", "cell|C4|n|3",
            "cell|A5|s|South", "cell|B5|s|Fish", "cell|C5|n|2"})
        Dim ribbon = Globals.Ribbons.Ribbon1
        Assert.Empty(Run(ribbon.Button13, ribbon.d5, "A1:C5"))
        Assert.Equal(XlChartType.xlDoughnut, Chart().ChartType)
        ' The inner ring sums each main unit in order of first appearance: North 10+5=15, South
        ' 7+3+2=12. The outer ring lists sub-units grouped under North, then South, in row order
        ' within each group: 10, 5, 7, 3, 2.
        Assert.Equal({15.0, 12}, Numbers(Series(1).Values))
        Assert.Equal({10.0, 5, 7, 3, 2}, Numbers(Series(2).Values))
        ' Point 2 of the inner ring is South, and point 2 of the outer ring is Cheese, the second
        ' sub-unit under North.
        Assert.Equal("South", CType(Series(1).Points(2), Point).DataLabel.Text)
        Assert.Equal("Cheese", CType(Series(2).Points(2), Point).DataLabel.Text)
        window.Close()
    End Sub

    <Fact>
    Sub DoubleDonut_TextValue_GivesTheDataTableMessage()
        Dim window = Host.Start({"sheet|Shops|-1", "cell|A1|s|North", "cell|B1|s|Bread", "cell|C1|s|ten"})
        Dim ribbon = Globals.Ribbons.Ribbon1
        Assert.Contains("Non-numeric value for numeric field in Table", Run(ribbon.Button13, ribbon.d5, "A1:C1").Single())
        Assert.Equal(0, Host.Sheet.ChartObjects.Count)
        window.Close()
    End Sub

    <Fact>
    Sub Qigs_WritesTheThreeFactorsAndChartsThemAsAWaterfall()
        Dim window = Host.Start({"sheet|Sales|-1", "cell|A1|s|Item", "cell|B1|s|Q1", "cell|C1|s|P1", "cell|D1|s|Q2", "cell|E1|s|P2",
            "cell|A2|s|Tea", "cell|B2|n|10", "cell|C2|n|5", "cell|D2|n|12", "cell|E2|n|6",
            "cell|A3|s|Cake", "cell|B3|n|4", "cell|C3|n|20", "cell|D3|n|5", "cell|E3|n|22"})
        Dim ribbon = Globals.Ribbons.Ribbon1
        Assert.Empty(Run(ribbon.Button19, ribbon.d7, "A1:E3"))
        Dim table = Host.Sheet.Range("G1:H6")
        ' The table starts on its second row: E1 = 10·5+4·20 = 130, volume (Q2−Q1)·P1 = 2·5+1·20 =
        ' 30, price Q1·(P2−P1) = 10·1+4·2 = 18, cross (Q2−Q1)·(P2−P1) = 2·1+1·2 = 4, and E2 =
        ' 12·6+5·22 = 182, which equals 130+30+18+4.
        Assert.Equal({"E1", "Volume effect", "Price effect", "Cross effect", "E2"}, Enumerable.Range(2, 5).Select(Function(r) CStr(table(r, 1).Value)).ToArray())
        Assert.Equal({130.0, 30, 18, 4, 182}, Enumerable.Range(2, 5).Select(Function(r) CDbl(table(r, 2).Value)).ToArray())
        Assert.Equal(3, CType(Chart().SeriesCollection(), SeriesCollection).Count)
        ' The colour is compared as an OLE integer, so DialogWF.renkwf1 is converted with
        ' ColorTranslator.ToOle first.
        Assert.Equal(Drawing.ColorTranslator.ToOle(DialogWF.renkwf1), CInt(CType(Series(1).Points(1), Point).Format.Fill.ForeColor.RGB))
        window.Close()
    End Sub

    <Fact>
    Sub Qigs_TextAmongNumbers_WritesNothing()
        Dim window = Host.Start({"sheet|Sales|-1", "cell|A1|s|Item", "cell|B1|s|Q1", "cell|C1|s|P1", "cell|D1|s|Q2", "cell|E1|s|P2",
            "cell|A2|s|Tea", "cell|B2|n|10", "cell|C2|s|five", "cell|D2|n|12", "cell|E2|n|6"})
        Dim ribbon = Globals.Ribbons.Ribbon1
        Assert.Contains("Non-numeric value for numeric field in Table", Run(ribbon.Button19, ribbon.d7, "A1:E2").Single())
        ' Nothing is written to G2 and no chart is added, so a bad value leaves the sheet as it
        ' was.
        Assert.Null(Host.Sheet.Range("G2").Value)
        Assert.Equal(0, Host.Sheet.ChartObjects.Count)
        window.Close()
    End Sub

    <Fact>
    Sub Mirror_SortsRowsAndDrawsAToTheLeftWithoutSigns()
        Dim window = Host.Start({"sheet|Poll|-1", "cell|A1|s|Region", "cell|B1|s|2023", "cell|C1|s|2024",
            "cell|A2|s|East", "cell|B2|n|30", "cell|C2|n|35", "cell|A3|s|West", "cell|B3|n|10", "cell|C3|n|12",
            "cell|A4|s|North", "cell|B4|n|50", "cell|C4|n|40", "cell|A5|s|South", "cell|B5|n|20", "cell|C5|n|5"})
        Dim ribbon = Globals.Ribbons.Ribbon1
        Assert.Empty(Run(ribbon.Button10, ribbon.d3, "A1:C5"))
        ' Rows are sorted by the first value column in ascending order, West 10, South 20, East
        ' 30, North 50, and that column is plotted negated, so its bars point left.
        Assert.Equal({"West", "South", "East", "North"}, CType(Series(1).XValues, Object()).Cast(Of String).ToArray())
        Assert.Equal({-10.0, -20, -30, -50}, Numbers(Series(1).Values))
        Assert.Equal({12.0, 5, 35, 40}, Numbers(Series(2).Values))
        Assert.Equal("2023", Series(1).Name)
        ' The data label shows 50 without its minus sign, although the plotted value is −50.
        Assert.Equal("50", CType(Series(1).Points(4), Point).DataLabel.Text)
        ' An overlap of 100 puts both series' bars on the same line for each category, so the left
        ' and right bars meet at zero.
        Assert.Equal(100, Chart().ChartGroups(1).Overlap)
        window.Close()
    End Sub

    <Fact>
    Sub BubbleX_MakesANamedLabelledSeriesPerRow()
        Dim window = Host.Start({"sheet|Map|-1", "cell|A1|s|Product", "cell|B1|s|Growth", "cell|C1|s|Margin", "cell|D1|s|Sales",
            "cell|A2|s|Alpha", "cell|B2|n|5", "cell|C2|n|12", "cell|D2|n|300",
            "cell|A3|s|Beta", "cell|B3|n|-2", "cell|C3|n|8", "cell|D3|n|150",
            "cell|A4|s|Gamma", "cell|B4|n|9", "cell|C4|n|20", "cell|D4|n|90"})
        Dim ribbon = Globals.Ribbons.Ribbon1
        Assert.Empty(Run(ribbon.Button12, ribbon.d4, "A1:D4"))
        Assert.Equal(XlChartType.xlBubble, Chart().ChartType)
        ' Each data row becomes its own series named from column A; for Beta, X is Growth −2, Y is
        ' Margin 8 and the bubble size is Sales 150, and the header cells title the two axes.
        Assert.Equal({"Alpha", "Beta", "Gamma"}, Enumerable.Range(1, 3).Select(Function(i) Series(i).Name).ToArray())
        Assert.Equal({-2.0, 8, 150}, {Numbers(Series(2).XValues)(0), Numbers(Series(2).Values)(0), Numbers(Series(2).BubbleSizes)(0)})
        Assert.Equal("Gamma", CType(Series(3).Points(1), Point).DataLabel.Text)
        Assert.Equal("Growth", Chart().Axes(XlAxisType.xlCategory).AxisTitle.Text)
        Assert.Equal("Margin", Chart().Axes(XlAxisType.xlValue).AxisTitle.Text)
        window.Close()
    End Sub

    <Fact>
    Sub Mirror_TextAmongNumbers_GivesTheDataTableMessage()
        Dim window = Host.Start({"sheet|Poll|-1", "cell|A1|s|Region", "cell|B1|s|2023", "cell|C1|s|2024",
            "cell|A2|s|East", "cell|B2|n|30", "cell|C2|s|many"})
        Dim ribbon = Globals.Ribbons.Ribbon1
        Assert.Contains("Non-numeric value for numeric field in Table", Run(ribbon.Button10, ribbon.d3, "A1:C2").Single())
        Assert.Equal(0, Host.Sheet.ChartObjects.Count)
        window.Close()
    End Sub
End Class
