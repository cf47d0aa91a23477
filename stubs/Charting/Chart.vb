' Stand-in for the chart control of System.Windows.Forms.DataVisualization, whose Mono build is
' hollow. Only the members that Form1 uses. It paints each series as a line scaled to the axes'
' Minimum and Maximum, clipped to the plot, with the axis titles.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum IntervalAutoMode
        FixedCount
        VariableCount
    End Enum

    Public Enum SeriesChartType
        Line
        FastLine
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Property BorderlineColor As Color
        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Series As New SeriesCollection(Me)

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 Then Exit Sub
            Dim area As ChartArea = ChartAreas(0)
            Dim g As Graphics = e.Graphics
            Dim plot As New Rectangle(90, 20, Width - 120, Height - 90)
            If plot.Width <= 0 Or plot.Height <= 0 Then Exit Sub
            g.DrawRectangle(New Pen(BorderlineColor), 0, 0, Width - 1, Height - 1)
            g.DrawRectangle(Pens.Black, plot)
            Call draw_labels(g, area.AxisX, plot, True)
            Call draw_labels(g, area.AxisY, plot, False)
            Dim state = g.Save()
            g.SetClip(plot)
            For Each one_series As Series In Series
                Dim points As New List(Of PointF)
                For index As Integer = 0 To one_series.Points.Count - 1
                    points.Add(New PointF(to_plot(area.AxisX, index, plot.Left, plot.Right), to_plot(area.AxisY, one_series.Points(index).YValues(0), plot.Bottom, plot.Top)))
                Next
                ' Every series is drawn as a blue line two pixels wide, whatever its ChartType.
                ' Legends, grid lines and tick marks are never painted, whatever their Enabled
                ' says. The library's chart draws each of these.
                If points.Count > 1 Then g.DrawLines(New Pen(Color.Blue, 2), points.ToArray())
            Next
            g.Restore(state)
        End Sub

        ' Where a value falls between the axis' Minimum (at low) and Maximum (at high).
        Private Shared Function to_plot(axis As Axis, value As Double, low As Single, high As Single) As Single
            Return CSng(low + (value - axis.Minimum) / (axis.Maximum - axis.Minimum) * (high - low))
        End Function

        ' Five labelled ticks along one axis and its title.
        Private Sub draw_labels(g As Graphics, axis As Axis, plot As Rectangle, along_x As Boolean)
            Dim label_font As Font = If(axis.LabelStyle.Font, Font)
            For step_index As Integer = 0 To 5
                Dim value As Double = axis.Minimum + (axis.Maximum - axis.Minimum) * step_index / 5
                Dim text As String = value.ToString("0.#")
                Dim text_size As SizeF = g.MeasureString(text, label_font)
                If along_x Then
                    Dim x As Single = to_plot(axis, value, plot.Left, plot.Right)
                    g.DrawString(text, label_font, Brushes.Black, x - text_size.Width / 2, plot.Bottom + 4)
                Else
                    Dim y As Single = to_plot(axis, value, plot.Bottom, plot.Top)
                    g.DrawString(text, label_font, Brushes.Black, plot.Left - text_size.Width - 4, y - text_size.Height / 2)
                End If
            Next
            Dim title_font As Font = If(axis.TitleFont, Font)
            Dim title_size As SizeF = g.MeasureString(axis.Title, title_font)
            If along_x Then
                g.DrawString(axis.Title, title_font, Brushes.Black, plot.Left + (plot.Width - title_size.Width) / 2, Height - title_size.Height - 4)
            Else
                Dim state = g.Save()
                g.TranslateTransform(4, plot.Top + (plot.Height + title_size.Width) / 2)
                g.RotateTransform(-90)
                g.DrawString(axis.Title, title_font, Brushes.Black, 0, 0)
                g.Restore(state)
            End If
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)
        Private ReadOnly owner As Chart

        Friend Sub New(chart As Chart)
            owner = chart
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                Return Items.First(Function(one) one.Name = name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            item.Points.owner = owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public Property ShadowColor As Color
        Public Property IsSameFontSizeForAllAxes As Boolean
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Axis
        Public Property Minimum As Double
        ''' <summary>
        ''' Minimum starts at 0 and Maximum at 100 here. In the library both start as NaN, which
        ''' lets the chart fit the axis to the data.
        ''' </summary>
        Public Property Maximum As Double = 100
        Public Property Title As String = ""
        Public Property TitleFont As Font
        Public Property IntervalAutoMode As IntervalAutoMode
        Public Property IsLabelAutoFit As Boolean
        Public Property LabelAutoFitMaxFontSize As Integer
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MinorTickMark As New Grid
    End Class

    Public Class LabelStyle
        Public Property Font As Font
    End Class

    ' Stands for both the grid and the tick mark: Form1 only switches them on or off.
    Public Class Grid
        Public Property Enabled As Boolean
    End Class

    Public Class Legend
        Public Property Name As String
        Public Property Font As Font
        Public Property IsTextAutoFit As Boolean
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property Font As Font
        Public Property ShadowColor As Color
        Public Property IsVisibleInLegend As Boolean
        Public Property ChartType As SeriesChartType
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class DataPoint
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Friend owner As Chart

        ' Takes numbers or their text, such as the " 16 " that LineInput gives back.
        Public Sub AddY(ParamArray y_values() As Object)
            Add(New DataPoint With {.YValues = y_values.Select(Function(value) CDbl(value)).ToArray()})
            If owner IsNot Nothing Then owner.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If owner IsNot Nothing Then owner.Invalidate()
        End Sub
    End Class

End Namespace
