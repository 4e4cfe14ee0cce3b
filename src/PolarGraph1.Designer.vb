<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PolarGraph1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TChart1 As Steema.TeeChart.TChart
    Friend WithEvents DrawLine1 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents DrawLine3 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents RectangleTool1 As Steema.TeeChart.Tools.RectangleTool
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DrawLine2 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents DrawLine6 As Steema.TeeChart.Tools.DrawLine
    Friend WithEvents Rotate1 As Steema.TeeChart.Tools.Rotate
    Friend WithEvents LegendScrollBar1 As Steema.TeeChart.Tools.LegendScrollBar
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VScrollBar1 As System.Windows.Forms.VScrollBar
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents PolarBar1 As Steema.TeeChart.Styles.PolarBar

    Private intValue1 As Integer
    Private intValue2 As Integer
    Private flag1 As Boolean
    Private intValue3 As Integer
    Private singleArray1() As Single
    Private singleArray2(20) As Single
    Private singleArray3() As Single
    Private singleArray4() As Single
    Private longArray1() As Long
    Private longArray2() As Long
    Private longValue1 As Long
    Private longArray3(25) As Long
    Private longArray4() As Long
    Private longArray5() As Long
    Private longArray6() As Long
    Private longArray7() As Long
    Private colors1() As System.Drawing.Color
    Private singleValue1 As Single
    Private singleValue2 As Single
    Private intValue4 As Integer
    Private text1 As String
    Private longValue2 As Long
    Private singleValue3 As Single
    Private flag2 As Boolean
    Private text2 As String
    Private texts1(19) As String
    Private texts2(21) As String
    Private singleArray5() As Single
    Private singleArray6() As Single
    Private singleArray7() As Single
    Private texts3() As String
    Private intValue5 As Integer
    Private texts4() As String
    Private flag3 As Boolean
    Private flag4 As Boolean
    Private flag5 As Boolean
    Private intValue6 As Integer
    Private intValue7 As Integer
    Private intValue8 As Integer
    Private texts5() As String
    Private singleValue4 As Single
    Private singleValue5 As Single
    Private singleValue6 As Single
    Private singleValue7 As Single
    Private singleArray8() As Single
    Private singleArray9() As Single
    Private singleArray10() As Single
    Private singleArray11() As Single
    Private colors2() As System.Drawing.Color
    Private intValue9 As Integer
    Private intValue10 As Integer
    Private singleValue8 As Single
    Private singleValue9 As Single
    Private intArray1() As Integer
    Private intArray2() As Integer
    Private intArray3() As Integer
    Private intArray4() As Integer
    Private colors3() As System.Drawing.Color
    Private singleArray12() As Single
    Private singleArray13() As Single
    Private doubleArray1() As Double
    Private doubleArray2() As Double
    Private doubleArray3() As Double
    Private doubleArray4() As Double
    Private flags1() As Boolean
    Private flag6 As Boolean
    Private flag7 As Boolean
    Private flags2() As Boolean
    Private colors4() As System.Drawing.Color
    Private hatchStyle1 As System.Drawing.Drawing2D.HatchStyle
    Private hatchStyles1() As System.Drawing.Drawing2D.HatchStyle
    Private dashStyle1 As System.Drawing.Drawing2D.DashStyle
    Private dashStyles1() As System.Drawing.Drawing2D.DashStyle
    Private texts6() As String
    Private singleValue10 As Single
    Private flag8 As Boolean
    Private flag9 As Boolean
    Private flag10 As Boolean
    Private intValue11 As Integer
    Private flag11 As Boolean
    Private flag12 As Boolean
    Private flag13 As Boolean
    Private flag14 As Boolean
    Private singleArray14() As Single
    Private colors5() As System.Drawing.Color
    Private text3 As String
    Private text4 As String
    Private flag15 As Boolean
    Private singleArray15(19) As Single
    Private singleArray16(19) As Single
    Private doubleArray5() As Double
    Private text5 As String
    Private doubleArray6() As Double
    Private doubleArray7() As Double
    Private doubleArray8() As Double
    Private doubleArray9() As Double
    Private texts7() As String
    Private singleArray17() As Single
    Private flags3() As Boolean
    Private flags4() As Boolean
    Private flags5() As Boolean
    Private colors6() As System.Drawing.Color
    Private singleArray18() As Single
    Private singleArray19() As Single
    Private text6 As String
    Private singleValue11 As Single
    Private flag16 As Boolean
    Private flag17 As Boolean
    Private flag18 As Boolean
    Private font1 As System.Drawing.Font
    Private font2 As System.Drawing.Font
    Private color2 As System.Drawing.Color
    Private text7 As String
    Private flag19 As Boolean
    Private singleValue12 As Single
    Private flag20 As Boolean
    Private color3 As System.Drawing.Color
    Private flag21 As Boolean
    Private flag22 As Boolean
    Private intValue12 As Integer
    Private intValue13 As Integer
    Private texts8(4) As String
    Private color4 As System.Drawing.Color
    Private color5 As System.Drawing.Color
    Private flag23 As Boolean
    Private text8 As String
    Private flag24 As Boolean
    Private flag25 As Boolean
    Private singleArray20() As Single
    Private singleArray21() As Single
    Private singleArray22() As Single
    Private singleArray23() As Single
    Private singleArray24() As Single
    Private singleArray25() As Single
    Private singleArray26() As Single
    Private intValue14 As Integer
    Private color6 As System.Drawing.Color
    Private intValue15 As Integer
    Private flag26 As Boolean
    Private flag27 As Boolean
    Private intValue16 As Integer
    Private flag28 As Boolean
    Private singleValue13 As Single
    Private singleValue14 As Single
    Private singleValue15 As Single
    Private singleValue16 As Single
    Private singleValue17 As Single
    Private singleValue18 As Single
    Private singleValue19 As Single
    Private singleValue20 As Single
    Private singleValue21 As Single
    Private flag29 As Boolean
    Private flag30 As Boolean
    Private singleValue22 As Single
    Private singleValue23 As Single
    Private singleValue24 As Single
    Private singleValue25 As Single
    Private singleValue26 As Single
    Private singleValue27 As Single
    Private singleArray27() As Single
    Private singleArray28() As Single
    Private singleArray29() As Single
    Private singleArray30() As Single
    Private intValue17 As Integer
    Private singleArray31() As Single
    Private singleArray32() As Single
    Private longValue3 As Long
    Private flag31 As Boolean
    Private flag32 As Boolean
    Private singleValue28 As Single
    Private singleValue29 As Single
    Private singleValue30 As Single
    Private singleValue31 As Single
    Private singleValue32 As Single
    Private singleValue33 As Single
    Private singleValue34 As Single
    Private text9 As String
    Private singleValue35 As Single
    Private singleValue36 As Single
    Private flag33 As Boolean
    Private flag34 As Boolean
    Private singleValue37 As Single
    Private singleValue38 As Single
    Private singleValue39 As Single
    Private singleValue40 As Single
    Private flag35 As Boolean
    Private singleValue41 As Single
    Private fonts1() As System.Drawing.Font
    Private colors7() As System.Drawing.Color
    Private texts9() As String
    Private singleArray33() As Single
    Private singleArray34() As Single
    Private intValue18 As Integer
    Private flag36 As Boolean
    Private flag37 As Boolean
    Private font3 As System.Drawing.Font
    Private singleValue42 As Single
    Private singleValue43 As Single
    Private singleValue44 As Single
    Private singleValue45 As Single
    Private singleValue46 As Single
    Private singleValue47 As Single
    Private singleValue48 As Single
    Private singleValue49 As Single
    Private singleValue50 As Single
    Private singleValue51 As Single
    Private singleValue52 As Single
    Private singleValue53 As Single
    Private singleValue54 As Single
    Private singleValue55 As Single
    Private intValue19 As Integer
    Private intValue20 As Integer
    Private intValue21 As Integer
    Private intValue22 As Integer
    Private singleValue56 As Single
    Private singleValue57 As Single
    Private singleValue58 As Single
    Private singleValue59 As Single
    Private singleValue60 As Single
    Private singleValue61 As Single
    Private singleValue62 As Single
    Private singleValue63 As Single
    Private singleValue64 As Single
    Private singleValue65 As Single
    Private singleValue66 As Single
    Private singleValue67 As Single
    Private singleValue68 As Single
    Private flag38 As Boolean
    Private intValue23 As Integer
    Private flag39 As Boolean
    Private singleValue69 As Single
    Private singleValue70 As Single
    Private font4 As System.Drawing.Font
    Private singleArray35() As Single
    Private singleArray36() As Single
    Private singleArray37() As Single
    Private texts10() As String
    Private fonts2() As System.Drawing.Font
    Private singleValue71 As Single
    Private colors8() As System.Drawing.Color
    Private flag40 As Boolean
    Private flag41 As Boolean
    Private flags6() As Boolean
    Private intValue24 As Integer
    Private singleArray38() As Single
    Private singleArray39() As Single
    Private singleArray40() As Single
    Private singleArray41() As Single
    Private colors9() As System.Drawing.Color
    Private singleArray42() As Single
    Private singleArray43() As Single
    Private singleArray44() As Single
    Private singleArray45() As Single
    Private flag42 As Boolean
    Private flag43 As Boolean
    Private intArray5() As Integer
    Private colors10() As System.Drawing.Color
    Private intValue25 As Integer
    Private singleArray46() As Single
    Private singleArray47() As Single
    Private singleArray48() As Single
    Private singleArray49() As Single
    Private grid1(1000, 5000) As Single
    Private grid2(1000, 5000) As Single
    Private grid3(1000, 5000) As Single
    Private grid4(1000, 5000) As Single
    Private singleArray50() As Single
    Private font5 As System.Drawing.Font
    Private flag44 As Boolean
    Private intValue26 As Integer
    Private singleArray51(20) As Single
    Private singleArray52(20) As Single
    Private intValue27 As Integer
    Private singleArray53(20) As Single
    Private singleArray54(20) As Single
    Private flag45 As Boolean
    Private flag46 As Boolean
    Private texts11() As String
    Private intValue28 As Integer
    Private text10 As String
    Private singleArray55() As Single
    Private singleArray56() As Single
    Private singleArray57(3) As Single
    Private singleArray58(3) As Single
    Private flag47 As Boolean
    Private shortValue1 As Short
    Private flag48 As Boolean
    Private singleValue72 As Single
    Private flag49 As Boolean
    Private singleValue73 As Single
    Private singleValue74 As Single
    Private singleValue75 As Single
    Private singleValue76 As Single
    Private flag50 As Boolean
    Private flag51 As Boolean
    Private longValue4 As Long
    Private singleValue77 As Single
    Private singleValue78 As Single
    Private longValue5 As Long
    Private flag52 As Boolean
    Private flag53 As Boolean
    Private flag54 As Boolean
    Private flag55 As Boolean
    Private rectangleTools1() As Steema.TeeChart.Tools.RectangleTool
    Private rectangleTools2() As Steema.TeeChart.Tools.RectangleTool
    Private rectangleTools3() As Steema.TeeChart.Tools.RectangleTool
    Private annotation1 As Steema.TeeChart.Tools.Annotation
    Private annotation2 As Steema.TeeChart.Tools.Annotation
    Private annotations1(3) As Steema.TeeChart.Tools.Annotation
    Private annotationCallout1 As Steema.TeeChart.Tools.AnnotationCallout

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
