Imports Microsoft.Office.Interop.Excel

Public Class XtrasTests
    Inherits HostTest

    ''' <summary>
    ''' A1 to A3 hold a large, a negative and a zero number, and B1 and C1 hold header texts. The
    ''' pivot record places Pivot1 over E1:G6.
    ''' </summary>
    Private Shared ReadOnly Numbers As String() = {"sheet|Figures|-1", "cell|A1|n|1234567.891", "cell|A2|n|-5", "cell|A3|n|0", "cell|B1|s|Head", "cell|C1|s|Text",
        "pivot|Pivot1|E1:G6", "active|Figures"}

    <Fact>
    Sub ThousandsAndTwoDigits_FormatTheSelection()
        Dim window = Host.Start(Numbers)
        Dim ribbon = Globals.Ribbons.Ribbon1
        Host.Sheet.Range("A1").Select()
        Host.Click(ribbon.Button6)
        ' Button6 shows thousands separators with no decimals, so .891 rounds 1,234,567 up to
        ' 1,234,568. Button7 then shows two decimals.
        Assert.Equal("1,234,568", Host.Sheet.Range("A1").Text)
        Host.Click(ribbon.Button7)
        Assert.Equal("1,234,567.89", Host.Sheet.Range("A1").Text)
        window.Close()
    End Sub

    <Fact>
    Sub CoFo_AddsBelowZeroRedFirstThenAboveZeroGreen()
        Dim window = Host.Start(Numbers)
        Host.Sheet.Range("A1:A3").Select()
        Host.Click(Globals.Ribbons.Ribbon1.Button9)
        ' Both rules compare with 0. The below-zero rule is added before the above-zero rule, and
        ' the second rule does not stop later rules.
        Dim rules = Host.Sheet.Range("A1:A3").FormatConditions
        Assert.Equal(2, rules.Count)
        Assert.Equal(XlFormatConditionOperator.xlLess, CType(rules(1).Operator, XlFormatConditionOperator))
        Assert.Equal(-16383844, CInt(rules(1).Font.Color))
        Assert.Equal(13551615, CInt(rules(1).Interior.Color))
        Assert.Equal(XlFormatConditionOperator.xlGreater, CType(rules(2).Operator, XlFormatConditionOperator))
        Assert.Equal(-16752384, CInt(rules(2).Font.Color))
        Assert.False(CBool(rules(2).StopIfTrue))
        Assert.Equal({"=0", "=0"}, {rules(1).Formula1, rules(2).Formula1})
        window.Close()
    End Sub

    <Fact>
    Sub Headers_CentreAndWrap_Header2AlsoFillsAndOutlines()
        Dim window = Host.Start(Numbers)
        Dim ribbon = Globals.Ribbons.Ribbon1
        Host.Sheet.Range("B1").Select()
        ' Button8 centres and wraps but draws no border. Button11 on C1 also wraps, then fills the
        ' cell and draws a continuous border.
        Host.Click(ribbon.Button8)
        Assert.Equal(XlHAlign.xlHAlignCenter, CType(Host.Sheet.Range("B1").HorizontalAlignment, XlHAlign))
        Assert.True(CBool(Host.Sheet.Range("B1").WrapText))
        Assert.Equal(XlLineStyle.xlLineStyleNone, CType(Host.Sheet.Range("B1").Borders.LineStyle, XlLineStyle))
        Host.Sheet.Range("C1").Select()
        Host.Click(ribbon.Button11)
        Assert.True(CBool(Host.Sheet.Range("C1").WrapText))
        Assert.Equal(RGB(255, 255, 0), CInt(Host.Sheet.Range("C1").Interior.Color))
        Assert.Equal(XlLineStyle.xlContinuous, CType(Host.Sheet.Range("C1").Borders.LineStyle, XlLineStyle))
        window.Close()
    End Sub

    <Fact>
    Sub PageCopy_PutsACopyRightAfterTheActiveSheet()
        Dim window = Host.Start({"sheet|First|-1", "cell|A1|n|1", "sheet|Second|-1", "active|First"})
        ' The copy lands between First and Second, takes Excel's "First (2)" name, becomes the
        ' active sheet and keeps A1's value.
        Host.Click(Globals.Ribbons.Ribbon1.Button15)
        Assert.Equal({"First", "First (2)", "Second"}, CType(Host.App.Worksheets, Sheets).Cast(Of Worksheet).Select(Function(w) w.Name).ToArray())
        Assert.Equal("First (2)", Host.Sheet.Name)
        Assert.Equal(1.0, Host.Sheet.Range("A1").Value)
        window.Close()
    End Sub

    <Fact>
    Sub CPL_GivesThePivotUnderTheSelectionTheClassicLayout()
        Dim window = Host.Start(Numbers)
        Dim pivot As PivotTable = Host.Sheet.PivotTables("Pivot1")
        Host.Sheet.Range("A1").Select()
        ' A1 lies outside Pivot1's E1:G6, so this click leaves the layout alone. F3, used next,
        ' lies inside it.
        Host.Click(Globals.Ribbons.Ribbon1.Button5)
        Assert.False(pivot.InGridDropZones)
        Host.Sheet.Range("F3").Select()
        Host.Click(Globals.Ribbons.Ribbon1.Button5)
        Assert.Equal(XlLayoutRowType.xlTabularRow, pivot.RowLayout)
        Assert.True(pivot.InGridDropZones)
        window.Close()
    End Sub

    <Fact>
    Sub OtherExcelVersions_GetTheMessageAndNoChange()
        ' With "15.0" as the version, each listed button must give exactly one message about Excel
        ' 2007 and 2010 and change nothing. F3 is selected inside the pivot so that Button5 has a
        ' pivot to act on.
        Dim window = Host.Start(Numbers, "15.0")
        Dim ribbon = Globals.Ribbons.Ribbon1
        Host.Sheet.Range("F3").Select()
        For Each b In {ribbon.Button6, ribbon.Button7, ribbon.Button9, ribbon.Button8, ribbon.Button11, ribbon.Button15, ribbon.Button5, ribbon.Button16}
            Dim messages = Host.Modals(Sub() Host.Click(b))
            Assert.Contains("JalsaTia version designed for Excel 2007 and 2010", Assert.Single(messages))
        Next
        ' The checks below cover the buttons' effects: F3's number format and conditions, the
        ' pivot's drop zones, no extra sheet from Button15, and form3_1 still hidden.
        Assert.Equal("General", Host.Sheet.Range("F3").NumberFormat)
        Assert.Equal(0, Host.Sheet.Range("F3").FormatConditions.Count)
        Assert.False(CType(Host.Sheet.PivotTables("Pivot1"), PivotTable).InGridDropZones)
        Assert.Equal(1, Host.App.Worksheets.Count)
        Assert.False(ThisAddIn.form3_1.Visible)
        window.Close()
    End Sub
End Class
