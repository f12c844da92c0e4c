' Stand-in for the imaging library GdPicture 12: the annotations of GdViewer
' (GdPicture12.Annotations), written from the program's calls. Positions and sizes are in
' inches on the page; Left and Top are the centre of an annotation (the custom painters of the
' program draw around them). Paint draws on a Graphics whose unit is the inch of the page.
Imports System.Drawing.Drawing2D

Namespace Annotations

    Public MustInherit Class Annotation

        Public Enum UnitMode
            UnitModePixel = 1
            cm = 2
        End Enum

        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property ForeColor As Color = Color.Black
        Friend Property Opacity As Single = 1
        ''' <summary>Resolution of the page in pixels per inch, for rulers in pixels.</summary>
        Friend Property PageDpi As Single = 96

        Friend ReadOnly Property Bounds As RectangleF
            Get
                Return New RectangleF(Left - Width / 2, Top - Height / 2, Width, Height)
            End Get
        End Property

        Friend Sub SetBounds(r As RectangleF)
            Left = r.X + r.Width / 2
            Top = r.Y + r.Height / 2
            Width = r.Width
            Height = r.Height
        End Sub

        Friend Overridable Sub Offset(dx As Single, dy As Single)
            Left += dx
            Top += dy
        End Sub

        Friend Function WithOpacity(c As Color) As Color
            Return Color.FromArgb(CInt(Math.Max(0, Math.Min(1, Opacity)) * c.A), c)
        End Function

        Friend MustOverride Sub Paint(g As Graphics)

        ''' <summary>True when the point (in inches) is on the annotation.</summary>
        Friend Overridable Function HitTest(p As PointF, tolerance As Single) As Boolean
            Dim r = Bounds
            r.Inflate(tolerance, tolerance)
            Return r.Contains(p)
        End Function
    End Class

    ''' <summary>Painted by the viewer's OnCustomAnnotationPaint event, by ModelID.</summary>
    Public Class AnnotationCustom
        Inherits Annotation
        Public Property ModelID As Integer
        Friend Painter As Action(Of AnnotationCustom, Graphics)

        Friend Overrides Sub Paint(g As Graphics)
            If Painter IsNot Nothing Then Painter(Me, g)
        End Sub
    End Class

    ''' <summary>A measuring line from one end to the other with its length written at its
    ''' middle, in pixels of the page or in centimetres.</summary>
    Public Class AnnotationRuler
        Inherits Annotation
        Public Property FontSize As Integer = 10
        Friend Property BorderWidth As Single = 0.02F
        Friend Property Unit As UnitMode = UnitMode.cm
        Friend StartPoint As PointF
        Friend EndPoint As PointF

        Friend Overrides Sub Offset(dx As Single, dy As Single)
            MyBase.Offset(dx, dy)
            StartPoint = New PointF(StartPoint.X + dx, StartPoint.Y + dy)
            EndPoint = New PointF(EndPoint.X + dx, EndPoint.Y + dy)
        End Sub

        Friend Function LengthText() As String
            Dim inches = Math.Sqrt((EndPoint.X - StartPoint.X) ^ 2 + (EndPoint.Y - StartPoint.Y) ^ 2)
            If Unit = UnitMode.UnitModePixel Then Return Math.Round(inches * PageDpi).ToString() & " px"
            Return (inches * 2.54).ToString("0.00") & " cm"
        End Function

        Friend Overrides Sub Paint(g As Graphics)
            Using pen As New Pen(WithOpacity(ForeColor), BorderWidth)
                g.DrawLine(pen, StartPoint, EndPoint)
                ' Short ticks across both ends.
                Dim dx = EndPoint.X - StartPoint.X, dy = EndPoint.Y - StartPoint.Y
                Dim length = CSng(Math.Sqrt(dx * dx + dy * dy))
                If length > 0 Then
                    Dim nx = -dy / length * 0.06F, ny = dx / length * 0.06F
                    g.DrawLine(pen, StartPoint.X - nx, StartPoint.Y - ny, StartPoint.X + nx, StartPoint.Y + ny)
                    g.DrawLine(pen, EndPoint.X - nx, EndPoint.Y - ny, EndPoint.X + nx, EndPoint.Y + ny)
                End If
            End Using
            Dim size = FontSize / 72.0F
            Using format As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Far}
                DrawText(g, LengthText(), "Arial", size, FontStyle.Regular, WithOpacity(ForeColor),
                         New RectangleF((StartPoint.X + EndPoint.X) / 2 - 2, (StartPoint.Y + EndPoint.Y) / 2 - size * 1.6F, 4, size * 1.5F), format, 0)
            End Using
        End Sub

        Friend Overrides Function HitTest(p As PointF, tolerance As Single) As Boolean
            Return DistanceToSegment(p, StartPoint, EndPoint) <= tolerance + BorderWidth
        End Function
    End Class

    ''' <summary>A straight line, optionally with an arrow head at its end.</summary>
    Friend Class AnnotationLine
        Inherits Annotation
        Friend BorderWidth As Single
        Friend StartCap As LineCap
        Friend EndCap As LineCap
        Friend ArrowWidth As Single
        Friend ArrowHeight As Single
        Friend ArrowAtEnd As Boolean
        Friend StartPoint As PointF
        Friend EndPoint As PointF

        Friend Overrides Sub Offset(dx As Single, dy As Single)
            MyBase.Offset(dx, dy)
            StartPoint = New PointF(StartPoint.X + dx, StartPoint.Y + dy)
            EndPoint = New PointF(EndPoint.X + dx, EndPoint.Y + dy)
        End Sub

        Friend Overrides Sub Paint(g As Graphics)
            Using pen As New Pen(WithOpacity(ForeColor), BorderWidth)
                pen.StartCap = StartCap
                pen.EndCap = EndCap
                If ArrowWidth > 0 AndAlso ArrowHeight > 0 Then
                    pen.CustomEndCap = New AdjustableArrowCap(ArrowWidth, ArrowHeight, True)
                End If
                If ArrowAtEnd OrElse ArrowWidth = 0 Then
                    g.DrawLine(pen, StartPoint, EndPoint)
                Else
                    g.DrawLine(pen, EndPoint, StartPoint)
                End If
            End Using
        End Sub

        Friend Overrides Function HitTest(p As PointF, tolerance As Single) As Boolean
            Return DistanceToSegment(p, StartPoint, EndPoint) <= tolerance + BorderWidth
        End Function
    End Class

    Friend Class AnnotationFreeHand
        Inherits Annotation
        Friend BorderWidth As Single
        Friend StartCap As LineCap
        Friend EndCap As LineCap
        Friend ReadOnly Points As New List(Of PointF)

        Friend Overrides Sub Offset(dx As Single, dy As Single)
            MyBase.Offset(dx, dy)
            For i = 0 To Points.Count - 1
                Points(i) = New PointF(Points(i).X + dx, Points(i).Y + dy)
            Next
        End Sub

        Friend Sub FitBounds()
            If Points.Count = 0 Then Return
            Dim x0 = Points.Min(Function(p) p.X), y0 = Points.Min(Function(p) p.Y)
            SetBounds(RectangleF.FromLTRB(x0, y0, Points.Max(Function(p) p.X), Points.Max(Function(p) p.Y)))
        End Sub

        Friend Overrides Sub Paint(g As Graphics)
            If Points.Count < 2 Then Return
            Using pen As New Pen(WithOpacity(ForeColor), BorderWidth)
                pen.StartCap = StartCap
                pen.EndCap = EndCap
                pen.LineJoin = LineJoin.Round
                g.DrawLines(pen, Points.ToArray())
            End Using
        End Sub
    End Class

    Friend Class AnnotationRectangle
        Inherits Annotation
        Friend Fill As Boolean
        Friend Border As Boolean
        Friend FillColor As Color
        Friend BorderWidth As Single
        ''' <summary>A highlighter multiplies its colour into the page (drawn see-through).</summary>
        Friend Highlighter As Boolean

        Friend Overrides Sub Paint(g As Graphics)
            Dim r = Bounds
            If Highlighter Then
                Using brush As New SolidBrush(Color.FromArgb(96, FillColor))
                    g.FillRectangle(brush, r)
                End Using
                Return
            End If
            If Fill Then
                Using brush As New SolidBrush(WithOpacity(FillColor))
                    g.FillRectangle(brush, r)
                End Using
            End If
            If Border Then
                Using pen As New Pen(WithOpacity(ForeColor), BorderWidth)
                    g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
        End Sub
    End Class

    ''' <summary>Text in a box; a rubber stamp fits its text to the box and frames it.</summary>
    Friend Class AnnotationText
        Inherits Annotation
        Friend Text As String
        Friend FontName As String
        Friend FontStyle As FontStyle
        ''' <summary>In points; 0 fits the text to the box.</summary>
        Friend FontSize As Single
        Friend ShowBorder As Boolean
        Friend BorderColor As Color
        Friend BackColor As Color = Color.Transparent
        Friend BorderWidth As Single
        Friend Rotation As Single

        Friend Overrides Sub Paint(g As Graphics)
            Dim r = Bounds
            Dim state = g.Save()
            g.TranslateTransform(Left, Top)
            g.RotateTransform(Rotation)
            Dim box As New RectangleF(-r.Width / 2, -r.Height / 2, r.Width, r.Height)
            If BackColor.A > 0 Then
                Using brush As New SolidBrush(WithOpacity(BackColor))
                    g.FillRectangle(brush, box)
                End Using
            End If
            If ShowBorder OrElse BorderWidth > 0 Then
                Using pen As New Pen(WithOpacity(BorderColor), If(BorderWidth > 0, BorderWidth / 72.0F, 0.01F))
                    g.DrawRectangle(pen, box.X, box.Y, box.Width, box.Height)
                End Using
            End If
            Dim size = FontSize / 72.0F
            If size <= 0 Then
                ' Fit: the largest font whose text fits the box.
                Dim measured = MeasureText(g, Text, FontName, 1, FontStyle)
                size = Math.Max(0.02F, Math.Min(box.Width * 0.9F / Math.Max(0.01F, measured.Width), box.Height * 0.9F / Math.Max(0.01F, measured.Height)))
            End If
            g.Restore(state)
            Using format As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                DrawText(g, Text, FontName, size, FontStyle, WithOpacity(ForeColor), r, format, Rotation)
            End Using
        End Sub
    End Class

    Friend Module Geometry
        ''' <summary>Draws text given in inches on a Graphics scaled to inches, with a font in
        ''' device pixels (libgdiplus/pango cannot scale fonts through the transform).</summary>
        Friend Sub DrawText(g As Graphics, text As String, fontName As String, sizeInches As Single, style As FontStyle, color As Color, box As RectangleF, format As StringFormat, rotation As Single)
            Dim m = g.Transform
            Dim centre = {New PointF(box.X + box.Width / 2, box.Y + box.Height / 2)}
            m.TransformPoints(centre)
            Dim e = m.Elements
            Dim scale = CSng(Math.Sqrt(Math.Abs(e(0) * e(3) - e(1) * e(2))))
            m.Dispose()
            If scale <= 0 OrElse sizeInches * scale < 1 Then Return
            Dim state = g.Save()
            g.ResetTransform()
            g.TranslateTransform(centre(0).X, centre(0).Y)
            If rotation <> 0 Then g.RotateTransform(rotation)
            Using font As New Font(If(String.IsNullOrEmpty(fontName), "Arial", fontName), sizeInches * scale, style, GraphicsUnit.Pixel), brush As New SolidBrush(color)
                g.DrawString(If(text, ""), font, brush, New RectangleF(-box.Width * scale / 2, -box.Height * scale / 2, box.Width * scale, box.Height * scale), format)
            End Using
            g.Restore(state)
        End Sub

        ''' <summary>The size of text in inches for a font size in inches.</summary>
        Friend Function MeasureText(g As Graphics, text As String, fontName As String, sizeInches As Single, style As FontStyle) As SizeF
            Using font As New Font(If(String.IsNullOrEmpty(fontName), "Arial", fontName), 100, style, GraphicsUnit.Pixel)
                Dim s = TextRenderer.MeasureText(If(text, ""), font)
                Return New SizeF(s.Width / 100.0F * sizeInches, s.Height / 100.0F * sizeInches)
            End Using
        End Function

        Friend Function DistanceToSegment(p As PointF, a As PointF, b As PointF) As Single
            Dim dx = b.X - a.X, dy = b.Y - a.Y
            Dim len2 = dx * dx + dy * dy
            Dim t = If(len2 = 0, 0, Math.Max(0, Math.Min(1, ((p.X - a.X) * dx + (p.Y - a.Y) * dy) / len2)))
            Dim cx = a.X + t * dx, cy = a.Y + t * dy
            Return CSng(Math.Sqrt((p.X - cx) ^ 2 + (p.Y - cy) ^ 2))
        End Function
    End Module
End Namespace
