' Windows Forms main window with a large set of menu, toolbar and status-bar item fields whose
' layout comes from InitializeComponent, which the constructor calls. Dispose releases the
' designer component container and then the base form. Init1 writes startup defaults into shared
' variables: column positions, series titles, fonts, number format, colour table and recent-file
' names. It also copies the recent-file names into four menu items, so it can only run after the
' constructor has created the controls. The constructor does not call Init1 itself.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container the designer fills with non-control components; Dispose releases it only on an
    ''' explicit dispose, not during finalization.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Private mnuFile As System.Windows.Forms.ToolStripMenuItem
    Private mnuNew As System.Windows.Forms.ToolStripMenuItem
    Private mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Private SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private mnuSet As System.Windows.Forms.ToolStripMenuItem
    Private ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Private ProcessMenu As System.Windows.Forms.ToolStripButton
    Private ToolTip1 As System.Windows.Forms.ToolTip
    Private lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Private StatusStrip2 As System.Windows.Forms.StatusStrip
    Private CloseGraphsToolStripButton As System.Windows.Forms.ToolStripButton
    Private CloseErrorsToolStripButton As System.Windows.Forms.ToolStripButton
    Private ToolStrip1 As System.Windows.Forms.ToolStrip
    Private CopyToolStripButton As System.Windows.Forms.ToolStripButton
    Private PasteToolStripButton As System.Windows.Forms.ToolStripButton
    Private AlwaysShowErrorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ByteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private KbToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private MbToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private GbToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private MenuStrip1 As System.Windows.Forms.MenuStrip
    Private CopyCellToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private SaveBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private SavePictureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private lblSize As System.Windows.Forms.ToolStripStatusLabel
    Private ViewGraphToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ViewDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ViewHelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private FullscaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private SaveManyGraphsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private SaveBarToExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private SaveToExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private AcceptResultsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private PasteXYColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private PasteByColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private PasteByRowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private LayoutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private BalanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ProcessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private PlotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Private PlotSeriesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Private PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Private NumericToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Private GraphicalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private NumericalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private SeparatorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private CommaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private DotToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private PresentationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private NumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ListToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private AutoEnterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private EnterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private RightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private FirstToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private LastToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private NextRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private NextColumnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private HomeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private NextItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private NullStringToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ViewAsktoSaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private FixedRowHeadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private FixedColHeadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private SavePageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem41 As System.Windows.Forms.ToolStripMenuItem
    Private ToolStripMenuItem42 As System.Windows.Forms.ToolStripMenuItem

#Region ": Global Variables :"
    ''' <summary>
    ''' Form-level flag and counter; no shown method reads or writes them, and formCounter starts at
    ''' zero.
    ''' </summary>
    Private formFlag As Boolean

    Private formCounter As Integer = 0

#End Region

    ''' <summary>
    ''' Controls exist only after InitializeComponent returns, so Init1 or any other code that
    ''' touches menu items must run after this constructor.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from finalization, where managed components may
        ' already be gone, so only an explicit Dispose releases the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs on every path and last, so the form's own resources are released
        ' after its components.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Resets all startup settings in one pass, overwriting any earlier values, so calling it again
    ''' restores the defaults.
    ''' </summary>
    Public Sub Init1()
        ' Any run-time error jumps to intError, which returns without reporting it, so every
        ' assignment after the failing line is left unmade.
        On Error GoTo intError
        FixedRowHead = True
        FixedColHead = True
        ConvtoVolume = False
        BordSize1 = 1
        SymbSize1 = 30
        SymbolSolid = True
        ' Fixed columns hold sample, name, symbol and colour in columns 1 to 4, and plotted values
        ' start at column 5: scatter X, Y, Z and Z2 use 5 to 8, and bar X, Y and Z use 5 to 7.
        SampleCol = 1
        NameCol = 2
        SymbolCol = 3
        ColorCol = 4
        XCol = 5
        YCol = 6
        ZCol = 7
        Z2Col = 8
        XColBar = 5
        YColBar = 6
        ZColBar = 7
        ' The three series take consecutive column pairs, with series n using X at 3+2n and Y at
        ' 4+2n; series 2, for example, gives X in 7 and Y in 8.
        XSeries1Col = 5
        YSeries1Col = 6
        XSeries2Col = 7
        YSeries2Col = 8
        XSeries3Col = 9
        YSeries3Col = 10
        Series1Title = "Series 1"
        Series2Title = "Series 2"
        Series3Title = "Series 3"
        ' Standard .NET custom format with grouping and two fixed decimals, so 1234.5 is shown as
        ' 1,234.50 under a culture that groups with commas.
        ValueFormat1 = "#,##0.00"

        ' Axis titles use indices 0 to 2, while the recent-file and colour tables below start at
        ' index 1.
        AxesTitle(0) = "A"
        AxesTitle(1) = "B"
        AxesTitle(2) = "C"

        Prec1 = 3

        MRight = False
        ' -1 is the numeric value of True in Visual Basic; DTables, Fieldlines1, Tickmarks1 and
        ' DisplayLabels1 all start at it.
        DTables = -1
        ' QBColor(0) returns the RGB value for black, which is also used for the font, axes and
        ' title colours below.
        DefaultColor = QBColor(0)
        FontColor1 = QBColor(0)
        View = False

        Fieldlines1 = -1

        NamedFile = 0
        NewFile = 0
        NoLabels = True
        Tickmarks1 = -1
        DisplayLabels1 = -1
        GraphSize1 = "Medium"
        AxesFont1 = "Microsoft Sans Serif"
        AxesFontSize1 = 6
        AxesFontBold1 = False
        AxesFontItalic1 = False
        AxesFontColor1 = QBColor(0)
        AxesTFontColor1 = QBColor(0)
        AxesTFont1 = "Arial"
        AxesTFontSize1 = 10
        AxesTFontBold1 = True
        AxesTFontItalic1 = False
        TitleFont1 = "Arial"
        TitleFontSize1 = 8
        TitleFontBold1 = True
        TitleFontItalic1 = False
        TitleColor1 = QBColor(0)
        SpreadFont1 = "Arial"
        SpreadFontSize = 6
        SpreadFontBold = True
        SpreadFontItalic = False
        ' Four recent-file slots, 1 to 4, are cleared, and their menu entries take the empty text
        ' while staying visible.
        Filen(1) = ""
        Filen(2) = ""
        Filen(3) = ""
        Filen(4) = ""
        ' These menu items must already exist, which is why this method depends on the constructor
        ' having run.
        ToolStripMenuItem7.Text = Filen(1)
        ToolStripMenuItem7.Visible = True
        ToolStripMenuItem8.Text = Filen(2)
        ToolStripMenuItem8.Visible = True
        ToolStripMenuItem9.Text = Filen(3)
        ToolStripMenuItem9.Visible = True
        ToolStripMenuItem10.Text = Filen(4)
        ToolStripMenuItem10.Visible = True
        ' Colour table entries 1 to 14 are each set once, in no particular index order; entry 0 is
        ' not set here.
        ColSet1(1) = 0
        ColSet1(8) = RGB(0, 0, 128)
        ColSet1(3) = 16711680
        ColSet1(6) = 16777088
        ColSet1(5) = 8421376
        ColSet1(2) = 4227072
        ColSet1(4) = 8388736
        ColSet1(9) = 65535
        ColSet1(10) = 12632256
        ColSet1(11) = 16711935
        ColSet1(12) = 65280
        ColSet1(13) = 128
        ColSet1(14) = RGB(128, 128, 128)
        ColSet1(7) = 4227200
        ' The cursor is reset to the default only on the success path, because the error handler
        ' returns before reaching this line.
        Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
' Target of On Error; leaves the method with no message and no cursor reset.
intError:
        Exit Sub
    End Sub

End Class
