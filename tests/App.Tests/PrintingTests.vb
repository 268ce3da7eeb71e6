Imports System.Drawing.Printing
Imports MidaDex

''' <summary>
''' Each print test lays out a document and either captures its pages as bitmaps or counts jobs on
''' the PDF queue, so pages can be checked by sampling pixels at positions given in inches.
''' </summary>
Public Class PrintingTests

    ''' <summary>
    ''' Prints every page onto a black bitmap of 100 pixels per inch, where labels show white.
    ''' </summary>
    Private Class PageCatcher
        Inherits PrintController
        Public pages As New List(Of Bitmap)

        ''' <summary>
        ''' Print page bounds are in hundredths of an inch, so a 4 × 3 inch page gives a 400 × 300
        ''' bitmap; at 100 pixels per inch, one pixel is a hundredth of an inch.
        ''' </summary>
        Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
            pages.Add(New Bitmap(e.PageBounds.Width, e.PageBounds.Height))
            pages.Last().SetResolution(100, 100)
            Dim g As Graphics = Graphics.FromImage(pages.Last())
            g.Clear(Color.Black)
            Return g
        End Function
    End Class

    ''' <summary>
    ''' Swapping in the catcher as print controller means printing draws into bitmaps and no printer
    ''' is used.
    ''' </summary>
    Private Shared Function printPages(ByVal doc As frmMidaDexDocument) As List(Of Bitmap)
        Dim catcher As New PageCatcher()
        Dim document As PrintDocument = doc.DesignSpace1.LabelComponent1.PrintingLayout.makeDocument()
        document.PrintController = catcher
        document.Print()
        Return catcher.pages
    End Function

    ''' <summary>
    ''' True when a label covers the page at x, y inches.
    ''' </summary>
    Private Shared Function isLabelAt(ByVal page As Bitmap, ByVal x As Single, ByVal y As Single) As Boolean
        ' Inches become pixels at 100 per inch, so 0.55 becomes pixel 55; a red channel above 128
        ' counts as a white label on the black page.
        Return page.GetPixel(CInt(x * 100), CInt(y * 100)).R > 128
    End Function

    <Fact>
    Public Sub LabelsFillTheStockCellByCellThenANewPage()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            With doc.DesignSpace1.LabelComponent1
                With .PrintingLayout.LabelStockDefinition
                    ' With these values the columns start at 0.5 and 0.5 + 1 + 0.25 = 1.75 inches,
                    ' and the rows at 0.25, 0.25 + 0.5 + 0.125 = 0.875 and 1.5 inches.
                    .PageWidth = 4 : .PageHeight = 3 : .LabelWidth = 1 : .LabelHeight = 0.5F : .Columns = 2 : .Rows = 3
                    .LeftMargin = 0.5F : .TopMargin = 0.25F : .HorizontalGap = 0.25F : .VerticalGap = 0.125F
                End With
                Dim table As New DataTable()
                table.Columns.Add("N")
                ' Seven data rows are one more than the six cells on a page, so the seventh label
                ' needs a second page.
                For i = 1 To 7 : table.Rows.Add(i) : Next
                .ExternalDataSet = New LinkedDataSet()
                .ExternalDataSet(1).linkedDataTable = table
                .DDCanvas1.addShape(Nothing, DDShapes.Rectangle, False)
                With CType(.DDCanvas1.containedDDComponents(1).DdSubComponent1, DDShape)
                    ' Measured in inches from the cell corner, the rectangle in the last cell
                    ' (1.75, 1.5) covers x 2.25 to 2.5 and y 1.7 to 1.8.
                    .BackColor = Color.Black : .X = 0.5F : .Y = 0.2F : .W = 0.25F : .H = 0.1F
                End With
            End With
            Dim pages = printPages(doc)
            Assert.Equal(2, pages.Count)
            Assert.Equal(New Size(400, 300), pages(0).Size)
            ' Six cells: x 0.5 and 1.75, y 0.25, 0.875 and 1.5 inches.
            For Each x In {0.55F, 1.8F}
                ' Each probe is 0.05 inch inside a cell's top-left corner.
                For Each y In {0.3F, 0.925F, 1.55F}
                    Assert.True(isLabelAt(pages(0), x, y))
                Next
            Next
            ' The black rectangle item inside the last cell of the page.
            Assert.False(isLabelAt(pages(0), 2.35F, 1.75F))
            ' At 0.45 inch the probe lies in the left margin, before the first column.
            Assert.False(isLabelAt(pages(0), 0.45F, 0.3F))
            ' At 1.6 inch the probe lies in the horizontal gap, from 1.5 to 1.75.
            Assert.False(isLabelAt(pages(0), 1.6F, 0.3F))
            ' At 0.8 inch the probe lies in the vertical gap, from 0.75 to 0.875.
            Assert.False(isLabelAt(pages(0), 0.55F, 0.8F))
            ' At 2.1 inches the probe lies below the last row, which ends at 2.0.
            Assert.False(isLabelAt(pages(0), 0.55F, 2.1F))
            Assert.True(isLabelAt(pages(1), 0.55F, 0.3F))
            ' The second page holds only the seventh label, so its second cell stays empty.
            Assert.False(isLabelAt(pages(1), 1.8F, 0.3F))
        End Using
    End Sub

    ''' <summary>
    ''' The number of jobs the PDF queue has had.
    ''' </summary>
    Private Shared Function queueJobs() As Integer
        ' "-W all" lists completed jobs as well, so the count still grows after a job has already
        ' finished printing.
        Dim info As New Diagnostics.ProcessStartInfo("lpstat", "-W all -o PDF") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using lpstat As Diagnostics.Process = Diagnostics.Process.Start(info)
            ' Each job is one line of output; empty entries are dropped, so an empty queue counts
            ' as 0.
            Return lpstat.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length
        End Using
    End Function

    <Fact>
    Public Sub FilePrintSendsTheLabelToThePrinter()
        Using main = newMainWindow()
            newLabel(main)
            ' A text item and a rectangle give the page something to print.
            main.miEditAddItemText.PerformClick()
            main.miEditAddItemShapeRectangle.PerformClick()
            Dim jobs As Integer = queueJobs()
            main.miFilePrint.PerformClick()
            Assert.Equal(jobs + 1, queueJobs())
        End Using
    End Sub

    <Fact>
    Public Sub ConfiguredOffsetsShiftTheNextPrint()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            ' In centimetres, offsets of 2.54 and 1.27 are 1 and 0.5 inch, so the probe at (0.2,
            ' 0.55) should move to (1.2, 1.05).
            doc.DesignSpace1.units = PropertyPage.supportedUnits.centimeter
            Assert.True(isLabelAt(printPages(doc)(0), 0.2F, 0.55F))
            Dim chosen As String = ""
            answerNext(Sub(f)
                           Dim config = CType(f, frmPrinterConfig)
                           chosen = config.cbPrinter.Text
                           config.nudHorizontal.Value = 2.54D
                           config.nudVertical.Value = 1.27D
                           config.butOK.PerformClick()
                       End Sub)
            main.miToolsConfigurePrinter.PerformClick()
            Assert.Equal("PDF", chosen)
            Dim page = printPages(doc)(0)
            Assert.False(isLabelAt(page, 0.2F, 0.55F))
            Assert.True(isLabelAt(page, 1.2F, 1.05F))
            ' The offset is reset so that later prints in other tests are not shifted.
            printerOffset("PDF") = PointF.Empty
        End Using
    End Sub

    <Fact>
    Public Sub PreviewIsAMaximizedChildThatTheCloseButtonOrItsLabelCloses()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            main.miFilePrintPreview.PerformClick()
            Dim preview = Assert.IsType(Of PrintPreviewDialog)(main.ActiveMdiChild)
            Assert.Equal(FormWindowState.Maximized, preview.WindowState)
            ' The close-preview button is shown only while a preview is open.
            Assert.True(main.butClosePreview.Visible)
            main.butClosePreview.PerformClick()
            Assert.Same(doc, main.ActiveMdiChild)
            Assert.False(main.butClosePreview.Visible)
            main.miFilePrintPreview.PerformClick()
            preview = main.ActiveMdiChild
            ' The document is made active while its preview is still open, so File > Close works
            ' on the document and must also dispose of the preview without raising any error
            ' dialog.
            doc.Activate()
            Assert.Equal(0, closeWhile(Of frmErrorDisplay)(Sub() main.miFileClose.PerformClick()))
            Assert.True(preview.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub PrintCommandsNeedARunningScheduler()
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            ' At least one printer must be installed; otherwise the commands could be disabled for
            ' that reason and the check below would prove nothing.
            Assert.True(PrinterSettings.InstalledPrinters.Count > 0)
            ' A server address where no scheduler answers.
            Environment.SetEnvironmentVariable("CUPS_SERVER", "localhost:1")
            Try
                Assert.False(MidaDexApp.isSpoolerRuning())
                main.miFile.PerformSelect()
                main.UpdateMainMenuItemsAndToolBarButtons(True, doc)
                Assert.False(main.miFilePrint.Enabled Or main.miFilePrintPreview.Enabled Or main.miFilePrinterSelection.Enabled Or main.ribOrbMenuItemPrint.Enabled Or main.tbPrint.Enabled)
            Finally
                ' The variable is cleared in Finally, so the next steps and tests can reach the
                ' scheduler even if an assertion fails.
                Environment.SetEnvironmentVariable("CUPS_SERVER", Nothing)
            End Try
            ' With the scheduler reachable again, the same update must turn the print commands
            ' back on.
            main.miFile.PerformSelect()
            main.UpdateMainMenuItemsAndToolBarButtons(True, doc)
            Assert.True(main.miFilePrint.Enabled And main.tbPrint.Enabled)
        End Using
    End Sub

End Class
