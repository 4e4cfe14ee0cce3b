Imports System.Drawing.Drawing2D

' The pie chart window (Plot > Pie Chart, opened by PieOpt after ReadGridPie): one slice per data row, its
' share of the total of the X column (Min1), in the row's colour (ColorCode through ColSet1), with the row's
' name (NameCol) and share as its label while DisplayLabels1 is on, and the title (Title11) above. Plain
' drawing on the form; the window's own close box closes it.
Public Class PieGraph1
    ''' <summary>The slices, 1 to NumSlices: name, colour and sweep in degrees (360 times the share).</summary>
    Friend NumSlices As Integer
    Friend SliceName() As String, SliceColor() As Color, Sweep() As Single
    Dim Title1 As String, Labels1 As Boolean

    Private Sub PieGraph1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer, Total1 As Single, Code1 As Integer
        NumSlices = Num
        ReDim SliceName(NumSlices), SliceColor(NumSlices), Sweep(NumSlices)
        For i = 1 To NumSlices
            Total1 = Total1 + Min1(i)
        Next i
        For i = 1 To NumSlices
            SliceName(i) = DataB(NameCol, i)
            ' Colour codes outside 1 to 14 give colour 5, as in the other graph windows.
            Code1 = ColorCode(i)
            If Code1 < 1 Or Code1 > 14 Then Code1 = 5
            SliceColor(i) = ColorTranslator.FromOle(ColSet1(Code1))
            If Total1 > 0 Then Sweep(i) = 360 * Min1(i) / Total1
        Next i
        Title1 = Title11
        Labels1 = CBool(DisplayLabels1)
        Me.Text = "Pie Chart (" & Arraycount12 & ")-" & Thisname
    End Sub

    ' The slices run clockwise from the top, in row order.
    Private Sub PieGraph1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As Graphics = e.Graphics, i As Integer, Start1 As Single = -90
        g.SmoothingMode = SmoothingMode.AntiAlias
        Using TitleFont As New Font(Font.FontFamily, 12, FontStyle.Bold)
            g.DrawString(Title1, TitleFont, Brushes.Black, (ClientSize.Width - g.MeasureString(Title1, TitleFont).Width) / 2, 8)
        End Using
        ' The pie takes 60% of the room below the title, leaving space round it for the labels.
        Dim Radius1 As Single = Math.Max(1, Math.Min(ClientSize.Width, ClientSize.Height - 40) * 0.3)
        Dim CentreX As Single = ClientSize.Width / 2, CentreY As Single = 40 + (ClientSize.Height - 40) / 2
        For i = 1 To NumSlices
            If Sweep(i) <= 0 Then Continue For
            Using Brush1 As New SolidBrush(SliceColor(i))
                g.FillPie(Brush1, CentreX - Radius1, CentreY - Radius1, 2 * Radius1, 2 * Radius1, Start1, Sweep(i))
            End Using
            g.DrawPie(Pens.Black, CentreX - Radius1, CentreY - Radius1, 2 * Radius1, 2 * Radius1, Start1, Sweep(i))
            If Labels1 Then
                ' The label sits just outside the middle of its slice, on the side the slice faces.
                Dim Mid1 As Double = (Start1 + Sweep(i) / 2) * Math.PI / 180
                Dim Label1 As String = SliceName(i) & " (" & Format(Sweep(i) / 3.6, "0.#") & "%)"
                Dim Size1 As SizeF = g.MeasureString(Label1, Font)
                g.DrawString(Label1, Font, Brushes.Black, CSng(CentreX + (Radius1 + 8) * Math.Cos(Mid1) + (Math.Cos(Mid1) - 1) * Size1.Width / 2),
                             CSng(CentreY + (Radius1 + 8) * Math.Sin(Mid1) + (Math.Sin(Mid1) - 1) * Size1.Height / 2))
            End If
            Start1 = Start1 + Sweep(i)
        Next i
    End Sub

End Class
