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
    ''' File > New on the main window, the label stock dialog answered with OK after change (if
    ''' given) has set its boxes. Returns the new document.
    ''' </summary>
    Public Function newLabel(ByVal main As MidaDex.frmMidaDexMain, Optional ByVal change As Action(Of MidaDex.frmLabelStock) = Nothing) As MidaDex.frmMidaDexDocument
        answerNext(Sub(f)
                       If change IsNot Nothing Then change(CType(f, MidaDex.frmLabelStock))
                       f.DialogResult = DialogResult.OK
                   End Sub)
        main.miFileNew.PerformClick()
        Return CType(main.ActiveMdiChild, MidaDex.frmMidaDexDocument)
    End Function

    ''' <summary>
    ''' Runs action and closes each form of type T that shows meanwhile (none may show); returns
    ''' how many there were.
    ''' </summary>
    Public Function closeWhile(Of T As Form)(ByVal action As Action) As Integer
        Dim closed As New List(Of T)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each f As T In Application.OpenForms.OfType(Of T)().Except(closed).ToList()
                                           closed.Add(f)
                                           f.Close()
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return closed.Count
    End Function

    ''' <summary>
    ''' Answers the next file dialog (a form on Mono) as a person does: once its folder reader
    ''' thread is done (the dialog fails when closed sooner), types path as the file name and
    ''' presses OK.
    ''' </summary>
    Public Sub answerFileDialog(ByVal path As String)
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim timer As New Timer With {.Interval = 100}
        Dim listed As Boolean = False
        AddHandler timer.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(d) d.Modal AndAlso d.Controls.OfType(Of ListView)().Any())
                                   If f Is Nothing Then Exit Sub
                                   Dim view As ListView = f.Controls.OfType(Of ListView)().First()
                                   Dim vfs As Object = view.GetType().GetField("vfs", flags).GetValue(view)
                                   Dim reader As Threading.Thread = vfs.GetType().GetField("worker", flags).GetValue(vfs)
                                   If reader Is Nothing OrElse reader.IsAlive Then Exit Sub
                                   If Not listed Then listed = True : Exit Sub
                                   timer.Dispose()
                                   f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                   CType(f.AcceptButton, Button).PerformClick()
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Clicks a ribbon item as a user would.
    ''' </summary>
    Public Sub click(ByVal item As Object)
        item.PerformClick()
    End Sub

End Module
