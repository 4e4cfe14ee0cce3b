Imports System.Drawing.Drawing2D

' The vector plot window (Plot > Vector Plot, opened by GenVector after ReadGrid): one arrow per data row from
' (X, Y) (XCol, YCol), Magnitude (Z2Col) long, in its Direction (ZCol, degrees counter-clockwise from the +X
' axis), in the row's colour (ColorCode through ColSet1) and with its name (NameCol), in a frame whose edges
' are labelled with their values. Plain drawing on the form; the window's own close box closes it.
Public Class VectorGraph1
    ''' <summary>The arrows, 1 to NumVectors: start, end, name and colour.</summary>
    Friend NumVectors As Integer
    Friend StartX() As Single, StartY() As Single, EndX() As Single, EndY() As Single
    Friend VectorName() As String, VectorColor() As Color
    Dim MinX1 As Single, MaxX1 As Single, MinY1 As Single, MaxY1 As Single

    ''' <summary>
    ''' Opens a vector window on the active sheet, as GenNew opens a sheet. The sheet must still be the
    ''' active child, as ReadGrid reads it.
    ''' </summary>
    Public Shared Sub GenVector()
        On Error GoTo Errhand
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ReadGrid()
        Module1.GraphType = "Vector Plot"
        Thisname = MDIForm1.ActiveMdiChild.Text
        Arraycount6 = Arraycount6 + 1
        ReDim Preserve VectorPlot(Arraycount6)
        VectorPlot(Arraycount6) = New VectorGraph1
        VectorPlot(Arraycount6).MdiParent = MDIForm1
        VectorPlot(Arraycount6).Show()
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
Errhand:
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub VectorGraph1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer, Angle1 As Double, Length1 As Double, Code1 As Integer
        NumVectors = Num
        ReDim StartX(NumVectors), StartY(NumVectors), EndX(NumVectors), EndY(NumVectors), VectorName(NumVectors), VectorColor(NumVectors)
        MinX1 = 9.9E+21 : MinY1 = 9.9E+21 : MaxX1 = -9.9E+21 : MaxY1 = -9.9E+21
        For i = 1 To NumVectors
            ' ReadGrid takes Z2Col into Min4 only for rows whose X is 0, so the magnitude comes from its cell.
            Length1 = Val(DataB(Z2Col, i))
            Angle1 = Min3(i) * Math.PI / 180
            StartX(i) = Min1(i) : StartY(i) = Min2(i)
            EndX(i) = Min1(i) + Length1 * Math.Cos(Angle1)
            EndY(i) = Min2(i) + Length1 * Math.Sin(Angle1)
            VectorName(i) = DataB(NameCol, i)
            ' Colour codes outside 1 to 14 give colour 5, as in the other graph windows.
            Code1 = ColorCode(i)
            If Code1 < 1 Or Code1 > 14 Then Code1 = 5
            VectorColor(i) = ColorTranslator.FromOle(ColSet1(Code1))
            MinX1 = Math.Min(MinX1, Math.Min(StartX(i), EndX(i))) : MaxX1 = Math.Max(MaxX1, Math.Max(StartX(i), EndX(i)))
            MinY1 = Math.Min(MinY1, Math.Min(StartY(i), EndY(i))) : MaxY1 = Math.Max(MaxY1, Math.Max(StartY(i), EndY(i)))
        Next i
        If NumVectors = 0 Then MinX1 = 0 : MaxX1 = 1 : MinY1 = 0 : MaxY1 = 1
        ' A margin of a tenth of the range (1 where the range is empty) on each side.
        Dim Pad1 As Single = If(MaxX1 > MinX1, (MaxX1 - MinX1) / 10, 1)
        MinX1 = MinX1 - Pad1 : MaxX1 = MaxX1 + Pad1
        Pad1 = If(MaxY1 > MinY1, (MaxY1 - MinY1) / 10, 1)
        MinY1 = MinY1 - Pad1 : MaxY1 = MaxY1 + Pad1
        Me.Text = "Vector Plot (" & Arraycount6 & ")-" & Thisname
    End Sub

    Private Sub VectorGraph1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As Graphics = e.Graphics, i As Integer
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim Frame1 As New Rectangle(60, 20, Math.Max(1, ClientSize.Width - 80), Math.Max(1, ClientSize.Height - 60))
        ' One scale for both axes, so that each arrow points in its direction on the screen too.
        Dim Scale1 As Single = Math.Min(Frame1.Width / (MaxX1 - MinX1), Frame1.Height / (MaxY1 - MinY1))
        Dim MidX As Single = (MinX1 + MaxX1) / 2, MidY As Single = (MinY1 + MaxY1) / 2
        Dim PixX = Function(X1 As Single) CSng(Frame1.Left + Frame1.Width / 2 + (X1 - MidX) * Scale1)
        Dim PixY = Function(Y1 As Single) CSng(Frame1.Top + Frame1.Height / 2 - (Y1 - MidY) * Scale1)
        g.DrawRectangle(Pens.Black, Frame1)
        g.DrawString(Format(MidX - Frame1.Width / 2 / Scale1, "0.##"), Font, Brushes.Black, Frame1.Left, Frame1.Bottom + 4)
        g.DrawString(Format(MidX + Frame1.Width / 2 / Scale1, "0.##"), Font, Brushes.Black, Frame1.Right - 30, Frame1.Bottom + 4)
        g.DrawString(Format(MidY - Frame1.Height / 2 / Scale1, "0.##"), Font, Brushes.Black, 4, Frame1.Bottom - 14)
        g.DrawString(Format(MidY + Frame1.Height / 2 / Scale1, "0.##"), Font, Brushes.Black, 4, Frame1.Top)
        For i = 1 To NumVectors
            Dim P1 As New PointF(PixX(StartX(i)), PixY(StartY(i))), P2 As New PointF(PixX(EndX(i)), PixY(EndY(i)))
            Using Pen1 As New Pen(VectorColor(i), 2)
                g.DrawLine(Pen1, P1, P2)
                ' The head: two strokes 10 pixels long, 25 degrees either side of the shaft.
                Dim Back1 As Double = Math.Atan2(P1.Y - P2.Y, P1.X - P2.X)
                For Each Side1 As Double In {-0.44, 0.44}
                    g.DrawLine(Pen1, P2.X, P2.Y, CSng(P2.X + 10 * Math.Cos(Back1 + Side1)), CSng(P2.Y + 10 * Math.Sin(Back1 + Side1)))
                Next
            End Using
            g.DrawString(VectorName(i), Font, Brushes.Black, P1.X + 3, P1.Y + 3)
        Next i
    End Sub

End Class
