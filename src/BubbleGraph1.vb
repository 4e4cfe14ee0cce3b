' A Windows Forms window class that declares the controls and working state for a TeeChart chart,
' a data grid and a large set of tool-strip labels and menu items. Its chart members are a Line
' series, a PolyFitting function, arrays of rectangle tools and an annotation with its callout.
' The constructor only runs the designer's InitializeComponent. Every field here is private and
' keeps its value for the life of one form instance, so any method of this class can share it.
' Dispose releases the designer's component container before handing off to the base Form.
Imports Steema.TeeChart
Imports System
Imports System.Math
Imports Microsoft.VisualBasic
Imports FlexCell
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms

Imports System.Resources
Imports logicnp.CryptoLicensing
Imports Microsoft.Win32
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BubbleGraph1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A grid control reference, like the tool-strip and chart members below it, stays Nothing
    ''' until something assigns it, so reading one before InitializeComponent has run throws
    ''' NullReferenceException.
    ''' </summary>
    Private DataGridView1 As System.Windows.Forms.DataGridView
    Private ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Private ToolStripLabel6 As System.Windows.Forms.ToolStripLabel
    Private ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    Private ToolStripLabel8 As System.Windows.Forms.ToolStripLabel
    Private ToolStripLabel9 As System.Windows.Forms.ToolStripLabel
    Private ToolStripMenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem35 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem36 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem37 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem39 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem41 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem42 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem43 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem44 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem45 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem46 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem47 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Line1 is a TeeChart line series; a series only draws once it has been added to a chart's
    ''' series collection.
    ''' </summary>
    Private Line1 As Steema.TeeChart.Styles.Line
    ''' <summary>
    ''' PolyFitting1 is a TeeChart function type that fits a polynomial curve to the points of a
    ''' source series, so its output depends on whatever series it is attached to.
    ''' </summary>
    Private PolyFitting1 As Steema.TeeChart.Functions.PolyFitting
    Private ToolStripMenuItem48 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem49 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem50 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem51 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem52 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem53 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem54 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem55 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem56 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem57 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem58 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripLabel10 As System.Windows.Forms.ToolStripLabel
    Private ToolStripMenuItem59 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem60 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem61 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem62 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem63 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem64 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem65 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem66 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem67 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem68 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem69 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem70 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem71 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem72 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem73 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem74 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' From here down the fields are plain working state with the language defaults until assigned:
    ''' False for every Boolean, 0 for numbers, and Nothing, not an empty string, for every String.
    ''' </summary>
    Private intValue1 As Integer
    Private intValue2 As Integer
    Private flag1 As Boolean
    Private intValue3 As Integer
    ''' <summary>
    ''' An array declared with empty parentheses is Nothing until ReDim or an assignment gives it
    ''' storage, so code must size it before reading its Length or indexing it.
    ''' </summary>
    Private singleArray1() As Single
    ''' <summary>
    ''' A VB bound gives the upper index, not the count, so (20) here means 21 elements, indexes 0
    ''' through 20, created when the form is constructed.
    ''' </summary>
    Private singleArray2(20) As Single
    Private singleArray3() As Single
    Private singleArray4() As Single
    ''' <summary>
    ''' Long in VB is a 64-bit integer, so these arrays and values hold -9,223,372,036,854,775,808
    ''' through 9,223,372,036,854,775,807.
    ''' </summary>
    Private longArray1() As Long
    Private longArray2() As Long
    Private longValue1 As Long
    ''' <summary>
    ''' Bound 25 gives 26 elements, indexes 0 through 25.
    ''' </summary>
    Private longArray3(25) As Long
    Private longArray4() As Long
    Private longArray5() As Long
    Private longArray6() As Long
    Private longArray7() As Long
    ''' <summary>
    ''' Color is a structure, so unassigned elements and fields hold Color.Empty rather than
    ''' Nothing; Color.Empty is not a drawable colour and is distinct from Color.Black.
    ''' </summary>
    Private colorArray1() As System.Drawing.Color
    Private singleValue1 As Single
    Private singleValue2 As Single
    Private intValue4 As Integer
    Private text1 As String
    Private longValue2 As Long
    Private singleValue3 As Single
    Private flag2 As Boolean
    Private text2 As String
    ''' <summary>
    ''' Bound 19 gives 20 strings, indexes 0 through 19, each Nothing until set.
    ''' </summary>
    Private textArray1(19) As String
    ''' <summary>
    ''' Bound 21 gives 22 strings, indexes 0 through 21.
    ''' </summary>
    Private textArray2(21) As String
    Private singleArray5() As Single
    Private singleArray6() As Single
    Private singleArray7() As Single
    Private textArray3() As String
    Private intValue5 As Integer
    Private textArray4() As String
    Private flag3 As Boolean
    Private flag4 As Boolean
    Private flag5 As Boolean
    Private intValue6 As Integer
    Private intValue7 As Integer
    Private intValue8 As Integer
    Private textArray5() As String
    Private singleValue4 As Single
    Private singleValue5 As Single
    Private singleValue6 As Single
    Private singleValue7 As Single
    Private singleArray8() As Single
    Private singleArray9() As Single
    Private singleArray10() As Single
    Private singleArray11() As Single
    Private colorArray2() As System.Drawing.Color
    Private intValue9 As Integer
    Private intValue10 As Integer
    Private singleValue8 As Single
    Private singleValue9 As Single
    Private intArray1() As Integer
    Private intArray2() As Integer
    Private intArray3() As Integer
    Private intArray4() As Integer
    Private colorArray3() As System.Drawing.Color
    Private singleArray12() As Single
    Private singleArray13() As Single
    Private doubleArray1() As Double
    Private doubleArray2() As Double
    Private doubleArray3() As Double
    Private doubleArray4() As Double
    Private flagArray1() As Boolean
    Private flag6 As Boolean
    Private flag7 As Boolean
    Private flagArray2() As Boolean
    Private colorArray4() As System.Drawing.Color
    ''' <summary>
    ''' An unassigned HatchStyle holds 0, which is HatchStyle.Horizontal, so a hatch brush built
    ''' before this is set draws horizontal lines.
    ''' </summary>
    Private hatchStyle1 As System.Drawing.Drawing2D.HatchStyle
    Private hatchStyles1() As System.Drawing.Drawing2D.HatchStyle
    ''' <summary>
    ''' An unassigned DashStyle holds 0, which is DashStyle.Solid.
    ''' </summary>
    Private dashStyle1 As System.Drawing.Drawing2D.DashStyle
    Private dashStyles1() As System.Drawing.Drawing2D.DashStyle
    Private textArray6() As String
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
    Private colorArray5() As System.Drawing.Color
    Private text3 As String
    Private text4 As String
    Private flag15 As Boolean
    ''' <summary>
    ''' Both this array and the next have bound 19, so each holds 20 Singles, indexes 0 through 19.
    ''' </summary>
    Private singleArray15(19) As Single
    Private singleArray16(19) As Single
    Private doubleArray5() As Double
    Private text5 As String
    Private doubleArray6() As Double
    Private doubleArray7() As Double
    Private doubleArray8() As Double
    Private doubleArray9() As Double
    Private doubleValue1 As Double
    Private textArray7() As String
    Private singleArray17() As Single
    Private flagArray3() As Boolean
    Private flagArray4() As Boolean
    Private flagArray5() As Boolean
    Private colorArray6() As System.Drawing.Color
    Private singleArray18() As Single
    Private singleArray19() As Single
    Private text6 As String
    Private singleValue11 As Single
    Private flag16 As Boolean
    Private flag17 As Boolean
    Private flag18 As Boolean
    ''' <summary>
    ''' Font objects hold GDI+ resources.
    ''' </summary>
    Private font1 As System.Drawing.Font
    Private color2 As System.Drawing.Color
    Private text7 As String
    Private flag19 As Boolean
    Private singleValue12 As Single
    Private flag20 As Boolean
    Private color3 As System.Drawing.Color
    Private flag21 As Boolean
    Private flag22 As Boolean
    Private singleValue13 As Single
    Private singleValue14 As Single
    ''' <summary>
    ''' Bound 4 gives five strings, indexes 0 through 4.
    ''' </summary>
    Private textArray8(4) As String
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
    Private intValue12 As Integer
    Private color6 As System.Drawing.Color
    Private intValue13 As Integer
    Private flag26 As Boolean
    Private flag27 As Boolean
    Private intValue14 As Integer
    Private flag28 As Boolean
    Private singleValue15 As Single
    Private singleValue16 As Single
    Private singleValue17 As Single
    Private singleValue18 As Single
    Private singleValue19 As Single
    Private flag29 As Boolean
    Private flag30 As Boolean
    Private singleValue20 As Single
    Private singleValue21 As Single
    Private singleValue22 As Single
    Private singleValue23 As Single
    Private singleValue24 As Single
    Private singleValue25 As Single
    Private singleArray27() As Single
    Private singleArray28() As Single
    Private singleArray29() As Single
    Private singleArray30() As Single
    Private intValue15 As Integer
    Private singleArray31() As Single
    Private singleArray32() As Single
    Private longValue3 As Long
    Private flag31 As Boolean
    Private flag32 As Boolean
    Private singleValue26 As Single
    Private singleValue27 As Single
    Private singleValue28 As Single
    Private singleValue29 As Single
    Private singleValue30 As Single
    Private singleValue31 As Single
    Private singleValue32 As Single
    Private singleValue33 As Single
    Private singleValue34 As Single
    Private text9 As String
    Private flag33 As Boolean
    Private flag34 As Boolean
    Private singleValue35 As Single
    Private singleValue36 As Single
    Private singleValue37 As Single
    Private singleValue38 As Single
    Private flag35 As Boolean
    Private singleValue39 As Single
    Private fontArray1() As System.Drawing.Font
    Private colorArray7() As System.Drawing.Color
    Private textArray9() As String
    Private singleArray33() As Single
    Private singleArray34() As Single
    Private intValue16 As Integer
    Private flag36 As Boolean
    Private flag37 As Boolean
    Private font3 As System.Drawing.Font
    Private singleValue40 As Single
    Private singleValue41 As Single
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
    Private intValue17 As Integer
    Private intValue18 As Integer
    Private intValue19 As Integer
    Private intValue20 As Integer
    Private singleValue54 As Single
    Private singleValue55 As Single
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
    Private flag38 As Boolean
    Private intValue21 As Integer
    Private flag39 As Boolean
    Private singleValue67 As Single
    Private singleValue68 As Single
    Private font4 As System.Drawing.Font
    Private singleArray35() As Single
    Private singleArray36() As Single
    Private singleArray37() As Single
    Private textArray10() As String
    Private fontArray2() As System.Drawing.Font
    Private singleValue69 As Single
    Private colorArray8() As System.Drawing.Color
    Private flag40 As Boolean
    Private flag41 As Boolean
    Private flagArray6() As Boolean
    Private intValue22 As Integer
    Private singleArray38() As Single
    Private singleArray39() As Single
    Private singleArray40() As Single
    Private singleArray41() As Single
    Private colorArray9() As System.Drawing.Color
    Private singleArray42() As Single
    Private singleArray43() As Single
    Private singleArray44() As Single
    Private singleArray45() As Single
    Private flag42 As Boolean
    Private flag43 As Boolean
    Private intArray5() As Integer
    Private colorArray10() As System.Drawing.Color
    Private intValue23 As Integer
    Private singleArray46() As Single
    Private singleArray47() As Single
    Private singleArray48() As Single
    Private singleArray49() As Single
    ''' <summary>
    ''' Each of these four two-dimensional arrays has bounds 1000 and 5000, so it holds 1001 × 5001
    ''' = 5,006,001 Singles. At 4 bytes each that is 20,024,004 bytes, about 20 MB per array and
    ''' about 80 MB for all four. The field initializers allocate them every time a form instance is
    ''' constructed. Each array is a single block far above 85,000 bytes, so the runtime puts it on
    ''' the large object heap. Indexes run from (0, 0) to (1000, 5000), and anything outside raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private matrix1(1000, 5000) As Single
    Private matrix2(1000, 5000) As Single
    Private matrix3(1000, 5000) As Single
    Private matrix4(1000, 5000) As Single
    Private singleArray50() As Single
    Private font5 As System.Drawing.Font
    Private flag44 As Boolean
    Private intValue24 As Integer
    ''' <summary>
    ''' Bound 20 gives 21 Singles, indexes 0 through 20, and the same holds for the other three
    ''' arrays declared with (20) nearby.
    ''' </summary>
    Private singleArray51(20) As Single
    Private singleArray52(20) As Single
    Private intValue25 As Integer
    Private singleArray53(20) As Single
    Private singleArray54(20) As Single
    Private flag45 As Boolean
    Private flag46 As Boolean
    Private textArray11() As String
    Private intValue26 As Integer
    Private text10 As String
    Private singleArray55() As Single
    Private singleArray56() As Single
    Private flag47 As Boolean
    Private singleValue70 As Single
    Private singleValue71 As Single
    Private flag48 As Boolean
    Private intValue27 As Integer
    Private flag49 As Boolean
    Private flag50 As Boolean
    Private flag51 As Boolean
    Private text11 As String
    Private flag52 As Boolean
    Private singleValue72 As Single
    Private singleValue73 As Single
    Private singleValue74 As Single
    ''' <summary>
    ''' Short is 16-bit, range -32,768 through 32,767; assigning a larger value raises
    ''' OverflowException under VB's default checked conversions.
    ''' </summary>
    Private shortValue1 As Short
    Private flag53 As Boolean
    Private longValue4 As Long
    Private singleValue75 As Single
    Private singleValue76 As Single
    Private longValue5 As Long
    Private flag54 As Boolean
    Private flag55 As Boolean
    Private flag56 As Boolean
    Private flag57 As Boolean
    ''' <summary>
    ''' These three RectangleTool arrays are Nothing until sized, and each element stays Nothing
    ''' until a tool object is created and placed in it.
    ''' </summary>
    Private rectangleTools1() As Steema.TeeChart.Tools.RectangleTool
    Private rectangleTools2() As Steema.TeeChart.Tools.RectangleTool
    Private rectangleTools3() As Steema.TeeChart.Tools.RectangleTool
    ''' <summary>
    ''' A single annotation tool and, on the next line, a callout object, both held by reference and
    ''' Nothing until assigned.
    ''' </summary>
    Private annotationTool1 As Steema.TeeChart.Tools.Annotation
    Private annotationCallout1 As Steema.TeeChart.Tools.AnnotationCallout

    ''' <summary>
    ''' VB runs the instance field initializers, including the four large matrices and the
    ''' fixed-size arrays, at the start of this constructor before InitializeComponent is called.
    ''' Any work that needs the controls must therefore come after that call.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing check keeps managed cleanup out of the finalizer path. The null check
        ' covers a form where no component was ever put in the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form dispose always runs, whether or not the container existed, so the window
        ' handle and child controls are released either way.
        MyBase.Dispose(disposing)
    End Sub

End Class
