' Handles a press on the chart by placing whatever drawing object the current mode flags select.
' Text and symbol modes each create a new rectangle tool at the click. The tool is styled from the
' current TextPick settings and its details go into a group of parallel arrays indexed by
' DrawText1Count. Line, box and ellipse modes restyle the single DrawLine1 tool and append the
' start point to a second group of arrays indexed by DrawLine1Count. Every placement pushes an
' entry onto UndoString and enables the undo menu item. Each stored pixel position also gets a
' data value from Bubble1's screen-to-value conversion.
Partial Public Class BubbleGraph1
    Inherits System.Windows.Forms.Form

#Region " TChart Events"


    ''' <summary>
    ''' The mode flags are tested one after another rather than as exclusive cases. If several flags
    ''' are set, one click appends one object for each of them, in the order text, symbol, then the
    ''' shape branches.
    ''' </summary>
    Private Sub TChart1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TChart1.MouseDown
        ' Any runtime error jumps to the ender label. The steps after the failing line are not run
        ' for this click, and nothing is reported.
        On Error GoTo ender
        ' The raw pixel position of the press is kept in form fields, so it is still available
        ' after this event returns.
        MouseX = e.X
        MouseY = e.Y
        ' In delete mode the click position is handed to CheckObject1. The drawing branches below
        ' still run if their flags are also set.
        If DeleteEnabled = True Then

            CheckObject1(e.X, e.Y)
            
        End If


        ' The counter is incremented before each ReDim Preserve, so the new object always sits at
        ' the new upper bound. For example, DrawText1Count 2 becomes 3, each array gets slots 0 to
        ' 3, and the tool goes in slot 3.
        If DrawTextEnabled = True Then
            ' Text and symbol placements both push UndoText, while all five shape branches push
            ' UndoLine.
            UndoCount += 1
            ReDim Preserve UndoString(UndoCount)
            UndoString(UndoCount) = "UndoText"
            DrawText1Count += 1
            ReDim Preserve DrawText1(DrawText1Count)
            ' The tool is attached to TChart1's chart. Pixel position units make its Left and Top
            ' directly comparable with e.X and e.Y.
            DrawText1(DrawText1Count) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            DrawText1(DrawText1Count).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            DrawText1(DrawText1Count).AllowResize = True
            DrawText1(DrawText1Count).AllowEdit = True
            DrawText1(DrawText1Count).AllowDrag = True
            DrawText1(DrawText1Count).AutoSize = True
            DrawText1(DrawText1Count).Shape.Transparent = True
            ' The font values copied here are the same TextPick values saved into the PickObj
            ' arrays further down, so the arrays match the tool's initial look.
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.Color = TextPickObjColor
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.Name = TextPickObjFontName
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.Size = TextPickObjFontSize
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.Bold = TextPickObjFontBold
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.Italic = TextPickObjFontItalic
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.Underline = TextPickObjFontUnderline

            DrawText1(DrawText1Count).Shape.CustomPosition = True
            DrawText1(DrawText1Count).Text = "Enter Text"
            DrawText1(DrawText1Count).EndEdit()
            DrawText1(DrawText1Count).Left = e.X
            ' The text starts at the click horizontally and is centred on it vertically, using the
            ' height the autosized placeholder text produces. With e.Y 200 and a bounds height of
            ' 20, Top becomes 190.
            DrawText1(DrawText1Count).Top = e.Y - DrawText1(DrawText1Count).Bounds.Height / 2
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Visible = True
            ' All these arrays are resized to the same bound as DrawText1. This keeps one index
            ' describing one tool across every array, and any new per-tool array must grow here
            ' too.
            ReDim Preserve PickObjColor(DrawText1Count)
            ReDim Preserve PickObjText(DrawText1Count)
            ReDim Preserve PickObjSize(DrawText1Count)
            ReDim Preserve PickObjBold(DrawText1Count)
            ReDim Preserve PickObjItalic(DrawText1Count)
            ReDim Preserve PickObjUnderline(DrawText1Count)
            ReDim Preserve PickObjListIndex(DrawText1Count)
            ReDim Preserve DrawText1Left(DrawText1Count)
            ReDim Preserve DrawText1Top(DrawText1Count)
            ReDim Preserve GuiText1ValueX(DrawText1Count)
            ReDim Preserve GuiText1ValueY(DrawText1Count)
            ReDim Preserve GuiText1Checked(DrawText1Count)
            GuiText1Checked(DrawText1Count) = True
            ' The list label matches the placeholder text. The symbol branch never assigns this
            ' slot for the entries it adds.
            PickObjListIndex(DrawText1Count) = "Enter Text"
            PickObjColor(DrawText1Count) = TextPickObjColor
            PickObjText(DrawText1Count) = TextPickObjFontName
            PickObjSize(DrawText1Count) = TextPickObjFontSize
            PickObjBold(DrawText1Count) = TextPickObjFontBold
            PickObjItalic(DrawText1Count) = TextPickObjFontItalic
            PickObjUnderline(DrawText1Count) = TextPickObjFontUnderline
            DrawText1Left(DrawText1Count) = DrawText1(DrawText1Count).Left
            DrawText1Top(DrawText1Count) = DrawText1(DrawText1Count).Top

            ' X comes from the stored left edge. Y comes from the click row, which is the vertical
            ' centre of the tool rather than its Top.
            GuiText1ValueX(DrawText1Count) = Bubble1.xscreentovalue(DrawText1Left(DrawText1Count))
            GuiText1ValueY(DrawText1Count) = Bubble1.yscreentovalue(e.Y)


            ' The tool is activated and its shape made visible only after every array slot for it
            ' is filled.
            DrawText1(DrawText1Count).Active = True
            CType(DrawText1(DrawText1Count).shape, Steema.TeeChart.Drawing.TextShape).visible = True
            UndoDrawToolStripMenuItem.Enabled = True

            UndoDrawToolStripMenuItem.Enabled = True

        End If

        ' Symbols share the DrawText1 index sequence and arrays with text, so a text followed by a
        ' symbol occupies two consecutive slots. DrawSymbolCount counts only the symbols.
        If DrawSymbolEnabled = True Then
            UndoCount += 1
            ReDim Preserve UndoString(UndoCount)
            UndoString(UndoCount) = "UndoText"
            DrawText1Count += 1
            DrawSymbolCount += 1

            ReDim Preserve DrawText1(DrawText1Count)

            DrawText1(DrawText1Count) = New Steema.TeeChart.Tools.RectangleTool(TChart1.Chart)
            DrawText1(DrawText1Count).PositionUnits = Steema.TeeChart.PositionUnits.Pixels
            DrawText1(DrawText1Count).AllowResize = True
            DrawText1(DrawText1Count).AllowEdit = True
            DrawText1(DrawText1Count).AllowDrag = True
            ' AutoSize is off, so the explicit Width and Height assigned below after measuring are
            ' the ones that stick.
            DrawText1(DrawText1Count).AutoSize = False
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).textalign = StringAlignment.Far
            DrawText1(DrawText1Count).Shape.Transparent = True

            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.Color = TextPickObjColor
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.Name = TextPickObjFontName
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.Size = TextPickObjFontSize
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.Bold = TextPickObjFontBold
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.Italic = TextPickObjFontItalic
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.Underline = TextPickObjFontUnderline

            DrawText1(DrawText1Count).Shape.CustomPosition = True
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).TextFormat = Steema.TeeChart.Drawing.TextFormat.Normal
            ' The tool's text is the currently chosen symbol string, so that string is what gets
            ' measured below.
            DrawText1(DrawText1Count).Text = SymbolType
            DrawText1(DrawText1Count).EndEdit()

            ' The chart's Graphics3D font is set to the chosen font, with point units, so
            ' TextWidth measures the symbol in the same font and at the same size as the tool
            ' draws it.
            With Bubble1.Chart.Graphics3D
                .Font.Name = TextPickObjFontName
                .Font.Size = TextPickObjFontSize
                .Font.Italic = TextPickObjFontItalic
                .Font.Bold = TextPickObjFontBold
                .Font.Underline = TextPickObjFontUnderline
                .Font.Color = TextPickObjColor
                .Font.Unit = GraphicsUnit.Point
            End With

            ' Height comes from the tool font's drawing height. Width comes from measuring the
            ' symbol with the chart's Graphics3D font, which was set just above to the same face
            ' and size.
            DrawText1(DrawText1Count).Height = CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).Font.DrawingFont.Height
            DrawText1(DrawText1Count).Width = Bubble1.Chart.Graphics3D.TextWidth(SymbolType)
            ' The symbol is centred on the click in both directions. With a click at (300, 200), a
            ' width of 24 and a bounds height of 18, Left is 288 and Top is 191.
            DrawText1(DrawText1Count).Left = CInt(e.X - DrawText1(DrawText1Count).Width / 2)
            DrawText1(DrawText1Count).Top = CInt(e.Y - DrawText1(DrawText1Count).Bounds.Height / 2)
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.Shape).visible = True
            ' Alignment ends up as Center, because this replaces the Far setting made when the
            ' tool was created.
            CType(DrawText1(DrawText1Count).Shape, Steema.TeeChart.Drawing.TextShape).TextAlign = StringAlignment.Center
            ReDim Preserve DrawText1(DrawText1Count)
            ' The same parallel arrays as in the text branch are grown to the new bound. The
            ' stored style values are taken from the same TextPick fields that styled the tool.
            ReDim Preserve PickObjColor(DrawText1Count)
            ReDim Preserve PickObjText(DrawText1Count)
            ReDim Preserve PickObjSize(DrawText1Count)
            ReDim Preserve PickObjBold(DrawText1Count)
            ReDim Preserve PickObjItalic(DrawText1Count)
            ReDim Preserve PickObjUnderline(DrawText1Count)
            ReDim Preserve PickObjListIndex(DrawText1Count)
            ReDim Preserve DrawText1Left(DrawText1Count)
            ReDim Preserve DrawText1Top(DrawText1Count)
            ReDim Preserve GuiText1ValueX(DrawText1Count)
            ReDim Preserve GuiText1ValueY(DrawText1Count)
            ReDim Preserve GuiText1Checked(DrawText1Count)
            GuiText1Checked(DrawText1Count) = True
            PickObjColor(DrawText1Count) = TextPickObjColor
            PickObjText(DrawText1Count) = TextPickObjFontName
            PickObjSize(DrawText1Count) = TextPickObjFontSize
            PickObjBold(DrawText1Count) = TextPickObjFontBold
            PickObjItalic(DrawText1Count) = TextPickObjFontItalic
            PickObjUnderline(DrawText1Count) = TextPickObjFontUnderline
            DrawText1Left(DrawText1Count) = DrawText1(DrawText1Count).Left
            DrawText1Top(DrawText1Count) = DrawText1(DrawText1Count).Top
            ' As with text, X is taken from the tool's left edge and Y from the click row.
            GuiText1ValueX(DrawText1Count) = Bubble1.xscreentovalue(DrawText1Left(DrawText1Count))
            GuiText1ValueY(DrawText1Count) = Bubble1.yscreentovalue(e.Y)
           
            DrawText1(DrawText1Count).Active = True
            CType(DrawText1(DrawText1Count).shape, Steema.TeeChart.Drawing.TextShape).visible = True
            UndoDrawToolStripMenuItem.Enabled = True
            ' This is called after measuring, once the chart's Graphics3D font has been
            ' overwritten with the symbol's font settings.
            SetChartFonts()

        End If



        ' Text and symbol modes last for one click only, so the user must choose them again for
        ' each placement. The shape flags below are not cleared here.
        DrawSymbolEnabled = False
        DrawTextEnabled = False


        ' The line branch restyles the shared DrawLine1 pen from the current picks. It records
        ' only the start point of the press in the DrawLine1Count arrays.
        If DrawLineEnabled = True Then
            UndoCount += 1
            ReDim Preserve UndoString(UndoCount)
            UndoString(UndoCount) = "UndoLine"
            DrawLine1Count += 1
            UndoDrawToolStripMenuItem.Enabled = True
            DrawLine1.Pen.Color = PickObjColor1
            DrawLine1.Pen.Width = PickObjSize1
            DrawLine1.Pen.Style = PickObjStyle1
            ReDim Preserve PickObjStyleArray(DrawLine1Count)
            ' Selection is turned off on the shared tool in this branch only. The other shape
            ' branches leave EnableSelect unchanged.
            DrawLine1.EnableSelect = False
            ReDim Preserve LinePickObjListIndex(DrawLine1Count)
            LinePickObjListIndex(DrawLine1Count) = "Line"
            ReDim Preserve PickObjHatch(DrawLine1Count)
            PickObjHatch(DrawLine1Count) = PickObjHatch1
            ReDim Preserve LinePickObjColor(DrawLine1Count)
            LinePickObjColor(DrawLine1Count) = PickObjColor1
            ReDim Preserve GuiLine1Checked(DrawLine1Count)
            ' The checked flag is True only for a non-zero pen size. A size of 0 stores False and
            ' any other size stores True.
            GuiLine1Checked(DrawLine1Count) = (PickObjSize1 <> 0)
            ReDim Preserve PickObjStyleArray(DrawLine1Count)
            PickObjStyleArray(DrawLine1Count) = PickObjStyle1
            ReDim Preserve GuiLine1StartX(DrawLine1Count)
            ' The raw pixel start point is kept alongside its data-value equivalent computed just
            ' below.
            GuiLine1StartX(DrawLine1Count) = e.X
            ReDim Preserve GuiLine1StartY(DrawLine1Count)
            GuiLine1StartY(DrawLine1Count) = e.Y

            ReDim Preserve GuiLine1ValueX(DrawLine1Count)
            GuiLine1ValueX(DrawLine1Count) = Bubble1.xscreentovalue(GuiLine1StartX(DrawLine1Count))
            ReDim Preserve GuiLine1ValueY(DrawLine1Count)
            GuiLine1ValueY(DrawLine1Count) = Bubble1.yscreentovalue(GuiLine1StartY(DrawLine1Count))
        End If

        ' The filled box record has the same layout as the line record, with only the FilledBox
        ' label differing. The pen is restyled from the same picks before the entry is appended.
        If DrawFilledBoxEnabled = True Then
            DrawLine1.Pen.Color = PickObjColor1
            DrawLine1.Pen.Width = PickObjSize1
            DrawLine1.Pen.Style = PickObjStyle1
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            DrawLine1Count += 1
            ReDim Preserve UndoString(UndoCount)
            UndoString(UndoCount) = "UndoLine"
            ReDim Preserve LinePickObjListIndex(DrawLine1Count)
            ' This label is the only stored field that tells a filled box apart from the other
            ' shape kinds in the shared arrays.
            LinePickObjListIndex(DrawLine1Count) = "FilledBox"
            ReDim Preserve PickObjHatch(DrawLine1Count)
            PickObjHatch(DrawLine1Count) = PickObjHatch1
            ReDim Preserve LinePickObjColor(DrawLine1Count)
            LinePickObjColor(DrawLine1Count) = PickObjColor1
            ReDim Preserve GuiLine1Checked(DrawLine1Count)
            GuiLine1Checked(DrawLine1Count) = (PickObjSize1 <> 0)
            ReDim Preserve PickObjStyleArray(DrawLine1Count)
            PickObjStyleArray(DrawLine1Count) = PickObjStyle1
            ReDim Preserve GuiLine1StartX(DrawLine1Count)
            ' As in every shape branch, only the start of the shape is stored here, both in pixels
            ' and as data values.
            GuiLine1StartX(DrawLine1Count) = e.X
            ReDim Preserve GuiLine1StartY(DrawLine1Count)
            GuiLine1StartY(DrawLine1Count) = e.Y

            ReDim Preserve GuiLine1ValueX(DrawLine1Count)
            GuiLine1ValueX(DrawLine1Count) = Bubble1.xscreentovalue(GuiLine1StartX(DrawLine1Count))
            ReDim Preserve GuiLine1ValueY(DrawLine1Count)
            GuiLine1ValueY(DrawLine1Count) = Bubble1.yscreentovalue(GuiLine1StartY(DrawLine1Count))


        End If

        ' The box record is identical to the filled box record except for the Box label. Pen
        ' width, style and color are applied in a different order, with the same result.
        If DrawBoxEnabled = True Then
            DrawLine1.Pen.Width = PickObjSize1
            DrawLine1.Pen.Style = PickObjStyle1
            DrawLine1.Pen.Color = PickObjColor1
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            DrawLine1Count += 1
            ReDim Preserve UndoString(UndoCount)
            UndoString(UndoCount) = "UndoLine"
            ReDim Preserve LinePickObjListIndex(DrawLine1Count)
            ' The Box label distinguishes this entry from lines, filled boxes and ellipses that
            ' share DrawLine1Count.
            LinePickObjListIndex(DrawLine1Count) = "Box"
            ReDim Preserve PickObjHatch(DrawLine1Count)
            PickObjHatch(DrawLine1Count) = PickObjHatch1
            ReDim Preserve LinePickObjColor(DrawLine1Count)
            LinePickObjColor(DrawLine1Count) = PickObjColor1
            ReDim Preserve GuiLine1Checked(DrawLine1Count)
            GuiLine1Checked(DrawLine1Count) = (PickObjSize1 <> 0)
            ReDim Preserve PickObjStyleArray(DrawLine1Count)
            PickObjStyleArray(DrawLine1Count) = PickObjStyle1

            ReDim Preserve GuiLine1StartX(DrawLine1Count)
            GuiLine1StartX(DrawLine1Count) = e.X
            ReDim Preserve GuiLine1StartY(DrawLine1Count)
            GuiLine1StartY(DrawLine1Count) = e.Y

            ReDim Preserve GuiLine1ValueX(DrawLine1Count)
            GuiLine1ValueX(DrawLine1Count) = Bubble1.xscreentovalue(GuiLine1StartX(DrawLine1Count))
            ReDim Preserve GuiLine1ValueY(DrawLine1Count)
            GuiLine1ValueY(DrawLine1Count) = Bubble1.yscreentovalue(GuiLine1StartY(DrawLine1Count))
        End If

        ' The ellipse record uses the same arrays and the same start-point conversion as the box
        ' branches, labelled Ellipse.
        If DrawEllipseEnabled = True Then
            DrawLine1.Pen.Width = PickObjSize1
            DrawLine1.Pen.Style = PickObjStyle1
            DrawLine1.Pen.Color = PickObjColor1
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            DrawLine1Count += 1
            ReDim Preserve UndoString(UndoCount)
            UndoString(UndoCount) = "UndoLine"
            ReDim Preserve LinePickObjListIndex(DrawLine1Count)
            LinePickObjListIndex(DrawLine1Count) = "Ellipse"
            ReDim Preserve PickObjHatch(DrawLine1Count)
            PickObjHatch(DrawLine1Count) = PickObjHatch1
            ReDim Preserve LinePickObjColor(DrawLine1Count)
            LinePickObjColor(DrawLine1Count) = PickObjColor1
            ReDim Preserve GuiLine1Checked(DrawLine1Count)
            GuiLine1Checked(DrawLine1Count) = (PickObjSize1 <> 0)
            ReDim Preserve PickObjStyleArray(DrawLine1Count)
            PickObjStyleArray(DrawLine1Count) = PickObjStyle1

            ReDim Preserve GuiLine1StartX(DrawLine1Count)
            GuiLine1StartX(DrawLine1Count) = e.X
            ReDim Preserve GuiLine1StartY(DrawLine1Count)
            GuiLine1StartY(DrawLine1Count) = e.Y
            ReDim Preserve GuiLine1ValueX(DrawLine1Count)
            ' The start point is converted through Bubble1, so the stored values are in chart data
            ' units rather than pixels.
            GuiLine1ValueX(DrawLine1Count) = Bubble1.xscreentovalue(GuiLine1StartX(DrawLine1Count))
            ReDim Preserve GuiLine1ValueY(DrawLine1Count)
            GuiLine1ValueY(DrawLine1Count) = Bubble1.yscreentovalue(GuiLine1StartY(DrawLine1Count))
        End If

        ' The filled ellipse record follows the same pattern, with the FilledEllipse label. It is
        ' the last branch, so it is appended after any other shape placed by the same click.
        If DrawFilledEllipseEnabled = True Then
            DrawLine1.Pen.Width = PickObjSize1
            DrawLine1.Pen.Style = PickObjStyle1
            DrawLine1.Pen.Color = PickObjColor1
            UndoDrawToolStripMenuItem.Enabled = True
            UndoCount += 1
            DrawLine1Count += 1
            ReDim Preserve UndoString(UndoCount)
            UndoString(UndoCount) = "UndoLine"
            ReDim Preserve LinePickObjListIndex(DrawLine1Count)
            ' This label separates filled ellipses from outlined ones, since both store the same
            ' pen and hatch fields.
            LinePickObjListIndex(DrawLine1Count) = "FilledEllipse"
            ReDim Preserve PickObjHatch(DrawLine1Count)
            PickObjHatch(DrawLine1Count) = PickObjHatch1
            ReDim Preserve LinePickObjColor(DrawLine1Count)
            LinePickObjColor(DrawLine1Count) = PickObjColor1
            ReDim Preserve GuiLine1Checked(DrawLine1Count)
            GuiLine1Checked(DrawLine1Count) = (PickObjSize1 <> 0)
            ReDim Preserve PickObjStyleArray(DrawLine1Count)
            PickObjStyleArray(DrawLine1Count) = PickObjStyle1

            ReDim Preserve GuiLine1StartX(DrawLine1Count)
            GuiLine1StartX(DrawLine1Count) = e.X
            ReDim Preserve GuiLine1StartY(DrawLine1Count)
            GuiLine1StartY(DrawLine1Count) = e.Y
            ReDim Preserve GuiLine1ValueX(DrawLine1Count)
            GuiLine1ValueX(DrawLine1Count) = Bubble1.xscreentovalue(GuiLine1StartX(DrawLine1Count))
            ReDim Preserve GuiLine1ValueY(DrawLine1Count)
            GuiLine1ValueY(DrawLine1Count) = Bubble1.yscreentovalue(GuiLine1StartY(DrawLine1Count))
        End If


' Both normal completion and the error jump end here, with no cleanup of partly grown arrays or
' counters.
ender:
    End Sub

#End Region

End Class
