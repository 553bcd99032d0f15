' Stand-in for Excel / Office core: the enumerations the add-in uses, with Excel's own values.
Namespace Microsoft.Office.Interop.Excel
    Public Enum XlChartType
        xlLine = 4
        xlBubble = 15
        xlColumnClustered = 51
        xlColumnStacked = 52
        xlBarClustered = 57
        xlBarStacked = 58
        xlDoughnut = -4120
    End Enum
    Public Enum XlAxisType
        xlCategory = 1
        xlValue = 2
    End Enum
    Public Enum XlAxisGroup
        xlPrimary = 1
        xlSecondary = 2
    End Enum
    Public Enum XlTickLabelPosition
        xlTickLabelPositionNextToAxis = 4
        xlTickLabelPositionLow = -4134
        xlTickLabelPositionNone = -4142
    End Enum
    Public Enum XlDataLabelPosition
        xlLabelPositionInsideEnd = 3
        xlLabelPositionCenter = -4108
    End Enum
    Public Enum XlChartLocation
        xlLocationAsNewSheet = 1
    End Enum
    Public Enum XlSheetVisibility
        xlSheetVisible = -1
        xlSheetHidden = 0
        xlSheetVeryHidden = 2
    End Enum
    Public Enum XlLayoutRowType
        xlCompactRow = 0
        xlTabularRow = 1
    End Enum
    Public Enum XlHAlign
        xlHAlignGeneral = 1
        xlHAlignCenter = -4108
    End Enum
    Public Enum XlLineStyle
        xlContinuous = 1
        xlLineStyleNone = -4142
    End Enum
    Public Enum XlFormatConditionType
        xlCellValue = 1
    End Enum
    ''' <summary>
    ''' Excel's XlFormatConditionOperator also has xlBetween (1), xlNotBetween (2) and xlLessEqual
    ''' (8), which this stub leaves out, so those values have no name here.
    ''' </summary>
    Public Enum XlFormatConditionOperator
        xlEqual = 3
        xlNotEqual = 4
        xlGreater = 5
        xlLess = 6
        xlGreaterEqual = 7
    End Enum
    Public Enum XlCutCopyMode
        xlCopy = 1
    End Enum
End Namespace

Namespace Microsoft.Office.Core
    Public Enum MsoTriState
        msoFalse = 0
        msoTrue = -1
    End Enum
    Public Enum MsoTextOrientation
        msoTextOrientationHorizontal = 1
    End Enum
    Public Enum RibbonControlSize
        RibbonControlSizeLarge = 1
    End Enum
End Namespace
