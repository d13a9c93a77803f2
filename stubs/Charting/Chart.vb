' Stands in for the WinForms chart control (Chart), which Mono leaves unimplemented: binds its data when drawn and draws it plainly.
Imports System.ComponentModel

Public Class Chart
    Inherits Control
    Implements ISupportInitialize

    Private Shared ReadOnly Palette As Color() = {Color.SteelBlue, Color.Orange, Color.Firebrick, Color.SeaGreen, Color.SlateGray,
        Color.Gold, Color.MediumPurple, Color.Teal, Color.Chocolate, Color.DeepSkyBlue}
    Private mData As Object
    Public ReadOnly Property ChartAreas As New ObjectModel.Collection(Of ChartArea)
    Public ReadOnly Property Legends As New ObjectModel.Collection(Of Legend)
    Public ReadOnly Property Series As New SeriesCollection
    Public ReadOnly Property DataManipulator As New DataManipulator
    Public Property BorderlineColor As Color = Color.Black
    Public Property BorderlineDashStyle As ChartDashStyle

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        BackColor = Color.White
    End Sub

    Public Property DataSource As Object
        Get
            Return mData
        End Get
        Set(value As Object)
            mData = value
            Invalidate()
        End Set
    End Property

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub
    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub

    Private Shared Function Field(row As Object, name As String) As Object
        Dim p = TypeDescriptor.GetProperties(row).Find(("" & name).Trim(), True)
        Return If(p Is Nothing, Nothing, p.GetValue(row))
    End Function

    ' One series per distinct seriesGroupByField value; otherFields may give "Label=field".
    Public Sub DataBindCrossTable(dataSource As IEnumerable, seriesGroupByField As String, xField As String, yFields As String, otherFields As String)
        For Each r In dataSource
            Dim n = CStr("" & Field(r, seriesGroupByField)), s = Series(n)
            If s Is Nothing Then
                s = New Series With {.Name = n}
                Series.Add(s)
            End If
            s.AddPoint(Field(r, xField), Field(r, yFields.Split(","c)(0)),
                       If(otherFields.StartsWith("Label="), "" & Field(r, otherFields.Substring(6)), Nothing))
        Next
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g = e.Graphics
        If BorderlineDashStyle = ChartDashStyle.Solid Then g.DrawRectangle(New Pen(BorderlineColor), 0, 0, Width - 1, Height - 1)
        If mData IsNot Nothing Then
            For Each s In Series.Where(Function(x) x.YValueMembers <> "")
                s.Points.Clear()
                For Each r In CType(ListBindingHelper.GetList(mData), IEnumerable)
                    s.AddPoint(Field(r, s.XValueMember), Field(r, s.YValueMembers.Split(","c)(0)))
                Next
            Next
        End If
        Dim ss = Series.Where(Function(x) x.Points.Count > 0).ToList()
        If ss.Count = 0 Then Return
        Dim pie = ss(0).ChartType = SeriesChartType.Pie
        Dim area As New RectangleF(8, 8, Width - 16, Height - 16)
        If Legends.Any(Function(l) l.Enabled) Then
            Dim names = If(pie, ss(0).Points.Select(Function(p) p.X), ss.Select(Function(s) s.Name)).ToList()
            area.Width -= 150
            For i = 0 To names.Count - 1
                g.FillRectangle(New SolidBrush(Palette(i Mod Palette.Length)), area.Right + 10, 12 + i * 16, 10, 10)
                g.DrawString(names(i), Font, Brushes.Black, New RectangleF(area.Right + 24, 10 + i * 16, 126, 15))
            Next
        End If
        If pie Then
            Dim pts = ss(0).Points, tot = pts.Where(Function(p) Not p.IsEmpty).Sum(Function(p) p.Y), d = Math.Min(area.Width, area.Height), a = -90.0F
            Dim r As New RectangleF(area.X + (area.Width - d) / 2, area.Y + (area.Height - d) / 2, d, d)
            For i = 0 To pts.Count - 1
                If pts(i).IsEmpty OrElse tot <= 0 Then Continue For
                Dim sw = CSng(360 * pts(i).Y / tot), m = (a + sw / 2) * Math.PI / 180
                g.FillPie(New SolidBrush(Palette(i Mod Palette.Length)), r.X, r.Y, d, d, a, sw)
                Dim t = ss(0).LabelOf(pts(i))
                DrawLabel(g, ss(0), If(t = "", pts(i).Y.ToString("#,##0.##"), t), r.X + d / 2 + CSng(Math.Cos(m) * d / 3), r.Y + d / 2 + CSng(Math.Sin(m) * d / 3), True)
                a += sw
            Next
            Return
        End If
        ' X categories: the single series' points in order, or the X values of all series merged in order.
        Dim cats = ss(0).Points.Select(Function(p) p.X).ToList()
        If ss.Count > 1 Then
            cats.Clear()
            For Each s In ss
                Dim k = -1
                For Each p In s.Points
                    Dim j = cats.IndexOf(p.X)
                    If j < 0 Then
                        j = k + 1
                        cats.Insert(j, p.X)
                    End If
                    k = j
                Next
            Next
        End If
        Dim pos = Function(s As Series, i As Integer) If(ss.Count = 1, i, cats.IndexOf(s.Points(i).X))
        Dim stack(cats.Count - 1) As Double, lo = 0.0, hi = 0.0
        For Each s In ss
            For i = 0 To s.Points.Count - 1
                Dim p = s.Points(i)
                If p.IsEmpty Then Continue For
                If s.ChartType = SeriesChartType.StackedColumn Then stack(pos(s, i)) += p.Y : hi = Math.Max(hi, stack(pos(s, i))) Else hi = Math.Max(hi, p.Y) : lo = Math.Min(lo, p.Y)
            Next
        Next
        If hi = lo Then hi = lo + 1
        Dim st = 10 ^ Math.Floor(Math.Log10((hi - lo) / 5)), f = 1
        Do While f * st < (hi - lo) / 5
            f = If(f = 1, 2, If(f = 2, 5, 10))
        Loop
        st *= f : hi = Math.Ceiling(hi / st) * st : lo = Math.Floor(lo / st) * st
        Dim yw = Math.Max(g.MeasureString(hi.ToString("#,##0.##"), Font).Width, g.MeasureString(lo.ToString("#,##0.##"), Font).Width)
        area = New RectangleF(area.X + yw + 4, area.Y, area.Width - yw - 4, area.Height - Font.Height - 6)
        Dim yp = Function(v As Double) CSng(area.Bottom - (v - lo) * area.Height / (hi - lo))
        For v = lo To hi + st / 2 Step st
            g.DrawLine(Pens.Gainsboro, area.X, yp(v), area.Right, yp(v))
            g.DrawString(v.ToString("#,##0.##"), Font, Brushes.Black, area.X - yw - 4, yp(v) - Font.Height / 2)
        Next
        g.DrawLine(Pens.Black, area.X, area.Y, area.X, area.Bottom)
        g.DrawLine(Pens.Black, area.X, yp(0), area.Right, yp(0))
        Dim w = area.Width / cats.Count, every = Math.Max(1, CInt(Math.Ceiling((cats.Max(Function(c) g.MeasureString(c, Font).Width) + 6) / w)))
        For i = 0 To cats.Count - 1 Step every
            Dim sz = g.MeasureString(cats(i), Font)
            g.DrawString(cats(i), Font, Brushes.Black, area.X + (i + 0.5F) * w - sz.Width / 2, area.Bottom + 3)
        Next
        Dim cols = ss.Where(Function(s) s.ChartType = SeriesChartType.Column).ToList()
        Array.Clear(stack, 0, stack.Length)
        For si = 0 To ss.Count - 1
            Dim s = ss(si), br As New SolidBrush(Palette(si Mod Palette.Length)), line As New List(Of PointF)
            For i = 0 To s.Points.Count - 1
                Dim p = s.Points(i), c = pos(s, i), x = area.X + (c + 0.5F) * w
                If p.IsEmpty Then Continue For
                Select Case s.ChartType
                    Case SeriesChartType.StackedColumn
                        Dim y0 = yp(stack(c)), y1 = yp(stack(c) + p.Y)
                        stack(c) += p.Y
                        g.FillRectangle(br, x - w * 0.35F, Math.Min(y0, y1), w * 0.7F, Math.Abs(y0 - y1))
                        DrawLabel(g, s, s.LabelOf(p), x, (y0 + y1) / 2, True)
                    Case SeriesChartType.Column
                        Dim bw = w * 0.7F / cols.Count, y1 = yp(p.Y)
                        g.FillRectangle(br, x - w * 0.35F + cols.IndexOf(s) * bw, Math.Min(yp(0), y1), bw, Math.Abs(yp(0) - y1))
                        DrawLabel(g, s, s.LabelOf(p), x - w * 0.35F + (cols.IndexOf(s) + 0.5F) * bw, Math.Min(yp(0), y1), False)
                    Case Else
                        Dim pt As New PointF(x, yp(p.Y))
                        If s.ChartType = SeriesChartType.StepLine AndAlso line.Count > 0 Then line.Add(New PointF(x, line.Last().Y))
                        line.Add(pt)
                        If s.MarkerStyle = MarkerStyle.Triangle Then g.FillPolygon(br, {New PointF(x, pt.Y - s.MarkerSize / 2), New PointF(x - s.MarkerSize / 2, pt.Y + s.MarkerSize / 2), New PointF(x + s.MarkerSize / 2, pt.Y + s.MarkerSize / 2)})
                        DrawLabel(g, s, s.LabelOf(p), x, pt.Y - 3, False)
                End Select
            Next
            If line.Count > 1 Then g.DrawLines(New Pen(br.Color, 2), line.ToArray())
        Next
    End Sub

    ' Draws a label centred on (x, y), or standing on it; a LabelAngle turns it about that point.
    Private Sub DrawLabel(g As Graphics, s As Series, t As String, x As Single, y As Single, centre As Boolean)
        If t = "" Then Return
        Dim sz = g.MeasureString(t, Font), gs = g.Save()
        g.TranslateTransform(x, y)
        g.RotateTransform(-s.LabelAngle)
        g.DrawString(t, Font, New SolidBrush(s.LabelForeColor), If(s.LabelAngle <> 0 AndAlso Not centre, 2, -sz.Width / 2), If(centre OrElse s.LabelAngle <> 0, -sz.Height / 2, -sz.Height))
        g.Restore(gs)
    End Sub
End Class
