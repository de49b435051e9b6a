' Stands in for the framework's chart (System.Windows.Forms.DataVisualization), whose Mono build is an
' unimplemented skeleton. It holds only the members that LinkStats calls, and paints the first series
' as one bar a point, scaled to the largest value, in the point's colour, with its label under it.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum TextOrientation
        Auto
        Rotated90
    End Enum

    Public Class Chart
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public ReadOnly Property ChartAreas As New List(Of ChartArea)
        Public ReadOnly Property Legends As New List(Of Legend)
        Public ReadOnly Property Series As New List(Of Series)

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Series.Count = 0 OrElse Series(0).Points.Count = 0 Then Return
            Dim points As DataPointCollection = Series(0).Points
            Dim format As New StringFormat With {.Alignment = StringAlignment.Center}
            Dim labelSpace As Single = Math.Min(Font.Height * 3, Height / 2)
            Dim largest As Double = points.Max(Function(p) p.YValues(0))
            Dim slot As Single = Width / points.Count
            For i As Integer = 0 To points.Count - 1
                Dim barHeight As Single = If(largest > 0, points(i).YValues(0) / largest * (Height - labelSpace), 0)
                Using brush As New SolidBrush(points(i).Color)
                    e.Graphics.FillRectangle(brush, i * slot + slot / 10, Height - labelSpace - barHeight, slot * 8 / 10, barHeight)
                End Using
                e.Graphics.DrawString(points(i).AxisLabel, Font, Brushes.Black, New RectangleF(i * slot, Height - labelSpace, slot, labelSpace), format)
            Next
        End Sub
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
    End Class

    Public Class Axis
        Public Property TitleAlignment As StringAlignment
        Public Property TextOrientation As TextOrientation
    End Class

    Public Class ChartArea3DStyle
        ''' <summary>
        ''' Enable3D, Rotation, PointDepth and PointGapDepth are only stored here and OnPaint never
        ''' reads them, while the framework's chart draws the area in 3D when Enable3D is set.
        ''' </summary>
        Public Property Enable3D As Boolean
        Public Property Rotation As Integer
        Public Property PointDepth As Integer
        Public Property PointGapDepth As Integer
    End Class

    Public Class Legend
        Public Property Name As String
        ''' <summary>
        ''' Enabled is only stored; this stub draws no legend at all, while the framework's chart
        ''' draws each enabled legend.
        ''' </summary>
        Public Property Enabled As Boolean = True
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property LegendText As String
        Public Property LabelToolTip As String
        Public Property ToolTip As String
        Public ReadOnly Property SmartLabelStyle As New SmartLabelStyle
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class SmartLabelStyle
        Public Property Enabled As Boolean
    End Class

    Public Class DataPoint
        Public Property AxisLabel As String
        Public Property YValues As Double()
        Public Property Color As Color = Color.SteelBlue
    End Class

    Public Class DataPointCollection
        Inherits List(Of DataPoint)

        ' One point a label, valued with the value at the same index.
        Public Sub DataBindXY(xValues As IEnumerable, yValues As IEnumerable)
            Clear()
            Dim values As List(Of Object) = yValues.Cast(Of Object)().ToList()
            Dim i As Integer = 0
            For Each label As Object In xValues
                Add(New DataPoint With {.AxisLabel = label, .YValues = {values(i)}})
                i += 1
            Next
        End Sub
    End Class

End Namespace
