' Keeps the shared state of a multi-sheet spreadsheet and plotting window, along with the routines
' that work on the grid of the active sheet. The ReadGrid family copies the active grid into
' memory: the header row goes to ColTitle, the data rows go to DataB as text, and the X, Y, Z and
' Z2 columns go to Min1 to Min4 as numbers. Each reader also sets NumCols, Num and the Glob
' limits. The sort, percent conversion, formatting and statistics routines work on those arrays,
' and PlaceText or PlaceConvertText write them back to a sheet. The grid routines all find their
' grid as the active control of MDIForm1's active child, so a reader must run while the source
' sheet is active, and GenNew must run before placing so the rows land in a new sheet. GenNew tags
' each sheet with its index into FState, the per-sheet flags that opening and saving set or clear.
Imports System.Drawing.Printing
Imports LogicNP.CryptoLicensing


''' <summary>
''' Members of a Module are shared by the whole program without qualification. That is how forms and
''' these routines pass data: a routine leaves its results in the fields below instead of returning
''' them.
''' </summary>
Module Module1
    ''' <summary>
    ''' Per-sheet flags, indexed by the number GenNew stores in each sheet form's Tag. GenNew grows
    ''' the array with ReDim Preserve so earlier sheets keep their flags, and routines reach the
    ''' current sheet's entry through MDIForm1.ActiveMdiChild.Tag.
    ''' </summary>
    Public FState() As FormState
    ''' <summary>
    ''' Edit1 and Save1 are cleared after an open or save, Sort is set by GenSort1, Convert is set
    ''' by PlaceConvertText, and GraphType starts as "Not Defined" in GenNew. Edit1 and Save1 are
    ''' also given 0 and 1, which convert to False and True.
    ''' </summary>
    Structure FormState
        Public Edit1 As Boolean
        Public Save1 As Boolean
        Public SaveAs1 As Boolean
        Public Loaded As Boolean
        Public GraphType As String
        Public Convert As Boolean
        Public Sort As Boolean
    End Structure
    ''' <summary>
    ''' Recent-file names for the four menu items that UpDateMenu keeps; only indexes 1 to 4 are
    ''' used.
    ''' </summary>
    Public Filen(4) As String
    Public Const TWIPS1 = 1
    Public Const POINTSUNIT1 = 2
    Public Const PIXELS1 = 3
    Public Const CHARACTERS1 = 4
    Public Const INCHES1 = 5
    Public Const MILLIMETERS1 = 6
    Public Const CENTIMETERS1 = 7
    Public Response As Boolean
    Public SavedRow&, StartRow2&, NumRows&, NextTopRow&, ThisRow&, LastTopRow&, NextRow&
    Public SavedCol%, SavedStartCol%, SavedEndCol%, SavedStartRow&, SavedEndRow&, SavedTopRow&, SavedLeftCol%
    Public AppPath$, TestX%, TestY%, RowHeight%, PixelWidth%, W1, X, GraphType$, GraphType3$
    Public XCol%, YCol%, ZCol%, Z2Col%, SampleCol%, SymbolCol%, ColorCol%, NameCol%
    Public XSeries1Col As Short, YSeries1Col As Short, ZSeries1Col As Short, XSeries2Col As Short, YSeries2Col As Short, ZSeries2Col As Short, XSeries3Col As Short, YSeries3Col As Short, ZSeries3Col As Short
    ''' <summary>
    ''' DataB holds grid text as (column, data row), with data row 1 taken from grid row 2. Rows are
    ''' the last dimension because ReDim Preserve can only grow the last dimension and rows are
    ''' added one at a time. Min1 to Min4 hold the numbers from the X, Y, Z and Z2 columns under the
    ''' same row index. ColTitle holds the header texts from index 1, and Num is the count of data
    ''' rows the last reader found.
    ''' </summary>
    Public DataA!(), DataB$(,), DataC$(), Min1!(), Min2!(), Min3!(), Min4!(), ColorCode!(), Symbol!(), Num!, ColTitle$(), Main1Height%, Search1$, Search2$, Replace1$, Replace2%, ReplaceAll%, Filename1$, Cancel1%

    Public View As Boolean ' boolean var used to determine if on view or edit mode

    Public ColSet1(18) As Long
    Public NoLabels As Boolean
    Public Title11 As String
    Public Xconv!, YConv!
    Public Noconversion As Boolean
    Public DTables%
    Public ScreenWidth!, ScreenHeight!
    Public Desc(20) As String
    Public MainName As String
    Public XVal() As Single
    Public AxesTitle(4) As String
    Public SpiderX1(100) As String
    Public SpiderCol(100) As Single
    Public ReadStatus As Integer, ArrayCount As Integer, OpenFile As Integer, NewFile As Integer, NamedFile As Integer, ArrayCount2%, ArrayCount3%, ArrayCount4%, ArrayCount5%
    Public Arraycount6%, Arraycount7%, Arraycount10%, Arraycount11%, Arraycount12%
    Public StartRow&, StartCol%, StartCol2%, GraphSize1$, MenuEnabled%
    Public DisplayLabels1 As Integer, PrintLabels1 As Integer, Tickmarks1 As Integer, SysRes As Integer, Rockname() As Object, Thisname$
    ''' <summary>
    ''' DataD is the copy that ReadGridPrint fills instead of DataB. SelectExit is set to 1 when the
    ''' Expired1 form loads and to 0 by its button.
    ''' </summary>
    Public Fieldlines1%, SmallFonts$, CancelSelect%, DataD$(,), SelectExit%
    Public NumCols%, Prec1%, DefaultColor&, ReDraw%
    Public FontColor1 As Long, MRight As Boolean, dbasePath As String, Formula11 As String
    Public FormatAll As Boolean, Locked As Boolean
    Public UndoCol1 As Integer, UndoCol2 As Integer, UndoRow1 As Long, UndoRow2 As Long, UndoText1 As String, UndoEdit As Boolean
    Public ClipCol1%, ClipCol2%, ClipRow1&, ClipRow2&
    Public CancelSearch As Boolean, AutoColor As Boolean, AutoSymbol As Boolean, SwapRowCol As Boolean, LinePlot As Boolean
    Public SortCol As Integer, SelFont As String, SelFontSize As Single, SelFontBold As Boolean, SelColor As Long, SelFontItalic As Boolean
    Public ShowAxesT As Boolean, ShowTitle As Boolean, ChangeFont As Boolean, SelSymbol$
    Public PNumCols As Integer, WinDir As String, HelpFile As String, FilenamePlot As String, Filter1 As Integer, PlotFile1 As Boolean, PlotFile2 As Boolean
    ''' <summary>
    ''' The readers start the four Glob limits at plus and minus 9.9E+21 so that the first row read
    ''' replaces them. If no row is read, GlobXMin stays above GlobXMax, and OfferDataRange tests
    ''' for exactly that.
    ''' </summary>
    Public GlobXMin As Single, GlobXMax As Single, GlobYMin As Single, GlobYMax As Single, AutoPlotScale As Boolean, GlobNormBubble As Boolean, GlobBubbleLabels As Boolean
    Public Sum1#
    Public AxesTFont1 As String, AxesTFontBold1 As Boolean, AxesTFontUnderline1 As Boolean, AxesTFontStrikeOut1 As Boolean, AxesTFontSize1 As Single, AxesTFontItalic1 As Boolean, AxesTFontColor1 As Long
    Public TitleFont1 As String, TitleFontBold1 As Boolean, TitleFontUnderline1 As Boolean, TitleFontStrikeOut1 As Boolean, TitleFontSize1 As Single, TitleFontItalic1 As Boolean, TitleFontColor1 As Long
    Public AxesFont1 As String, AxesFontBold1 As Boolean, AxesFontSize1 As Single, AxesFontItalic1 As Boolean, AxesFontUnderline1 As Boolean, AxesFontStrikeOut1 As Boolean, AxesFontColor1 As Long
    Public Username$, CompanyName$
    Public TitleColor1&, AxesColor1&, AxesTColor1&    'color of axes and legend

    Public QCol%, apCol%, orCol%, abCol%, anCol%, neCol%, lcCol%, kpCol%, hlCol%, thCol%, acCol%, ilCol%
    Public mtCol%, hmCol%, tnCol%, ruCol%, nsCol%, ksCol%, csCol%, woCol%, olCol%, diCol%, hyCol%
    Public VolMafics!(), VolAn!(), VolAb!(), VolNeph!(), VolOl!(), Sample2!, VolSio2!(), VolHbl!(), VolCPx!(), VolOPx!(), VolQtz!(), VolKf!(), VolLeuc!(), VolKal!(), VolCs!(), VolMTHMIL!()
    Public IgnoreMafics As Boolean, VolMaficsPlag() As Single, VolPyroxenes() As Single, VolPlag() As Single, dbasePath2 As String, ClassTables As Boolean
    Public DRRadius!, DRAspect!
    Public dbasePathmin$, dbasePathgchem$, dbasePathemin$, dbasePathpet$, dbasePathxrd$, dbasePathrfmin$
    Public ClassPlutonic As Boolean, ClassUMafic As Boolean, ClassVolc As Boolean
    Public Borderstyle1 As Short, MinYTLog1!, MaxYTLog1!
    Public MinXT1!, MaxXT1!, MinYT1!, MaxYT1!, MinXTLog1!, MaxXTLog1!, Cycles1!
    Public SpreadFont1 As String, SpreadFontSize As Single, SpreadFontItalic As Boolean, SpreadFontBold As Boolean
    Public Delimiter1 As String, Skip1 As Short, MaxVal1 As Single, MinVal1 As Single
    Public Median1 As Single, StdDev1 As Single, Mean1 As Single, GraphicsFile As String
    Public RockColor1 As Boolean, Symbols2 As Boolean, Birefringence1 As Boolean, SedSymbols1 As Boolean, GeoAge1 As Boolean
    Public Roundness1 As Boolean, Volume1 As Boolean, Grainsize1 As Boolean, Grainsize2 As Boolean
    Public PaleoSymbols1 As Boolean, Registered1 As Boolean, Periodic1 As Boolean, TimeScale1 As Boolean
    Public Ratio1 As Single, Ratio2 As Single, GlobPatFont As String, GlobPatSize As Single, GlobPatType As Single, GlobDrawPen As Boolean
    Public SymbSize1 As Single, BordSize1 As Single, NumElements As Single, SpiderNorm1 As String, PapSize3 As Integer, PapSizeDesc$
    Public Orient2 As Integer, PapWidth3 As Single, PapHeight3 As Single, NumCopies As Integer, TotalNormal As Single
    Public ColHead1 As String, LoadedForm As Boolean, D1!(,), TotalChem!(), TotalKNa!(), TotalFe!(), FelsicIndex!()
    Public MaficIndex() As Single, MGRatio() As Single, SIIndex() As Single, WT As Short, CO2Allocation As Short, GlobDrawPat As Boolean
    Public GlobPenWidth As Integer, NewSymbolFont As System.Drawing.Font, NewSymbolColor As System.Drawing.Color, SymbolType As String, SymbolSolid As Boolean
    Public ClassTAS As Boolean, UseFeR As Boolean, SubdivideTAS As Boolean, ShowNorms1 As Boolean
    Public EnteredCell1 As Boolean, FE2O3Ratio1() As Single, ConvtoVolume As Boolean, GraphicsFile1 As String, Filter2 As Boolean
    ''' <summary>
    ''' LicenseCode1 is the code GetLIcenseInfo writes into the licence when loading it fails.
    ''' MachCode receives this machine's code as text.
    ''' </summary>
    Public Xplotsize As Single, Yplotsize As Single, LicenseCode1 As String, ValueFormat1 As String, MachCode As String
    ''' <summary>
    ''' ReadGridbar takes its X, Y and Z columns from XColBar, YColBar and ZColBar. Because these
    ''' are Single, they are converted to whole indexes when used on DataB.
    ''' </summary>
    Public XColBar As Single, YColBar As Single, ZColBar As Single, NormalizeCol As Integer, FixedRowHead As Boolean, FixedColHead As Boolean   'barchart and linechart
    Public Series1Title As String, Series2Title As String, Series3Title As String, Autosizemap1 As Boolean, DisplayAxesLabels1 As Boolean, NumTicks1%

    Public Property myCell() As System.Windows.Forms.DataGridCell
        Get
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridCell)
        End Set
    End Property


    ''' <summary>
    ''' GenNew re-creates this array with ReDim, without Preserve, and puts the new sheet at index
    ''' ArrayCount. The other routines test it only for Nothing, to tell whether any sheet has been
    ''' made.
    ''' </summary>
    Public Main() As Main1    'Array of Main form child's
    Public TernPlot1() As BubbleGraph1
    Public XYMultiPlot() As XYMultiLine
    Public QAPFPlot() As BubbleGraph1
    Public BarPLot() As BarGraph
    Public PieChart() As PieGraph1
    Public BubblePlot() As BubbleGraph1
    Public PolarChart() As PolarGraph1
    Public VectorPlot() As VectorGraph1

    Public MForm As MDIForm1      'Reference to the Parent Form
    ''' <summary>
    ''' LSQFIT2 takes parameters with the same names as these fields, so inside it the arguments are
    ''' used and not these fields.
    ''' </summary>
    Public SDEV As Double, SX1() As Double, SY1() As Double, COEF() As Double, MDEG As Integer, Npts As Long, YCol1 As Short, YCol2 As Short, YCol3 As Short
    Public ArrayCount8 As Integer, ArrayCount9 As Integer, ArrayCount13 As Integer, MultiBar1 As Boolean
    Public GlobVectorSymbol As Integer


    ''' <summary>
    ''' Reads the active sheet for a pie chart. The header row sets ColTitle and NumCols. Each
    ''' following row goes into DataB and the Min arrays until the first row whose NumCols cells are
    ''' all empty, and Num becomes the count read. Only the X range is tracked; AutoColor is
    ''' honoured but AutoSymbol is not.
    ''' </summary>
    Public Sub ReadGridPie()

        'Reads all Values in the grid and stores them in an array
        On Error GoTo Errhand
        Dim ColEmpty As Boolean, Count1&, Count3&, Count4&
        ' DataB is cleared first so rows from a longer earlier sheet cannot survive, since the
        ' loop below rebuilds it only as far as the rows it reads.
        Erase DataB
        GlobXMin = 9.9E+21
        GlobYMin = 9.9E+21
        GlobXMax = -9.9E+21
        GlobYMax = -9.9E+21
        ReadStatus = -1

        Dim temp1$, Count2&
        Count1 = 0
        Num = 0
        ReDim ColTitle(100)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Main is Nothing until GenNew has made a sheet, so there is no grid to read yet.
        If (Main) Is Nothing Then
            Exit Sub
        End If

        ' The active control of the active child is taken as its grid. If there is no active
        ' child, or the control is not a FlexCell grid, the error jumps to Errhand and Num stays
        ' 0.
        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub

        Count2 = 1

        ' Header cells are read from column 1 until the first empty one. With headings in columns
        ' 1 to 3 and column 4 empty, NumCols is 3. If all 100 hold text, NumCols becomes 100 and
        ' the loop ends after column 100.
        Do
            ColTitle$(Count2) = gc.Cell(1, Count2).Text
            If ColTitle$(Count2) = "" Then
                NumCols = Count2 - 1
                Exit Do
            Else
                If Count2 >= 100 Then NumCols = 100
            End If
            Count2 = Count2 + 1
        Loop Until Count2 > 100

        Count2 = 1

        ' Grid row 1 is the header, so data comes from rows 2 to Rows - 1, and grid row r is
        ' stored at index r - 1.
        For Count1 = 2 To Int(gc.Rows - 1)

            ' The arrays grow one row at a time and are always sized one above the index written,
            ' so index Count1 - 1 is in range. DataB keeps 101 column slots whatever NumCols is.
            ReDim Preserve DataB(100, Count1)
            ReDim Preserve Rockname(Count1)
            ReDim Preserve Min1(Count1)
            ReDim Preserve Min2(Count1)
            ReDim Preserve Min3(Count1)
            ReDim Preserve Min4(Count1)
            ReDim Preserve Symbol(Count1)
            ReDim Preserve ColorCode(Count1)
            Count3 = 0
            For Count2 = 1 To NumCols
                DataB$(Count2, Count1 - 1) = gc.Cell(Count1, Count2).Text
                If DataB$(Count2, Count1 - 1) = "" Then
                    Count3 = Count3 + 1
                End If
            Next Count2


            ' A row whose NumCols cells are all empty ends the read, so no rows after a blank row
            ' are taken. When NumCols is 0, Count3 and NumCols are both 0 at the first row, which
            ' ends the read with Num 0.
            If Count3 = NumCols Then ColEmpty = True : Exit For
            ' Val reads the leading number of the text and gives 0 when the text does not start
            ' with one. For example, "12.5 wt%" gives 12.5 and "n.d." gives 0.
            If XCol > 0 Then
                temp1$ = DataB$(XCol, Count1 - 1)
                Min1(Count1 - 1) = Val(temp1$)
            Else
                Min1(Count1) = 0
            End If


            If YCol > 0 Then
                temp1$ = DataB$(YCol, Count1 - 1)
                Min2(Count1 - 1) = Val(temp1$)
            Else
                Min2(Count1) = 0
            End If

            'read in ZCol
            If ZCol > 0 Then
                temp1$ = DataB$(ZCol, Count1 - 1)
                Min3(Count1 - 1) = Val(temp1$)
            Else
                Min3(Count1 - 1) = 0
            End If

            ' Z2 is taken only where the X value is 0 and the Z2 cell holds text, and Z2Col must
            ' lie from 1 to 99. For such rows ConvertXYZ later uses Min4 in place of Min1.
            If Z2Col < 100 And Z2Col > 0 And Min1(Count1 - 1) = 0 And DataB$(Z2Col, Count1 - 1) <> "" Then
                temp1$ = DataB$(Z2Col, Count1 - 1)
                Min4(Count1 - 1) = Val(temp1$)
            Else
                Min4(Count1 - 1) = 0
            End If

            ' Colour codes cycle from 1 to 14. Count4 rises by one per row and is reset to 1 on
            ' rows where (Count1 - 2) Mod 14 is 0, that is grid rows 2, 16, 30 and so on. So row 2
            ' gets 1, row 15 gets 14, and row 16 gets 1 again. The code is also written into
            ' DataB's colour column as text.
            If AutoColor = True Then
                Count4 = Count4 + 1
                If (Count1 - 2) Mod 14 = 0 Then
                    If Count4 Mod 14 = 0 Then
                        Count4 = 0
                    End If
                    Count4 = 1
                    ColorCode(Count1 - 1) = Count4
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                Else
                    ColorCode(Count1 - 1) = Count4
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                End If
            End If

            ' With AutoColor off, the code comes from the colour column, or is 0 when no colour
            ' column is set; a non-numeric cell also gives 0 through Val.
            If AutoColor = False Then

                If ColorCol > 0 Then
                    ColorCode(Count1 - 1) = Val(DataB(ColorCol, Count1 - 1))
                Else
                    ColorCode(Count1 - 1) = 0
                End If
            End If

            ' Only the X limits are updated, so GlobYMin and GlobYMax keep their start values
            ' after this reader.
            If Min1(Count1 - 1) > GlobXMax Then GlobXMax = Min1(Count1 - 1)
            If Min1(Count1 - 1) < GlobXMin Then GlobXMin = Min1(Count1 - 1)
        Next Count1

        ' Both branches give the same count. If grid row k is blank, the loop stops at Count1 = k,
        ' having read rows 2 to k - 1. With no blank row, the For leaves Count1 at Rows. For Rows
        ' = 10 and no blank row, Num is 8; if grid row 6 is blank, Num is 4.
        If ColEmpty = True Then
            Num = Count1 - 2
        Else
            Num = Count1 - 2
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
' On an error only the cursor is restored. Num keeps the 0 set at the start, though DataB may
' already hold the rows read before the error.
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Does the same as ReadGridPie step for step: the same columns, the same 1-to-14 colour cycle,
    ''' and only the X limits tracked.
    ''' </summary>
    Public Sub ReadGridPolar()

        'Reads all Values in the grid and stores them in an array
        On Error GoTo Errhand
        Dim ColEmpty As Boolean, Count1&, Count3&, Count4&
        Erase DataB
        GlobXMin = 9.9E+21
        GlobYMin = 9.9E+21
        GlobXMax = -9.9E+21
        GlobYMax = -9.9E+21
        ReadStatus = -1

        Dim temp1$, Count2&
        Count1 = 0
        Num = 0
        ReDim ColTitle(100)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If (Main) Is Nothing Then
            Exit Sub
        End If

        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub

        Count2 = 1

        Do
            ColTitle$(Count2) = gc.Cell(1, Count2).Text
            If ColTitle$(Count2) = "" Then
                NumCols = Count2 - 1
                Exit Do
            Else
                If Count2 >= 100 Then NumCols = 100
            End If
            Count2 = Count2 + 1
        Loop Until Count2 > 100

        Count2 = 1

        For Count1 = 2 To Int(gc.Rows - 1)

            ReDim Preserve DataB(100, Count1)
            ReDim Preserve Rockname(Count1)
            ReDim Preserve Min1(Count1)
            ReDim Preserve Min2(Count1)
            ReDim Preserve Min3(Count1)
            ReDim Preserve Min4(Count1)
            ReDim Preserve Symbol(Count1)
            ReDim Preserve ColorCode(Count1)
            Count3 = 0
            For Count2 = 1 To NumCols
                DataB$(Count2, Count1 - 1) = gc.Cell(Count1, Count2).Text
                If DataB$(Count2, Count1 - 1) = "" Then
                    Count3 = Count3 + 1
                End If
            Next Count2


            If Count3 = NumCols Then ColEmpty = True : Exit For
            If XCol > 0 Then
                temp1$ = DataB$(XCol, Count1 - 1)
                Min1(Count1 - 1) = Val(temp1$)
            Else
                Min1(Count1) = 0
            End If


            If YCol > 0 Then
                temp1$ = DataB$(YCol, Count1 - 1)
                Min2(Count1 - 1) = Val(temp1$)
            Else
                Min2(Count1) = 0
            End If

            'read in ZCol
            If ZCol > 0 Then
                temp1$ = DataB$(ZCol, Count1 - 1)
                Min3(Count1 - 1) = Val(temp1$)
            Else
                Min3(Count1 - 1) = 0
            End If

            If Z2Col < 100 And Z2Col > 0 And Min1(Count1 - 1) = 0 And DataB$(Z2Col, Count1 - 1) <> "" Then
                temp1$ = DataB$(Z2Col, Count1 - 1)
                Min4(Count1 - 1) = Val(temp1$)
            Else
                Min4(Count1 - 1) = 0
            End If

            If AutoColor = True Then
                Count4 = Count4 + 1
                If (Count1 - 2) Mod 14 = 0 Then
                    If Count4 Mod 14 = 0 Then
                        Count4 = 0
                    End If
                    Count4 = 1
                    ColorCode(Count1 - 1) = Count4
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                Else
                    ColorCode(Count1 - 1) = Count4
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                End If
            End If

            If AutoColor = False Then

                If ColorCol > 0 Then
                    ColorCode(Count1 - 1) = Val(DataB(ColorCol, Count1 - 1))
                Else
                    ColorCode(Count1 - 1) = 0
                End If
            End If

            If Min1(Count1 - 1) > GlobXMax Then GlobXMax = Min1(Count1 - 1)
            If Min1(Count1 - 1) < GlobXMin Then GlobXMin = Min1(Count1 - 1)
        Next Count1

        If ColEmpty = True Then
            Num = Count1 - 2
        Else
            Num = Count1 - 2
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub


    ''' <summary>
    ''' Reads the active sheet for a bar chart. It works like ReadGrid, but takes its columns from
    ''' XColBar, YColBar and ZColBar, and takes the Z2 value from the column just right of ZColBar.
    ''' Both X and Y limits are tracked.
    ''' </summary>
    Public Sub ReadGridbar()
        'Reads all Values in the grid and stores them in an array
        On Error GoTo Errhand
        Dim Count4 As Single, Count5 As Single, ColEmpty As Boolean, Count1&, Count3&, Count6&
        Erase DataB
        GlobXMin = 9.9E+21
        GlobYMin = 9.9E+21
        GlobXMax = -9.9E+21
        GlobYMax = -9.9E+21
        Count4 = 0
        ReadStatus = -1

        Dim temp1$, Count2&
        Count1 = 0
        Num = 0
        ReDim ColTitle(100)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If (Main) Is Nothing Then
            Exit Sub
        End If

        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub

        Count2 = 1

        Do
            ColTitle$(Count2) = gc.Cell(1, Count2).Text
            If ColTitle$(Count2) = "" Then
                NumCols = Count2 - 1
                Exit Do
            Else
                If Count2 >= 100 Then NumCols = 100
            End If
            Count2 = Count2 + 1
        Loop Until Count2 > 100

        Count2 = 1

        For Count1 = 2 To Int(gc.Rows - 1)

            ReDim Preserve DataB(100, Count1)
            ReDim Preserve Rockname(Count1)
            ReDim Preserve Min1(Count1)
            ReDim Preserve Min2(Count1)
            ReDim Preserve Min3(Count1)
            ReDim Preserve Min4(Count1)
            ReDim Preserve Symbol(Count1)
            ReDim Preserve ColorCode(Count1)
            Count3 = 0
            For Count2 = 1 To NumCols
                DataB$(Count2, Count1 - 1) = gc.Cell(Count1, Count2).Text
                If DataB$(Count2, Count1 - 1) = "" Then
                    Count3 = Count3 + 1
                End If
            Next Count2


            If Count3 = NumCols Then ColEmpty = True : Exit For
            If XColBar > 0 Then
                temp1$ = DataB$(XColBar, Count1 - 1)
                Min1(Count1 - 1) = Val(temp1$)
            Else
                Min1(Count1) = 0
            End If


            If YColBar > 0 Then
                temp1$ = DataB$(YColBar, Count1 - 1)
                Min2(Count1 - 1) = Val(temp1$)
            Else
                Min2(Count1) = 0
            End If

            'read in ZCol
            If ZColBar > 0 Then
                temp1$ = DataB$(ZColBar, Count1 - 1)
                Min3(Count1 - 1) = Val(temp1$)
            Else
                Min3(Count1 - 1) = 0
            End If

            ' Min4 comes from the column after ZColBar, under the same conditions that ReadGrid
            ' applies to Z2Col.
            If ZColBar < 100 And ZColBar > 0 And Min1(Count1 - 1) = 0 And DataB$(ZColBar + 1, Count1 - 1) <> "" Then
                temp1$ = DataB$(ZColBar + 1, Count1 - 1)
                Min4(Count1 - 1) = Val(temp1$)
            Else
                Min4(Count1 - 1) = 0
            End If

            ' Automatic symbols run in blocks of 11 rows. Within a block, Count4 gives symbols 1
            ' to 11. Count5, the block's colour, goes up by one at each block start and restarts
            ' after 11. So grid rows 2 to 12 get symbols 1 to 11 with colour 1, and row 13 starts
            ' again at symbol 1 with colour 2.
            If AutoSymbol = True Then
                Count4 = Count4 + 1
                If (Count1 - 2) Mod 11 = 0 Then
                    If Count5 Mod 11 = 0 Then
                        Count5 = 0
                    End If
                    Count4 = 1
                    Count5 = Count5 + 1 : ColorCode(Count1 - 1) = Count5 : Symbol(Count1 - 1) = Count4
                    DataB(SymbolCol, Count1 - 1) = Trim$(Symbol(Count1 - 1))   'symbol
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))  'color
                Else
                    Symbol(Count1 - 1) = Count4   'add Symbol(Count1 - 1) to array
                    ColorCode(Count1 - 1) = Count5
                    DataB(SymbolCol, Count1 - 1) = Trim$(Symbol(Count1 - 1))
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                End If
            End If

            ' This block runs after the symbol block, so when both options are on, its 1-to-14
            ' colour cycle replaces the block colour in ColorCode and in the colour column.
            If AutoColor = True Then
                Count6 = Count6 + 1
                If (Count1 - 2) Mod 14 = 0 Then
                    If Count6 Mod 14 = 0 Then
                        Count6 = 0
                    End If
                    Count6 = 1
                    Count4 = Count4 + 1
                    ColorCode(Count1 - 1) = Count6
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                Else
                    ColorCode(Count1 - 1) = Count6
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                End If
            End If


            ' With AutoSymbol off, the symbol comes from the symbol column, or is 2 when no symbol
            ' column is set.
            If AutoSymbol = False Then

                If SymbolCol > 0 Then
                    Symbol(Count1 - 1) = Val(DataB(SymbolCol, Count1 - 1))
                Else
                    Symbol(Count1 - 1) = 2
                End If
            End If


            If AutoColor = False Then

                If ColorCol > 0 Then
                    ColorCode(Count1 - 1) = Val(DataB(ColorCol, Count1 - 1))
                Else
                    ColorCode(Count1 - 1) = 0
                End If
            End If

            If Min2(Count1 - 1) > GlobYMax Then GlobYMax = Min2(Count1 - 1)
            If Min2(Count1 - 1) < GlobYMin Then GlobYMin = Min2(Count1 - 1)
            If Min1(Count1 - 1) > GlobXMax Then GlobXMax = Min1(Count1 - 1)
            If Min1(Count1 - 1) < GlobXMin Then GlobXMin = Min1(Count1 - 1)
        Next Count1

        If ColEmpty = True Then
            Num = Count1 - 2
        Else
            Num = Count1 - 2
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the active sheet for a multi-line plot. Min1 and Min2 are filled from the first
    ''' series' X and Y columns. Symbols, colours, the X and Y limits and the stopping rule follow
    ''' ReadGrid.
    ''' </summary>
    Public Sub ReadGridMultiLIne()
        'Reads all Values in the grid and stores them in an array
        On Error GoTo Errhand
        Dim Count4 As Single, Count5 As Single, ColEmpty As Boolean, Count1&, Count3&, Count6&
        Erase DataB
        GlobXMin = 9.9E+21
        GlobYMin = 9.9E+21
        GlobXMax = -9.9E+21
        GlobYMax = -9.9E+21
        Count4 = 0
        ReadStatus = -1

        Dim Count2&
        Count1 = 0
        Num = 0
        ReDim ColTitle(100)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If (Main) Is Nothing Then
            Exit Sub
        End If

        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub

        Count2 = 1

        Do
            ColTitle$(Count2) = gc.Cell(1, Count2).Text
            If ColTitle$(Count2) = "" Then
                NumCols = Count2 - 1
                Exit Do
            Else
                If Count2 >= 100 Then NumCols = 100
            End If
            Count2 = Count2 + 1
        Loop Until Count2 > 100

        Count2 = 1

        For Count1 = 2 To Int(gc.Rows - 1)

            ReDim Preserve DataB(100, Count1)
            ReDim Preserve Rockname(Count1)
            ReDim Preserve Min1(Count1)
            ReDim Preserve Min2(Count1)
            ReDim Preserve Min3(Count1)
            ReDim Preserve Min4(Count1)
            ReDim Preserve Symbol(Count1)
            ReDim Preserve ColorCode(Count1)
            Count3 = 0
            For Count2 = 1 To NumCols
                DataB$(Count2, Count1 - 1) = gc.Cell(Count1, Count2).Text
                If DataB$(Count2, Count1 - 1) = "" Then
                    Count3 = Count3 + 1
                End If
            Next Count2


            If Count3 = NumCols Then ColEmpty = True : Exit For
            If XSeries1Col > 0 Then
                Dim temp1 As String = DataB$(XSeries1Col, Count1 - 1)
                Min1(Count1 - 1) = Val(temp1$)
            Else
                Min1(Count1) = 0
            End If


            If YSeries1Col > 0 Then
                Dim temp2 As String = DataB$(YSeries1Col, Count1 - 1)
                Min2(Count1 - 1) = Val(temp2$)
            Else
                Min2(Count1) = 0
            End If

            If XSeries2Col > 0 Then
                Dim temp3 As String = DataB$(XSeries2Col, Count1 - 1)
            End If

            If YSeries2Col > 0 Then
                Dim temp4 As String = DataB$(YSeries2Col, Count1 - 1)
            End If
            If XSeries3Col > 0 Then
                Dim temp5 As String = DataB$(XSeries3Col, Count1 - 1)
            End If
            If YSeries3Col > 0 Then
                Dim temp6 As String = DataB$(YSeries3Col, Count1 - 1)
            End If

            If AutoSymbol = True Then
                Count4 = Count4 + 1
                If (Count1 - 2) Mod 11 = 0 Then
                    If Count5 Mod 11 = 0 Then
                        Count5 = 0
                    End If
                    Count4 = 1
                    Count5 = Count5 + 1 : ColorCode(Count1 - 1) = Count5 : Symbol(Count1 - 1) = Count4
                    DataB(SymbolCol, Count1 - 1) = Trim$(Symbol(Count1 - 1))   'symbol
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))  'color
                Else
                    Symbol(Count1 - 1) = Count4   'add Symbol(Count1 - 1) to array
                    ColorCode(Count1 - 1) = Count5
                    DataB(SymbolCol, Count1 - 1) = Trim$(Symbol(Count1 - 1))
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                End If
            End If

            If AutoColor = True Then
                Count6 = Count6 + 1
                If (Count1 - 2) Mod 14 = 0 Then
                    If Count6 Mod 14 = 0 Then
                        Count6 = 0
                    End If
                    Count6 = 1
                    Count4 = Count4 + 1
                    ColorCode(Count1 - 1) = Count6
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                Else
                    ColorCode(Count1 - 1) = Count6
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                End If
            End If


            If AutoSymbol = False Then

                If SymbolCol > 0 Then
                    Symbol(Count1 - 1) = Val(DataB(SymbolCol, Count1 - 1))
                Else
                    Symbol(Count1 - 1) = 2
                End If
            End If
            If AutoColor = False Then
                If ColorCol > 0 Then
                    ColorCode(Count1 - 1) = Val(DataB(ColorCol, Count1 - 1))
                Else
                    ColorCode(Count1 - 1) = 0
                End If
            End If

            If Min2(Count1 - 1) > GlobYMax Then GlobYMax = Min2(Count1 - 1)
            If Min2(Count1 - 1) < GlobYMin Then GlobYMin = Min2(Count1 - 1)
            If Min1(Count1 - 1) > GlobXMax Then GlobXMax = Min1(Count1 - 1)
            If Min1(Count1 - 1) < GlobXMin Then GlobXMin = Min1(Count1 - 1)
        Next Count1

        If ColEmpty = True Then
            Num = Count1 - 2
        Else
            Num = Count1 - 2
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens a new empty sheet and makes it current, with ArrayCount as the new sheet's number.
    ''' FState grows to hold that number, the form is shown as a child of MDIForm1, and its Tag is
    ''' set to the number; later code finds the sheet's FState entry through that Tag.
    ''' </summary>
    Public Sub GenNew()
        On Error GoTo Errhand
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Enable1()
        Filename1 = " "
        NamedFile = 0
        ArrayCount = ArrayCount + 1
        ReDim Preserve FState(ArrayCount)
        ReDim Main(ArrayCount)
        Main(ArrayCount) = New Main1
        Main(ArrayCount).MdiParent = MDIForm1
        Main(ArrayCount).Show()

        ' Show has made the new form the active child, so this Tag lands on it. Everything after
        ' that reads ActiveMdiChild relies on this.
        MDIForm1.ActiveMdiChild.Tag = ArrayCount

        ' Val turns the Tag, held as an Object, into the number used as the FState index.
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Save1 = 0
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Edit1 = 0
        Cursor.Current = System.Windows.Forms.Cursors.Default
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).GraphType = "Not Defined"
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Enables the menus and toolbar buttons that need an open sheet. Disable1 turns the same
    ''' eleven controls off.
    ''' </summary>
    Public Sub Enable1()
        MDIForm1.mnuPrintPreview.Enabled = True
        MDIForm1.mnuSave.Enabled = True
        MDIForm1.mnuSaveAs.Enabled = True
        MDIForm1.mnuImport.Enabled = True
        MDIForm1.mnuEdit.Enabled = True
        MDIForm1.mnuOptions.Enabled = True
        MDIForm1.mnuPlot.Enabled = True
        MDIForm1.mnuWindows.Enabled = True
        MDIForm1.butSave.Enabled = True
        MDIForm1.butPrint.Enabled = True
        MDIForm1.butPrintPreview.Enabled = True
    End Sub


    Public Sub Disable1()
        MDIForm1.mnuPrintPreview.Enabled = False
        MDIForm1.mnuSave.Enabled = False
        MDIForm1.mnuSaveAs.Enabled = False
        MDIForm1.mnuImport.Enabled = False
        MDIForm1.mnuEdit.Enabled = False
        MDIForm1.mnuOptions.Enabled = False
        MDIForm1.mnuPlot.Enabled = False
        MDIForm1.mnuWindows.Enabled = False
        MDIForm1.butSave.Enabled = False
        MDIForm1.butPrint.Enabled = False
        MDIForm1.butPrintPreview.Enabled = False

    End Sub

    ''' <summary>
    ''' Loads a delimited text file into a new sheet made by GenNew. Filter1 values 1 to 4 all read
    ''' the file as text; other values leave the sheet empty. Each line is split on Delimiter1 and
    ''' its fields fill columns 1 onward of one row. The title, frozen header row and column, and
    ''' FState flags are set afterwards, even when reading failed.
    ''' </summary>
    Public Sub OpenTextFile(ByVal Filename1 As String, ByVal Delimiter1 As String, ByVal Skip1 As Short, ByVal Filter1 As Short)
        'This sub is used to open Text files using the import text format
        GenNew()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If (Main) Is Nothing Then
        Else
            Try
                Dim Count1&, Count2&

                Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
                If gc Is Nothing Then
                Else

                    Select Case Filter1
                        Case 1, 2, 3, 4
                            Dim Numb1 As Short
                            ' Using closes the reader and the file even when a line throws and the
                            ' Catch below takes over.
                            Using fsin As New IO.FileStream(Filename1, IO.FileMode.Open, IO.FileAccess.Read)
                            Using strmread As New IO.StreamReader(fsin)
                            Dim datafile As Object
                            Count1 = 0
                            ' Redraw stays off while the cells are filled one by one, and is
                            ' turned back on after the Select.
                            gc.AutoRedraw = False
                            gc.Rows = 1
                            Do While strmread.EndOfStream = False
                                datafile = Split(strmread.ReadLine, Delimiter1, -1, CompareMethod.Binary)
                                Count1 = Count1 + 1
                                ' Rows grows for every line, skipped ones included, so the last
                                ' Skip1 rows of the sheet stay empty. The readers stop at the
                                ' first empty row in any case.
                                gc.Rows = gc.Rows + 1
                                gc.Cols = 102
                                ' UBound is the field count minus 1. The cap of 101 loads at most
                                ' 102 fields per line. The first Skip1 lines are passed over and the
                                ' next one goes to row 1.
                                Numb1 = UBound(datafile, 1)
                                If Numb1 > 101 Then Numb1 = 101
                                For Count2 = 0 To Numb1
                                    If Count1 <= Skip1 Then Exit For Else gc.Cell(Count1 - Skip1, Count2 + 1).Text = datafile(Count2)
                                Next Count2

                            Loop
                            End Using
                            End Using


                    End Select
                    gc.AutoRedraw = True
                    gc.Refresh()
                    ' An empty file leaves Rows at 1; raising it keeps row 1, which the readers
                    ' take as the header, in the sheet.
                    If gc.Rows < 2 Then gc.Rows = 2
                    ' Loading ran with 102 columns; the sheet is then set back to 101 columns.
                    gc.Cols = 101
                End If
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Open Error", System.Windows.Forms.MessageBoxButtons.OK)
            End Try

        End If
        ' The title is "Sheet", NewFile, a dash and the file name, for example "Sheet3-data.txt"
        ' when NewFile is 3. NewFile is not changed here.
        MDIForm1.ActiveMdiChild.Text = "Sheet" & NewFile & "-" & Filename1

        ' FixedRowHead keeps grid row 1, the header row, frozen in view, and FixedColHead does the
        ' same for column 1. Each branch fetches the grid again because the one found inside the
        ' Try is out of scope here.
        If FixedRowHead = True Then
            If Main IsNot Nothing Then
                Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
                If gc IsNot Nothing Then gc.FrozenRows = 1
            End If
        Else
            If Main IsNot Nothing Then
                Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
                If gc IsNot Nothing Then gc.FrozenRows = 0
            End If
        End If

        If FixedColHead = True Then
            If Main IsNot Nothing Then
                Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
                If gc IsNot Nothing Then gc.FrozenCols = 1
            End If
        Else
            If Main IsNot Nothing Then
                Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
                If gc IsNot Nothing Then gc.FrozenCols = 0
            End If
        End If

        ' The Tag is used directly as the index here, converted from Object at run time.
        FState(MDIForm1.ActiveMdiChild.Tag).Edit1 = 0
        FState(MDIForm1.ActiveMdiChild.Tag).Save1 = 0
        Enable1()
        OpenFile = -1
        Cursor.Current = System.Windows.Forms.Cursors.Default

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Keeps the four recent-file menu items as a most-recent-first list, using the menu texts
    ''' themselves as the store: they are read into Filen at the start and written back at the end.
    ''' A name already in the list moves to the top and the names above it shift down one. A new
    ''' name goes on top and the fourth drops off. With A, B, C, D, opening C gives C, A, B, D, and
    ''' opening E gives E, A, B, C.
    ''' </summary>
    Public Sub UpDateMenu(ByVal Filename1)
        On Error GoTo Errhand
        Dim Temp1 As String
        Filen(1) = MDIForm1.ToolStripMenuItem7.Text
        Filen(2) = MDIForm1.ToolStripMenuItem8.Text
        Filen(3) = MDIForm1.ToolStripMenuItem9.Text
        Filen(4) = MDIForm1.ToolStripMenuItem10.Text

        ' A name that is already first leaves the list unchanged.
        If Filename1 <> Filen(1) Then
            If Filename1 = Filen(2) Then
                Temp1 = Filen(1)
                Filen(1) = Filen(2)
                Filen(2) = Temp1
            ElseIf Filename1 = Filen(3) Then
                Temp1 = Filen(1)
                Filen(1) = Filen(3)
                Filen(3) = Filen(2)
                Filen(2) = Temp1
            ElseIf Filename1 = Filen(4) Then
                Temp1 = Filen(1)
                Filen(1) = Filen(4)
                Filen(4) = Filen(3)
                Filen(3) = Filen(2)
                Filen(2) = Temp1
            Else
                Temp1 = Filen(1)
                Filen(1) = Filename1
                Filen(4) = Filen(3)
                Filen(3) = Filen(2)
                Filen(2) = Temp1

            End If

        End If


        ' All four items are made visible, even when a slot holds empty text.
        MDIForm1.ToolStripMenuItem7.Text = Filen(1)
        MDIForm1.ToolStripMenuItem7.Visible = True
        MDIForm1.ToolStripMenuItem8.Text = Filen(2)
        MDIForm1.ToolStripMenuItem8.Visible = True
        MDIForm1.ToolStripMenuItem9.Text = Filen(3)
        MDIForm1.ToolStripMenuItem9.Visible = True
        MDIForm1.ToolStripMenuItem10.Text = Filen(4)
        MDIForm1.ToolStripMenuItem10.Visible = True
        Exit Sub

Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Dispatches a search by Index: 1 runs the sheet search, while 0 and 2 do nothing. Cancel1 is
    ''' reset to 0 first.
    ''' </summary>
    Public Sub GenSearch1(ByVal Index)
        On Error GoTo Errhand
        Cancel1 = 0
        If (Main) Is Nothing Then Exit Sub
        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub
        Select Case Index
            Case 0
                Exit Sub
            Case 1
                SearchForT()       'Sheet
            Case 2

        End Select
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Finds the next cell whose whole text equals Search1 and gives it the focus. It scans row by
    ''' row from the active cell across columns 1 to 100, wrapping from the last row to row 1. It
    ''' reports "Not Found" when it comes back to the starting cell. If CancelSearch is set, the
    ''' search stops at the end of the current row.
    ''' </summary>
    Public Sub SearchForT()        'Sheet Search mode on
        On Error GoTo Errhand
        Dim A1 As Short = 1, A3 As Short = 0, Count1 As Long = 1, Count2 As Short, Count3 As Long, Count4& = 1, Count5& = 1000000
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If (Main) Is Nothing Then
            Exit Sub
        End If

        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub

        ' ActiveCell values below 1 are raised to 1, so the search starts at row 1 or column 1
        ' when the active cell sits at index 0.
        StartRow = gc.ActiveCell.Row  'Active row y position
        If StartRow < 1 Then StartRow = 1
        StartCol = gc.ActiveCell.Col  'calculate current col x position
        If StartCol < 1 Then StartCol = 1
        StartCol = StartCol


        Count3 = StartRow
        Do
            ' On the first row, the scan starts one column right of the active cell, so a repeat
            ' search after a hit moves past the cell just found; later rows start at column 1. A1
            ' is 1 only during that first row.
            If Count3 = StartRow And A1 = 1 Then Count2 = StartCol + 1 Else Count2 = 1

            ' A3 counts empty cells in the current row. When it reaches 99, Count5, the cap on
            ' rows scanned, is cut to the active row's number. From then on the loop ends after
            ' Count5 + 2 row passes in total: with the active cell on row 5, that is 7 passes
            ' instead of up to a million.
            A3 = 0
            ' Columns run to 100 whatever the header count, so cells past the last heading are
            ' searched too.
            For Count1 = Count2 To 100
                Dim Checktext As String = gc.Cell(Count3, Count1).Text
                If Checktext = "" Then
                    A3 = A3 + 1
                    If A3 = 99 Then
                        Count5 = gc.ActiveCell.Row 'don't bother checking rows that are blank
                        A3 = 0
                    End If
                End If

                If Search1 = Checktext Then
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    gc.Cell(Count3, Count1).SetFocus()
                    Exit Sub
                End If

                ' The return to the start cell counts only after the first row, once A1 is 0;
                ' reaching it means the scan has wrapped round.
                If Count3 = StartRow And Count1 = StartCol And A1 = 0 Then

                    MsgBox("Search Completed", MsgBoxStyle.Critical, "Not Found")
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
            Next Count1
            Count3 = Count3 + 1

            ' CancelSearch is tested once per row and cleared here, so the next search is not
            ' stopped at once.
            If CancelSearch = True Then
                Cursor.Current = System.Windows.Forms.Cursors.Default
                CancelSearch = False
                Exit Sub
            End If
            A1 = 0
            ' The row index wraps to 1, so the header row is searched too.
            If Count3 = gc.Rows Then
                Count3 = 1
            End If
            Count4 = Count4 + 1
        Loop While Count4 <= Count5 + 2
        MsgBox("Search Completed", MsgBoxStyle.Critical, "Search Completed")
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Replaces every cell whose whole text equals Search1 with Replace1, moving the focus to each
    ''' one in turn. The scan follows SearchForT, except that it begins at the active cell itself
    ''' instead of the cell to its right, and it carries on after a hit. It ends on reaching the
    ''' start cell again, on CancelSearch, or when the row cap runs out.
    ''' </summary>
    Public Sub ReplaceAllT()        'Sheet Search mode on
        On Error GoTo Errhand
        Dim A1 As Short = 1, A3 As Short = 0, Count1 As Long = 1, Count2 As Short, Count3 As Long, Count4& = 1, Count5& = 1000000
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If (Main) Is Nothing Then
            Exit Sub
        End If

        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub

        StartRow = gc.ActiveCell.Row
        If StartRow < 1 Then StartRow = 1
        StartCol = gc.ActiveCell.Col
        If StartCol < 1 Then StartCol = 1
        StartCol = StartCol


        Count3 = StartRow
        Do
            ' Because the scan starts at StartCol, the active cell itself is checked and can be
            ' replaced on the first row.
            If Count3 = StartRow And A1 = 1 Then Count2 = StartCol Else Count2 = 1

            A3 = 0
            For Count1 = Count2 To 100
                Dim Checktext As String = gc.Cell(Count3, Count1).Text
                If Checktext = "" Then
                    A3 = A3 + 1
                    If A3 = 99 Then
                        Count5 = gc.ActiveCell.Row 'don't bother checking rows that are blank
                        A3 = 0
                    End If
                End If
                If Search1 = Checktext Then
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    gc.Cell(Count3, Count1).SetFocus()
                    ' The focus follows each replaced cell, so the last cell replaced ends up
                    ' focused.
                    gc.Cell(Count3, Count1).Text = Replace1
                End If
                If Count3 = StartRow And Count1 = StartCol And A1 = 0 Then
                    MsgBox("Search/Replace Completed", MsgBoxStyle.Critical, "Completed")
                    Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                End If
            Next Count1
            Count3 = Count3 + 1
            If CancelSearch = True Then
                Cursor.Current = System.Windows.Forms.Cursors.Default
                CancelSearch = False
                Exit Sub
            End If
            A1 = 0
            If Count3 = gc.Rows Then
                Count3 = 1
            End If
            Count4 = Count4 + 1
        Loop While Count4 <= Count5 + 2
        MsgBox("Search Completed", MsgBoxStyle.Critical, "Search Completed")
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Replaces the active cell's text with Replace1, but only when the whole text equals Search1;
    ''' no other cell is looked at.
    ''' </summary>
    Public Sub ReplaceT()

        On Error GoTo Errhand
        Dim Currentcol As Integer, Currentrow As Integer

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If (Main) Is Nothing Then
            Exit Sub
        End If

        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub


        StartRow = gc.ActiveCell.Row  'Active row y position
        If StartRow < 1 Then StartRow = 1
        StartCol = gc.ActiveCell.Col  'calculate current col x position
        If StartCol < 1 Then StartCol = 1
        StartCol = StartCol

        'Determine currently selected cell
        Currentcol = StartCol
        Currentrow = StartRow

        If gc.Cell(Currentrow, Currentcol).Text = Search1 Then
            gc.Cell(Currentrow, Currentcol).Text = Replace1
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Sorts the active sheet's rows in ascending order of column SortCol, into a new sheet.
    ''' ReadGrid fills DataB, whole rows are swapped in a bubble sort, and GenNew with PlaceText
    ''' writes the result, so the source sheet stays as it was. The first data row alone decides
    ''' between text and numeric order for the whole column.
    ''' </summary>
    Public Sub GenSort1()
        'Sorts rows ascending by the sort column, as text or as numbers
        On Error GoTo Errhand
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ReadGrid()
        Dim SortFlag As Integer, Count1%, Count2%, Count3%, Temp1$
        SortFlag = 0
        ' Text order is used when the first row's value reads as 0 through Val but does not start
        ' with "0". So "abc" sorts as text, while "0.5" and "0" sort numerically; Asc(0) is the
        ' Asc of "0". An empty first cell makes Asc fail, which lands in Errhand's "Sorting Error"
        ' message.
        If (Val(DataB(SortCol, 1)) = 0 And (Asc(DataB(SortCol, 1)) <> Asc(0))) Then

            ' Each pass walks from the bottom row up, carrying the smallest remaining value to
            ' position Count2 - 1. A pass with no swap sets Count2 to Num, which ends the For.
            For Count2 = 2 To Num
                For Count1 = Num To Count2 Step -1
                    ' Text comparison goes character by character, so "10" comes before "9". The
                    ' numeric branch below compares Val values instead.
                    If (DataB(SortCol, Count1 - 1) > DataB(SortCol, Count1)) Then
                        ' All NumCols columns are swapped together so that each row stays whole.
                        For Count3 = 1 To NumCols
                            Temp1 = DataB(Count3, Count1 - 1)
                            DataB(Count3, Count1 - 1) = DataB(Count3, Count1)
                            DataB(Count3, Count1) = Temp1
                        Next
                        SortFlag = 1
                    End If
                Next Count1
                If SortFlag = 0 Then Count2 = Num Else SortFlag = 0
            Next Count2

        Else

            For Count2 = 2 To Num
                For Count1 = Num To Count2 Step -1
                    If (Val(DataB(SortCol, Count1 - 1)) > Val(DataB(SortCol, Count1))) Then
                        For Count3 = 1 To NumCols
                            Temp1 = DataB(Count3, Count1 - 1)
                            DataB(Count3, Count1 - 1) = DataB(Count3, Count1)
                            DataB(Count3, Count1) = Temp1
                        Next
                        SortFlag = 1
                    End If
                Next Count1
                If SortFlag = 0 Then Count2 = Num Else SortFlag = 0
            Next Count2

        End If

        ' GenNew makes the new sheet active before PlaceText runs, and PlaceText writes into
        ' whichever sheet is active; the flags below therefore also go to the new sheet.
        GenNew()
        PlaceText()

        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Sort = True
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Edit1 = True
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
Errhand:
        MsgBox("Sorting Error, Check Data", MsgBoxStyle.Exclamation, "Sort Error")
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Checks the program licence with the CryptoLicense class. If the stored licence will not
    ''' load, or has the status tested below, LicenseCode1 is set as its code and saved. When
    ''' ShowEvaluationInfoDialog returns False, the Expired1 form is filled with a message carrying
    ''' the machine code and shown modally, and then the program quits.
    ''' </summary>
    Sub GetLIcenseInfo()
        Dim publicKey As String
        Dim LocalLicenseCode$
        publicKey = "<public key>"
        Dim license As New CryptoLicense("<<license code>>", publicKey)
        Dim Cryptlicense2 As New CryptoLicense()
        ' A second, empty CryptoLicense is used only to read this machine's code, which goes into
        ' MachCode and into the expiry message.
        LocalLicenseCode = Cryptlicense2.GetLocalMachineCodeAsString()
        MachCode = LocalLicenseCode

        license.StorageMode = CType(2, LicenseStorageMode)

        ' Or evaluates both sides here, so Load always runs before Status is read.
        If Not license.Load() Or license.Status = CType(262144, LicenseStatus) Then
            license.LicenseCode = LicenseCode1
            license.Save()
        End If

        If Not license.ShowEvaluationInfoDialog("Xplotter V4", "http://www.plotvendor.example/order.htm") Then
            Expired1.TextBox1.Text = "Your evaluation has expired, purchase a license key and email your user name and serial number: (" & LocalLicenseCode & ") to support@plotvendor.example to get your registration key"
            Expired1.ShowDialog()
            ' Application.Exit asks the forms to close and then returns; End then stops the
            ' process at once, so nothing after this runs.
            Application.Exit()
            End
        ElseIf (license.IsEvaluationLicense()) Then
        End If
        ' Dispose is reached only when the program goes on running.
        license.Dispose()
    End Sub

    ' The limits the XY options dialogs offer: the data range the reader left (GlobXMin to GlobYMax) and a
    ' twentieth of it beyond each end, as the limits are kept as Single and an edge point (a Double) would
    ' fall just outside one rounded to Single. The boxes keep their text when the reader found no row.
    Public Sub OfferDataRange(ByVal minX As TextBox, ByVal maxX As TextBox, ByVal minY As TextBox, ByVal maxY As TextBox)
        If GlobXMin > GlobXMax Then Exit Sub
        ' With GlobXMin 0 and GlobXMax 100, padX is 5 and the boxes show -5 and 105. A zero range
        ' gives no padding, so both boxes show the same value.
        Dim padX = (GlobXMax - GlobXMin) / 20, padY = (GlobYMax - GlobYMin) / 20
        minX.Text = GlobXMin - padX : maxX.Text = GlobXMax + padX
        minY.Text = GlobYMin - padY : maxY.Text = GlobYMax + padY
    End Sub

    ''' <summary>
    ''' The general reader, used by GenSort1. It takes its columns from XCol, YCol, ZCol and Z2Col,
    ''' assigns symbols and colours as ReadGridbar does, and tracks both X and Y limits. Its steps
    ''' and stopping rule are those of ReadGridPie.
    ''' </summary>
    Public Sub ReadGrid()
        'Reads all Values in the grid and stores them in an array
        On Error GoTo Errhand
        Dim Count4 As Single, Count5 As Single, ColEmpty As Boolean, Count1&, Count3&, Count6&
        Erase DataB
        GlobXMin = 9.9E+21
        GlobYMin = 9.9E+21
        GlobXMax = -9.9E+21
        GlobYMax = -9.9E+21
        Count4 = 0
        ReadStatus = -1

        Dim Count2&
        Count1 = 0
        Num = 0
        ReDim ColTitle(100)
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If (Main) Is Nothing Then
            Exit Sub
        End If

        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub

        Count2 = 1

        Do
            ColTitle$(Count2) = gc.Cell(1, Count2).Text
            If ColTitle$(Count2) = "" Then
                NumCols = Count2 - 1
                Exit Do
            Else
                If Count2 >= 100 Then NumCols = 100
            End If
            Count2 = Count2 + 1
        Loop Until Count2 > 100

        Count2 = 1

        For Count1 = 2 To Int(gc.Rows - 1)

            ReDim Preserve DataB(100, Count1)
            ReDim Preserve Rockname(Count1)
            ReDim Preserve Min1(Count1)
            ReDim Preserve Min2(Count1)
            ReDim Preserve Min3(Count1)
            ReDim Preserve Min4(Count1)
            ReDim Preserve Symbol(Count1)
            ReDim Preserve ColorCode(Count1)
            Count3 = 0
            For Count2 = 1 To NumCols
                DataB$(Count2, Count1 - 1) = gc.Cell(Count1, Count2).Text
                If DataB$(Count2, Count1 - 1) = "" Then
                    Count3 = Count3 + 1
                End If
            Next Count2


            If Count3 = NumCols Then ColEmpty = True : Exit For
            If XCol > 0 Then
                Dim temp1 As String = DataB$(XCol, Count1 - 1)
                Min1(Count1 - 1) = Val(temp1$)
            Else
                Min1(Count1) = 0
            End If


            If YCol > 0 Then
                Dim temp2 As String = DataB$(YCol, Count1 - 1)
                Min2(Count1 - 1) = Val(temp2$)
            Else
                Min2(Count1) = 0
            End If

            'read in ZCol
            If ZCol > 0 Then
                Dim temp5 As String = DataB$(ZCol, Count1 - 1)
                Min3(Count1 - 1) = Val(temp5$)
            Else
                Min3(Count1 - 1) = 0
            End If

            If Z2Col < 100 And Z2Col > 0 And Min1(Count1 - 1) = 0 And DataB$(Z2Col, Count1 - 1) <> "" Then
                Dim temp6 As String = DataB$(Z2Col, Count1 - 1)
                Min4(Count1 - 1) = Val(temp6$)
            Else
                Min4(Count1 - 1) = 0
            End If

            If AutoSymbol = True Then
                Count4 = Count4 + 1
                If (Count1 - 2) Mod 11 = 0 Then
                    If Count5 Mod 11 = 0 Then
                        Count5 = 0
                    End If
                    Count4 = 1
                    Count5 = Count5 + 1 : ColorCode(Count1 - 1) = Count5 : Symbol(Count1 - 1) = Count4
                    DataB(SymbolCol, Count1 - 1) = Trim$(Symbol(Count1 - 1))   'symbol
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))  'color
                Else
                    Symbol(Count1 - 1) = Count4   'add Symbol(Count1 - 1) to array
                    ColorCode(Count1 - 1) = Count5
                    DataB(SymbolCol, Count1 - 1) = Trim$(Symbol(Count1 - 1))
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                End If
            End If

            If AutoColor = True Then
                Count6 = Count6 + 1
                If (Count1 - 2) Mod 14 = 0 Then
                    If Count6 Mod 14 = 0 Then
                        Count6 = 0
                    End If
                    Count6 = 1
                    ColorCode(Count1 - 1) = Count6
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                Else
                    ColorCode(Count1 - 1) = Count6
                    DataB(ColorCol, Count1 - 1) = Trim$(ColorCode(Count1 - 1))
                End If
            End If


            If AutoSymbol = False Then

                If SymbolCol > 0 Then
                    Symbol(Count1 - 1) = Val(DataB(SymbolCol, Count1 - 1))
                Else
                    Symbol(Count1 - 1) = 2
                End If
            End If


            If AutoColor = False Then

                If ColorCol > 0 Then
                    ColorCode(Count1 - 1) = Val(DataB(ColorCol, Count1 - 1))
                Else
                    ColorCode(Count1 - 1) = 0
                End If
            End If

            If Min2(Count1 - 1) > GlobYMax Then GlobYMax = Min2(Count1 - 1)
            If Min2(Count1 - 1) < GlobYMin Then GlobYMin = Min2(Count1 - 1)
            If Min1(Count1 - 1) > GlobXMax Then GlobXMax = Min1(Count1 - 1)
            If Min1(Count1 - 1) < GlobXMin Then GlobXMin = Min1(Count1 - 1)
        Next Count1

        If ColEmpty = True Then
            Num = Count1 - 2
        Else
            Num = Count1 - 2
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the active sheet into DataD for printing. Unlike the other readers, it takes all 100
    ''' header cells, blanks included, sets NumCols to 100, and reads until it meets a row whose 100
    ''' cells are all empty. It fills Min1 to Min4 from XCol, YCol, ZCol and Z2Col, but sets no
    ''' colours or symbols and leaves the Glob limits alone.
    ''' </summary>
    Public Sub ReadGridPrint()

        'Reads all Values in the grid and stores them in an array
        On Error GoTo Errhand
        Dim ColEmpty As Boolean, Count1&, Count3&
        Erase DataD
        ReadStatus = -1

        Dim temp1$, Count2&
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Count1 = 0
        Num = 0
        ReDim ColTitle(100)

        If (Main) Is Nothing Then
            Exit Sub
        End If

        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub

        Count2 = 1

        Do
            ColTitle$(Count2) = gc.Cell(1, Count2).Text
            Count2 = Count2 + 1
        Loop Until Count2 > 100

        NumCols = 100
        Count2 = 1

        For Count1 = 2 To Int(gc.Rows - 1)

            ReDim Preserve DataD(100, Count1)
            ReDim Preserve Rockname(Count1)
            ReDim Preserve Min1(Count1)
            ReDim Preserve Min2(Count1)
            ReDim Preserve Min3(Count1)
            ReDim Preserve Min4(Count1)
            ReDim Preserve Symbol(Count1)
            ReDim Preserve ColorCode(Count1)
            Count3 = 0
            For Count2 = 1 To NumCols

                DataD$(Count2, Count1 - 1) = gc.Cell(Count1, Count2).Text
                If DataD$(Count2, Count1 - 1) = "" Then Count3 = Count3 + 1
            Next Count2
            If Count3 = NumCols Then ColEmpty = True : Exit For
            If XCol > 0 Then
                temp1$ = DataD$(XCol, Count1 - 1)
                Min1(Count1 - 1) = Val(temp1$)
            Else
                Min1(Count1) = 0
            End If


            If YCol > 0 Then
                temp1$ = DataD$(YCol, Count1 - 1)
                Min2(Count1 - 1) = Val(temp1$)
            Else
                Min2(Count1) = 0
            End If

            'read in ZCol
            If ZCol > 0 Then
                temp1$ = DataD$(ZCol, Count1 - 1)
                Min3(Count1 - 1) = Val(temp1$)
            Else
                Min3(Count1 - 1) = 0
            End If

            If Z2Col < 100 And Z2Col > 0 And Min1(Count1 - 1) = 0 And DataD$(Z2Col, Count1 - 1) <> "" Then
                temp1$ = DataD$(Z2Col, Count1 - 1)
                Min4(Count1 - 1) = Val(temp1$)
            Else
                Min4(Count1 - 1) = 0
            End If

        Next Count1

        If ColEmpty = True Then
            Num = Count1 - 2
        Else
            Num = Count1 - 2
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes ColTitle and DataB back into the active sheet, with the headers in row 1 and the data
    ''' in rows 2 to Num + 1. It then erases DataB and most of the numeric arrays, so a reader must
    ''' run again before anything that uses them, and it disables the Undo menu item.
    ''' </summary>
    Public Sub PlaceText()
        On Error GoTo Errhand
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If (Main) Is Nothing Then
            Exit Sub
        End If

        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub

        ' With Num = 8, Rows becomes 10, leaving room for header row 1 and data rows 2 to 9.
        gc.Rows = Num + 2
        Dim Count1&, Count2&
        For Count2 = 1 To NumCols
            gc.Cell(1, Count2).Text = ColTitle$(Count2)
        Next Count2
        For Count1 = 2 To Int(Num + 1)
            For Count2 = 1 To NumCols
                gc.Cell(Count1, Count2).Text = DataB$(Count2, Count1 - 1)
            Next Count2
        Next Count1

        Cursor.Current = System.Windows.Forms.Cursors.Default
        Erase DataB, Min1, Min2, Min3, Symbol, ColorCode
        MDIForm1.UndoToolStripMenuItem.Enabled = 0
        Exit Sub

Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Scales each row's three components to percentages that sum to 100, and writes them back into
    ''' DataB. Rows with a non-zero X use Min1, Min2 and Min3. Rows with an X of 0 use Min4 in place
    ''' of Min1, since the readers fill Min4 only for such rows. A reader must have filled the
    ''' arrays and Num first, and PlaceConvertText writes the result out.
    ''' </summary>
    Public Sub ConvertXYZ()
        'Converts to percent values of XYZ values
        Dim Count1&, Sum1!


        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        For Count1 = 1 To Num
            ReDim Preserve XVal(Count1)
            If Min1(Count1) <> 0 Then
                ' Example: 2, 3 and 5 sum to 10 and become 20, 30 and 50.
                Sum1 = Min1(Count1) + Min2(Count1) + Min3(Count1)
                Min1(Count1) = ((Min1(Count1) / Sum1) * 100)
                Min2(Count1) = ((Min2(Count1) / Sum1) * 100)
                Min3(Count1) = ((Min3(Count1) / Sum1) * 100)
                Min4(Count1) = 0
            Else
                ' If Min4, Min2 and Min3 are all 0, the sum is 0 and the row becomes NaN, since
                ' Single division by zero raises no error.
                Sum1 = Min4(Count1) + Min2(Count1) + Min3(Count1)
                Min4(Count1) = ((Min4(Count1) / Sum1) * 100)
                Min2(Count1) = ((Min2(Count1) / Sum1) * 100)
                Min3(Count1) = ((Min3(Count1) / Sum1) * 100)
                Min1(Count1) = 0
            End If
            DataB(XCol, Count1) = Min1(Count1)
            DataB(YCol, Count1) = Min2(Count1)
            DataB(ZCol, Count1) = Min3(Count1)
            ' The Z2 column is written only when Min4 is positive, so other rows keep their Z2
            ' text.
            If Min4(Count1) > 0 Then DataB(Z2Col, Count1) = Min4(Count1)
        Next Count1

        Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub

    ''' <summary>
    ''' Puts the converted arrays into a new sheet made by GenNew, with headers in row 1 and each
    ''' data row below. The X, Y, Z and, where set, Z2 values are rounded to whole numbers. The
    ''' sheet is flagged as edited and converted, and then DataB and most of the numeric arrays are
    ''' erased.
    ''' </summary>
    Public Sub PlaceConvertText()
        'Places Text from arrays onto grid
        On Error GoTo Errhand
        GenNew()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        If (Main) Is Nothing Then
            Exit Sub
        End If

        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub

        gc.Rows = Num + 2
        Dim Count1&, Count2&
        For Count2 = 1 To NumCols
            gc.Cell(1, Count2).Text = ColTitle$(Count2)
        Next Count2
        For Count1 = 1 To Num
            ' The "##0" format rounds to a whole number with no decimals, so 33.3 becomes "33" and
            ' 66.7 becomes "67".
            DataB(XCol, Count1) = Format(Min1(Count1), "##0")
            DataB(YCol, Count1) = Format(Min2(Count1), "##0")
            DataB(ZCol, Count1) = Format(Min3(Count1), "##0")
            ' Z2 is written only for rows that had a Z2 value, and only when Z2Col is below 100,
            ' the same range the readers accept.
            If Z2Col < 100 And Min4(Count1) <> 0 Then DataB(Z2Col, Count1) = Format(Min4(Count1), "##0")
            For Count2 = 1 To NumCols
                Dim temp1 As String = DataB(Count2, Count1)
                gc.Cell(Count1 + 1, Count2).Text = temp1
            Next Count2
        Next Count1

        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Edit1 = 1
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Convert = True

        Cursor.Current = System.Windows.Forms.Cursors.Default
        MDIForm1.UndoToolStripMenuItem.Enabled = 0
        Erase DataB, Min1, Min2, Min3, Symbol, ColorCode
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Rewrites columns 5 to NumCols of DataB with Prec1 decimal places, where Prec1 runs from 0 to
    ''' 6. Any other Prec1 leaves the text unchanged, and columns 1 to 4 are never touched. Each
    ''' cell passes through Val, so with Prec1 = 2, "3.14159" becomes "3.14" and a non-numeric cell
    ''' such as "n.d." becomes "0.00".
    ''' </summary>
    Public Sub FormatData()
        Dim Count1 As Long, Count3 As Short
        'Format data according to required decimal places
        For Count1 = 1 To Num
            For Count3 = 5 To NumCols
                If Prec1 = 0 Then
                    DataB(Count3, Count1) = Format(Val(DataB(Count3, Count1)), "######0")
                ElseIf Prec1 = 1 Then
                    DataB(Count3, Count1) = Format(Val(DataB(Count3, Count1)), "######0.0")
                ElseIf Prec1 = 2 Then
                    DataB(Count3, Count1) = Format(Val(DataB(Count3, Count1)), "######0.00")
                ElseIf Prec1 = 3 Then
                    DataB(Count3, Count1) = Format(Val(DataB(Count3, Count1)), "######0.000")
                ElseIf Prec1 = 4 Then
                    DataB(Count3, Count1) = Format(Val(DataB(Count3, Count1)), "######0.0000")
                ElseIf Prec1 = 5 Then
                    DataB(Count3, Count1) = Format(Val(DataB(Count3, Count1)), "######0.00000")
                ElseIf Prec1 = 6 Then
                    DataB(Count3, Count1) = Format(Val(DataB(Count3, Count1)), "######0.000000")
                End If
            Next Count3
        Next Count1

    End Sub

    ''' <summary>
    ''' Computes the maximum, minimum, median, mean, sum and sample standard deviation of Min1 over
    ''' rows 1 to Num, leaving them in MaxVal1, MinVal1, Median1, Mean1, Sum1 and StdDev1. Min1 is
    ''' sorted in place first, so afterwards it no longer lines up with DataB's rows.
    ''' </summary>
    Public Sub CalcStats1()
        'Displays maximum,minimum,median,mean,sum and standard deviation if the columns contain numerical data
        On Error GoTo Errhand
        Dim Temp As Single, Count1 As Long, Count2 As Integer, Sortflag As Integer, Count As Single, Count3!

        ' Uses the same bubble sort with an early stop as GenSort1, applied to Min1 alone.
        For Count1 = 2 To Num
            For Count2 = Num To Count1 Step -1
                If Min1(Count2 - 1) > Min1(Count2) Then
                    Temp! = Min1(Count2 - 1)
                    Min1(Count2 - 1) = Min1(Count2)
                    Min1(Count2) = Temp!
                    Sortflag = 1
                End If
            Next Count2
            If Sortflag = 0 Then Count1 = Num Else Sortflag = 0
        Next Count1
        MaxVal1 = Min1(Num)
        MinVal1 = Min1(1)
        ' Count3 is the middle position: whole for an odd Num, halfway between two for an even one.
        Count3 = (Num + 1) / 2
        ' Worked examples: values 3, 1, 2 sort to 1, 2, 3, Count3 is 2, and the median is 2.
        ' Values 1, 2, 3, 4 give a Count3 of 2.5, so the median is the mean of positions 2 and 3,
        ' which is 2.5.
        If (Count3 - Fix(Count3) = 0) Then
            Median1 = Min1(Count3)
        Else
            Median1 = (Min1(Count3 - 0.5) + Min1(Count3 + 0.5)) / 2
        End If
        Count = 0
        For Count1 = 1 To Num
            Count = Count + Min1(Count1)
        Next Count1
        ' Sum1 here is the module's Double field, since this routine declares no local of that
        ' name.
        Sum1 = Count
        Mean1 = Count / Num
        ' Count3 is reused from here on as the running sum of squared deviations from the mean.
        Count3 = 0
        For Count1 = 1 To Num
            Count3 = Count3 + (Mean1 - Min1(Count1)) ^ 2
        Next Count1
        ' Dividing by Num - 1 gives the sample deviation. For 1, 2, 3 the mean is 2, the squared
        ' deviations are 1, 0, 1, and (2 / 2) ^ 0.5 = 1. With Num = 1 the division is 0 / 0, so
        ' StdDev1 becomes NaN instead of raising an error.
        StdDev1 = (Count3 / (Num - 1)) ^ 0.5
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    '********************************************************
    Public Sub SaveAs1(ByVal Filename1, ByVal Filter1)

        'Code to save the Sheet() with File names

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Saves the active sheet to Filename1 in the format chosen by Filter1: 1 is the grid's own
        ' file, 2 and 3 are tab-separated text, and 4 to 8 are CSV, Excel, XML, PDF and HTML
        ' through the grid's export calls. Filter 2 also updates the recent-file menu. If the
        ' write fails, the error is shown and the routine returns early.
        If Main Is Nothing Then
            ' No child form so nothing to save
        Else
            Try
                Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
                If gc Is Nothing Then
                Else
                    Select Case Filter1
                        Case 1
                            gc.SaveFile(Filename1)
                        Case 2, 3
                            ' Delimiter1 is the shared field, so it stays a tab after the save,
                            ' and the next open that reads the shared value will split on tabs.
                            Delimiter1 = vbTab
                            Dim fsout As New IO.FileStream(Filename1, IO.FileMode.Create)
                            Dim strmwrite As New IO.StreamWriter(fsout)
                            gc.AutoRedraw = False
                            Dim i1 As Long, outputstring As String
                            ' Rows 1 to Rows - 1 are written, header first, with columns 1 to 100
                            ' joined by tabs. Empty cells still get their tab, so each line
                            ' carries 99 separators besides any tabs inside the cells.
                            For i1 = 1 To gc.Rows - 1
                                outputstring = ""
                                Dim i2 As Long
                                For i2 = 0 To 99
                                    If i2 = 0 Then
                                        outputstring = gc.Cell(i1, i2 + 1).Text
                                    Else
                                        outputstring = outputstring & vbTab & gc.Cell(i1, i2 + 1).Text
                                    End If
                                Next i2
                                strmwrite.WriteLine(outputstring)
                            Next i1
                            strmwrite.Close()
                            fsout.Close()
                            gc.AutoRedraw = True
                            gc.Refresh()
                        Case 4
                            gc.ExportToCSV(Filename1, False, False)
                        Case 5
                            gc.ExportToExcel(Filename1, False, False)
                        Case 6
                            gc.ExportToXML(Filename1)
                        Case 7
                            gc.ExportToPDF(Filename1)
                        Case 8
                            gc.ExportToHTML(Filename1)
                    End Select
                End If

            Catch ex As Exception
                MessageBox.Show(Err.Description, "Open Error", System.Windows.Forms.MessageBoxButtons.OK)
                Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End Try
        End If
        If Filter1 = 2 Then UpDateMenu(Filename1)
        MDIForm1.ActiveMdiChild.Text = "Sheet" & NewFile & "-" & Filename1
        ' The title and flags are set after the Try, so a write that failed leaves them as they were.
        FState(MDIForm1.ActiveMdiChild.Tag).Edit1 = 0
        FState(MDIForm1.ActiveMdiChild.Tag).Save1 = 0
        Enable1()
        OpenFile = -1
        Cursor.Current = System.Windows.Forms.Cursors.Default

        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Loads a file into a new sheet made by GenNew, according to Filter1: 1 is the grid's own
    ''' format, 2 to 4 are delimited text, 5 is the first worksheet of an Excel workbook read
    ''' through COM automation, and 6 is XML. Filter 2 adds the file to the recent-file menu. The
    ''' title, the frozen header row and column, and the FState flags then follow as in
    ''' OpenTextFile.
    ''' </summary>
    Public Sub Open1(ByVal Filename1, ByVal Delimiter1, ByVal Skip1, ByVal Filter1)
        'This sub is used to open files using the import text format
        GenNew()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If (Main) Is Nothing Then
        Else
            Try
                Dim Count1 As Long, Count2 As Long, Numb1 As Short

                Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
                If gc Is Nothing Then
                Else

                    Select Case Filter1
                        Case 1
                            gc.OpenFile(Filename1)
                        Case 2, 3, 4
                            Using fsin As New IO.FileStream(Filename1, IO.FileMode.Open, IO.FileAccess.Read)
                            Using strmread As New IO.StreamReader(fsin)
                            Dim datafile As Object
                            Count1 = 0
                            gc.AutoRedraw = False
                            gc.Rows = 1
                            gc.Cols = 102
                            Do While strmread.EndOfStream = False
                                datafile = Split(strmread.ReadLine, Delimiter1, -1, CompareMethod.Binary)
                                Count1 = Count1 + 1
                                gc.Rows = gc.Rows + 1
                                Numb1 = UBound(datafile, 1)
                                If Numb1 > 101 Then Numb1 = 101
                                For Count2 = 0 To Numb1
                                    If Count1 < Skip1 Then Exit For Else gc.Cell(Count1, Count2 + 1).Text = datafile(Count2)
                                Next Count2

                            Loop
                            End Using
                            End Using
                        Case 5
                            Dim Excelmain, Excelbook As Object
                            Dim Tempstring1 As String
                            ' CreateObject starts Excel through late binding, so the Excel members
                            ' below are resolved at run time and need Excel to be installed.
                            Excelmain = CreateObject("Excel.Application")
                            Try
                            Excelbook = Excelmain.workbooks.open(Filename1)
                            Excelmain.Visible = False
                            Dim Excelsheet As Object
                            Excelsheet = Excelbook.Worksheets(1)
                            gc.Cols = 102
                            gc.Rows = 1
                            Count1 = 1
                            ' Sheet row n goes to grid row n across 101 columns. The read stops at
                            ' the first row whose 101 cells are all empty, or after 35,000 rows.
                            ' An empty cell adds nothing to the joined text, which is how an empty
                            ' row is detected.
                            Do
                                gc.Rows = gc.Rows + 1
                                Tempstring1 = ""
                                For Count2 = 1 To 101
                                    Dim tempExc As String = Excelsheet.Cells(Count1, Count2).Value
                                    gc.Cell(Count1, Count2).Text = tempExc
                                    Tempstring1 = Tempstring1 & tempExc
                                Next Count2
                                If Tempstring1 = "" Then Exit Do
                                Count1 = Count1 + 1
                            Loop Until Count1 > 35000
                            Finally
                            ' Finally closes the workbook without saving and quits Excel even when
                            ' reading throws. Excelbook is still Nothing if opening failed, hence
                            ' the test.
                            If Excelbook IsNot Nothing Then Excelbook.Close(SaveChanges:=False)
                            Excelmain.Quit()
                            End Try
                            Excelmain = Nothing
                            Excelbook = Nothing
                        Case 6
                            gc.LoadFromXML(Filename1)

                    End Select
                    gc.AutoRedraw = True
                    gc.Refresh()
                    If gc.Rows < 2 Then gc.Rows = 2
                    gc.Cols = 101
                End If
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Open Error", System.Windows.Forms.MessageBoxButtons.OK)
            End Try

        End If
        If Filter1 = 2 Then UpDateMenu(Filename1)
        MDIForm1.ActiveMdiChild.Text = "Sheet" & NewFile & "-" & Filename1

        If FixedRowHead = True Then
            If Main IsNot Nothing Then
                Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
                If gc IsNot Nothing Then gc.FrozenRows = 1
            End If
        Else
            If Main IsNot Nothing Then
                Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
                If gc IsNot Nothing Then gc.FrozenRows = 0
            End If
        End If

        If FixedColHead = True Then
            If Main IsNot Nothing Then
                Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
                If gc IsNot Nothing Then gc.FrozenCols = 1
            End If
        Else
            If Main IsNot Nothing Then
                Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
                If gc IsNot Nothing Then gc.FrozenCols = 0
            End If
        End If


        FState(MDIForm1.ActiveMdiChild.Tag).Edit1 = 0
        FState(MDIForm1.ActiveMdiChild.Tag).Save1 = 0
        Enable1()
        OpenFile = -1
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Works like Open1 but takes no parameters: it reads the shared Filter1, Delimiter1 and Skip1
    ''' fields, so those must be set before the call. Filter values other than 1 to 6 leave the
    ''' sheet empty. Any error shows "Open Failed" and skips the title, freezing and flag steps.
    ''' </summary>
    Public Sub OpenMultiLineFile()
        'This sub is used to open  using the import text format
        On Error GoTo Errhand
        GenNew()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If (Main) Is Nothing Then
            Exit Sub
        End If
        Dim gc As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
        If gc Is Nothing Then Exit Sub

        Dim Count1&, Count2&, Numb1%

        Select Case Filter1
            Case 1
                gc.OpenFile(Filename1)
            Case 2, 3, 4
                Using fsin As New IO.FileStream(Filename1, IO.FileMode.Open, IO.FileAccess.Read)
                Using strmread As New IO.StreamReader(fsin)
                Dim datafile As Object
                Count1 = 0
                gc.AutoRedraw = False
                gc.Rows = 1
                gc.Cols = 102
                Do While strmread.EndOfStream = False
                    Dim tempStri1 As String = strmread.ReadLine
                    datafile = Split(tempStri1, Delimiter1, -1, CompareMethod.Binary)
                    Count1 = Count1 + 1
                    gc.Rows = gc.Rows + 1
                    Numb1 = UBound(datafile, 1)
                    If Numb1 > 101 Then Numb1 = 101
                    For Count2 = 0 To Numb1
                        If Count1 < Skip1 Then Exit For Else gc.Cell(Count1, Count2 + 1).Text = datafile(Count2)
                    Next Count2

                Loop
                End Using
                End Using

            Case 5
                Dim Excelmain, Excelbook As Object
                Dim Tempstring1 As String
                Excelmain = CreateObject("Excel.Application")
                Excelbook = Excelmain.workbooks.open(Filename1)
                Excelmain.Visible = False
                Dim Excelsheet As Object
                Excelsheet = Excelbook.Worksheets(1)
                gc.Cols = 102
                gc.Rows = 1
                Count1 = 1
                Do
                    gc.Rows = gc.Rows + 1
                    Tempstring1 = ""
                    For Count2 = 1 To 101
                        Dim tempExc As String = Excelsheet.Cells(Count1, Count2).Value
                        gc.Cell(Count1, Count2).Text = tempExc
                        Tempstring1 = Tempstring1 & tempExc
                    Next Count2
                    If Tempstring1 = "" Then Exit Do
                    Count1 = Count1 + 1
                Loop Until Count1 > 35000
                Excelbook.Close(SaveChanges:=False)
                Excelmain.Quit()
                Excelmain = Nothing
                Excelbook = Nothing
            Case 6
                gc.LoadFromXML(Filename1)
            Case Else

        End Select
        gc.AutoRedraw = True
        gc.Refresh()
        If gc.Rows < 2 Then gc.Rows = 2
        gc.Cols = 101


        If Filter1 = 2 Then UpDateMenu(Filename1)
        MDIForm1.ActiveMdiChild.Text = "Sheet" & NewFile & "-" & Filename1

        If FixedRowHead = True Then
            ' Each branch leaves the Sub when no grid is found, which also skips the FState and
            ' menu updates below.
            If Main Is Nothing Then Exit Sub
            Dim gc2 As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
            If gc2 Is Nothing Then Exit Sub
            gc2.FrozenRows = 1
        Else
            If Main Is Nothing Then Exit Sub
            Dim gc2 As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
            If gc2 Is Nothing Then Exit Sub
            gc2.FrozenRows = 0
        End If

        If FixedColHead = True Then
            If Main Is Nothing Then Exit Sub
            Dim gc2 As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
            If gc2 Is Nothing Then Exit Sub
            gc2.FrozenCols = 1
        Else
            If Main Is Nothing Then Exit Sub
            Dim gc2 As FlexCell.Grid = MDIForm1.ActiveMdiChild.ActiveControl
            If gc2 Is Nothing Then Exit Sub
            gc2.FrozenCols = 0
        End If

        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Edit1 = 0
        FState(Val(MDIForm1.ActiveMdiChild.Tag)).Save1 = 0
        Enable1()
        OpenFile = -1
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
Errhand:
        MessageBox.Show("Open Failed", "Open Error", System.Windows.Forms.MessageBoxButtons.OK)
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    '************************************************************************************************** 
    Public Sub CenterPictureInMargins(ByVal gr As Graphics,
                                       ByVal picture_bounds As RectangleF, ByVal margin_bounds As RectangleF)
        ' Reset the transformation matrix.
        gr.ResetTransform()

        ' Translate to center the bounding box
        ' in the Graphics object's Margin_bounds.
        Dim dx As Single = margin_bounds.Left - picture_bounds.Left _
            + (margin_bounds.Width - picture_bounds.Width) / 2
        ' The dx above and this dy each move the picture's corner to the margin's corner, then add
        ' half the spare room on that axis.
        Dim dy As Single = margin_bounds.Top - picture_bounds.Top _
            + (margin_bounds.Height - picture_bounds.Height) / 2
        ' Example: with margins at Left 100 and Width 600, and a picture at Left 0 with Width 400,
        ' dx is 100 + 100 = 200, so the picture spans 200 to 600 inside 100 to 700. ResetTransform
        ' runs first so that no earlier transform adds to this shift.
        gr.TranslateTransform(dx, dy)
    End Sub
    '************************************************************************************************** 
    Public Sub ScaleObject(ByRef X1, ByRef Y1, ByRef X2, ByRef Y2, ByRef Conv1, ByRef Margin1, ByRef Width1, ByRef Height1, ByRef ScaleWidth1, ByRef ScaleHeight1, ByRef ScaleTop1, ByRef Scaleleft1)
        'Scale the image of the object of interest to fit on the paper as required
        On Error GoTo Errhand
        ' Computes the scale window for an object spanning X1,Y1 to X2,Y2, returning ScaleWidth1,
        ' ScaleHeight1, ScaleTop1 and Scaleleft1 through ByRef. The span is widened by the margin,
        ' stretched by the page's height-to-width ratio and by Conv1, and then centred on the
        ' object. Because Margin1 is ByRef, the caller's value is doubled as well.
        Dim XDiff!, YDiff!, XDiff2!, YDiff2!, HWRatio!, HWRatio2!, XComp!, YComp!, Conv2!
        Margin1 = Margin1 * 2
        XDiff = X2 - X1
        YDiff = Y2 - Y1
        ' Margin1 is now twice the given fraction. With a given 0.1 and a span of 100, XDiff2 is
        ' 100 × 0.2 + 100 = 120.
        XDiff2 = (XDiff * Margin1) + XDiff
        YDiff2 = (YDiff * Margin1) + YDiff
        HWRatio = (Height1 / Width1)

        ' A page taller than it is wide (HWRatio > 1) stretches the height by HWRatio. Otherwise
        ' XComp, equal to 1 / HWRatio, multiplies the width that is added when Conv1 is below 1.
        If HWRatio > 1 Then
            HWRatio2 = HWRatio
            XComp = 1
        Else
            XComp = 1 / HWRatio
            HWRatio2 = 1
        End If
        ' A Conv1 above 1 adds Conv1 - 1 of the height, while a Conv1 below 1 adds 1 / Conv1 - 1
        ' of the width, times XComp. For example, Conv1 = 2 doubles the height, and Conv1 = 0.5
        ' adds one width times XComp.
        If Conv1 > 1 Then
            Conv2 = (Conv1 - 1)
            YComp = 0
        Else
            YComp = (1 / Conv1) - 1
            Conv2 = 0
        End If

        ScaleWidth1 = XDiff2 + (XDiff2 * YComp * XComp)
        ScaleHeight1 = (YDiff2 + (YDiff2 * Conv2)) * HWRatio2
        ' Worked example: X1 0, X2 100, Y1 100, Y2 0, Margin1 0.1, a square page and Conv1 1 give
        ' ScaleWidth1 120, ScaleHeight1 -120, Scaleleft1 -10 and ScaleTop1 110. The 20 extra units
        ' are split evenly, 10 on each side.
        ScaleTop1 = Y1 + (Math.Abs(ScaleHeight1 / 2) - Math.Abs(YDiff / 2))
        Scaleleft1 = X1 - (Math.Abs(ScaleWidth1 / 2) - Math.Abs(XDiff / 2))

        ' When X2 lies left of X1 the shift goes the other way, and the same applies to Y when Y2
        ' exceeds Y1.
        If XDiff < 0 Then
            Scaleleft1 = X1 + (Math.Abs(ScaleWidth1 / 2) - Math.Abs(XDiff / 2))
        End If
        If YDiff > 0 Then
            ScaleTop1 = Y1 - (Math.Abs(ScaleHeight1 / 2) - Math.Abs(YDiff / 2))
        End If
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    '************************************************************************************************** 
    Public Sub ConvertToPixels(ByVal UserX1, ByVal UserY1, ByVal UserX2, ByVal UserY2, ByVal UserWidth1, ByVal UserHeight1, ByVal PageX1, ByVal PageY1, ByVal PageX2, ByVal PageY2, ByVal PageWidth1, ByVal PageHeight1)

    End Sub
    '************************************************************************************************** 
    Public Sub LSQFIT2(ByRef NPts As Long, ByRef SX1() As Double, ByRef SY1() As Double, ByRef MDEG As Integer, ByRef SDEV As Double, ByRef COEF() As Double)
        'Performs a least squares fit
        On Error GoTo Errhand
        ' Fits a polynomial of degree MDEG to the NPts points in SX1 and SY1, both indexed from 0.
        ' It builds polynomials that are orthonormal over the points, one degree per pass, using a
        ' three-term recurrence. R holds the current polynomial's values at the points and B1 the
        ' previous one's; C and R0 hold their coefficients by power; BB holds the fitted
        ' coefficients and B the fitted values. COEF(1) to COEF(MDEG + 1) receive the coefficients
        ' from x^0 upward, so the caller must size COEF, and SDEV receives the residual deviation.
        Dim R0(), C(), B1(), R(), BB(), B() As Double
        Dim B0, BPrev, XMean, RTemp As Double
        Dim NTerms As Double = MDEG + 1
        Dim SP1, SP As Double
        Dim SUM1, SUM2, SUM3, SUM4, SUM5, SUM6 As Double
        ReDim R0(NTerms), C(NTerms), B1(NPts), R(NPts), BB(NTerms), B(NPts)
        ' The degree-0 polynomial is 1/sqrt(NPts) at every point, which makes SUM1 the mean of the
        ' x values; for x = 1, 2, 3, it is 2.
        SP1 = Math.Sqrt(NPts)
        SP = SP1
        Dim I As Integer
        For I = 0 To NPts - 1
            R(I) = 1 / SP
        Next I
        B0 = SP1
        SUM1 = 0
        For I = 0 To NPts - 1
            SUM1 = SUM1 + SX1(I) * R(I) ^ 2
        Next I
        SUM6 = 0
        For I = 0 To NPts - 1
            SUM6 = SUM6 + SY1(I) * R(I)
        Next I
        ' C(1) = 1 / B0 is that polynomial's constant coefficient, and SUM6 is the projection of y
        ' onto it, so BB(1) and every B(I) start as the mean of y.
        C(1) = 1 / B0
        BB(1) = C(1) * SUM6
        For I = 0 To NPts - 1
            B(I) = B(I) + SUM6 * R(I)
        Next I
        ' MDEG itself serves as the loop counter, running from 2 to NTerms, and because it is
        ' ByRef the caller's variable changes with it. The loop leaves it at NTerms + 1, and the
        ' step after the loop sets it to NTerms, one more than the degree passed in.
        For MDEG = 2 To NTerms
            BPrev = B0
            XMean = SUM1
            B0 = 0
            For I = 0 To NPts - 1
                RTemp = R(I)
                ' The recurrence: the new polynomial is (x - XMean) times the current one, minus
                ' BPrev times the previous one; it is then divided by its norm B0 to give it unit
                ' length.
                R(I) = (SX1(I) - XMean) * R(I) - BPrev * B1(I)
                B1(I) = RTemp
                B0 = B0 + R(I) ^ 2
            Next I
            B0 = Math.Sqrt(B0)
            For I = 0 To NPts - 1
                R(I) = R(I) / B0
            Next I
            SUM1 = 0
            For I = 0 To NPts - 1
                SUM1 = SUM1 + SX1(I) * R(I) ^ 2
            Next I
            SUM6 = 0
            For I = 0 To NPts - 1
                SUM6 = SUM6 + R(I) * SY1(I)
            Next I
            ' The coefficients are updated from the highest power down, so C(SUM5 - 1) still holds
            ' the current polynomial's value when the new C(SUM5) is built from it. R0 keeps the
            ' old C values for the next pass.
            For I = 0 To MDEG
                SUM5 = MDEG - I
                SUM4 = C(SUM5)
                If SUM5 > 1 Then SUM3 = C(SUM5 - 1) Else SUM3 = 0
                SUM3 = SUM3 - XMean * C(SUM5) - BPrev * R0(SUM5)
                C(SUM5) = SUM3 / B0
                R0(SUM5) = SUM4
            Next I
            For I = 0 To NPts - 1
                B(I) = B(I) + SUM6 * R(I)
            Next I
            ' Each new orthonormal polynomial adds SUM6 times its coefficients to BB, and COEF
            ' receives the running total after every pass.
            For I = 1 To NTerms
                BB(I) = BB(I) + SUM6 * C(I)
                COEF(I) = BB(I)
            Next I
            SUM2 = 0
            For I = 0 To NPts - 1
                SUM2 = SUM2 + (B(I) - SY1(I)) ^ 2
            Next I
            ' SUM5 is 0 at this point, left over from the last pass of the loop above, so the
            ' divisor is NPts - 1.
            SUM2 = Math.Sqrt(SUM2 / (NPts - SUM5 - 1))
            SUM5 = MDEG
        Next MDEG
        MDEG = MDEG - 1
        SDEV = SUM2
        Erase R0, C, B1, R, BB, B
        Exit Sub
Errhand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Prints one string as a single page on the default printer. prt stores the text in
    ''' TextToBePrinted before calling Print, because the PrintPage handler reads it from there
    ''' while Print runs. The handler draws the text at (50, 50) in 10-point type and asks for no
    ''' further pages, and Using disposes the PrintDocument once printing is done.
    ''' </summary>
    Class myPrinter
        ' provide text to be printed
        Public Sub prt(ByVal text As String)
            ' text to be printed
            TextToBePrinted = text
            ' create PrintDocument object
            Dim pd = New PrintDocument()
            ' release unmanaged resources automatically
            Using pd
                ' set printer name
                pd.PrinterSettings.PrinterName = New PrinterSettings().PrinterName
                ' wire event handler (optional step)
                AddHandler pd.PrintPage, AddressOf pd_PrintPage
                ' print your document
                pd.Print()
                ' unregister event handler (optional step)
                RemoveHandler pd.PrintPage, AddressOf pd_PrintPage
            End Using
        End Sub

        ' contains text to be printed
        Friend TextToBePrinted As String

        ' event handler
        Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            ' font to be used in printing
            Dim fnt As New Font("Microsoft San Serif", 10)

            ' print out text at location (50, 50)
            e.Graphics.DrawString(TextToBePrinted, New Font(fnt, FontStyle.Regular), Brushes.Black, 50, 50)

        End Sub
    End Class

End Module
