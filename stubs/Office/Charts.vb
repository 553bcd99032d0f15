' Stand-in for Excel's charts: charts are data (series, points, formats, labels), not pictures.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Excel

    Public Class ChartObjects
        Private ReadOnly ws As Worksheet

        Friend Sub New(ByVal ws As Worksheet)
            Me.ws = ws
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return ws.ChartList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As ChartObject
            Get
                ' Index must convert to an integer here. Excel's ChartObjects also accepts a chart
                ' object's name, which CInt cannot convert.
                Return ws.ChartList(CInt(Index) - 1)
            End Get
        End Property
    End Class

    Public Class ChartObject
        Friend Sheet As Worksheet
        Public Property Name As String
        Public ReadOnly Property Chart As Chart

        Friend Sub New(ByVal ws As Worksheet, ByVal name As String)
            Sheet = ws
            Me.Name = name
            Chart = New Chart(ws.Book, Me)
        End Sub

        Public Function [Select]() As Object
            Sheet.Book.App.SelectObject(Chart.ChartArea, Chart)
            Return True
        End Function
    End Class

    Public Class Shapes
        Private ReadOnly ws As Worksheet

        Friend Sub New(ByVal ws As Worksheet)
            Me.ws = ws
        End Sub

        ''' <summary>A new chart object on the sheet.</summary>
        Public Function AddChart() As Shape
            ' This stub's AddChart takes none of Excel's optional arguments for chart type,
            ' position and size.
            Dim n = ws.ChartList.Count + 1
            Do While ws.ChartList.Any(Function(o) o.Name = "Chart " & n)
                n += 1
            Loop
            Dim co As New ChartObject(ws, "Chart " & n)
            ws.ChartList.Add(co)
            ws.Book.App.OnChanged()
            Return New Shape(co)
        End Function
    End Class

    ''' <summary>A shape: a chart object on a sheet, or a text label inside a chart.</summary>
    Public Class Shape
        Friend ReadOnly ChartObj As ChartObject
        Friend ReadOnly Owner As Chart
        Public Property OnAction As Object
        Public Property Text As Object = ""
        Public ReadOnly Property Font As New Font()
        Public ReadOnly Property TextFrame2 As New TextFrame2()

        Friend Sub New(ByVal co As ChartObject)
            ChartObj = co
        End Sub

        Friend Sub New(ByVal owner As Chart)
            Me.Owner = owner
        End Sub

        ''' <summary>A chart object becomes the active chart; a label becomes the selection.</summary>
        Public Function [Select]() As Object
            If ChartObj IsNot Nothing Then Return ChartObj.Select()
            Owner.Book.App.SelectObject(Me, Owner)
            Return True
        End Function

        Public Function ShapeRange(ByVal Index As Object) As Shape
            Return Me
        End Function
    End Class

    ''' <summary>The labels added to a chart (Chart.Shapes).</summary>
    Public Class ChartShapes
        Private ReadOnly chart As Chart

        Friend Sub New(ByVal chart As Chart)
            Me.chart = chart
        End Sub

        Public Function AddLabel(ByVal Orientation As MsoTextOrientation, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            ' Orientation, Left, Top, Width and Height are all ignored here, and Text starts
            ' empty. Excel places the new label at the given position and size.
            Dim s As New Shape(chart)
            chart.Labels.Add(s)
            Return s
        End Function

        Public Function Item(ByVal Index As Object) As Shape
            Return chart.Labels(CInt(Index) - 1)
        End Function
    End Class

    Public Class Chart
        Friend ReadOnly Book As Workbook
        Friend ChartObj As ChartObject
        Friend SheetName As String
        Friend Source As Range
        Friend ReadOnly SeriesList As New List(Of Series)
        Friend ReadOnly Labels As New List(Of Shape)
        Friend ReadOnly AxisMap As New Dictionary(Of Integer, Axis)
        Friend LastSignature As String = ""
        ''' <summary>
        ''' Setting this here changes only the type that series made afterwards copy in their
        ''' constructor. In Excel, setting Chart.ChartType changes every series in the chart.
        ''' </summary>
        Public Property ChartType As XlChartType = XlChartType.xlColumnClustered
        Public ReadOnly Property ChartArea As ChartArea
        Public ReadOnly Property Legend As Legend
        Private ReadOnly groups As New List(Of ChartGroup) From {New ChartGroup()}

        ''' <summary>Raised when the chart's plotted values have changed after a recalculation.</summary>
        Public Event Calculate()

        Friend Sub New(ByVal book As Workbook, ByVal co As ChartObject)
            Me.Book = book
            ChartObj = co
            ChartArea = New ChartArea(Me)
            Legend = New Legend()
        End Sub

        Friend Sub OnCalculate()
            RaiseEvent Calculate()
        End Sub

        ''' <summary>The chart object on a sheet; a chart sheet's chart has the workbook as parent.</summary>
        Public ReadOnly Property Parent As Object
            Get
                If ChartObj IsNot Nothing Then Return ChartObj
                Return Book
            End Get
        End Property

        Public Property Name As String
            Get
                Return If(ChartObj Is Nothing, SheetName, ChartObj.Name)
            End Get
            Set(ByVal value As String)
                If ChartObj Is Nothing Then SheetName = value Else ChartObj.Name = value
            End Set
        End Property

        Public ReadOnly Property Shapes As ChartShapes
            Get
                Return New ChartShapes(Me)
            End Get
        End Property

        ''' <summary>A first column of text gives the categories, each other column a series, one point per row.</summary>
        Public Sub SetSourceData(ByVal Source As Range)
            Me.Source = Source
            SeriesList.Clear()
            Dim ws = Source.Sheet
            Dim firstRow = Source.R1, firstCol = Source.C1
            Dim textIn = Function(r As Integer, c As Integer)
                             Dim cell = ws.GetCell(r, c)
                             Return cell IsNot Nothing AndAlso TypeOf cell.Value Is String
                         End Function
            Dim header = Source.C2 > Source.C1 AndAlso Enumerable.Range(Source.C1 + 1, Source.C2 - Source.C1).All(Function(c) textIn(Source.R1, c))
            If header AndAlso Source.R2 > Source.R1 Then firstRow += 1
            Dim cats = Source.C2 > Source.C1 AndAlso Enumerable.Range(firstRow, Source.R2 - firstRow + 1).Any(Function(r) textIn(r, Source.C1))
            If cats Then firstCol += 1
            ' No PlotBy argument is taken, so each column after the categories always becomes a
            ' series. Excel's SetSourceData can also plot a range by rows.
            For c = firstCol To Source.C2
                Dim s = New Series(Me)
                s.Values = New Range(ws, firstRow, c, Source.R2, c)
                If cats Then s.XValues = New Range(ws, firstRow, Source.C1, Source.R2, Source.C1)
                If header Then s.Name = "=" & ws.Name & "!" & New Range(ws, Source.R1, c, Source.R1, c).Address
                SeriesList.Add(s)
            Next
            LastSignature = Signature()
            Book.App.OnChanged()
        End Sub

        Public Function SeriesCollection(Optional ByVal Index As Object = Nothing) As Object
            If Index Is Nothing Then Return New SeriesCollection(Me)
            ' Index must convert to an integer here. Excel's SeriesCollection also accepts a
            ' series name.
            Dim i = CInt(Index)
            If i < 1 OrElse i > SeriesList.Count Then Throw New System.Runtime.InteropServices.COMException("Invalid Parameter")
            Return SeriesList(i - 1)
        End Function

        Public Function Axes(Optional ByVal Type As Object = Nothing, Optional ByVal AxisGroup As Object = XlAxisGroup.xlPrimary) As Object
            ' Called with no Type, this returns an Axis kept under key 1, where Excel would return
            ' the Axes collection. An axis the chart lacks, such as a secondary one, is created on
            ' first request here, where Excel raises an error.
            Dim k = CInt(Type) * 10 + CInt(AxisGroup)
            If Not AxisMap.ContainsKey(k) Then AxisMap(k) = New Axis()
            Return AxisMap(k)
        End Function

        Public Function ChartGroups(Optional ByVal Index As Object = Nothing) As Object
            ' Index is ignored, so every call returns the same single group. Excel keeps a group
            ' for each chart type and axis group in the chart.
            Return groups(0)
        End Function

        ''' <summary>Moves the chart to a new chart sheet (kept as the same chart object).</summary>
        Public Function Location(ByVal Where As XlChartLocation, ByVal Name As Object) As Chart
            ' Where is ignored: an embedded chart always moves to a new chart sheet, and the chart
            ' of a chart sheet is left unchanged. In Excel, xlLocationAsObject embeds the chart on
            ' the named sheet.
            If ChartObj IsNot Nothing Then
                Dim ws = ChartObj.Sheet
                ws.ChartList.Remove(ChartObj)
                ChartObj = Nothing
                SheetName = CStr(Name)
                Book.Sheets.Insert(Book.Sheets.IndexOf(ws), Me)
                Book.Active = Me
                Book.App.SelectObject(ChartArea, Me)
                Book.App.OnChanged()
            End If
            Return Me
        End Function

        Public Sub Activate()
            If ChartObj Is Nothing Then Book.Active = Me Else ChartObj.Select()
            Book.App.OnChanged()
        End Sub

        ''' <summary>All plotted values, to notice a change after a recalculation.</summary>
        Friend Function Signature() As String
            Return String.Join("|", SeriesList.Select(Function(s) String.Join(";", s.ValueList().Select(Function(v) Calculator.FormulaText(v)))))
        End Function
    End Class

    Public Class ChartTitle
        Public Property Text As String = ""
    End Class

    Public Class ChartArea
        Friend ReadOnly Chart As Chart
        Public Property Width As Double = 360
        Public Property Height As Double = 216

        Friend Sub New(ByVal chart As Chart)
            Me.Chart = chart
        End Sub

        Public Function [Select]() As Object
            Chart.Book.App.SelectObject(Me, Chart)
            Return True
        End Function
    End Class

    Public Class Legend
        ''' <summary>
        ''' The body is empty, so the legend stays. In Excel, Delete removes the legend from the
        ''' chart.
        ''' </summary>
        Public Sub Delete()
        End Sub
    End Class

    Public Class ChartGroup
        Public Property GapWidth As Integer = 150
        Public Property Overlap As Integer
    End Class

    Public Class Axis
        Public Property TickLabelPosition As XlTickLabelPosition = XlTickLabelPosition.xlTickLabelPositionNextToAxis
        Public Property MinimumScale As Double
        Public Property ReversePlotOrder As Boolean
        Public Property HasTitle As Boolean
        Public ReadOnly Property AxisTitle As New ChartTitle()
        Public ReadOnly Property TickLabels As New TickLabels()
        Public ReadOnly Property Format As New ChartFormat()
        Public ReadOnly Property MajorGridlines As Gridlines

        Public Sub New()
            MajorGridlines = New Gridlines()
        End Sub
    End Class

    Public Class Gridlines
        ''' <summary>
        ''' The body is empty, so nothing changes. In Excel, Delete removes the axis's major
        ''' gridlines.
        ''' </summary>
        Public Sub Delete()
        End Sub
    End Class

    Public Class TickLabels
        Public ReadOnly Property Font As New Font()
        Public Property NumberFormat As String = "General"
    End Class

    Public Class SeriesCollection
        Implements IEnumerable
        Private ReadOnly chart As Chart

        Friend Sub New(ByVal chart As Chart)
            Me.chart = chart
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return chart.SeriesList.Count
            End Get
        End Property

        Public Function NewSeries() As Series
            Dim s As New Series(chart)
            chart.SeriesList.Add(s)
            Return s
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return chart.SeriesList.GetEnumerator()
        End Function
    End Class

    Public Class Series
        Friend ReadOnly Chart As Chart
        Private _values As Object, _xvalues As Object, _bubbles As Object, _name As String = ""
        Private ReadOnly pointList As New List(Of Point)
        Public Property ChartType As XlChartType
        Public Property AxisGroup As XlAxisGroup = XlAxisGroup.xlPrimary
        Public ReadOnly Property Format As New ChartFormat()
        Public ReadOnly Property DataLabels As DataLabels

        Friend Sub New(ByVal chart As Chart)
            Me.Chart = chart
            ChartType = chart.ChartType
            DataLabels = New DataLabels(Me)
        End Sub

        Public ReadOnly Property Fill As FillFormat
            Get
                Return Format.Fill
            End Get
        End Property

        ''' <summary>A name may be "=Sheet!$B$1", linked to that cell.</summary>
        Public Property Name As String
            Get
                If _name.StartsWith("=") Then Return Calculator.FormulaText(New Calculator(Chart.Book).Evaluate(_name, Chart.Book.WorksheetList.First()))
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Public Property Values As Object
            Get
                Return ValueList().ToArray()
            End Get
            Set(ByVal value As Object)
                _values = value
                Chart.LastSignature = Chart.Signature()
            End Set
        End Property

        Public Property XValues As Object
            Get
                Return ListOf(_xvalues).ToArray()
            End Get
            Set(ByVal value As Object)
                _xvalues = value
            End Set
        End Property

        Public Property BubbleSizes As Object
            Get
                Return ListOf(_bubbles).ToArray()
            End Get
            Set(ByVal value As Object)
                _bubbles = value
            End Set
        End Property

        Friend ReadOnly Property ValuesSource As Object
            Get
                Return _values
            End Get
        End Property

        Friend ReadOnly Property XValuesSource As Object
            Get
                Return _xvalues
            End Get
        End Property

        Friend ReadOnly Property NameSource As String
            Get
                Return _name
            End Get
        End Property

        Friend ReadOnly Property BubbleSource As Object
            Get
                Return _bubbles
            End Get
        End Property

        ''' <summary>A range is read live; an array is kept as given.</summary>
        Friend Shared Function ListOf(ByVal src As Object) As List(Of Object)
            Dim list As New List(Of Object)
            If src Is Nothing Then Return list
            If TypeOf src Is Range Then
                Dim r = CType(src, Range)
                For Each p In r.CellPositions()
                    Dim c = r.Sheet.GetCell(p.Y, p.X)
                    list.Add(If(c Is Nothing, Nothing, c.Value))
                Next
            ElseIf TypeOf src Is Array Then
                For Each v In CType(src, Array)
                    list.Add(v)
                Next
            End If
            Return list
        End Function

        Friend Function ValueList() As List(Of Object)
            Return ListOf(_values)
        End Function

        Friend Function Category(ByVal i As Integer) As String
            Dim cats = ListOf(_xvalues)
            If i <= cats.Count Then Return Calculator.FormulaText(cats(i - 1))
            Return CStr(i)
        End Function

        Public Function Points(Optional ByVal Index As Object = Nothing) As Object
            If Index Is Nothing Then Return Enumerable.Range(1, ValueList().Count).Select(Function(n) Points(n)).ToList()
            Dim i = CInt(Index)
            If i < 1 OrElse i > ValueList().Count Then Throw New System.Runtime.InteropServices.COMException("Unable to get the Points property of the Series class")
            Do While pointList.Count < i
                pointList.Add(New Point(Me, pointList.Count + 1))
            Loop
            Return pointList(i - 1)
        End Function

        Friend ReadOnly Property FormattedPoints As List(Of Point)
            Get
                Return pointList
            End Get
        End Property

        Public Sub ApplyDataLabels()
            For i = 1 To ValueList().Count
                CType(Points(i), Point).ApplyDataLabels()
            Next
        End Sub
    End Class

    Public Class Point
        Friend ReadOnly Series As Series
        Friend ReadOnly Index As Integer
        Public ReadOnly Property Format As ChartFormat
        Private _label As DataLabel

        Friend Sub New(ByVal s As Series, ByVal index As Integer)
            Series = s
            Me.Index = index
            Format = New ChartFormat(s.Format)
        End Sub

        Public ReadOnly Property Fill As FillFormat
            Get
                Return Format.Fill
            End Get
        End Property

        Public Property HasDataLabel As Boolean

        Public Sub ApplyDataLabels()
            HasDataLabel = True
            DataLabel.ShowValue = If(DataLabel.ShowValueSet, DataLabel.ShowValue, True)
        End Sub

        Public ReadOnly Property DataLabel As DataLabel
            Get
                If _label Is Nothing Then _label = New DataLabel(Me)
                Return _label
            End Get
        End Property

        Friend ReadOnly Property Value As Object
            Get
                Return Series.ValueList()(Index - 1)
            End Get
        End Property
    End Class

    Public Class DataLabel
        Private ReadOnly point As Point
        Private _showValue As Boolean?
        Private _showCat As Boolean?
        Private _separator As Object
        Private _formula As String
        Public ReadOnly Property Format As New ChartFormat()
        Public ReadOnly Property Font As New Font()

        Friend Sub New(ByVal p As Point)
            point = p
        End Sub

        Friend ReadOnly Property ShowValueSet As Boolean
            Get
                Return _showValue.HasValue
            End Get
        End Property

        Public Property ShowValue As Boolean
            Get
                Return If(_showValue, point.Series.DataLabels.ShowValue)
            End Get
            Set(ByVal value As Boolean)
                _showValue = value
            End Set
        End Property

        Public Property ShowCategoryName As Boolean
            Get
                Return If(_showCat, point.Series.DataLabels.ShowCategoryName)
            End Get
            Set(ByVal value As Boolean)
                _showCat = value
            End Set
        End Property

        Public Property ShowSeriesName As Boolean

        Public Property Separator As Object
            Get
                Return If(_separator, point.Series.DataLabels.Separator)
            End Get
            Set(ByVal value As Object)
                _separator = value
            End Set
        End Property

        ''' <summary>"=Sheet!$A$1" links the label to that cell; its text then follows the cell.</summary>
        Public Property Formula As String
            Get
                Return If(_formula Is Nothing, "", Calculator.DisplayFormula(_formula))
            End Get
            Set(ByVal value As String)
                _formula = value
                point.HasDataLabel = True
            End Set
        End Property

        ''' <summary>
        ''' This stub only lets Text be read. In Excel, setting DataLabel.Text replaces the label's
        ''' text.
        ''' </summary>
        Public ReadOnly Property Text As String
            Get
                Dim book = point.Series.Chart.Book
                If _formula IsNot Nothing Then
                    Dim ref = Calculator.ParseReference(_formula.TrimStart("="c))
                    If ref Is Nothing Then Return ""
                    Dim ws = TryCast(book.FindSheet(If(ref.Sheet, "")), Worksheet)
                    If ws Is Nothing Then Return "#REF!"
                    Return New Range(ws, ref.R1, ref.C1, ref.R1, ref.C1).Text
                End If
                Dim parts As New List(Of String)
                If ShowSeriesName Then parts.Add(point.Series.Name)
                If ShowCategoryName Then parts.Add(point.Series.Category(point.Index))
                If ShowValue Then parts.Add(NumberFormats.Format(point.Value, point.Series.DataLabels.NumberFormat))
                Return String.Join(CStr(If(Separator, ", ")), parts)
            End Get
        End Property

        Friend ReadOnly Property FormulaSource As String
            Get
                Return _formula
            End Get
        End Property
    End Class

    ''' <summary>Settings for all labels of a series; a point's own setting wins.</summary>
    Public Class DataLabels
        Private ReadOnly series As Series
        Private _showValue As Boolean = True, _showCat As Boolean, _separator As Object, _position As Object = XlDataLabelPosition.xlLabelPositionCenter
        Public ReadOnly Property Font As New Font()
        Public Property NumberFormat As String = "General"

        Friend Sub New(ByVal s As Series)
            series = s
        End Sub

        Private Sub ForPoints(ByVal action As Action(Of DataLabel))
            For Each p As Point In series.Points()
                action(p.DataLabel)
            Next
        End Sub

        Public Property ShowValue As Boolean
            Get
                Return _showValue
            End Get
            Set(ByVal value As Boolean)
                _showValue = value
                ForPoints(Sub(l) l.ShowValue = value)
            End Set
        End Property

        Public Property ShowCategoryName As Boolean
            Get
                Return _showCat
            End Get
            Set(ByVal value As Boolean)
                _showCat = value
                ForPoints(Sub(l) l.ShowCategoryName = value)
            End Set
        End Property

        Public Property ShowSeriesName As Boolean
            Get
                Return _showSeries
            End Get
            Set(ByVal value As Boolean)
                _showSeries = value
                ForPoints(Sub(l) l.ShowSeriesName = value)
            End Set
        End Property
        Private _showSeries As Boolean

        Public Property Separator As Object
            Get
                Return _separator
            End Get
            Set(ByVal value As Object)
                _separator = value
                ForPoints(Sub(l) l.Separator = value)
            End Set
        End Property

        Public Property Position As Object
            Get
                Return _position
            End Get
            Set(ByVal value As Object)
                _position = value
            End Set
        End Property
    End Class

    ''' <summary>Fill and line of a series, a point, a label or an axis.</summary>
    Public Class ChartFormat
        Public ReadOnly Property Fill As FillFormat
        Public ReadOnly Property Line As FillFormat
        Public ReadOnly Property TextFrame2 As New TextFrame2()

        Friend Sub New(Optional ByVal parent As ChartFormat = Nothing)
            Fill = New FillFormat(parent?.Fill)
            Line = New FillFormat(parent?.Line)
        End Sub
    End Class

    Public Class FillFormat
        Private Shared lastStamp As Long
        Private ReadOnly parent As FillFormat
        Private _visible As Integer?, visibleStamp As Long
        Public ReadOnly Property ForeColor As ColorFormat
        Public Property Transparency As Single
        Public Property Weight As Single = 0.75

        Friend Sub New(Optional ByVal parent As FillFormat = Nothing)
            Me.parent = parent
            ForeColor = New ColorFormat(parent?.ForeColor)
        End Sub

        ''' <summary>Takes MsoTriState or Boolean; reads back as MsoTriState. As in Excel, setting it on
        ''' a series applies to every point, over what was set on a point before.</summary>
        Public Property Visible As Object
            Get
                If _visible.HasValue AndAlso (parent Is Nothing OrElse visibleStamp > parent.visibleStamp) Then Return CType(_visible.Value, MsoTriState)
                If parent IsNot Nothing Then Return parent.Visible
                Return MsoTriState.msoTrue
            End Get
            Set(ByVal value As Object)
                _visible = If(CBool(value), MsoTriState.msoTrue, MsoTriState.msoFalse)
                lastStamp += 1
                visibleStamp = lastStamp
            End Set
        End Property
    End Class

    Public Class ColorFormat
        Private ReadOnly parent As ColorFormat
        Private _rgb As Integer?

        Friend Sub New(Optional ByVal parent As ColorFormat = Nothing)
            Me.parent = parent
        End Sub

        ''' <summary>An RGB() integer, as Excel's MsoRGBType; -1 when never set.</summary>
        Public Property RGB As Integer
            Get
                If _rgb.HasValue Then Return _rgb.Value
                If parent IsNot Nothing Then Return parent.RGB
                Return -1
            End Get
            Set(ByVal value As Integer)
                _rgb = value
            End Set
        End Property
    End Class

    Public Class TextFrame2
        Public ReadOnly Property TextRange As New TextRange2()
    End Class

    Public Class TextRange2
        Public ReadOnly Property Font As New Font2()

        Public Function Characters(Optional ByVal Start As Object = Nothing) As TextRange2
            ' Start is ignored, and the new range is tied to nothing. Font settings made through
            ' it therefore reach no text, unlike Excel, where Characters returns part of the text
            ' it came from.
            Return New TextRange2()
        End Function
    End Class

    Public Class Font2
        Public ReadOnly Property Fill As New FillFormat()
    End Class
End Namespace
