' Declares the state of a Windows Forms window: references to its toolbar buttons and labels, menu
' items, a print-preview dialog and TeeChart drawing, rectangle and annotation tools, then a long
' run of private working fields made of scalars, fixed and open arrays, and four large
' two-dimensional Single grids. The constructor's only step is InitializeComponent, and Dispose
' releases the designer container and then the base form. Option Strict Off lets this class use
' late binding and implicit narrowing conversions, so a bad conversion fails at run time rather
' than at compile time.
Option Strict Off

Imports Xplotter.MainModule
Imports Steema.TeeChart.Styles
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BarGraph
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The control fields are declared without New, so each is Nothing until assigned. Being
    ''' Private, they can be reached only from code in the BarGraph partial class.
    ''' </summary>
    Private toolStrip As System.Windows.Forms.ToolStrip
    Private menuStrip As System.Windows.Forms.MenuStrip
    Private toolcopy As System.Windows.Forms.ToolStripButton
    Private undoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolPrint As System.Windows.Forms.ToolStripButton
    Private toolSeparator As System.Windows.Forms.ToolStripSeparator
    Private toolSend As System.Windows.Forms.ToolStripButton
    Private toolSavePrint As System.Windows.Forms.ToolStripButton
    Private toolRead As System.Windows.Forms.ToolStripButton
    Private toolminus As System.Windows.Forms.ToolStripButton
    Private toolHelp As System.Windows.Forms.ToolStripButton
    Private toolSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private toolALook As System.Windows.Forms.ToolStripLabel
    Private toolPlotX As System.Windows.Forms.ToolStripLabel
    Private toolPlotY As System.Windows.Forms.ToolStripLabel
    Private toolMinimum As System.Windows.Forms.ToolStripLabel
    Private toolMaximum As System.Windows.Forms.ToolStripLabel
    Private toolUser1 As System.Windows.Forms.ToolStripLabel
    Private toolUser2 As System.Windows.Forms.ToolStripLabel
    Private toolMeasure As System.Windows.Forms.ToolStripLabel
    Private toolToolBar As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' This is the only text-entry item among the tool strip declarations. Its Text is a String,
    ''' and because Option Strict is Off, assigning it to a numeric field converts at run time.
    ''' Non-numeric text then throws InvalidCastException.
    ''' </summary>
    Private toolBarXtextbox As System.Windows.Forms.ToolStripTextBox
    Private newToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private printToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private saveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private redoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private copyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private pasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private editTextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private displayHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private tutorialsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private techSupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private aboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private customerSupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private randomDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private fonttSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private colorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private scrollInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private newDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolnewdata As System.Windows.Forms.ToolStripButton
    Private temporarilyUnvailableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A PrintPreviewDialog shows whatever PrintDocument is set in its Document property; the
    ''' System.Drawing.Printing import supplies that type.
    ''' </summary>
    Private printPreviewDialog As System.Windows.Forms.PrintPreviewDialog
    Private ToolScroll As System.Windows.Forms.ToolStripButton
    Private legendAxisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private print_previewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private page_setupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Two TeeChart DrawLine tools are kept as fields, drawLine7 and drawLine8. Like the controls,
    ''' they stay Nothing until created.
    ''' </summary>
    Private drawLine7 As Steema.TeeChart.Tools.DrawLine
    Private toolStripBar8 As System.Windows.Forms.ToolStripMenuItem
    Private drawLine8 As Steema.TeeChart.Tools.DrawLine
    Private fontLegend As System.Windows.Forms.ToolStripMenuItem
    Private colorsLegend As System.Windows.Forms.ToolStripMenuItem
    Private gridsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Private toolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Private toolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Private usermanualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private bargraphs0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem51 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem52 As System.Windows.Forms.ToolStripMenuItem
    Private toolStripMenuItem53 As System.Windows.Forms.ToolStripMenuItem
    Private legendAdjustmentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private eXcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private checkSeriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private renameSeriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private hideSeriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private showSeriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private updateLegendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' None of the working fields has an initializer. Integer, Single, Long and Short fields start
    ''' at 0, Boolean fields start False, and Color fields start as Color.Empty.
    ''' </summary>
    Private number1 As Integer
    Private number2 As Integer
    Private flag1 As Boolean
    Private number3 As Integer
    ''' <summary>
    ''' An array declared with empty parentheses is Nothing until a ReDim gives it bounds, so
    ''' indexing it first throws NullReferenceException. A ReDim without Preserve also discards any
    ''' earlier contents.
    ''' </summary>
    Private values1() As Single
    ''' <summary>
    ''' A VB bound is the upper index, not the count. values2(20) holds 21 elements, indices 0 to
    ''' 20, and it is allocated when the form instance is created.
    ''' </summary>
    Private values2(20) As Single
    Private values3() As Single
    Private values4() As Single
    ''' <summary>
    ''' Long is 64-bit in VB .NET, so these arrays and scalars hold values up to about 9.2e18.
    ''' </summary>
    Private longValues1() As Long
    Private longValues2() As Long
    Private longValue1 As Long
    ''' <summary>
    ''' This array has 26 elements, indices 0 to 25, and all of them start at 0.
    ''' </summary>
    Private longValues3(25) As Long
    Private longValues4() As Long
    Private longValues5() As Long
    Private longValues6() As Long
    Private longValues7() As Long
    Private colors1() As Color
    Private value1 As Single
    Private value2 As Single
    Private number4 As Integer
    Private text1 As String
    Private longValue2 As Long
    Private value3 As Single
    Private flag2 As Boolean
    Private text2 As String
    ''' <summary>
    ''' texts1 holds 20 elements and texts2 holds 22. Every element starts as Nothing, so calling an
    ''' instance member such as Length on one that was never assigned throws NullReferenceException.
    ''' </summary>
    Private texts1(19) As String
    Private texts2(21) As String
    Private values5() As Single
    Private values6() As Single
    Private values7() As Single
    Private texts3() As String
    Private number5 As Integer
    Private texts4() As String
    Private flag3 As Boolean
    Private flag4 As Boolean
    Private flag5 As Boolean
    Private number6 As Integer
    Private number7 As Integer
    Private number8 As Integer
    Private texts5() As String
    Private value4 As Single
    Private value5 As Single
    Private value6 As Single
    Private value7 As Single
    Private values8() As Single
    Private values9() As Single
    Private values10() As Single
    Private values11() As Single
    Private colors2() As Color
    Private number9 As Integer
    Private number10 As Integer
    Private value8 As Single
    Private value9 As Single
    Private value10 As Single
    Private value11 As Single
    Private numbers1() As Integer
    Private numbers2() As Integer
    Private numbers3() As Integer
    Private numbers4() As Integer
    Private colors3() As Color
    Private values12() As Single
    Private values13() As Single
    Private doubleValues1() As Double
    Private doubleValues2() As Double
    Private doubleValues3() As Double
    Private doubleValues4() As Double
    Private flags1() As Boolean
    Private flag6 As Boolean
    Private flag7 As Boolean
    Private flags2() As Boolean
    Private colors4() As Color
    ''' <summary>
    ''' Enum fields start at their zero member. For HatchStyle that is Horizontal, and for
    ''' DashStyle, further down, it is Solid. The matching arrays start as Nothing.
    ''' </summary>
    Private hatchStyle1 As Drawing2D.HatchStyle
    Private hatchStyles1() As Drawing2D.HatchStyle
    Private dashStyle1 As Drawing2D.DashStyle
    Private dashStyles1() As Drawing2D.DashStyle
    Private texts6() As String
    Private value12 As Single
    Private flag8 As Boolean
    Private flag9 As Boolean
    Private flag10 As Boolean
    Private number11 As Integer
    Private flag11 As Boolean
    Private flag12 As Boolean
    Private flag13 As Boolean
    Private flag14 As Boolean
    Private values14() As Single
    Private colors5() As Color
    Private flag15 As Boolean
    Private text3 As String
    Private text4 As String
    Private flag16 As Boolean
    Private values15(19) As Single
    Private values16(19) As Single
    Private doubleValues5() As Double
    Private text5 As String
    Private doubleValues6() As Double
    Private doubleValues7() As Double
    Private doubleValues8() As Double
    Private doubleValues9() As Double
    Private texts7() As String
    Private values17() As Single
    Private flags3() As Boolean
    Private flags4() As Boolean
    Private flags5() As Boolean
    Private colors6() As Color
    Private values18() As Single
    Private values19() As Single
    Private text6 As String
    Private value13 As Single
    Private flag17 As Boolean
    Private flag18 As Boolean
    Private flag19 As Boolean
    ''' <summary>
    ''' A Font field holds a reference to a GDI+ font object and is Nothing until one is assigned.
    ''' </summary>
    Private font1 As Font
    Private color2 As Color
    Private text7 As String
    Private flag20 As Boolean
    Private value14 As Single
    Private flag21 As Boolean
    Private color3 As Color
    Private flag22 As Boolean
    Private flag23 As Boolean
    Private value15 As Single
    Private value16 As Single
    ''' <summary>
    ''' texts8(4) has five elements, indices 0 to 4.
    ''' </summary>
    Private texts8(4) As String
    Private color4 As Color
    Private color5 As Color
    Private flag24 As Boolean
    Private text8 As String
    Private flag25 As Boolean
    Private flag26 As Boolean
    Private values20() As Single
    Private values21() As Single
    Private values22() As Single
    Private values23() As Single
    Private values24() As Single
    Private values25() As Single
    Private values26() As Single
    Private number12 As Integer
    Private color6 As Color
    Private number13 As Integer
    Private flag27 As Boolean
    Private flag28 As Boolean
    Private number14 As Integer
    Private flag29 As Boolean
    Private value17 As Single
    Private value18 As Single
    Private value19 As Single
    Private value20 As Single
    Private value21 As Single
    Private flag30 As Boolean
    Private flag31 As Boolean
    Private value22 As Single
    Private value23 As Single
    Private value24 As Single
    Private value25 As Single
    Private value26 As Single
    Private value27 As Single
    Private values27() As Single
    Private values28() As Single
    Private values29() As Single
    Private values30() As Single
    Private number15 As Integer
    Private values31() As Single
    Private values32() As Single
    Private longValue3 As Long
    Private flag32 As Boolean
    Private flag33 As Boolean
    Private value28 As Single
    Private value29 As Single
    Private value30 As Single
    Private value31 As Single
    Private value32 As Single
    Private value33 As Single
    Private value34 As Single
    Private value35 As Single
    Private value36 As Single
    Private text9 As String
    Private flag34 As Boolean
    Private flag35 As Boolean
    Private value37 As Single
    Private value38 As Single
    Private value39 As Single
    Private value40 As Single
    Private flag36 As Boolean
    Private value41 As Single
    Private fonts1() As Font
    Private colors7() As Color
    Private texts9() As String
    Private values33() As Single
    Private values34() As Single
    Private number16 As Integer
    Private flag37 As Boolean
    Private flag38 As Boolean
    Private font3 As Font
    Private value42 As Single
    Private value43 As Single
    Private value44 As Single
    Private value45 As Single
    Private value46 As Single
    Private value47 As Single
    Private value48 As Single
    Private value49 As Single
    Private value50 As Single
    Private value51 As Single
    Private value52 As Single
    Private value53 As Single
    Private value54 As Single
    Private value55 As Single
    Private number17 As Integer
    Private number18 As Integer
    Private number19 As Integer
    Private number20 As Integer
    Private value56 As Single
    Private value57 As Single
    Private value58 As Single
    Private value59 As Single
    Private value60 As Single
    Private value61 As Single
    Private value62 As Single
    Private value63 As Single
    Private value64 As Single
    Private value65 As Single
    Private value66 As Single
    Private value67 As Single
    Private value68 As Single
    Private flag39 As Boolean
    Private number21 As Integer
    Private flag40 As Boolean
    Private value69 As Single
    Private value70 As Single
    Private font4 As Font
    Private values35() As Single
    Private values36() As Single
    Private values37() As Single
    Private texts10() As String
    Private fonts2() As Font
    Private value71 As Single
    Private colors8() As Color
    Private flag41 As Boolean
    Private flag42 As Boolean
    Private flags6() As Boolean
    Private number22 As Integer
    Private values38() As Single
    Private values39() As Single
    Private values40() As Single
    Private values41() As Single
    Private colors9() As Color
    Private values42() As Single
    Private values43() As Single
    Private values44() As Single
    Private values45() As Single
    Private flag43 As Boolean
    Private flag44 As Boolean
    Private numbers5() As Integer
    Private colors10() As Color
    Private number23 As Integer
    Private values46() As Single
    Private values47() As Single
    Private values48() As Single
    Private values49() As Single
    ''' <summary>
    ''' Each grid spans rows 0 to 1000 and columns 0 to 5000. That gives 1001 × 5001 = 5,006,001
    ''' Singles, at 4 bytes each about 20 MB. The four grids together come to roughly 80 MB,
    ''' allocated every time a BarGraph is constructed. An index outside those bounds throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private grid1(1000, 5000) As Single
    Private grid2(1000, 5000) As Single
    Private grid3(1000, 5000) As Single
    Private grid4(1000, 5000) As Single
    Private values50() As Single
    Private font5 As Font
    Private flag45 As Boolean
    Private number24 As Integer
    ''' <summary>
    ''' The four arrays values51, values52, values53 and values54 each hold 21 Singles, indices 0 to
    ''' 20.
    ''' </summary>
    Private values51(20) As Single
    Private values52(20) As Single
    Private number25 As Integer
    Private values53(20) As Single
    Private values54(20) As Single
    Private flag46 As Boolean
    Private flag47 As Boolean
    Private texts11() As String
    Private number26 As Integer
    Private text10 As String
    Private values55() As Single
    Private values56() As Single
    Private flag48 As Boolean
    Private text11 As String
    Private text12 As String
    Private text13 As String
    Private value72 As Single
    Private value73 As Single
    Private flag49 As Boolean
    Private number27 As Integer
    Private flag50 As Boolean
    Private text14 As String
    Private flag51 As Boolean
    Private value74 As Single
    Private value75 As Single
    Private value76 As Single
    ''' <summary>
    ''' Short is 16-bit, with a range of -32768 to 32767. With Option Strict Off, assigning a larger
    ''' Integer or Long compiles but throws OverflowException at run time, for example when the
    ''' value is 40000.
    ''' </summary>
    Private shortValue1 As Short
    Private flag52 As Boolean
    Private longValue4 As Long
    Private value77 As Single
    Private value78 As Single
    Private longValue5 As Long
    Private flag53 As Boolean
    Private flag54 As Boolean
    Private flag55 As Boolean
    Private flag56 As Boolean
    ''' <summary>
    ''' The three RectangleTool arrays need a ReDim before use. After that, each element is still
    ''' Nothing until a tool object is stored in it.
    ''' </summary>
    Private rectangleTools1() As Steema.TeeChart.Tools.RectangleTool
    Private rectangleTools2() As Steema.TeeChart.Tools.RectangleTool
    Private rectangleTools3() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' The Annotation array follows the same rule as the rectangle arrays: it is sized by ReDim and
    ''' then filled element by element. annotationCallout is a single reference that starts as
    ''' Nothing.
    ''' </summary>
    Private annotationTool() As Steema.TeeChart.Tools.Annotation
    Private annotationCallout As Steema.TeeChart.Tools.AnnotationCallout

    ''' <summary>
    ''' VB runs the field initializers before this body, placing them right after the implicit
    ''' MyBase.New call. So the fixed arrays and the four grids already exist when
    ''' InitializeComponent runs, and any code it reaches can index them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is True the call came from Dispose(), so managed objects such as the
        ' component container may be released. The Nothing check covers the case where components
        ' was never assigned. When disposing is False, only the base call below runs.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both branches. Form.Dispose disposes the form's child controls and
        ' releases its window handle.
        MyBase.Dispose(disposing)
    End Sub

End Class
