'----- Replacement for GraphicsTable, which no registry serves: a plain line graph.

Namespace GraphicsTable

    Public Class Graph
        Inherits UserControl

#Region " Variables "

        Private Const stepWidth As Integer = 4 '----- Pixels between two values

        Public Property Title As String
        Public Property GraphicMode As Drawing2D.SmoothingMode

        Private ReadOnly addedValues As New List(Of Double)

#End Region

#Region " Values "

        '----- The values added, oldest first
        Public ReadOnly Property Values As IList(Of Double)
            Get
                Return addedValues.AsReadOnly()
            End Get
        End Property

        Public Sub AddValue(ByVal value As Double)
            addedValues.Add(value)
            Invalidate()
        End Sub

#End Region

#Region " Paint "

        Public Sub New()
            ResizeRedraw = True
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = GraphicMode
            Dim text As String = Title
            If addedValues.Count > 0 Then text &= ": " & addedValues.Last().ToString("0.00")
            e.Graphics.DrawString(text, Font, Brushes.Black, 4, 4)

            '----- The most recent values that fit, scaled between their lowest and highest
            Dim recent As Double() = addedValues.Skip(Math.Max(0, addedValues.Count - (Width \ stepWidth + 1))).ToArray()
            If recent.Length < 2 Then Return
            Dim low As Double = recent.Min()
            Dim range As Double = recent.Max() - low
            If range = 0 Then range = 1
            Dim top As Single = Font.Height + 8
            Dim points(recent.Length - 1) As PointF
            For i As Integer = 0 To recent.Length - 1
                points(i) = New PointF(i * stepWidth, top + CSng((1 - (recent(i) - low) / range) * (Height - top - 4)))
            Next
            e.Graphics.DrawLines(Pens.Blue, points)
        End Sub

#End Region

    End Class

End Namespace
