' Stand-in for the chart of System.Windows.Forms.DataVisualization.Charting, whose Mono build is a
' hollow shell (ChartArea.AxisY is Nothing). It holds only what Graf, Detail and their designer
' files call, and paints the points as plain bars in each series' colour, with the series names as
' a legend, and no more.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly Paleta As Color() = {Color.SteelBlue, Color.Orange, Color.Firebrick, Color.MediumPurple, Color.Goldenrod, Color.Teal, Color.HotPink, Color.Olive}

        Public ReadOnly Property ChartAreas As New List(Of ChartArea)
        Public ReadOnly Property Legends As New List(Of Legend)
        Public ReadOnly Property Series As SeriesCollection

        Public Sub New()
            Series = New SeriesCollection(Me)
            DoubleBuffered = True
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim kategorii As Integer = 0
            Dim nejvyssi As Double = 0, nejnizsi As Double = 0
            For Each s As Series In Series
                kategorii = Math.Max(kategorii, s.Points.Count)
                For Each bod As DataPoint In s.Points
                    nejvyssi = Math.Max(nejvyssi, bod.YValues(0))
                    nejnizsi = Math.Min(nejnizsi, bod.YValues(0))
                Next
            Next
            Dim legenda As Integer = 180
            Dim plocha As New Rectangle(40, 10, Math.Max(1, Width - legenda - 50), Math.Max(1, Height - 40))
            If nejvyssi = nejnizsi Then nejvyssi = nejnizsi + 1
            Dim meritko As Double = plocha.Height / (nejvyssi - nejnizsi)
            Dim nula As Integer = plocha.Bottom - CInt((0 - nejnizsi) * meritko)
            g.DrawLine(Pens.Black, plocha.Left, nula, plocha.Right, nula)
            g.DrawLine(Pens.Black, plocha.Left, plocha.Top, plocha.Left, plocha.Bottom)

            For i As Integer = 0 To Series.Count - 1
                Dim s As Series = Series(i)
                Dim barva As Color = If(s.Color.IsEmpty, Paleta(i Mod Paleta.Length), s.Color)
                Using stetec As New SolidBrush(barva)
                    If kategorii > 0 Then
                        Dim sirka As Single = plocha.Width / kategorii / (Series.Count + 1)
                        For k As Integer = 0 To s.Points.Count - 1
                            Dim vyska As Integer = CInt(s.Points(k).YValues(0) * meritko)
                            Dim sloupec As New RectangleF(plocha.Left + (k * (Series.Count + 1) + i + 0.5F) * sirka, Math.Min(nula, nula - vyska), sirka, Math.Abs(vyska))
                            g.FillRectangle(stetec, sloupec)
                            If Not s.BorderColor.IsEmpty Then
                                Using obrys As New Pen(s.BorderColor)
                                    g.DrawRectangle(obrys, sloupec.X, sloupec.Y, sloupec.Width, sloupec.Height)
                                End Using
                            End If
                            If i = 0 AndAlso s.Points(k).AxisLabel <> "" Then
                                g.DrawString(s.Points(k).AxisLabel, Font, Brushes.Black, plocha.Left + k * (Series.Count + 1) * sirka, plocha.Bottom + 5)
                            End If
                        Next
                    End If
                    g.FillRectangle(stetec, Width - legenda, 15 + i * 18, 12, 12)
                End Using
                g.DrawString(s.Name, Font, Brushes.Black, Width - legenda + 16, 14 + i * 18)
            Next
        End Sub
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Axis
        Public Property Interval As Double
        Public Property Title As String
    End Class

    Public Class Legend
        Public Property Name As String
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property Color As Color
        Public Property BorderColor As Color
        Public Property CustomProperties As String
        Public ReadOnly Property Points As New DataPointCollection

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)
        Private ReadOnly Graf As Chart

        Friend Sub New(graf As Chart)
            Me.Graf = graf
        End Sub

        Public Overloads Function Add(name As String) As Series
            Dim nova As New Series(name)
            Add(nova)
            Return nova
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As Series
            Get
                For Each s As Series In Me
                    If s.Name = name Then Return s
                Next
                Throw New ArgumentException("Série '" & name & "' neexistuje.")
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            MyBase.InsertItem(index, item)
            Graf.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Graf.Invalidate()
        End Sub
    End Class

    Public Class DataPoint
        Public Property AxisLabel As String
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Public Overloads Function Add(ParamArray yValue As Double()) As DataPoint
            Dim bod As New DataPoint With {.YValues = yValue}
            Add(bod)
            Return bod
        End Function

        Public Function AddXY(xValue As Object, ParamArray yValue As Object()) As Integer
            Add(New DataPoint With {.AxisLabel = Convert.ToString(xValue), .YValues = {CDbl(yValue(0))}})
            Return Count - 1
        End Function
    End Class
End Namespace
