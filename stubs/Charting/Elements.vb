' Stands in for the WinForms chart control's parts (areas, legends, series, points, enums), which Mono leaves unimplemented.
Public Enum SeriesChartType
    Column
    Line
    StepLine
    Pie
    StackedColumn
End Enum
Public Enum ChartValueType
    Auto
    [String]
    [Date]
End Enum
Public Enum MarkerStyle
    None
    Triangle
End Enum
Public Enum LegendStyle
    Column
End Enum
Public Enum ChartDashStyle
    NotSet
    Solid
End Enum
Public Enum CompareMethod
    EqualTo
End Enum

Public Class ChartArea
    Public Property Name As String
End Class

Public Class Legend
    Public Property Name As String
    Public Property Enabled As Boolean = True
    Public Property LegendStyle As LegendStyle
End Class

Public Class DataPointCustomProperties
    Public Property Label As String
    Public Property LabelForeColor As Color = Color.Black
    Public Property LabelAngle As Integer
    Public Property IsValueShownAsLabel As Boolean
    Public Property ToolTip As String
    Public Property MarkerSize As Integer = 5
    Public Property MarkerStyle As MarkerStyle
End Class

Friend Class DataPoint
    Inherits DataPointCustomProperties
    Public X As String, Y As Double, IsEmpty As Boolean
End Class

Public Class Series
    Inherits DataPointCustomProperties
    Public Property Name As String
    Public Property ChartArea As String
    Public Property Legend As String
    Public Property ChartType As SeriesChartType
    Public Property XValueType As ChartValueType
    Public Property XValueMember As String
    Public Property YValueMembers As String
    Friend ReadOnly Points As New List(Of DataPoint)

    Friend Sub AddPoint(x As Object, y As Object, Optional label As String = Nothing)
        Points.Add(New DataPoint With {.Y = If(IsNumeric(y), CDbl(y), 0), .IsEmpty = Not IsNumeric(y), .Label = label,
                   .X = If(TypeOf x Is Date AndAlso XValueType <> ChartValueType.String, CDate(x).ToShortDateString, "" & x)})
    End Sub

    ' Text of a point's label: its own or the series' Label with #VALX/#VALY filled in, or the value when IsValueShownAsLabel.
    Friend Function LabelOf(p As DataPoint) As String
        Dim t = If(p.Label, Label)
        If t = "" AndAlso IsValueShownAsLabel Then t = "#VALY"
        Return ("" & t).Replace("#VALX", p.X).Replace("#VALY", "#VAL").Replace("#VAL", p.Y.ToString("#,##0.##"))
    End Function
End Class

Public Class SeriesCollection
    Inherits ObjectModel.Collection(Of Series)
    Default Public Overloads ReadOnly Property Item(name As String) As Series
        Get
            Return Me.FirstOrDefault(Function(s) s.Name = name)
        End Get
    End Property
End Class

Public Class DataManipulator
    Public Property FilterSetEmptyPoints As Boolean
    Public Property FilterMatchedPoints As Boolean = True

    Public Sub Filter(compareMethod As CompareMethod, compareValue As Double, inputSeries As Series)
        For Each p In inputSeries.Points.ToList()
            If (p.Y = compareValue) = FilterMatchedPoints Then
                If FilterSetEmptyPoints Then p.IsEmpty = True Else inputSeries.Points.Remove(p)
            End If
        Next
    End Sub
End Class
