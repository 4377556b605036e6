' Stand-in for System.Windows.Forms.DataVisualization.Charting, whose Mono build throws
' NotImplementedException as soon as a series is added. Only what GPS Viewer uses: a Chart with
' its Series, each Series' Points; it draws one bar per point of the first series, with the
' point's colour and its axis label under it.
Imports System.Collections.ObjectModel

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control

        Public ReadOnly Property Series As SeriesCollection

        Public Sub New()
            Series = New SeriesCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            If Series.Count = 0 OrElse Series(0).Points.Count = 0 Then Return
            Dim points As DataPointCollection = Series(0).Points
            Dim labelHeight As Integer = Font.Height + 4
            Dim plotHeight As Integer = Height - 2 * labelHeight
            Dim slot As Single = CSng(Width) / points.Count
            ' Bars scale to at least 60 and grow only to the largest value, whereas the real Chart
            ' scales its Y axis automatically.
            Dim max As Double = 60
            For Each point As DataPoint In points
                max = Math.Max(max, point.YValues(0))
            Next
            Using format As New StringFormat()
                format.Alignment = StringAlignment.Center
                For i As Integer = 0 To points.Count - 1
                    Dim point As DataPoint = points(i)
                    Dim barHeight As Single = CSng(plotHeight * point.YValues(0) / max)
                    Dim x As Single = i * slot
                    Using brush As New SolidBrush(point.Color)
                        e.Graphics.FillRectangle(brush, x + slot * 0.15F, labelHeight + plotHeight - barHeight, slot * 0.7F, barHeight)
                    End Using
                    Using brush As New SolidBrush(ForeColor)
                        e.Graphics.DrawString(point.YValues(0).ToString(), Font, brush, New RectangleF(x, labelHeight + plotHeight - barHeight - labelHeight, slot, labelHeight), format)
                        e.Graphics.DrawString(point.AxisLabel, Font, brush, New RectangleF(x, Height - labelHeight, slot, labelHeight), format)
                    End Using
                Next
            End Using
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)
        Private ReadOnly _chart As Chart

        Friend Sub New(ByVal chart As Chart)
            _chart = chart
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Series)
            item.Points.Chart = _chart
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class Series
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Friend Chart As Chart

        Public Overloads Function Add(ByVal y As Double) As DataPoint
            Dim point As New DataPoint With {.YValues = {y}}
            Add(point)
            Return point
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.InsertItem(index, item)
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            If Chart IsNot Nothing Then Chart.Invalidate()
        End Sub
    End Class

    Public Class DataPoint
        Public Property YValues As Double()
        Public Property AxisLabel As String = ""
        ''' <summary>
        ''' A point with no colour set draws grey here. In the real DataPoint, Color defaults to
        ''' Color.Empty and the series colour is used.
        ''' </summary>
        Public Property Color As Color = Color.Gray
    End Class

End Namespace
