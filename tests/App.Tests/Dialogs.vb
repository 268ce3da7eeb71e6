Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helpers: answer the next modal dialog from a timer, and reach private handlers.
''' </summary>
Public Module Dialogs

    ''' <summary>
    ''' When the next modal form opens, runs answer on it (for example closing it with a
    ''' DialogResult). Call before the code that shows the dialog.
    ''' </summary>
    Public Sub answerNext(ByVal answer As Action(Of Form))
        Dim known As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not known.Contains(f))
                                   If dialog Is Nothing Then Exit Sub
                                   timer.Stop()
                                   timer.Dispose()
                                   answer(dialog)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Closes the next modal dialog with the given result.
    ''' </summary>
    Public Sub closeNext(ByVal result As DialogResult)
        answerNext(Sub(f) f.DialogResult = result)
    End Sub

    ''' <summary>
    ''' A main window as the program makes it, with the start-up wizard cancelled.
    ''' </summary>
    Public Function newMainWindow() As MidaDex.frmMidaDexMain
        closeNext(DialogResult.Cancel)
        Return New MidaDex.frmMidaDexMain("")
    End Function

    ''' <summary>
    ''' A new label document in main, made as File > New makes it (label stock dialog: OK).
    ''' </summary>
    Public Function newDocument(ByVal main As MidaDex.frmMidaDexMain) As MidaDex.frmMidaDexDocument
        Dim doc As New MidaDex.frmMidaDexDocument With {.MdiParent = main}
        closeNext(DialogResult.OK)
        Dim wizard As New MidaDex.NewDocumentWizard(doc)
        Return doc
    End Function

    ''' <summary>
    ''' Runs action and closes each form of type T that shows meanwhile (none may show).
    ''' </summary>
    Public Sub closeWhile(Of T As Form)(ByVal action As Action)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each f As T In Application.OpenForms.OfType(Of T)().ToList()
                                           f.Close()
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
    End Sub

    ''' <summary>
    ''' Answers the next file dialog as a person does: types path as the file name, presses OK.
    ''' </summary>
    Public Sub answerFileDialog(ByVal path As String)
        answerNext(Sub(f)
                       f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                       CType(f.AcceptButton, Button).PerformClick()
                   End Sub)
    End Sub

    ''' <summary>
    ''' Clicks a ribbon item as a user would.
    ''' </summary>
    Public Sub click(ByVal item As Object)
        item.PerformClick()
    End Sub

End Module
