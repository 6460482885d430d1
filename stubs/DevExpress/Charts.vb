' Stand-in for DevExpress's WinForms controls: the chart control (ChartControl) and its data model.
' The series and points are plain objects that code can read (Series(i).Points(j).Argument and .Values(0));
' the control draws them itself in OnPaint, as side-by-side bars with a value axis, slanted argument labels and
' a legend. (Mono's System.Windows.Forms.DataVisualization throws NotImplementedException as soon as a chart area
' or series is added, so the drawing is not handed on to its Chart.)
Imports System
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports System.Linq
Imports System.Windows.Forms
Imports DevExpress.Utils

Namespace DevExpress.XtraCharts

    Public Enum ViewType
        Bar
        Line
        Point
        Area
        Pie
        Doughnut
    End Enum

    Public Enum SortingMode
        None
        Ascending
        Descending
    End Enum

    Public Enum PointView
        Undefined
        Argument
        Values
        ArgumentAndValues
        SeriesName
    End Enum

    Public Enum NumericFormat
        General
        Scientific
        FixedPoint
        Currency
        Percent
        Number
    End Enum

    Public Class NumericOptions
        Public Property Format As NumericFormat = NumericFormat.General
        Public Property Precision As Integer = 2

        Friend Function FormatValue(value As Double) As String
            Dim spec As String
            Select Case Format
                Case NumericFormat.Scientific : spec = "E"
                Case NumericFormat.FixedPoint : spec = "F"
                Case NumericFormat.Currency : spec = "C"
                Case NumericFormat.Percent : spec = "P"
                Case NumericFormat.Number : spec = "N"
                Case Else : Return value.ToString(CultureInfo.CurrentCulture)
            End Select
            Return value.ToString(spec & Precision.ToString(CultureInfo.InvariantCulture), CultureInfo.CurrentCulture)
        End Function
    End Class

    ''' <summary>What a point's label shows: its argument, its values, or both.</summary>
    Public Class PointOptions
        Public Property PointView As PointView = PointView.Values
        Public ReadOnly Property ValueNumericOptions As New NumericOptions()
    End Class

    Public Class SeriesLabelBase
        Public ReadOnly Property PointOptions As New PointOptions()
        Public Property LineVisible As Boolean

        Friend Function TextFor(series As Series, point As SeriesPoint) As String
            Dim value As String = If(point.Values.Length > 0, PointOptions.ValueNumericOptions.FormatValue(point.Values(0)), "")
            Select Case PointOptions.PointView
                Case PointView.Argument : Return point.Argument
                Case PointView.ArgumentAndValues : Return point.Argument & ": " & value
                Case PointView.SeriesName : Return series.Name
                Case Else : Return value
            End Select
        End Function
    End Class

    ''' <summary>The label of a bar series.</summary>
    Public Class SideBySideBarSeriesLabel
        Inherits SeriesLabelBase
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>One point of a series: its argument (the category on the X axis) and its values.</summary>
    Public Class SeriesPoint
        Public Sub New()
            Me.New("")
        End Sub

        Public Sub New(argument As Object, ParamArray values As Double())
            Me.Argument = If(argument Is Nothing, "", Convert.ToString(argument, CultureInfo.CurrentCulture))
            Me.Values = If(values, New Double() {})
        End Sub

        Public Property Argument As String
        Public Property Values As Double()
    End Class

    Public Class SeriesPointCollection
        Inherits Collection(Of SeriesPoint)
    End Class

    ''' <summary>What a series and the chart's series template share.</summary>
    Public Class SeriesBase
        Public Property Label As SeriesLabelBase = New SideBySideBarSeriesLabel()
        Public Property LabelsVisibility As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class Series
        Inherits SeriesBase

        Friend ReadOnly Kind As ViewType

        Public Sub New()
            Me.New("", ViewType.Bar)
        End Sub

        Public Sub New(name As String, viewType As ViewType)
            Me.Name = name
            Kind = viewType
        End Sub

        Public Property Name As String
        Public ReadOnly Property Points As New SeriesPointCollection()
    End Class

    ''' <summary>The chart's series; adding or removing one redraws the chart.</summary>
    Public Class SeriesCollection
        Inherits Collection(Of Series)

        Private ReadOnly owner As Control

        Friend Sub New(owner As Control)
            Me.owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            MyBase.InsertItem(index, item)
            owner.Invalidate()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As Series)
            MyBase.SetItem(index, item)
            owner.Invalidate()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            owner.Invalidate()
        End Sub
    End Class

    Public Class AxisLabel
        Public Property Angle As Integer
        Public Property EnableAntialiasing As DefaultBoolean = DefaultBoolean.Default
    End Class

    Public Class AxisBase
        Public ReadOnly Property Label As New AxisLabel()
    End Class

    Public Class AxisX
        Inherits AxisBase
    End Class

    Public Class AxisY
        Inherits AxisBase
    End Class

    Public Class Diagram
    End Class

    ''' <summary>The diagram of a chart whose series have an X and a Y axis (bars, lines, points, areas).</summary>
    Public Class XYDiagram
        Inherits Diagram

        Public ReadOnly Property AxisX As New AxisX()
        Public ReadOnly Property AxisY As New AxisY()
    End Class

    Public Class CustomDrawSeriesEventArgs
        Inherits EventArgs

        Public Sub New(series As Series)
            Me.Series = series
        End Sub

        Public ReadOnly Property Series As Series
    End Class

    Public Delegate Sub CustomDrawSeriesEventHandler(sender As Object, e As CustomDrawSeriesEventArgs)

    ''' <summary>
    ''' A chart of the series in Series, drawn as side-by-side bars (each series in its own colour), each point
    ''' labelled as its series' Label.PointOptions ask, the arguments along the X axis at the angle set in
    ''' XYDiagram.AxisX.Label.Angle (negative: rising to the right). The diagram exists once a series of an XY
    ''' kind is present. CustomDrawSeries is raised for each series whenever the chart is drawn.
    ''' </summary>
    Public Class ChartControl
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Palette As Color() = {
            Color.FromArgb(79, 129, 189), Color.FromArgb(192, 80, 77), Color.FromArgb(155, 187, 89),
            Color.FromArgb(128, 100, 162), Color.FromArgb(75, 172, 198), Color.FromArgb(247, 150, 70)}
        Private xy As XYDiagram

        Public Sub New()
            _Series = New SeriesCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            BackColor = Color.White
        End Sub

        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property SeriesTemplate As New SeriesBase()
        Public Property SeriesSorting As SortingMode = SortingMode.None

        ''' <summary>The series as an array, as the designer writes them.</summary>
        Public Property SeriesSerializable As Series()
            Get
                Return Series.ToArray()
            End Get
            Set(value As Series())
                Series.Clear()
                If value IsNot Nothing Then
                    For Each s In value
                        Series.Add(s)
                    Next
                End If
            End Set
        End Property

        ''' <summary>An XYDiagram while a bar (or other XY) series is present; Nothing for no series or pies only.</summary>
        Public ReadOnly Property Diagram As Diagram
            Get
                For Each s In Series
                    If s.Kind <> ViewType.Pie AndAlso s.Kind <> ViewType.Doughnut Then
                        If xy Is Nothing Then xy = New XYDiagram()
                        Return xy
                    End If
                Next
                Return Nothing
            End Get
        End Property

        Public Event CustomDrawSeries As CustomDrawSeriesEventHandler

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim list As New List(Of Series)(Series)
            If SeriesSorting = SortingMode.Ascending Then
                list = list.OrderBy(Function(s) s.Name, StringComparer.CurrentCulture).ToList()
            ElseIf SeriesSorting = SortingMode.Descending Then
                list = list.OrderByDescending(Function(s) s.Name, StringComparer.CurrentCulture).ToList()
            End If
            For Each s In list
                RaiseEvent CustomDrawSeries(Me, New CustomDrawSeriesEventArgs(s))
            Next
            If list.Count > 0 Then DrawBars(e.Graphics, list, If(TryCast(Diagram, XYDiagram), New XYDiagram()))
        End Sub

        Private Sub DrawBars(g As Graphics, list As List(Of Series), diagram As XYDiagram)
            Dim axisLabel = diagram.AxisX.Label
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            g.TextRenderingHint = If(axisLabel.EnableAntialiasing = DefaultBoolean.False,
                                     System.Drawing.Text.TextRenderingHint.SingleBitPerPixelGridFit, System.Drawing.Text.TextRenderingHint.AntiAlias)

            ' The arguments in the order they first appear, and the value range (always including 0).
            Dim args As New List(Of String)
            Dim lo As Double = 0, hi As Double = 0, whole As Boolean = True
            For Each s In list
                For Each p In s.Points
                    If Not args.Contains(p.Argument) Then args.Add(p.Argument)
                    If p.Values.Length > 0 Then
                        lo = Math.Min(lo, p.Values(0)) : hi = Math.Max(hi, p.Values(0))
                        whole = whole AndAlso p.Values(0) = Math.Floor(p.Values(0))
                    End If
                Next
            Next
            If hi = lo Then hi = lo + 1
            Dim raw = (hi - lo) / 5, mag = Math.Pow(10, Math.Floor(Math.Log10(raw)))
            Dim [step] = If(raw <= mag, mag, If(raw <= 2 * mag, 2 * mag, If(raw <= 5 * mag, 5 * mag, 10 * mag)))
            If whole Then [step] = Math.Max(1, [step])
            lo = Math.Floor(lo / [step]) * [step] : hi = Math.Ceiling(hi / [step]) * [step]

            Using textBrush As New SolidBrush(ForeColor), axisPen As New Pen(Color.Gray), gridPen As New Pen(Color.Gainsboro)
                ' The legend: one swatch and name per series, along the top right.
                Dim lineH = CInt(Math.Ceiling(Font.GetHeight(g)))
                Dim lx = Width - 8
                For i = list.Count - 1 To 0 Step -1
                    Dim name = list(i).Name
                    lx -= CInt(g.MeasureString(name, Font).Width) + lineH + 10
                    Using b As New SolidBrush(Palette(i Mod Palette.Length))
                        g.FillRectangle(b, lx, 6, lineH - 2, lineH - 2)
                    End Using
                    g.DrawString(name, Font, textBrush, lx + lineH + 2, 5)
                Next

                ' Margins: value labels on the left, slanted argument labels below, point labels above.
                Dim tickLabels As New List(Of String)
                For v = lo To hi + [step] / 2 Step [step]
                    tickLabels.Add(Math.Round(v, 10).ToString(CultureInfo.CurrentCulture))
                Next
                Dim leftM = tickLabels.Max(Function(t) g.MeasureString(t, Font).Width) + 12
                Dim rad = axisLabel.Angle * Math.PI / 180
                Dim sizes = args.Select(Function(a) g.MeasureString(a, Font)).ToList()
                Dim bottomM = CSng(Math.Min(Height * 0.45, If(sizes.Count = 0, 0, sizes.Max(Function(z) z.Width * Math.Abs(Math.Sin(rad)) + z.Height * Math.Abs(Math.Cos(rad)))) + 10))
                If sizes.Count > 0 AndAlso Math.Sin(rad) < 0 Then
                    ' Slanted labels end under their bar and reach to the left; leave room for the first one.
                    leftM = Math.Max(leftM, CSng(Math.Min(Width / 3, sizes(0).Width * Math.Cos(rad) - 20)))
                End If
                Dim plot As New RectangleF(leftM, 14 + 2 * lineH, Width - leftM - 16, Height - bottomM - 20 - 2 * lineH)
                If plot.Width < 10 OrElse plot.Height < 10 Then Return
                Dim yOf = Function(v As Double) CSng(plot.Bottom - (v - lo) / (hi - lo) * plot.Height)

                ' Value axis with grid lines.
                For i = 0 To tickLabels.Count - 1
                    Dim y = yOf(lo + i * [step])
                    g.DrawLine(gridPen, plot.Left, y, plot.Right, y)
                    Dim sz = g.MeasureString(tickLabels(i), Font)
                    g.DrawString(tickLabels(i), Font, textBrush, plot.Left - 6 - sz.Width, y - sz.Height / 2)
                Next
                g.DrawLine(axisPen, plot.Left, plot.Top, plot.Left, plot.Bottom)
                g.DrawLine(axisPen, plot.Left, yOf(0), plot.Right, yOf(0))
                If args.Count = 0 Then Return

                ' Bars, side by side within each argument's slot, each with its label above it.
                Dim slot = plot.Width / args.Count, barW = slot * 0.7F / list.Count
                For si = 0 To list.Count - 1
                    Dim s = list(si)
                    Dim fill = Palette(si Mod Palette.Length)
                    For Each p In s.Points
                        Dim v = If(p.Values.Length > 0, p.Values(0), 0)
                        Dim x = plot.Left + args.IndexOf(p.Argument) * slot + slot * 0.15F + si * barW
                        Dim top = Math.Min(yOf(v), yOf(0)), h = Math.Abs(yOf(v) - yOf(0))
                        Using b As New SolidBrush(fill), border As New Pen(ControlPaint.Dark(fill))
                            g.FillRectangle(b, x, top, barW, h)
                            g.DrawRectangle(border, x, top, barW, h)
                        End Using
                        If s.LabelsVisibility <> DefaultBoolean.False Then
                            Dim text = s.Label.TextFor(s, p)
                            Dim sz = g.MeasureString(text, Font)
                            Dim gap = If(s.Label.LineVisible, 10, 3)
                            Dim box As New RectangleF(x + barW / 2 - sz.Width / 2 - 2, yOf(Math.Max(v, 0)) - gap - sz.Height - 2, sz.Width + 4, sz.Height + 2)
                            Using border As New Pen(fill), back As New SolidBrush(Color.FromArgb(235, Color.White))
                                If s.Label.LineVisible Then g.DrawLine(border, x + barW / 2, box.Bottom, x + barW / 2, box.Bottom + gap)
                                g.FillRectangle(back, box)
                                g.DrawRectangle(border, box.X, box.Y, box.Width, box.Height)
                            End Using
                            g.DrawString(text, Font, textBrush, box.X + 2, box.Y + 1)
                        End If
                    Next
                Next

                ' Argument labels, turned by the axis label angle about the end that sits under the slot's centre.
                For i = 0 To args.Count - 1
                    Dim state = g.Save()
                    g.TranslateTransform(plot.Left + (i + 0.5F) * slot, plot.Bottom + 4)
                    g.RotateTransform(axisLabel.Angle)
                    Using fmt As New StringFormat()
                        If axisLabel.Angle < 0 Then
                            fmt.Alignment = StringAlignment.Far
                        ElseIf axisLabel.Angle = 0 Then
                            fmt.Alignment = StringAlignment.Center
                        End If
                        g.DrawString(args(i), Font, textBrush, 0, 0, fmt)
                    End Using
                    g.Restore(state)
                Next
            End Using
        End Sub
    End Class

End Namespace
