Imports System.Reflection
Imports MidaDex

''' <summary>
''' The label canvas and its items, driven through the main window's commands on a new label.
''' </summary>
Public Class CanvasTests

    ''' <summary>
    ''' The design canvas inside the document's label, reached through the design space and label
    ''' component that every helper and test here goes through.
    ''' </summary>
    Private Shared Function canvas(ByVal doc As frmMidaDexDocument) As DDCanvas
        Return doc.DesignSpace1.LabelComponent1.DDCanvas1
    End Function

    ''' <summary>
    ''' A fresh snapshot on every call, in canvas order; the order tests below read this order as
    ''' back-to-front z-order, so a later command does not change a list taken earlier.
    ''' </summary>
    Private Shared Function items(ByVal doc As frmMidaDexDocument) As List(Of DDComponent)
        Return canvas(doc).containedDDComponents.Cast(Of DDComponent)().ToList()
    End Function

    ''' <summary>
    ''' Also a snapshot, so it must be read again after any command that changes the selection.
    ''' </summary>
    Private Shared Function selected(ByVal doc As frmMidaDexDocument) As List(Of DDComponent)
        Return canvas(doc).selectedDDComponents.Cast(Of DDComponent)().ToList()
    End Function

    ''' <summary>
    ''' Rectangles placed at (x, y) with the given widths and heights, in inches.
    ''' </summary>
    Private Shared Function rectangles(ByVal main As frmMidaDexMain, ByVal doc As frmMidaDexDocument, ByVal ParamArray xywh() As Single) As List(Of DDComponent)
        ' Values are read in groups of four (x, y, width, height), so the argument count must be a
        ' multiple of four or the last group indexes past the end; for example (0.5, 0.2, 1, 0.5,
        ' 2, 1, 0.5, 0.25) places two rectangles.
        For i As Integer = 0 To xywh.Length - 1 Step 4
            main.miEditAddItemShapeRectangle.PerformClick()
            ' The insert command appends its new item at the end of the canvas list, so Last() is
            ' the rectangle just added; its geometry is then set directly on the item rather than
            ' through a command.
            With items(doc).Last().Item
                .X = xywh(i) : .Y = xywh(i + 1) : .W = xywh(i + 2) : .H = xywh(i + 3)
            End With
        Next
        ' Returns every item on the canvas, including any that were there before the call.
        Return items(doc)
    End Function

    ''' <summary>
    ''' A mouse event on the canvas at (x, y) inches (zoom 100%).
    ''' </summary>
    Private Shared Sub mouse(ByVal doc As frmMidaDexDocument, ByVal name As String, ByVal x As Single, ByVal y As Single)
        ' Control's protected OnMouseDown, OnMouseMove or OnMouseUp is invoked by reflection, so
        ' the canvas's own handler runs without a real input event; inches become pixels at 96 per
        ' inch with CInt rounding, e.g. 0.4 in gives 38.4, which rounds to 38 px.
        GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(canvas(doc), {New MouseEventArgs(MouseButtons.Left, 1, CInt(x * 96), CInt(y * 96), 0)})
    End Sub

    Private Shared Function addBarcode(ByVal main As frmMidaDexMain, ByVal doc As frmMidaDexDocument) As DDBarcode
        ' The click runs inside closeWhile for frmFreeStartup so that form cannot block the test
        ' while the barcode is inserted.
        closeWhile(Of FreeForm.frmFreeStartup)(Sub() main.miEditAddItemBarcode.PerformClick())
        ' The cast relies on the new barcode being last in the canvas list.
        Return CType(items(doc).Last().Item, DDBarcode)
    End Function

    <Fact>
    Public Sub EachInsertCommandAddsOneItemOfItsKind()
        ' A 96 x 48 PNG in the temp folder serves as the file the image command opens; it is
        ' deleted only if the test reaches its end.
        Dim picture As String = IO.Path.Combine(IO.Path.GetTempPath(), "canvas-test.png")
        Using bmp As New Bitmap(96, 48)
            bmp.Save(picture, Imaging.ImageFormat.Png)
        End Using
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            ' Wraps one insert command and checks that it adds exactly one item, appends it last
            ' and leaves it as the only selection, then returns its item for the type checks.
            Dim inserted = Function(command As Action) As DDItem
                               Dim count As Integer = items(doc).Count
                               command()
                               Assert.Equal(count + 1, items(doc).Count)
                               Assert.Same(items(doc).Last(), selected(doc).Single())
                               Return items(doc).Last().Item
                           End Function
            ' Ribbon buttons go through the click helper, while menu items use PerformClick.
            Assert.IsType(Of DDText)(inserted(Sub() click(main.ribButInsertText)))
            Dim image = Assert.IsType(Of DDImage)(inserted(Sub()
                                                                ' The path is queued for the file dialog that the
                                                                ' image command opens.
                                                                answerFileDialog(picture)
                                                                main.miEditAddItemImage.PerformClick()
                                                            End Sub))
            ' The inserted picture keeps the file's pixel size.
            Assert.Equal(New Size(96, 48), image.Picture.Size)
            Dim barcode = Assert.IsType(Of DDBarcode)(inserted(Sub() addBarcode(main, doc)))
            Assert.Equal(Symbologies.Code39, barcode.Barcode1.SymbologyID)
            Assert.True(Assert.IsType(Of DDLine)(inserted(Sub() main.miEditAddItemLineDiagonal.PerformClick())).Diagonal)
            ' Horizontal and vertical lines are the same item type and differ only in isTurned.
            Assert.False(Assert.IsType(Of DDLine)(inserted(Sub() main.miEditAddItemLineHorizontal.PerformClick())).isTurned)
            Assert.True(Assert.IsType(Of DDLine)(inserted(Sub() main.miEditAddItemLineVertical.PerformClick())).isTurned)
            Assert.Equal(DDShapes.Ellipse, Assert.IsType(Of DDShape)(inserted(Sub() main.miEditAddItemShapeEllipse.PerformClick())).Shape)
            Assert.Equal(DDShapes.Rectangle, Assert.IsType(Of DDShape)(inserted(Sub() main.miEditAddItemShapeRectangle.PerformClick())).Shape)
        End Using
        IO.File.Delete(picture)
    End Sub

    <Fact>
    Public Sub AlignMovesTheOthersToThePrimary()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            ' Three rectangles: 1 x 0.5 at (0.5, 0.2), 0.5 x 0.25 at (2, 1) and 0.3 x 1 at (1,
            ' 0.6).
            Dim list = rectangles(main, doc, 0.5, 0.2, 1, 0.5, 2, 1, 0.5, 0.25, 1, 0.6, 0.3, 1)
            main.miEditSelectAll.PerformClick()
            Dim primary As DDComponent = list(0)
            ' After Select All the first inserted item is the primary selection, so it is the one
            ' the others align to.
            Assert.Same(primary, canvas(doc).getPrimarySelectedComponent())
            ' Each align command is paired with the coordinate it must make equal; the centre case
            ' joins both centres into one number, with y scaled by 100 so both must match, e.g.
            ' the primary gives 1.0 + 100 * 0.45 = 46.
            Dim cases As New Dictionary(Of MenuItem, Func(Of DDComponent, Single)) From {
                {main.miEditAlignHorizontalTop, Function(c As DDComponent) c.Y},
                {main.miEditAlignHorizontalMiddle, Function(c As DDComponent) c.Y + c.Height / 2},
                {main.miEditAlignHorizontalBottom, Function(c As DDComponent) c.Y + c.Height},
                {main.miEditAlignVerticalLeft, Function(c As DDComponent) c.X},
                {main.miEditAlignVerticalMiddle, Function(c As DDComponent) c.X + c.Width / 2},
                {main.miEditAlignVerticalRight, Function(c As DDComponent) c.X + c.Width},
                {main.miEditAlignCenter, Function(c As DDComponent) c.X + c.Width / 2 + 100 * (c.Y + c.Height / 2)}}
            For Each test In cases
                ' The other two are put back at fixed spots before each case, so every command
                ' starts from the same layout no matter what the previous case moved.
                list(1).X = 2 : list(1).Y = 1 : list(2).X = 1 : list(2).Y = 0.3
                ' Before the command, list(1) must differ from the primary to 3 decimals (for top,
                ' 1 against 0.2), so the later equality proves the command moved it.
                Assert.NotEqual(test.Value(primary), test.Value(list(1)), 3)
                test.Key.PerformClick()
                ' The primary keeps its own position under every command.
                Assert.Equal(0.5F, primary.X)
                Assert.Equal(0.2F, primary.Y)
                For Each c In list
                    Assert.Equal(test.Value(primary), test.Value(c), 3)
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub SpacingLeavesTheOutermostAndMakesEqualGaps()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            ' Rectangles: 0.25 x 0.1 at (3, 1.5), 0.5 x 0.4 at (0, 0) and 1 x 0.3 at (0.7, 0.2);
            ' list(1) is outermost at the left and top, list(0) at the right and bottom.
            Dim list = rectangles(main, doc, 3, 1.5, 0.25, 0.1, 0, 0, 0.5, 0.4, 0.7, 0.2, 1, 0.3)
            main.miEditSelectAll.PerformClick()
            main.miEditSpacingHorizontal.PerformClick()
            Assert.Equal(0F, list(1).X)
            Assert.Equal(3.0F, list(0).X)
            ' Gaps run edge to edge: from list(1)'s right edge at 0.5 to list(0)'s left edge at 3
            ' there is 2.5 in, less 1 in of width, leaving two gaps of 0.75, so list(2).X becomes
            ' 1.25.
            Assert.Equal(list(2).X - 0.5F, 3 - (list(2).X + 1), 4)
            main.miEditSpacingVertical.PerformClick()
            Assert.Equal(0F, list(1).Y)
            Assert.Equal(1.5F, list(0).Y)
            ' Vertically, 1.5 less the heights 0.4 and 0.3 leaves 0.8, so each gap is 0.4 and
            ' list(2).Y becomes 0.8.
            Assert.Equal(list(2).Y - 0.4F, 1.5F - (list(2).Y + 0.3F), 4)
        End Using
    End Sub

    <Fact>
    Public Sub RotateSwapsWidthAndHeightAboutTheCentre()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            ' A 1.5 x 1 rectangle at (1, 0.5), centred at (1.75, 1.0); turning it 90 degrees about
            ' that centre gives 1 x 1.5 at (1.75 - 0.5, 1.0 - 0.75) = (1.25, 0.25).
            Dim shape = rectangles(main, doc, 1, 0.5, 1.5, 1)(0)
            main.miEditRotateClockwise.PerformClick()
            Assert.Equal(RotationAngles.angle_90, shape.Item.Rotation)
            Assert.Equal(1.0F, shape.Width)
            Assert.Equal(1.5F, shape.Height)
            Assert.Equal(1.25F, shape.X)
            Assert.Equal(0.25F, shape.Y)
            main.miEditRotateCounterClockwise.PerformClick()
            ' Counter-clockwise brings it back to 0 degrees, and a flip then gives 180; a half
            ' turn does not swap the sides, so the bounds are the original ones.
            main.miEditRotateFlip.PerformClick()
            Assert.Equal(RotationAngles.angle_180, shape.Item.Rotation)
            Assert.Equal(New RectangleF(1, 0.5, 1.5, 1), shape.Bounds)
            ' The barcode turns with its own rotation.
            Dim barcode = addBarcode(main, doc)
            ' The size is taken before rotating; the inserted barcode is the only selected item,
            ' so the rotation acts on it alone.
            Dim size As New SizeF(items(doc).Last().Width, items(doc).Last().Height)
            main.miEditRotateCounterClockwise.PerformClick()
            ' The barcode item reports its turn through its own rotation enum, here 270 degrees
            ' after one counter-clockwise step from 0.
            Assert.Equal(Windows.Forms.LinearBarCode.RotationAngles.Two_Hundred_Seventy_Degrees, barcode.Barcode1.RotationAngle)
            Assert.Equal(size.Width, items(doc).Last().Height, 3)
            Assert.Equal(size.Height, items(doc).Last().Width, 3)
        End Using
    End Sub

    <Fact>
    Public Sub MouseSelectsDragsAndOrderCommandsChangeZOrder()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            ' Three 0.5 in squares in a row at x 0.2, 1.2 and 2.2, all at y 0.2.
            Dim list = rectangles(main, doc, 0.2, 0.2, 0.5, 0.5, 1.2, 0.2, 0.5, 0.5, 2.2, 0.2, 0.5, 0.5)
            ' A click on empty canvas at (3.5, 1.5) clears the selection left by the last insert.
            mouse(doc, "OnMouseDown", 3.5, 1.5)
            mouse(doc, "OnMouseUp", 3.5, 1.5)
            Assert.Empty(selected(doc))
            Dim undos As Integer = doc.DesignSpace1.undoListCount
            click(main.ribButRotateRight)
            ' Rotating with nothing selected must not add an undo entry.
            Assert.Equal(undos, doc.DesignSpace1.undoListCount)
            ' The press at (0.4, 0.4) lands inside the first square and selects it alone.
            mouse(doc, "OnMouseDown", 0.4, 0.4)
            Assert.Same(list(0), selected(doc).Single())
            mouse(doc, "OnMouseMove", 0.9, 0.65)
            mouse(doc, "OnMouseUp", 0.9, 0.65)
            ' The drag moves the square by 0.5 x 0.25 in; in pixels that is 86 - 38 = 48 and 62 -
            ' 38 = 24, exactly 0.5 and 0.25 in at 96 per inch, so it ends at (0.7, 0.45).
            Assert.Equal(New PointF(0.7, 0.45), New PointF(CSng(Math.Round(list(0).X, 3)), CSng(Math.Round(list(0).Y, 3))))
            ' The whole drag adds one undo entry.
            Assert.Equal(undos + 1, doc.DesignSpace1.undoListCount)
            ' list(0) stays selected through these four commands; bring to front moves it to the
            ' end of the canvas list, and send backward then moves it down one place.
            main.miOrderBringFront.PerformClick()
            Assert.Equal({list(1), list(2), list(0)}, items(doc))
            click(main.ribButSendBackward)
            Assert.Equal({list(1), list(0), list(2)}, items(doc))
            main.miEditOrderSendBack.PerformClick()
            Assert.Equal({list(0), list(1), list(2)}, items(doc))
            click(main.ribButBringForward)
            ' From the back, bring forward moves it up one place, past list(1).
            Assert.Equal({list(1), list(0), list(2)}, items(doc))
        End Using
    End Sub

    <Fact>
    Public Sub CopyPasteDoublesTheItemsAlsoInAnotherLabelAndDeleteRemovesThem()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            ' A text item and a 1 x 0.5 rectangle at (2, 1); Paste stays disabled until something
            ' has been copied.
            main.miEditAddItemText.PerformClick()
            rectangles(main, doc, 2, 1, 1, 0.5)
            main.miEditSelectAll.PerformClick()
            Assert.False(main.tbPaste.Enabled)
            main.miEditCopy.PerformClick()
            Assert.True(main.tbPaste.Enabled)
            main.miEditPaste.PerformClick()
            Dim list = items(doc)
            Assert.Equal(4, list.Count)
            ' Pasted copies are appended after the originals in the same order and become the
            ' selection, each shifted right by 0.125 in.
            Assert.Equal({list(2), list(3)}, selected(doc))
            Assert.Equal(list(0).X + 0.125F, list(2).X)
            Assert.IsType(Of DDShape)(list(3).Item)
            ' The new label becomes the active document, so Paste and Delete act on it; the copied
            ' items are still available there, and Delete removes the pasted items, which are
            ' selected.
            Dim other = newLabel(main)
            main.miEditPaste.PerformClick()
            Assert.Equal(2, items(other).Count)
            main.miEditDelete.PerformClick()
            Assert.Empty(items(other))
        End Using
    End Sub

    <Fact>
    Public Sub UndoRestoresTheStateBeforeTheLastChangeAndRedoReappliesIt()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            main.miEditAddItemText.PerformClick()
            main.miEditAddItemShapeRectangle.PerformClick()
            ' The undo list then ends with the text insert, the rectangle insert and the rotation.
            main.miEditRotateClockwise.PerformClick()
            main.miEditUndo.PerformClick()
            ' The first undo reverts only the rotation; the second removes the rectangle and
            ' leaves the text.
            Assert.Equal(RotationAngles.angle_0, items(doc)(1).Item.Rotation)
            main.miEditUndo.PerformClick()
            Assert.IsType(Of DDText)(items(doc).Single().Item)
            Assert.True(main.miEditRedo.Enabled)
            main.miEditRedo.PerformClick()
            main.miEditRedo.PerformClick()
            Assert.Equal(RotationAngles.angle_90, items(doc)(1).Item.Rotation)
            ' After both steps are redone, Redo has nothing left and is disabled.
            Assert.False(main.miEditRedo.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub PropertyWindowEditsPositionInTheLabelUnitsThroughUndo()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            main.miEditAddItemShapeEllipse.PerformClick()
            ' With centimetre units the dialog shows the default 0.25 in X as 0.635 cm; the 2.54
            ' and 5.08 cm entered come back as 1 and 2 in.
            main.miViewUnitsInCentimeters.PerformClick()
            ' The handler is queued for the next form shown, the properties dialog opened by the
            ' click below.
            answerNext(Sub(f)
                           Dim window = CType(f, frmItemProperties)
                           Assert.Equal(CDec(0.635), window.nudX.Value)
                           window.nudX.Value = 2.54D
                           window.nudWidth.Value = 5.08D
                           window.cmdOK.PerformClick()
                       End Sub)
            main.miEditProperties.PerformClick()
            Dim shape = items(doc).Single()
            Assert.Equal(1.0F, shape.X, 4)
            Assert.Equal(2.0F, shape.Width, 4)
            ' Y was not edited and keeps its 0.25 in.
            Assert.Equal(0.25F, shape.Y)
            ' A single undo brings X back, so the dialog's edit counts as one undo step.
            main.miEditUndo.PerformClick()
            Assert.Equal(0.25F, items(doc).Single().X)
        End Using
    End Sub

    <Fact>
    Public Sub LabelWithEveryItemKindRoundTripsThroughSaveAndOpen()
        Dim picture As String = IO.Path.Combine(IO.Path.GetTempPath(), "canvas-test2.png")
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "canvas-test.mdxl")
        Using bmp As New Bitmap(20, 10)
            ' One red pixel checks that the image's pixel data survives saving, not just its size.
            bmp.SetPixel(3, 4, Color.Red)
            bmp.Save(picture, Imaging.ImageFormat.Png)
        End Using
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            main.miEditAddItemText.PerformClick()
            ' The text keeps a field placeholder, which is saved as written.
            CType(items(doc)(0).Item, DDText).Text = "Name: [Name]"
            answerFileDialog(picture)
            main.miEditAddItemImage.PerformClick()
            addBarcode(main, doc).Barcode1.DataToEncode = "AB-12"
            main.miEditAddItemLineDiagonal.PerformClick()
            main.miEditAddItemLineVertical.PerformClick()
            main.miEditAddItemShapeEllipse.PerformClick()
            main.miEditAddItemShapeRectangle.PerformClick()
            ' The last item is the rectangle; it is also the selected one, so the clockwise
            ' rotation below turns it.
            items(doc).Last().Item.BackColor = Color.Yellow
            main.miEditRotateClockwise.PerformClick()
            doc.DesignSpace1.saveToFile(file)
            ' The new document is attached to the main window as an MDI child and filled from the
            ' saved file; openFromFile returns True on success.
            Dim opened As New frmMidaDexDocument With {.MdiParent = main}
            closeWhile(Of FreeForm.frmFreeStartup)(Sub() Assert.True(opened.openFromFile(file)))
            ' Each item's XML is compared in canvas order, so every property toXml writes must
            ' survive the save and open.
            Assert.Equal(items(doc).Select(Function(c) c.Item.toXml().OuterXml), items(opened).Select(Function(c) c.Item.toXml().OuterXml))
            Assert.Equal(Color.Red.ToArgb(), CType(CType(items(opened)(1).Item, DDImage).Picture, Bitmap).GetPixel(3, 4).ToArgb())
            Assert.Equal("AB-12", CType(items(opened)(2).Item, DDBarcode).Barcode1.DataToEncode)
            ' Index 6 is the rectangle, the seventh item inserted.
            Assert.Equal(RotationAngles.angle_90, items(opened)(6).Item.Rotation)
        End Using
        IO.File.Delete(picture)
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub ExportWritesThePictureOfTheLabelAt300Dpi()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "canvas-export.png")
        ' Any file left from an earlier run is removed first, so it cannot satisfy the checks
        ' below.
        IO.File.Delete(file)
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            main.miEditAddItemShapeRectangle.PerformClick()
            items(doc)(0).Item.BackColor = Color.Black
            answerFileDialog(file)
            main.miToolsExportLabel.PerformClick()
            Using picture As New Bitmap(file)
                ' 1200 x 600 pixels at 300 dpi is the 4 x 2 in label.
                Assert.Equal(New Size(1200, 600), picture.Size)
                ' The rectangle (1.5 x 1 in at 0.25 in) is filled black, the rest of the label white.
                Assert.Equal(Color.Black.ToArgb(), picture.GetPixel(300, 300).ToArgb())
                ' At 300 dpi the rectangle spans pixels 75 to 525 across and 75 to 375 down, so
                ' (600, 300) lies to its right and (300, 450) below it.
                Assert.Equal(Color.White.ToArgb(), picture.GetPixel(600, 300).ToArgb())
                Assert.Equal(Color.White.ToArgb(), picture.GetPixel(300, 450).ToArgb())
            End Using
        End Using
        IO.File.Delete(file)
    End Sub

    ''' <summary>
    ''' The dark runs (start, width) on a row through the barcode item, the label drawn at 300 dpi.
    ''' </summary>
    Private Shared Function bars(ByVal doc As frmMidaDexDocument, ByVal barcode As DDBarcode, ByVal record As Integer) As List(Of Tuple(Of Integer, Integer))
        ' The label is drawn for the given record at 300 dpi into a 4 x 2 in bitmap, and one row
        ' 0.2 in below the barcode's top is scanned for dark runs.
        Dim runs As New List(Of Tuple(Of Integer, Integer))
        Using picture As New Bitmap(1200, 600)
            picture.SetResolution(300, 300)
            Using g As Graphics = Graphics.FromImage(picture)
                g.PageUnit = GraphicsUnit.Pixel
                canvas(doc).drawLabel(g, 300, record)
            End Using
            ' Pixels outside the bitmap count as light, so a run touching either edge still starts
            ' and ends.
            Dim dark = Function(x As Integer) x >= 0 AndAlso x < 1200 AndAlso picture.GetPixel(x, CInt((barcode.Y + 0.2) * 300)).GetBrightness() < 0.5
            Dim start As Integer
            For x As Integer = 0 To 1199
                ' A run starts at a dark pixel after a light one and ends at a dark pixel before a
                ' light one; its width is end minus start plus 1.
                If dark(x) AndAlso Not dark(x - 1) Then start = x
                If dark(x) AndAlso Not dark(x + 1) Then runs.Add(Tuple.Create(start, x - start + 1))
            Next
        End Using
        Return runs
    End Function

    <Fact>
    Public Sub BarcodeItemDrawsCode39Bars()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            Dim barcode = addBarcode(main, doc)
            ' "*123456*" is 8 characters of 5 bars, 2 of them wide; the first bar after the margin.
            Dim runs = bars(doc, barcode, 1)
            ' 8 characters of 5 bars each give 40 dark runs, and the 2 wide bars per character
            ' give 16 runs wider than 1.5 times the narrowest.
            Assert.Equal(40, runs.Count)
            Assert.Equal(16, runs.Where(Function(r) r.Item2 > runs.Min(Function(n) n.Item2) * 1.5).Count())
            ' The first bar starts at the item's X plus the left margin, converted from
            ' centimetres to inches and then to 300 dpi pixels, to within 1 pixel.
            Assert.Equal((barcode.X + barcode.Barcode1.LeftMarginCM / 2.54) * 300, runs(0).Item1, 1.0)
        End Using
    End Sub

    <Fact>
    Public Sub RenderingMethodTurnsSmoothingOnAndOff()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            main.miEditAddItemLineDiagonal.PerformClick()
            ' Counts the distinct colours in the label drawn at 96 dpi into a 384 x 192 bitmap; a
            ' smoothed diagonal line adds blended edge shades beyond background and line.
            Dim shades = Function() As Integer
                             Using picture As New Bitmap(384, 192)
                                 Using g As Graphics = Graphics.FromImage(picture)
                                     g.PageUnit = GraphicsUnit.Pixel
                                     canvas(doc).drawLabel(g, 96, 1)
                                 End Using
                                 Return (From x In Enumerable.Range(0, 384) From y In Enumerable.Range(0, 192) Select picture.GetPixel(x, y).ToArgb()).Distinct().Count()
                             End Using
                         End Function
            Assert.True(shades() > 2)
            ' The options dialog is answered with the high-speed choice, after which only two
            ' colours remain.
            answerNext(Sub(f)
                           CType(f, frmRenderingOptions).rbHighSpeed.Checked = True
                           CType(f, frmRenderingOptions).butOK.PerformClick()
                       End Sub)
            main.miToolsAdvancedRenderingOptions.PerformClick()
            Assert.Equal(2, shades())
        End Using
    End Sub

End Class
