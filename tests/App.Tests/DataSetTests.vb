Imports System.Data

Public Class DataSetTests

    ''' <summary>
    ''' Tools > Data Sets > Link External Data with path.
    ''' </summary>
    Private Shared Sub link(ByVal main As frmMidaDexMain, ByVal path As String)
        ' The path is queued for the file dialog before the link command opens it.
        answerFileDialog(path)
        main.miToolsDataSetsLinkExternalData.PerformClick()
    End Sub

    ''' <summary>
    ''' The label as drawn for the document's current label number (PNG bytes).
    ''' </summary>
    Private Shared Function shown(ByVal doc As frmMidaDexDocument) As String
        ' Draws the label's current record into a 400 x 200 bitmap at 96 dpi and returns the PNG
        ' as Base64, so two drawings can be compared as strings.
        Dim label As LabelComponent = doc.DesignSpace1.LabelComponent1
        Using bmp As New Bitmap(400, 200), g As Graphics = Graphics.FromImage(bmp), png As New IO.MemoryStream()
            label.DDCanvas1.drawLabel(g, 96, label.currentRecord)
            bmp.Save(png, Imaging.ImageFormat.Png)
            Return Convert.ToBase64String(png.ToArray())
        End Using
    End Function

    Private Shared Function csvFile(ByVal text As String) As String
        ' A new GUID name per call keeps files from different tests apart; each caller deletes its
        ' file.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        IO.File.WriteAllText(path, text)
        Return path
    End Function

    ''' <summary>
    ''' The label file then keeps the embedded rows and a linked file's path (read again on open).
    ''' </summary>
    <Fact>
    Public Sub CreateDataSetOpensEditorOnFirstEntryRowsSetLabelCountAndTheFileKeepsThem()
        ' One column, Code, with the single value 7, used later as a second, linked data set.
        Dim csv As String = csvFile("Code" & vbLf & "7" & vbLf)
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            Dim label = doc.DesignSpace1.LabelComponent1
            ' With no data set yet, Create makes an embedded set in slot 1 and opens an editor on
            ' that same object, whose table starts with one column named Field1.
            main.miToolsDataSetsCreateExternalData.PerformClick()
            Dim editor = main.MdiChildren.OfType(Of frmExternalDataEditor)().Single()
            Assert.Same(label.ExternalDataSet(1), editor.Data)
            Dim table As DataTable = editor.Data.linkedDataTable
            Assert.Equal("Field1", table.Columns(0).ColumnName)
            editor.txtColumnName.Text = "Name"
            editor.btnRenameColumn.PerformClick()
            ' Rows go straight into the table; closing the editor sets the label count and the
            ' upper limit of the label number spinner to the 2 rows.
            table.Rows.Add("Ann")
            table.Rows.Add("Bob")
            editor.Close()
            Assert.Equal(2, label.labelCount)
            Assert.Equal(2D, doc.nudCurrentLabelNumber.Maximum)
            doc.nudCurrentLabelNumber.Value = 2
            ' replaceFields takes its values from the current record, here record 2.
            Assert.Equal("To Bob", label.replaceFields("To [Name]", label.currentRecord))
            Assert.Equal("Edit Embedded Data Set", main.miToolsDataSetsCreateExternalData.Text)
            ' Linking while slot 1 is in use puts the CSV into slot 2, and slot 3 stays empty.
            link(main, csv)
            ' The label file sits next to the CSV, with the .mdxl extension.
            doc.fileName = IO.Path.ChangeExtension(csv, ".mdxl")
            doc.save()
            Dim opened As New frmMidaDexDocument With {.MdiParent = main}
            Assert.True(opened.openFromFile(doc.fileName))
            label = opened.DesignSpace1.LabelComponent1
            Assert.Equal(LinkedData.ExternalDataTypes.Embedded, label.ExternalDataSet(1).ExternalDataType)
            Assert.Equal(csv, label.ExternalDataSet(2).fileName)
            Assert.Null(label.ExternalDataSet(3))
            ' After reopening, record 1 takes Name from the embedded rows and Code from the reread
            ' CSV.
            Assert.Equal("Ann 7", label.replaceFields("[Name] [Code]", 1))
            IO.File.Delete(doc.fileName)
        End Using
        IO.File.Delete(csv)
    End Sub

    <Fact>
    Public Sub LinkedCsvShowsRefreshAndSyncRereadsIt()
        ' The second row's quoted name contains a comma; three data rows make three labels, and
        ' the quotes are removed on reading.
        Dim path As String = csvFile("Name,Code" & vbLf & "Ann,1" & vbLf & """Bob, Jr."",2" & vbLf & "Cid,3" & vbLf)
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            Dim label = doc.DesignSpace1.LabelComponent1
            link(main, path)
            Assert.Equal(LinkedData.ExternalDataTypes.TextFile, label.ExternalDataSet(1).ExternalDataType)
            Assert.Equal(3, label.labelCount)
            Assert.Equal("Bob, Jr. 2", label.replaceFields("[Name] [Code]", 2))
            Assert.True(main.ribButDataSetsSync.Visible)
            Assert.True(main.tbDBRefresh.Visible)
            IO.File.WriteAllText(path, "Name,Code" & vbLf & "Dan,4" & vbLf)
            ' Sync rereads the changed file: one row is left, so the label count and the spinner
            ' maximum both become 1.
            click(main.ribButDataSetsSync)
            Assert.Equal(1, label.labelCount)
            Assert.Equal("Dan", label.replaceFields("[Name]", 1))
            Assert.Equal(1D, doc.nudCurrentLabelNumber.Maximum)
            ' An empty file is a table without rows.
            IO.File.WriteAllText(path, "")
            click(main.ribButDataSetsSync)
            Assert.Equal(0, label.ExternalDataSet(1).linkedDataTable.Rows.Count)
        End Using
        IO.File.Delete(path)
    End Sub

    ''' <summary>
    ''' Create on a linked set asks: Cancel opens nothing, No opens it read-only, Yes embeds it
    ''' (rows kept) and opens it editable.
    ''' </summary>
    <Fact>
    Public Sub CreateOnLinkedSetOpensReadOnlyOrEmbedsIt()
        ' The question is answered in advance through closeNext before each Create click.
        Dim path As String = csvFile("Name" & vbLf & "Ann" & vbLf & "Bob" & vbLf)
        Using main = newMainWindow()
            Dim doc = newLabel(main)
            Dim data As LinkedData
            link(main, path)
            closeNext(DialogResult.Cancel)
            Assert.Equal(0, closeWhile(Of frmErrorDisplay)(Sub() main.miToolsDataSetsCreateExternalData.PerformClick()))
            Assert.Empty(main.MdiChildren.OfType(Of frmExternalDataEditor)())
            ' No opens the editor read-only, with adding columns disabled, and the set stays a
            ' linked text file.
            closeNext(DialogResult.No)
            main.miToolsDataSetsCreateExternalData.PerformClick()
            Dim editor = main.MdiChildren.OfType(Of frmExternalDataEditor)().Single()
            Assert.True(editor.DataGrid1.ReadOnly)
            Assert.False(editor.btnAddColumn.Enabled)
            editor.Close()
            data = doc.DesignSpace1.LabelComponent1.ExternalDataSet(1)
            Assert.Equal(LinkedData.ExternalDataTypes.TextFile, data.ExternalDataType)

            ' Yes turns the same LinkedData object into an embedded set with its 2 rows; with no
            ' linked file left, the Sync button is hidden.
            closeNext(DialogResult.Yes)
            main.miToolsDataSetsCreateExternalData.PerformClick()
            editor = main.MdiChildren.OfType(Of frmExternalDataEditor)().Single()
            Assert.False(editor.DataGrid1.ReadOnly)
            Assert.Equal(LinkedData.ExternalDataTypes.Embedded, data.ExternalDataType)
            Assert.Equal(2, data.linkedDataTable.Rows.Count)
            Assert.False(main.ribButDataSetsSync.Visible)
            editor.Close()
        End Using
        IO.File.Delete(path)
    End Sub

    ''' <summary>
    ''' Text and barcode items draw the current label number's values: [Name] on label 2 draws as
    ''' the text Bob, [Code] as the barcode B2.
    ''' </summary>
    <Fact>
    Public Sub ItemsShowTheValuesOfTheCurrentLabelNumber()
        ' Record 1's Name contains "[Code]" to check that values put in are not replaced a second
        ' time.
        Dim path As String = csvFile("Name,Code" & vbLf & "see [Code],A1" & vbLf & "Bob,B2" & vbLf)
        Using main = newMainWindow()
            ' A first label is opened in the classic view; changing the second label's number must
            ' leave the first label at 1.
            Dim first = newLabel(main)
            main.setClassicView()
            Dim doc = newLabel(main)
            link(main, path)
            main.miEditAddItemText.PerformClick()
            closeWhile(Of FreeForm.frmFreeStartup)(Sub() main.miEditAddItemBarcode.PerformClick())
            ' Item order follows insertion: the text first, then the barcode.
            Dim items = doc.DesignSpace1.LabelComponent1.DDCanvas1.containedDDComponents.Cast(Of DDComponent)().Select(Function(c) c.Item).ToList()
            Dim text = CType(items(0), DDText), barcode = CType(items(1), DDBarcode)
            text.Text = "[Name]"
            barcode.Barcode1.DataToEncode = "[Code]"
            doc.nudCurrentLabelNumber.Value = 2
            Assert.Equal(1D, first.nudCurrentLabelNumber.Value)
            ' The drawing of record 2 is kept; record 1 must draw differently, and once the
            ' literal values Bob and B2 are set it must draw the same as record 2.
            Dim label2 As String = shown(doc)
            doc.nudCurrentLabelNumber.Value = 1
            Assert.NotEqual(label2, shown(doc))
            ' The "[Code]" that came from record 1's Name stays as written.
            Assert.Equal("see [Code] / A1", doc.DesignSpace1.LabelComponent1.replaceFields("[Name] / [Code]", 1))
            text.Text = "Bob"
            barcode.Barcode1.DataToEncode = "B2"
            Assert.Equal(label2, shown(doc))
        End Using
        IO.File.Delete(path)
    End Sub

    ''' <summary>
    ''' The stand-alone editor (no label open) edits columns (a name in use is refused with a
    ''' message) and saves a CSV file that links back.
    ''' </summary>
    <Fact>
    Public Sub StandAloneEditorSavesCsvThatLinksBack()
        ' With no label open, Create opens the editor on its own data set.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        Using main = newMainWindow()
            main.miToolsDataSetsCreateExternalData.PerformClick()
            Dim editor = main.MdiChildren.OfType(Of frmExternalDataEditor)().Single()
            Dim table As DataTable = editor.Data.linkedDataTable
            ' Three columns are added after the default one, so the row below fills four columns.
            For Each name As String In {"Name", "Note", "Gone"}
                editor.txtColumnName.Text = name
                editor.btnAddColumn.PerformClick()
            Next
            table.Rows.Add("x", "Ann, Jr.", "say ""hi""", "y")
            ' DataGridCell takes a row and a column; column 3 ("Gone") and then column 0 (the
            ' default) are removed, leaving Name and Note.
            editor.DataGrid1.CurrentCell = New DataGridCell(0, 3)
            editor.btnRemoveColumn.PerformClick()
            editor.DataGrid1.CurrentCell = New DataGridCell(0, 0)
            editor.btnRemoveColumn.PerformClick()
            Dim warned As String = ""
            ' The refusal message is captured through its form's title and closed.
            answerNext(Sub(f)
                           warned = f.Text
                           f.Close()
                       End Sub)
            ' Renaming Note to Name, a name already in use, must be refused with a message whose
            ' title is the editor's title.
            editor.DataGrid1.CurrentCell = New DataGridCell(0, 1)
            editor.txtColumnName.Text = "Name"
            editor.btnRenameColumn.PerformClick()
            Assert.Equal(editor.Text, warned)
            answerFileDialog(path)
            editor.btnSaveAs.PerformClick()
            editor.Close()
        End Using
        ' Reading the saved file back as a linked set shows that the comma and the doubled quotes
        ' survive the CSV writing and reading.
        Dim linked As New LinkedData(path)
        Assert.Equal({"Name", "Note"}, linked.linkedDataTable.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
        Assert.Equal(New Object() {"Ann, Jr.", "say ""hi"""}, linked.linkedDataTable.Rows(0).ItemArray)
        IO.File.Delete(path)
    End Sub

End Class
