' Stand-in for the ProgBar.ProgBarPlus progress bar control, which no package registry serves.
' It keeps every property that GPS Viewer's designers set, and paints a plain bar for Value with
' an optional border and, when TextShow asks for it, TextFormat's text.
Imports System.Drawing.Drawing2D

Namespace ProgBar

    Public Class ProgBarPlus
        Inherits Control

        <Flags()> Public Enum eTextShow
            None = 0
            Text = 1
            Value = 2
        End Enum
        Public Enum eBarType
            Bar
        End Enum
        Public Enum eBarLength
            Full
        End Enum
        Public Enum eBarStyle
            Solid
        End Enum
        Public Enum eCornersApply
            [Single]
        End Enum
        Public Enum eFillDirection
            Normal
        End Enum
        Public Enum eOrientation
            Horizontal
        End Enum
        Public Enum eShape
            Rectangle
        End Enum
        Public Enum eRotateText
            Horizontal
        End Enum
        Public Enum eTextPlacement
            Center
        End Enum

        Private _value As Integer

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        End Sub

        Public Property Value As Integer
            Get
                Return _value
            End Get
            Set(ByVal v As Integer)
                _value = Math.Max(0, Math.Min(100, v))
                Invalidate()
            End Set
        End Property

        Public Property BarColorBlend As New cBlendItems
        Public Property BarColorSolid As Color = Color.Green
        Public Property BarColorSolidB As Color
        Public Property BarLength As eBarLength
        Public Property BarLengthValue As Short
        Public Property BarPadding As Padding
        Public Property BarStyleFill As eBarStyle
        Public Property BarStyleHatch As HatchStyle
        Public Property BarStyleLinear As LinearGradientMode
        Public Property BarStyleTexture As Image
        Public Property BarStyleWrapMode As WrapMode
        Public Property BarType As eBarType
        Public Property Border As Boolean = True
        Public Property BorderColor As Color = Color.Black
        Public Property BorderWidth As Short = 1
        Public ReadOnly Property Corners As New cCorners
        Public Property CornersApply As eCornersApply
        Public Property CylonInterval As Short
        Public Property CylonMove As Single
        Public Property CylonRun As Boolean
        Public Property FillDirection As eFillDirection
        Public Property FocalPoints As New cFocalPoints
        Public Property Orientation As eOrientation
        Public Property Shape As eShape
        Public Property ShapeTextFont As Font
        Public Property ShapeTextRotate As eRotateText
        Public Property ShowDesignBorder As Boolean
        Public Property TextAlignment As StringAlignment = StringAlignment.Center
        Public Property TextAlignmentVert As StringAlignment = StringAlignment.Center
        Public Property TextFormat As String = "{0}%"
        Public Property TextPlacement As eTextPlacement
        Public Property TextRotate As eRotateText
        Public Property TextShadow As Boolean
        Public Property TextShow As eTextShow

        ''' <summary>
        ''' This stub paints only a solid BarColorSolid fill, the border and the text. The gradient,
        ''' hatch, texture, shape, corner, orientation, fill-direction, rotation and shadow
        ''' properties are kept but never read, and CylonRun starts no animation, unlike
        ''' ProgBarPlus, which draws and animates the bar with these settings.
        ''' </summary>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim area As Rectangle = ClientRectangle
            area.Inflate(-Padding.Left, -Padding.Top)
            e.Graphics.Clear(BackColor)
            Using brush As New SolidBrush(BarColorSolid)
                e.Graphics.FillRectangle(brush, area.X, area.Y, area.Width * _value \ 100, area.Height)
            End Using
            If Border Then
                Using pen As New Pen(BorderColor, BorderWidth)
                    e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
                End Using
            End If
            If TextShow <> eTextShow.None Then
                Using brush As New SolidBrush(ForeColor), format As New StringFormat()
                    format.Alignment = TextAlignment
                    format.LineAlignment = TextAlignmentVert
                    e.Graphics.DrawString(String.Format(TextFormat, _value), Font, brush, area, format)
                End Using
            End If
        End Sub
    End Class

    Public Class cBlendItems
        Public Property iColor As Color()
        Public Property iPoint As Single()
    End Class

    Public Class cFocalPoints
        Public Property CenterPoint As PointF
        Public Property FocusScales As PointF
    End Class

    Public Class cCorners
        Public Property All As Short
        Public Property LowerLeft As Short
        Public Property LowerRight As Short
        Public Property UpperLeft As Short
        Public Property UpperRight As Short
    End Class

End Namespace
