' Asks the user to confirm closing the main form and, only on a yes, saves the recent file list
' and the plotting, font and color options with SaveSetting before the form closes. A no cancels
' the close and skips every save. The values come from form-level fields that the rest of the
' partial class sets. Each is written under the XplotterdotNet application name, split into the
' Files, Options, Fonts and Colors sections.
Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports System.Math
Imports Steema.TeeChart
Imports Steema.TeeChart.Constants

Imports FlexCell.Grid
Partial Public Class MDIForm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs before the form closes, whether the close comes from the close box or from code calling
    ''' Close. Setting e.Cancel to True keeps the form open.
    ''' </summary>
    Private Sub MDIForm1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Any runtime error in a SaveSetting call jumps to Out1, so the remaining settings are not
        ' written. e.Cancel is already False by then, so the form still closes.
        On Error GoTo Out1

        Dim strMsgt As String
        Dim strMsgb As String
        strMsgt = "Close Down Now?"
        strMsgb = "Exit Now?"
        ' The first string is the message and the second the caption. Only a Yes answer lets the
        ' saves below run.
        If MessageBox.Show(strMsgt, strMsgb, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            e.Cancel = False
        Else
            e.Cancel = True
            ' Returning here leaves the settings unsaved, because the user stays in the
            ' application.
            Exit Sub
        End If
        ' Slots 1 to 4 of Filen become keys File1 to File4, and index 0 is not stored. SaveSetting
        ' writes each value as a string under the current user's registry area for VB program
        ' settings, so numbers and booleans are stored as their text form.
        SaveSetting("XplotterdotNet", "Files", "File1", Filen(1))
        SaveSetting("XplotterdotNet", "Files", "File2", Filen(2))
        SaveSetting("XplotterdotNet", "Files", "File3", Filen(3))
        SaveSetting("XplotterdotNet", "Files", "File4", Filen(4))
        SaveSetting("XplotterdotNet", "Options", "FixedRowHead", [FixedRowHead])
        SaveSetting("XplotterdotNet", "Options", "FixedColHead", [FixedColHead])
        SaveSetting("XplotterdotNet", "Options", "Precision", [Prec1])
        SaveSetting("XplotterdotNet", "Options", "Size", [GraphSize1])
        SaveSetting("XplotterdotNet", "Options", "DisplayLabels", [DisplayLabels1])
        SaveSetting("XplotterdotNet", "Options", "SampleCol", [SampleCol])
        SaveSetting("XplotterdotNet", "Options", "NameCol", [NameCol])
        SaveSetting("XplotterdotNet", "Options", "SymbolCol", [SymbolCol])
        SaveSetting("XplotterdotNet", "Options", "ColorCol", [ColorCol])
        SaveSetting("XplotterdotNet", "Options", "BorderSize", [BordSize1])
        SaveSetting("XplotterdotNet", "Options", "SymbolSize", [SymbSize1])
        SaveSetting("XplotterdotNet", "Options", "XCol", [XCol])
        SaveSetting("XplotterdotNet", "Options", "YCol", [YCol])
        SaveSetting("XplotterdotNet", "Options", "ZCol", [ZCol])
        SaveSetting("XplotterdotNet", "Options", "Z2Col", [Z2Col])
        SaveSetting("XplotterdotNet", "Options", "XColBar", [XColBar])
        SaveSetting("XplotterdotNet", "Options", "YColBar", [YColBar])
        SaveSetting("XplotterdotNet", "Options", "ZColBar", [ZColBar])
        SaveSetting("XplotterdotNet", "Options", "XSeries1Col", [XSeries1Col])
        SaveSetting("XplotterdotNet", "Options", "YSeries1Col", [YSeries1Col])
        SaveSetting("XplotterdotNet", "Options", "XSeries2Col", [XSeries2Col])
        SaveSetting("XplotterdotNet", "Options", "YSeries2Col", [YSeries2Col])
        SaveSetting("XplotterdotNet", "Options", "XSeries3Col", [XSeries3Col])
        SaveSetting("XplotterdotNet", "Options", "YSeries3Col", [YSeries3Col])
        SaveSetting("XplotterdotNet", "Options", "Series1Title", [Series1Title])
        SaveSetting("XplotterdotNet", "Options", "Series2Title", [Series2Title])
        SaveSetting("XplotterdotNet", "Options", "Series3Title", [Series3Title])
        SaveSetting("XplotterdotNet", "Options", "DefaultColor", [DefaultColor])
        ' The Grid key takes its value from MRight, so the key name and the field name differ.
        SaveSetting("XplotterdotNet", "Options", "Grid", [MRight])
        SaveSetting("XplotterdotNet", "Options", "ValueFormat", [ValueFormat1])
        SaveSetting("XplotterdotNet", "Options", "Headers", [ColHead1])
        SaveSetting("XplotterdotNet", "Options", "Tables", [DTables])
        SaveSetting("XplotterdotNet", "Options", "Symbol Solid", [SymbolSolid])
        SaveSetting("XplotterdotNet", "Options", "Tickmarks", [Tickmarks1])
        SaveSetting("XplotterdotNet", "Options", "FieldLines", [Fieldlines1])
        ' Each font is stored as separate name, bold, size, italic and color keys, one group each
        ' for the AxesT, Axes and Title font fields.
        SaveSetting("XplotterdotNet", "Fonts", "AxesTFont1", [AxesTFont1])
        SaveSetting("XplotterdotNet", "Fonts", "AxesTFontBold1", [AxesTFontBold1])
        SaveSetting("XplotterdotNet", "Fonts", "AxesTFontSize1", [AxesTFontSize1])
        SaveSetting("XplotterdotNet", "Fonts", "AxesTFontItalic1", [AxesTFontItalic1])
        SaveSetting("XplotterdotNet", "Fonts", "AxesTFontColor1", [AxesTFontColor1])
        SaveSetting("XplotterdotNet", "Fonts", "AxesTFontSize1", [AxesTFontSize1])
        SaveSetting("XplotterdotNet", "Fonts", "AxesFont1", [AxesFont1])
        SaveSetting("XplotterdotNet", "Fonts", "AxesFontBold1", [AxesFontBold1])
        SaveSetting("XplotterdotNet", "Fonts", "AxesFontSize1", [AxesFontSize1])
        SaveSetting("XplotterdotNet", "Fonts", "AxesFontItalic1", [AxesFontItalic1])
        SaveSetting("XplotterdotNet", "Fonts", "AxesFontColor1", [AxesFontColor1])
        SaveSetting("XplotterdotNet", "Fonts", "AxesFontSize1", [AxesFontSize1])
        SaveSetting("XplotterdotNet", "Fonts", "TitleFont1", [TitleFont1])
        SaveSetting("XplotterdotNet", "Fonts", "TitleFontBold1", [TitleFontBold1])
        SaveSetting("XplotterdotNet", "Fonts", "TitleFontSize1", [TitleFontSize1])
        SaveSetting("XplotterdotNet", "Fonts", "TitleFontItalic1", [TitleFontItalic1])
        SaveSetting("XplotterdotNet", "Fonts", "TitleFontColor1", [TitleFontColor1])
        ' Entries 1 to 14 of ColSet1 map to keys Color1 to Color14, so the array needs an upper
        ' bound of at least 14. A smaller array raises an error that skips to Out1 after the
        ' earlier keys are already written.
        SaveSetting("XplotterdotNet", "Colors", "Color1", [ColSet1](1))
        SaveSetting("XplotterdotNet", "Colors", "Color2", [ColSet1](2))
        SaveSetting("XplotterdotNet", "Colors", "Color3", [ColSet1](3))
        SaveSetting("XplotterdotNet", "Colors", "Color4", [ColSet1](4))
        SaveSetting("XplotterdotNet", "Colors", "Color5", [ColSet1](5))
        SaveSetting("XplotterdotNet", "Colors", "Color6", [ColSet1](6))
        SaveSetting("XplotterdotNet", "Colors", "Color7", [ColSet1](7))
        SaveSetting("XplotterdotNet", "Colors", "Color8", [ColSet1](8))
        SaveSetting("XplotterdotNet", "Colors", "Color9", [ColSet1](9))
        SaveSetting("XplotterdotNet", "Colors", "Color10", [ColSet1](10))
        SaveSetting("XplotterdotNet", "Colors", "Color11", [ColSet1](11))
        SaveSetting("XplotterdotNet", "Colors", "Color12", [ColSet1](12))
        SaveSetting("XplotterdotNet", "Colors", "Color13", [ColSet1](13))
        SaveSetting("XplotterdotNet", "Colors", "Color14", [ColSet1](14))
' Target of the error handler. Reaching it ends the handler without cancelling the close.
Out1:

    End Sub

    Private d As System.Windows.Forms.ToolStripMenuItem

End Class
