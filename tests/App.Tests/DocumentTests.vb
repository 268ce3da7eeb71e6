Imports MidaDex

''' <summary>
''' Each test builds its main window with newMainWindow, which cancels the start-up wizard, and
''' queues the answer to any modal dialog before the click that opens it, because the click does not
''' return until that dialog closes.
''' </summary>
Public Class DocumentTests

    <Fact>
    Public Sub NewLabelGetsTheChosenStockAndRoundTripsThroughItsFile()
        Using main = newMainWindow()
            ' newLabel answers the label stock dialog, so the lambda runs on the open dialog and
            ' sets its boxes just before it is closed with OK.
            Dim doc = newLabel(main, Sub(stock)
                                         stock.box("LabelWidth").Value = 3.5D
                                         stock.box("Rows").Value = 7
                                     End Sub)
            Assert.True(doc.Visible)
            Assert.Equal(FormWindowState.Maximized, doc.WindowState)
            Assert.Equal(3.5F, doc.DesignSpace1.LabelComponent1.PrintingLayout.LabelStockDefinition.LabelWidth)
            ' The units are switched before saving, so the centimetre check on the reopened
            ' document shows that the unit is stored in the file.
            main.miViewUnitsInCentimeters.PerformClick()
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "roundtrip.mdxl")
            doc.fileName = path
            doc.save()
            ' The file is opened into a second, separate child of the same main window, so the
            ' checks below read only what came back from disk.
            Dim opened As New frmMidaDexDocument With {.MdiParent = main}
            Assert.True(opened.openFromFile(path))
            ' The title is only the file name, not the full temporary path.
            Assert.Equal("roundtrip.mdxl", opened.Text)
            Assert.Equal(MidaDex.Windows.Forms.LinearBarCode.PropertyPage.supportedUnits.cm, opened.DesignSpace1.units)
            With opened.DesignSpace1.LabelComponent1.PrintingLayout.LabelStockDefinition
                Assert.Equal(3.5F, .LabelWidth)
                Assert.Equal(7, .Rows)
            End With
            ' The recent list is indexed from 1, and the newest entry comes first, so the file
            ' just saved or opened must be at index 1.
            Assert.Equal(path, RecentFiles.getRecentFiles()(1))
        End Using
    End Sub

    <Fact>
    Public Sub CancelledStockDialogLeavesNoDocument()
        Using main = newMainWindow()
            ' Only the cancel answer is queued, so the stock dialog is closed without OK and no
            ' document should be created.
            closeNext(DialogResult.Cancel)
            main.miFileNew.PerformClick()
            Assert.Null(main.ActiveMdiChild)
        End Using
    End Sub

    <Fact>
    Public Sub RecentFilesKeepTheNewestTenWithoutDuplicates()
        ' Twelve distinct paths go in, more than the list keeps, so the oldest ones must be
        ' dropped.
        For i As Integer = 1 To 12
            RecentFiles.addRecentFile("/labels/label" & i & ".mdxl")
        Next
        ' label5 is already in the list; adding it again moves it to the front instead of making a
        ' second entry, so label12 drops to index 2 and the count stays at the cap.
        RecentFiles.addRecentFile("/labels/label5.mdxl")
        Dim files = RecentFiles.getRecentFiles()
        Assert.Equal(RecentFiles.maxSavedRecentDocuments, files.Count)
        Assert.Equal("/labels/label5.mdxl", files(1))
        Assert.Equal("/labels/label12.mdxl", files(2))
        Assert.Equal(1, files.Cast(Of String)().Count(Function(f) f = "/labels/label5.mdxl"))
        Assert.DoesNotContain("/labels/label2.mdxl", files.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub ZoomStopsExactlyAtItsLimits()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            ' Each command turns itself off at its limit, so the loop ends exactly there and
            ' cannot step past it.
            Do While main.miViewZoomIn.Enabled
                main.miViewZoomIn.PerformClick()
            Loop
            Assert.Equal(16.0F, doc.DesignSpace1.Zoom)
            Assert.Equal("Zoom: 1600%", doc.sbPnlZoom.Text)
            ' The expected width is 16 × 96 × 4 = 6144 pixels, so the canvas must grow in step
            ' with the zoom factor.
            Assert.Equal(CInt(16 * 96 * 4), doc.DesignSpace1.LabelComponent1.DDCanvas1.Width)
            Do While main.miViewZoomOut.Enabled
                main.miViewZoomOut.PerformClick()
            Loop
            Assert.Equal(0.1F, doc.DesignSpace1.Zoom)
            Assert.Equal("Zoom: 10%", doc.sbPnlZoom.Text)
            ' At the lowest zoom, zooming in must be possible again.
            Assert.True(main.miViewZoomIn.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub LabelFileOnTheCommandLineOpensWithoutTheWizard()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "commandline.mdxl")
        ' The label is saved and its window disposed first, so the second window must read the
        ' label from disk.
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            doc.fileName = path
            doc.save()
        End Using
        ' No dialog answer is queued before this constructor, unlike newMainWindow, so the test
        ' can only finish if a path on the command line skips the start-up wizard.
        Using main As New frmMidaDexMain(path)
            Assert.Equal("commandline.mdxl", main.ActiveMdiChild.Text)
            Assert.NotNull(CType(main.ActiveMdiChild, frmMidaDexDocument).DesignSpace1)
        End Using
    End Sub

    <Fact>
    Public Sub WindowCommandsLayOutTheDocumentsAndTheNextActiveOneShowsTheRibbonControls()
        Using main = newMainWindow()
            ' Each newLabel call queues its own stock dialog answer, giving three child documents.
            Dim docs = {newLabel(main), newLabel(main), newLabel(main)}
            main.miWindowCascade.PerformClick()
            Assert.True(docs.All(Function(d) d.WindowState = FormWindowState.Normal))
            main.miWindowTileVertically.PerformClick()
            ' Tiling vertically puts the three documents side by side: one shared top edge and
            ' three different left edges.
            Assert.Equal(1, docs.Select(Function(d) d.Top).Distinct().Count())
            Assert.Equal(3, docs.Select(Function(d) d.Left).Distinct().Count())
            ' The active document is maximized before it is closed, so the next document to become
            ' active is checked in that state.
            main.ActiveMdiChild.WindowState = FormWindowState.Maximized
            Dim closing = main.ActiveMdiChild
            main.activeDocument_Close.PerformClick()
            Assert.NotSame(closing, main.ActiveMdiChild)
            ' After the active document changes, the label number box must still be on the ribbon.
            Assert.True(main.Ribbon1.Controls.Contains(main.activeDocumentLabelNumber_NumericUpDown))
            ' Hiding and then showing again must put the box back on the ribbon and make it
            ' visible.
            main.hideLabelNumberControls()
            main.showLabelNumberControls()
            Assert.True(main.Ribbon1.Controls.Contains(main.activeDocumentLabelNumber_NumericUpDown))
            Assert.True(main.activeDocumentLabelNumber_NumericUpDown.Visible)
        End Using
    End Sub

End Class
