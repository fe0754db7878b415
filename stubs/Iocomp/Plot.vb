' Stand-in for the Iocomp Plot control, a commercial library that no registry serves: it keeps each channel's
' points and draws them as lines against one X and one Y axis. An axis runs from Min over Span; the X axis
' follows the newest point once it passes the right end. Only the members that DMFC calls are here.
Namespace Instrumentation.Plotting
    Public Class PlotAxis
        Public Property Min As Double
        Public Property Span As Double = 1
    End Class

    Public Class PlotChannel
        Public Property Name As String = ""
        Public ReadOnly Property Points As New List(Of PointF)
        Friend Owner As Plot

        Public Sub AddXY(ByVal X As Double, ByVal Y As Double)
            Points.Add(New PointF(CSng(X), CSng(Y)))
            If Owner IsNot Nothing Then Owner.Follow(X)
        End Sub
    End Class

    Public Class Plot
        Inherits Control

        Public ReadOnly Property XAxis As New PlotAxis
        Public ReadOnly Property YAxis As New PlotAxis
        Public ReadOnly Property Channels As New List(Of PlotChannel)

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.White
        End Sub

        Public Sub AddChannel(ByVal Channel As PlotChannel)
            Channel.Owner = Me
            Channels.Add(Channel)
        End Sub

        Public Sub ClearAllData()
            For Each Channel In Channels
                Channel.Points.Clear()
            Next
            Invalidate()
        End Sub

        Friend Sub Follow(ByVal X As Double)
            If X > XAxis.Min + XAxis.Span Then XAxis.Min = X - XAxis.Span
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim Area As New Rectangle(60, 24, Math.Max(Width - 80, 1), Math.Max(Height - 54, 1))
            Dim Colors() As Color = {Color.Blue, Color.Red, Color.Green, Color.Magenta}
            e.Graphics.DrawRectangle(Pens.Black, Area)
            e.Graphics.DrawString(YAxis.Min.ToString("0.##"), Font, Brushes.Black, 2, Area.Bottom - 8)
            e.Graphics.DrawString((YAxis.Min + YAxis.Span).ToString("0.##"), Font, Brushes.Black, 2, Area.Top - 6)
            e.Graphics.DrawString(XAxis.Min.ToString("0.##"), Font, Brushes.Black, Area.Left, Area.Bottom + 4)
            e.Graphics.DrawString((XAxis.Min + XAxis.Span).ToString("0.##"), Font, Brushes.Black, Area.Right - 30, Area.Bottom + 4)
            e.Graphics.SetClip(Area)
            For i As Integer = 0 To Channels.Count - 1
                Dim Points As New List(Of PointF)
                For Each P In Channels(i).Points
                    Points.Add(New PointF(CSng(Area.Left + (P.X - XAxis.Min) / XAxis.Span * Area.Width),
                                          CSng(Area.Bottom - (P.Y - YAxis.Min) / YAxis.Span * Area.Height)))
                Next
                Using Pen As New Pen(Colors(i Mod Colors.Length), 2)
                    If Points.Count > 1 Then e.Graphics.DrawLines(Pen, Points.ToArray())
                    e.Graphics.DrawString(Channels(i).Name, Font, Pen.Brush, Area.Left + 4 + 80 * i, Area.Top + 4)
                End Using
            Next
        End Sub
    End Class
End Namespace
