Imports System.Data

Public Class DataSetTests

    ''' <summary>
    ''' A shown main window's new label (the label stock dialog answered OK).
    ''' </summary>
    Private Shared Function newDocument(ByVal main As frmMidaDexMain) As frmMidaDexDocument
        main.Show()
        closeNext(DialogResult.OK)
        main.miFileNew.PerformClick()
        Return CType(main.ActiveMdiChild, frmMidaDexDocument)
    End Function

    ''' <summary>
    ''' Answers the next file dialog (a form on Mono) with path typed into its file name box, once
    ''' its file list shows path's folder (it opens there): Mono's folder reader thread fails when
    ''' the dialog closes sooner.
    ''' </summary>
    Private Shared Sub answerFileDialog(ByVal path As String)
        Dim folder As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = IO.Path.GetDirectoryName(path)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(d) d.Modal AndAlso d.Controls.OfType(Of ListView)().Any(Function(v) v.Items.Count > 0))
                                   If f Is Nothing Then Exit Sub
                                   timer.Dispose()
                                   Environment.CurrentDirectory = folder
                                   f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                               End Sub
        timer.Start()
    End Sub

    Private Shared Function csvFile(ByVal text As String) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        IO.File.WriteAllText(path, text)
        Return path
    End Function

    <Fact>
    Public Sub CreateDataSetOpensEditorOnFirstEntryAndRowsSetLabelCount()
        Using main = newMainWindow()
            Dim doc = newDocument(main)
            Dim label = doc.DesignSpace1.LabelComponent1
            main.miToolsDataSetsCreateExternalData.PerformClick()
            Dim editor = main.MdiChildren.OfType(Of frmExternalDataEditor)().Single()
            Assert.Same(label.ExternalDataSet(1), editor.Data)
            Dim table As DataTable = editor.Data.linkedDataTable
            Assert.Equal("Field1", table.Columns(0).ColumnName)
            editor.txtColumnName.Text = "Name"
            editor.btnRenameColumn.PerformClick()
            table.Rows.Add("Ann")
            table.Rows.Add("Bob")
            editor.Close()
            Assert.Equal(2, label.labelCount)
            Assert.Equal(2D, doc.nudCurrentLabelNumber.Maximum)
            doc.nudCurrentLabelNumber.Value = 2
            Assert.Equal("To Bob", label.replaceFields("To [Name]", label.currentRecord))
            Assert.Equal("Edit Embedded Data Set", main.miToolsDataSetsCreateExternalData.Text)
            doc.DesignSpace1.isChanged = False
        End Using
    End Sub

    <Fact>
    Public Sub LinkedCsvShowsRefreshAndSyncRereadsIt()
        Dim path As String = csvFile("Name,Code" & vbLf & "Ann,1" & vbLf & """Bob, Jr."",2" & vbLf & "Cid,3" & vbLf)
        Using main = newMainWindow()
            Dim doc = newDocument(main)
            Dim label = doc.DesignSpace1.LabelComponent1
            answerFileDialog(path)
            main.miToolsDataSetsLinkExternalData.PerformClick()
            Assert.Equal(LinkedData.ExternalDataTypes.TextFile, label.ExternalDataSet(1).ExternalDataType)
            Assert.Equal(3, label.labelCount)
            Assert.Equal("Bob, Jr. 2", label.replaceFields("[Name] [Code]", 2))
            Assert.True(main.ribButDataSetsSync.Visible)
            Assert.True(main.tbDBRefresh.Visible)
            IO.File.WriteAllText(path, "Name,Code" & vbLf & "Dan,4" & vbLf)
            click(main.ribButDataSetsSync)
            Assert.Equal(1, label.labelCount)
            Assert.Equal("Dan", label.replaceFields("[Name]", 1))
            Assert.Equal(1D, doc.nudCurrentLabelNumber.Maximum)
            doc.DesignSpace1.isChanged = False
        End Using
        IO.File.Delete(path)
    End Sub

    ''' <summary>
    ''' Create on a linked set asks: No opens it read-only, Yes embeds it (rows kept) and opens it editable.
    ''' </summary>
    <Fact>
    Public Sub CreateOnLinkedSetOpensReadOnlyOrEmbedsIt()
        Dim path As String = csvFile("Name" & vbLf & "Ann" & vbLf & "Bob" & vbLf)
        Using main = newMainWindow()
            Dim doc = newDocument(main)
            Dim data As LinkedData
            answerFileDialog(path)
            main.miToolsDataSetsLinkExternalData.PerformClick()
            closeNext(DialogResult.No)
            main.miToolsDataSetsCreateExternalData.PerformClick()
            Dim editor = main.MdiChildren.OfType(Of frmExternalDataEditor)().Single()
            Assert.True(editor.DataGrid1.ReadOnly)
            Assert.False(editor.btnAddColumn.Enabled)
            editor.Close()
            data = doc.DesignSpace1.LabelComponent1.ExternalDataSet(1)
            Assert.Equal(LinkedData.ExternalDataTypes.TextFile, data.ExternalDataType)

            closeNext(DialogResult.Yes)
            main.miToolsDataSetsCreateExternalData.PerformClick()
            editor = main.MdiChildren.OfType(Of frmExternalDataEditor)().Single()
            Assert.False(editor.DataGrid1.ReadOnly)
            Assert.Equal(LinkedData.ExternalDataTypes.Embedded, data.ExternalDataType)
            Assert.Equal(2, data.linkedDataTable.Rows.Count)
            Assert.False(main.ribButDataSetsSync.Visible)
            editor.Close()
            doc.DesignSpace1.isChanged = False
        End Using
        IO.File.Delete(path)
    End Sub

    ''' <summary>
    ''' The label file keeps embedded rows and a linked file's path (read again on open).
    ''' </summary>
    <Fact>
    Public Sub LabelFileKeepsEmbeddedRowsAndLinkedPath()
        Dim csv As String = csvFile("Code" & vbLf & "7" & vbLf)
        Dim file As String = IO.Path.ChangeExtension(csv, ".mdxl")
        Dim space As New DesignSpace()
        Dim embedded As New LinkedData()
        embedded.linkedDataTable = New DataTable("Data")
        embedded.linkedDataTable.Columns.Add("Name")
        embedded.linkedDataTable.Rows.Add("A <&> ""B""")
        space.LabelComponent1.ExternalDataSet = New LinkedDataSet()
        space.LabelComponent1.ExternalDataSet.takeIn(embedded)
        space.LabelComponent1.ExternalDataSet.takeIn(New LinkedData(csv))
        space.saveToFile(file)
        Dim opened As New DesignSpace()
        opened.loadFromFile(file)
        Dim label = opened.LabelComponent1
        Assert.Equal(LinkedData.ExternalDataTypes.Embedded, label.ExternalDataSet(1).ExternalDataType)
        Assert.Equal(csv, label.ExternalDataSet(2).fileName)
        Assert.Null(label.ExternalDataSet(3))
        Assert.Equal("A <&> ""B"" 7", label.replaceFields("[Name] [Code]", 1))
        label.ExternalDataSet = Nothing
        opened.saveToFile(file)
        opened.loadFromFile(file)
        Assert.Null(opened.LabelComponent1.ExternalDataSet)
        IO.File.Delete(file)
        IO.File.Delete(csv)
    End Sub

End Class
