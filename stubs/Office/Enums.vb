' Stand-in for Excel / Office core: the enumerations the add-in uses, with Excel's own values.
Namespace Microsoft.Office.Interop.Excel
    Public Enum XlChartType
        xlLine = 4
        xlPie = 5
        xlBubble = 15
        xlColumnClustered = 51
        xlColumnStacked = 52
        xlBarClustered = 57
        xlBarStacked = 58
        xlDoughnut = -4120
        xlXYScatter = -4169
    End Enum
    Public Enum XlAxisType
        xlCategory = 1
        xlValue = 2
        xlSeriesAxis = 3
    End Enum
    Public Enum XlAxisGroup
        xlPrimary = 1
        xlSecondary = 2
    End Enum
    Public Enum XlTickLabelPosition
        xlTickLabelPositionNextToAxis = 4
        xlTickLabelPositionHigh = -4127
        xlTickLabelPositionLow = -4134
        xlTickLabelPositionNone = -4142
    End Enum
    Public Enum XlDataLabelPosition
        xlLabelPositionAbove = 0
        xlLabelPositionBelow = 1
        xlLabelPositionOutsideEnd = 2
        xlLabelPositionInsideEnd = 3
        xlLabelPositionInsideBase = 4
        xlLabelPositionBestFit = 5
        xlLabelPositionCenter = -4108
        xlLabelPositionLeft = -4131
        xlLabelPositionRight = -4152
    End Enum
    Public Enum XlChartLocation
        xlLocationAsNewSheet = 1
        xlLocationAsObject = 2
        xlLocationAutomatic = 3
    End Enum
    Public Enum XlSheetVisibility
        xlSheetVisible = -1
        xlSheetHidden = 0
        xlSheetVeryHidden = 2
    End Enum
    Public Enum XlLayoutRowType
        xlCompactRow = 0
        xlTabularRow = 1
        xlOutlineRow = 2
    End Enum
    Public Enum XlHAlign
        xlHAlignGeneral = 1
        xlHAlignCenter = -4108
        xlHAlignLeft = -4131
        xlHAlignRight = -4152
    End Enum
    Public Enum XlLineStyle
        xlContinuous = 1
        xlLineStyleNone = -4142
    End Enum
    Public Enum XlFormatConditionType
        xlCellValue = 1
        xlExpression = 2
    End Enum
    Public Enum XlFormatConditionOperator
        xlBetween = 1
        xlNotBetween = 2
        xlEqual = 3
        xlNotEqual = 4
        xlGreater = 5
        xlLess = 6
        xlGreaterEqual = 7
        xlLessEqual = 8
    End Enum
    Public Enum XlCutCopyMode
        xlCopy = 1
        xlCut = 2
    End Enum
End Namespace

Namespace Microsoft.Office.Core
    Public Enum MsoTriState
        msoCTrue = 1
        msoFalse = 0
        msoTriStateMixed = -2
        msoTriStateToggle = -3
        msoTrue = -1
    End Enum
    Public Enum MsoTextOrientation
        msoTextOrientationHorizontal = 1
        msoTextOrientationUpward = 2
        msoTextOrientationDownward = 3
    End Enum
    Public Enum RibbonControlSize
        RibbonControlSizeRegular = 0
        RibbonControlSizeLarge = 1
    End Enum
End Namespace
