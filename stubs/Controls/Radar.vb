' Stand-in for the Blaney radar (sky plot) component, which no package registry serves.
' It draws elevation rings with north up and each item as a circle of its size, with its text,
' at its azimuth and elevation, into Image, and raises ImageUpdate after every change.
Namespace Blaney

    Public Class Radar
        Private ReadOnly _items As New Dictionary(Of Integer, RadarItem)
        Public ReadOnly Property Image As Bitmap
        Public Event ImageUpdate As EventHandler

        Public Sub New(ByVal size As Integer)
            Image = New Bitmap(size, size)
            Draw()
        End Sub

        ''' <summary>An item whose ID is already on the radar replaces it.</summary>
        Public Sub AddItem(ByVal item As RadarItem)
            _items(item.ID) = item
            Draw()
        End Sub

        Public Sub ClearItem()
            _items.Clear()
            Draw()
        End Sub

        Private Sub Draw()
            Dim radius As Single = Image.Width / 2.0F - 14
            Dim centre As New PointF(Image.Width / 2.0F, Image.Height / 2.0F)
            Using g As Graphics = Graphics.FromImage(Image)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.Clear(Color.Black)
                For Each elevation As Integer In {0, 30, 60}
                    Dim r As Single = radius * (90 - elevation) / 90
                    g.DrawEllipse(Pens.DarkGreen, centre.X - r, centre.Y - r, 2 * r, 2 * r)
                Next
                g.DrawLine(Pens.DarkGreen, centre.X - radius, centre.Y, centre.X + radius, centre.Y)
                g.DrawLine(Pens.DarkGreen, centre.X, centre.Y - radius, centre.X, centre.Y + radius)
                g.DrawString("N", SystemFonts.DefaultFont, Brushes.LightGreen, centre.X - 5, 0)
                For Each item As RadarItem In _items.Values
                    item.Draw(g, centre, radius)
                Next
            End Using
            RaiseEvent ImageUpdate(Me, EventArgs.Empty)
        End Sub
    End Class

    Public MustInherit Class RadarItem
        Public ReadOnly Property ID As Integer
        Public ReadOnly Property Text As String
        Public ReadOnly Property Size As Integer
        Public ReadOnly Property Azimuth As Double
        Public ReadOnly Property Elevation As Double

        Protected Sub New(ByVal id As Integer, ByVal text As String, ByVal size As Integer, ByVal azimuth As Double, ByVal elevation As Double)
            Me.ID = id
            Me.Text = text
            Me.Size = size
            Me.Azimuth = azimuth
            Me.Elevation = elevation
        End Sub

        ''' <summary>The item's centre: the zenith in the middle, the horizon on the outer ring, north up.</summary>
        Protected Function Position(ByVal centre As PointF, ByVal radius As Single) As PointF
            Dim r As Double = radius * (90 - Elevation) / 90
            Dim a As Double = Azimuth * Math.PI / 180
            Return New PointF(CSng(centre.X + r * Math.Sin(a)), CSng(centre.Y - r * Math.Cos(a)))
        End Function

        Friend MustOverride Sub Draw(ByVal g As Graphics, ByVal centre As PointF, ByVal radius As Single)
    End Class

    Public Class CircleRadarItem
        Inherits RadarItem
        Private ReadOnly _textBrush As Brush
        Private ReadOnly _fillBrush As Brush

        Public Sub New(ByVal id As Integer, ByVal text As String, ByVal size As Integer, ByVal azimuth As Double, ByVal elevation As Double, ByVal textBrush As Brush, ByVal fillBrush As Brush)
            MyBase.New(id, text, size, azimuth, elevation)
            _textBrush = textBrush
            _fillBrush = fillBrush
        End Sub

        Friend Overrides Sub Draw(ByVal g As Graphics, ByVal centre As PointF, ByVal radius As Single)
            Dim p As PointF = Position(centre, radius)
            g.FillEllipse(_fillBrush, p.X - Size / 2.0F, p.Y - Size / 2.0F, Size, Size)
            Using format As New StringFormat()
                format.Alignment = StringAlignment.Center
                format.LineAlignment = StringAlignment.Center
                g.DrawString(Text, SystemFonts.DefaultFont, _textBrush, p, format)
            End Using
        End Sub
    End Class

End Namespace
