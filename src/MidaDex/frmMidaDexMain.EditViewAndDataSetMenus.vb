' Routes the main window's Edit, View and data-set commands to the document window that is
' currently active. Classic menu items and ribbon buttons share one handler per command. Each
' handler first checks that ActiveMdiChild is a frmMidaDexDocument. It then calls that document's
' DesignSpace1, or the canvas reached through DesignSpace1.LabelComponent1.DDCanvas1; with any
' other active child, or none, the command does nothing or clears the menu state. Copy and paste
' share the form-level globalxmlClipboard, so content copied in one document can be pasted into
' another, and the View and Tools tabs rebuild their check marks and visibility from the active
' document each time they are shown.
Namespace MidaDex
Partial Public Class frmMidaDexMain
    Inherits System.Windows.Forms.RibbonForm

#Region "Members"
    ''' <summary>
    ''' Holds the XML returned by the last copy. It lives on the main form rather than on a
    ''' document, so it survives switching documents and is read by every later paste until the next
    ''' copy replaces it. It is Nothing until the first copy, which is why paste tests it.
    ''' </summary>
    Public globalxmlClipboard As System.Xml.XmlNode

#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Rotates the selection on the active document's canvas by angle_90. One handler serves both
    ''' the ribbon button and the menu item in its Handles list, so the two always behave the same.
    ''' </summary>
    Private Sub miEditRotateClockwise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButRotateRight.Click, miEditRotateClockwise.Click
        ' Any runtime error below jumps to errHand, which reports it through Debugger.errorOut
        ' under this handler's name instead of letting it escape the click event.
        On Error GoTo errHand
        ' With no child window open there is nothing to act on, so the command silently does
        ' nothing.
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        ' Other MDI children, such as frmExternalDataEditor windows, share this menu and ribbon;
        ' the type test keeps the command from reaching a form that has no design canvas.
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            oChild.DesignSpace1.LabelComponent1.DDCanvas1.rotateSelected(RotationAngles.angle_90)
        Else
        End If
        Exit Sub
' The Exit Sub just above keeps normal flow from falling into this label, so only a raised error
' lands here.
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditRotateClockwise_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Counter-clockwise counterpart of the rotate handler above, with the same guards and error
    ''' reporting.
    ''' </summary>
    Private Sub miEditRotateCounterClockwise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButRotateLeft.Click, miEditRotateCounterClockwise.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            ' Counter-clockwise rotation passes angle_270 to the same rotateSelected call rather
            ' than using a separate method.
            oChild.DesignSpace1.LabelComponent1.DDCanvas1.rotateSelected(RotationAngles.angle_270)
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditRotateCounterClockwise_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' The ordering handlers each forward to one canvas method and leave the empty-selection case
    ''' to that method. The align handlers, by contrast, test the selection count first.
    ''' </summary>
    Private Sub miOrderBringFront_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButBringFront.Click, ribButBringFront_dropdown.Click, miOrderBringFront.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            oChild.DesignSpace1.LabelComponent1.DDCanvas1.bringSelectedToFront()
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miOrderBringFront_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Send to back answers the ribbon button, its dropdown entry and the menu item, like bring to
    ''' front.
    ''' </summary>
    Private Sub miEditOrderSendBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButSendBack.Click, ribButSendBack_dropdown.Click, miEditOrderSendBack.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            oChild.DesignSpace1.LabelComponent1.DDCanvas1.sendSelectedToBack()
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditOrderSendBack_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Bring forward and send backward are wired only to ribbon buttons and their dropdown entries.
    ''' No menu item is listed in their Handles clauses.
    ''' </summary>
    Private Sub miOrderBringForeward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButBringForward.Click, ribButBringForward_dropdown.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            oChild.DesignSpace1.LabelComponent1.DDCanvas1.bringSelectedForeward()
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miOrderBringForeward_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Backward counterpart of the bring-forward handler, calling sendSelectedBackward on the
    ''' active canvas.
    ''' </summary>
    Private Sub miEditOrderSendBackward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButSendBackward.Click, ribButSendBackward_dropdown.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            oChild.DesignSpace1.LabelComponent1.DDCanvas1.sendSelectedBackward()
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditOrderSendBackward_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Aligns the selected components' top edges to the primary selected component, which serves as
    ''' the fixed reference for the whole group.
    ''' </summary>
    Private Sub miEditAlignHorizontalTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButAlignTop_dropdown.Click, miEditAlignHorizontalTop.Click, ribButAlignTop.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            ' getPrimarySelectedComponent is called only when at least one component is selected,
            ' so this handler never asks the canvas to align to an empty selection.
            If oChild.DesignSpace1.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 0 Then
                oChild.DesignSpace1.LabelComponent1.DDCanvas1.alignHorizontalTopto(oChild.DesignSpace1.LabelComponent1.DDCanvas1.getPrimarySelectedComponent)
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditAlignHorizontalTop_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Same pattern as top alignment: the primary selected component is passed to
    ''' alignHorizontalMiddleto.
    ''' </summary>
    Private Sub miEditAlignHorizontalMiddle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButAlignMiddle_dropdown.Click, miEditAlignHorizontalMiddle.Click, ribButAlignMiddle.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            If oChild.DesignSpace1.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 0 Then
                oChild.DesignSpace1.LabelComponent1.DDCanvas1.alignHorizontalMiddleto(oChild.DesignSpace1.LabelComponent1.DDCanvas1.getPrimarySelectedComponent)
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditAlignHorizontalMiddle_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Bottom alignment, again using the primary selected component as the reference and skipping
    ''' an empty selection.
    ''' </summary>
    Private Sub miEditAlignHorizontalBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButAlignBottom_dropdown.Click, miEditAlignHorizontalBottom.Click, ribButAlignBottom.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            If oChild.DesignSpace1.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 0 Then
                oChild.DesignSpace1.LabelComponent1.DDCanvas1.alignHorizontalBottomto(oChild.DesignSpace1.LabelComponent1.DDCanvas1.getPrimarySelectedComponent)
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditAlignHorizontalBottom_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' The vertical handlers align left edges, centres and right edges. Like the horizontal ones,
    ''' each takes the primary selected component as the reference.
    ''' </summary>
    Private Sub miEditAlignVerticalLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButAlignLeft_dropdown.Click, miEditAlignVerticalLeft.Click, ribButAlignLeft.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            If oChild.DesignSpace1.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 0 Then
                oChild.DesignSpace1.LabelComponent1.DDCanvas1.alignVerticalLeftto(oChild.DesignSpace1.LabelComponent1.DDCanvas1.getPrimarySelectedComponent)
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditAlignVerticalLeft_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' The ribbon's Center button and its dropdown entry map to alignVerticalMiddleto, the same
    ''' method as the Vertical Middle menu item.
    ''' </summary>
    Private Sub miEditAlignVerticalMiddle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButAlignCenter_dropdown.Click, miEditAlignVerticalMiddle.Click, ribButAlignCenter.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            If oChild.DesignSpace1.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 0 Then
                oChild.DesignSpace1.LabelComponent1.DDCanvas1.alignVerticalMiddleto(oChild.DesignSpace1.LabelComponent1.DDCanvas1.getPrimarySelectedComponent)
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditAlignVerticalMiddle_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Right-edge alignment, following the same reference rule and the same selection guard as the
    ''' other alignment handlers.
    ''' </summary>
    Private Sub miEditAlignVerticalRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButAlignRight_dropdown.Click, miEditAlignVerticalRight.Click, ribButAlignRight.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            If oChild.DesignSpace1.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 0 Then
                oChild.DesignSpace1.LabelComponent1.DDCanvas1.alignVerticalRightto(oChild.DesignSpace1.LabelComponent1.DDCanvas1.getPrimarySelectedComponent)
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditAlignVerticalRight_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Centre alignment answers only the dropdown entry and the menu item. No plain ribbon button
    ''' appears in its Handles list.
    ''' </summary>
    Private Sub miEditAlignCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButAlignBoth_dropdown.Click, miEditAlignCenter.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            If oChild.DesignSpace1.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 0 Then
                oChild.DesignSpace1.LabelComponent1.DDCanvas1.alignCenterto(oChild.DesignSpace1.LabelComponent1.DDCanvas1.getPrimarySelectedComponent)
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditAlignCenter_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Distributes the selected components horizontally on the active canvas.
    ''' </summary>
    Private Sub miEditSpacingHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButSpacingHorizontal.Click, miEditSpacingHorizontal.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            ' Spacing needs at least three selected components. With two, Count > 2 is False and
            ' nothing happens; with three, spaceHorizontal runs.
            If oChild.DesignSpace1.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 2 Then
                oChild.DesignSpace1.LabelComponent1.DDCanvas1.spaceHorizontal()
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditSpacingHorizontal_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Vertical counterpart, with the same minimum of three selected components.
    ''' </summary>
    Private Sub miEditSpacingVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButSpacingVertically.Click, miEditSpacingVertical.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            If oChild.DesignSpace1.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 2 Then
                oChild.DesignSpace1.LabelComponent1.DDCanvas1.spaceVertical()
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditSpacingHorizontal_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Selects every component on the active document's canvas through the canvas's own selectAll.
    ''' </summary>
    Private Sub miEditSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButSelectAll.Click, miEditSelectAll.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            oChild.DesignSpace1.LabelComponent1.DDCanvas1.selectAll()
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditSelectAll_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Copy replaces the shared clipboard only when something is selected. An empty selection
    ''' therefore leaves the previous copy available for paste.
    ''' </summary>
    Private Sub miEditCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButCopy.Click, miEditCopy.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            If oChild.DesignSpace1.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 0 Then
                ' The XmlNode returned by copy is stored in this form-level field, not on the
                ' system clipboard.
                globalxmlClipboard = oChild.DesignSpace1.LabelComponent1.DDCanvas1.copy
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditCopy_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Pastes the stored XML into whichever document is active now, which may be a different
    ''' document from the one it was copied from.
    ''' </summary>
    Private Sub miEditPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButPaste.Click, miEditPaste.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            ' Before any copy the field is Nothing; exiting here keeps paste from handing Nothing
            ' to the canvas.
            If globalxmlClipboard Is Nothing Then Exit Sub
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            ' globalxmlClipboard is not cleared after pasting, so repeated pastes pass the same
            ' node until the next copy.
            oChild.DesignSpace1.LabelComponent1.DDCanvas1.paste(globalxmlClipboard)
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditPaste_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Undo and redo go to DesignSpace1 rather than to the canvas. They also answer the
    ''' quick-access toolbar buttons.
    ''' </summary>
    Private Sub miEditUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButUndo.Click, miEditUndo.Click, ribButQuickAccessUndo.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            oChild.DesignSpace1.undo()
        Else

        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditUndo_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Redo mirrors undo: the same three kinds of control trigger it, and it calls
    ''' DesignSpace1.redo.
    ''' </summary>
    Private Sub miEditRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButRedo.Click, miEditRedo.Click, ribButQuickAccessRedo.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            oChild.DesignSpace1.redo()
        Else

        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditRedo_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Delete answers the menu item, a ribbon button and the ribbon panel's own click, all removing
    ''' the canvas selection.
    ''' </summary>
    Private Sub miEditDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miEditDelete.Click, ribButDelete.Click, ribPanelDelete.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            oChild.DesignSpace1.LabelComponent1.DDCanvas1.deleteSelected()
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditDelete_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Opens a property window for the primary selected component, or for the canvas itself when
    ''' nothing is selected.
    ''' </summary>
    Private Sub miEditProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButProperties.Click, miEditProperties.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            If oChild.DesignSpace1.LabelComponent1.DDCanvas1.selectedDDComponents.Count > 0 Then
                ' The window is opened through the component's DdSubComponent1 rather than through
                ' the component object itself.
                oChild.DesignSpace1.LabelComponent1.DDCanvas1.getPrimarySelectedComponent.DdSubComponent1.showPropertyWindow()
            Else
                ' With no selection, the canvas window is shown only while the canvas is visible;
                ' a hidden canvas makes the command do nothing.
                If Not oChild.DesignSpace1.LabelComponent1.DDCanvas1.Visible Then Exit Sub
                oChild.DesignSpace1.LabelComponent1.DDCanvas1.showPropertyWindow()
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miEditProperties_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Rebuilds the View menu and ribbon check marks from the active document.
    ''' Ribbon1_ActiveTabChanged also calls it directly with Nothing arguments, which works because
    ''' sender and e are never read.
    ''' </summary>
    Private Sub miView_Select(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miView.Select
        On Error GoTo errHand
        ' Both panels start hidden. Only the branch for a document window shows them again.
        ribPanelMeasurement.Visible = False
        ribPanelZoom2.Visible = False

        ' With no active child, every unit and grid check mark is cleared so that none of them
        ' reflects a closed document.
        If Me.ActiveMdiChild Is Nothing Then
            miViewUnitsInCentimeters.Checked = False
            miViewUnitsInInches.Checked = False
            miViewShowGridLines.Checked = False

            ribButMeasureInches.Checked = False
            ribButMeasureCM.Checked = False
            ribCbShowGridLines.Checked = False
            Exit Sub
        End If

        ' Only a design document gets the measurement and zoom panels shown again.
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            ribPanelMeasurement.Visible = True
            ribPanelZoom2.Visible = True

            Dim tempChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)

            ' The two units are exclusive: in both the menu and the ribbon, exactly one of inches
            ' or centimetres ends up checked.
            Select Case tempChild.DesignSpace1.units

                Case supportedUnits.inch
                    miViewUnitsInCentimeters.Checked = False
                    miViewUnitsInInches.Checked = True
                    ribButMeasureCM.Checked = False
                    ribButMeasureInches.Checked = True
                Case supportedUnits.cm
                    miViewUnitsInCentimeters.Checked = True
                    miViewUnitsInInches.Checked = False
                    ribButMeasureCM.Checked = True
                    ribButMeasureInches.Checked = False
                ' For any other unit value the message box appears and the unit check marks keep
                ' their earlier state. The grid-line check marks are still synced below.
                Case Else
                    MsgBox("Unsupported Units (frmMidaDexMain:miView_Select)", MsgBoxStyle.Critical)
            End Select

            ' The menu item is read from the canvas first, and the ribbon checkbox then copies the
            ' menu item, so the two stay equal.
            miViewShowGridLines.Checked = tempChild.DesignSpace1.LabelComponent1.DDCanvas1.showGridLines
            ribCbShowGridLines.Checked = miViewShowGridLines.Checked
            Exit Sub
        Else

            ' A non-document child, such as an editor window, gets the same cleared state as no
            ' child at all, and the panels stay hidden.
            miViewUnitsInCentimeters.Checked = False
            miViewUnitsInInches.Checked = False
            miViewShowGridLines.Checked = False

            ribButMeasureCM.Checked = False
            ribButMeasureInches.Checked = False
            ribCbShowGridLines.Checked = False
            Exit Sub
        End If

        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miView_Select", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Zooms the active document in, then refreshes the status-bar text and both zoom enable flags
    ''' from the resulting Zoom.
    ''' </summary>
    Private Sub miViewZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButZoomIn.Click, ribButZoomIn2.Click, miViewZoomIn.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim tempDoc As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            tempDoc.DesignSpace1.zoomIn()
            ' Zoom * 100 is converted to text in the current culture and split on that culture's
            ' decimal separator, and only the whole part is kept. For example, Zoom 0.125 gives
            ' 12.5, so the panel shows "Zoom: 12%".
            tempDoc.sbPnlZoom.Text = "Zoom: " & Split(tempDoc.DesignSpace1.Zoom * 100, System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)(0) & "%"

            ' A Zoom of exactly 16 turns zoomInEnabled off, and any other value turns it back on.
            If tempDoc.DesignSpace1.Zoom = 16 Then
                zoomInEnabled = False
            Else
                zoomInEnabled = True
            End If

            ' A Zoom of exactly 0.1F turns zoomOutEnabled off. Both flags are recomputed after
            ' every step, so zooming in re-enables zoom out and zooming out re-enables zoom in.
            If tempDoc.DesignSpace1.Zoom = 0.1F Then
                zoomOutEnabled = False
            Else
                zoomOutEnabled = True
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miViewZoomIn_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Mirror of the zoom-in handler: it calls zoomOut, then recomputes the same status text and
    ''' the same two limits.
    ''' </summary>
    Private Sub miViewZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ribButZoomOut.Click, ribButZoomOut2.Click, miViewZoomOut.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim tempDoc As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            ' After zoomOut the status text and flags are derived from the new Zoom, exactly as in
            ' the zoom-in handler.
            tempDoc.DesignSpace1.zoomOut()
            tempDoc.sbPnlZoom.Text = "Zoom: " & Split(tempDoc.DesignSpace1.Zoom * 100, System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator)(0) & "%"

            If tempDoc.DesignSpace1.Zoom = 16 Then
                zoomInEnabled = False
            Else
                zoomInEnabled = True
            End If

            If tempDoc.DesignSpace1.Zoom = 0.1F Then
                zoomOutEnabled = False
            Else
                zoomOutEnabled = True
            End If
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miViewZoomOut_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Switches the active document to inches. The menu and ribbon check marks are set here
    ''' directly instead of waiting for the next miView_Select.
    ''' </summary>
    Private Sub miViewUnitsInInches_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miViewUnitsInInches.Click, ribButMeasureInches.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            ' The menu item and the ribbon button are both updated, keeping the two sets of
            ' controls in agreement.
            miViewUnitsInInches.Checked = True
            miViewUnitsInCentimeters.Checked = False
            ribButMeasureInches.Checked = True
            ribButMeasureCM.Checked = False
            oChild.DesignSpace1.units = supportedUnits.inch
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miViewUnitsInInches_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Centimetre counterpart; its four check marks are the exact inverse of the inch handler's.
    ''' </summary>
    Private Sub miViewUnitsInCentimeters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miViewUnitsInCentimeters.Click, ribButMeasureCM.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            miViewUnitsInCentimeters.Checked = True
            miViewUnitsInInches.Checked = False
            ribButMeasureInches.Checked = False
            ribButMeasureCM.Checked = True
            oChild.DesignSpace1.units = supportedUnits.cm
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miViewUnitsInCentimeters_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' One handler serves the menu click as well as both the click and the check-change events of
    ''' the ribbon checkbox.
    ''' </summary>
    Private Sub miViewShowGridLines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miViewShowGridLines.Click, ribCbShowGridLines.CheckBoxCheckChanged, ribCbShowGridLines.Click
        On Error GoTo errHand
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim oChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)
            ' The toggled value is the menu item's check mark. The ribbon checkbox and the canvas
            ' both copy it instead of using their own state.
            miViewShowGridLines.Checked = Not miViewShowGridLines.Checked
            ribCbShowGridLines.Checked = miViewShowGridLines.Checked
            ' Example: the menu item is unchecked, a click checks it, the ribbon box becomes
            ' checked, and the canvas turns showGridLines on.
            oChild.DesignSpace1.LabelComponent1.DDCanvas1.showGridLines = miViewShowGridLines.Checked
        Else
        End If
        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miViewShowGridLines_Click", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Refreshes a tab's controls when it becomes active. The Tools tab rebuilds the data-set
    ''' options and the View tab rebuilds the unit and grid check marks; other tabs get no refresh.
    ''' </summary>
    Private Sub Ribbon1_ActiveTabChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ribbon1.ActiveTabChanged
        If Ribbon1.ActiveTab Is ribTabTools Then
            updateContextDependentDataSetOptions()
        ElseIf Ribbon1.ActiveTab Is ribTabView Then
            miView_Select(Nothing, Nothing)
        Else
        End If
    End Sub

    ''' <summary>
    ''' Selecting the classic Tools data-sets menu refreshes the same options as activating the
    ''' Tools tab.
    ''' </summary>
    Private Sub miToolsDataSets_Select(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miToolsDataSets.Select
        updateContextDependentDataSetOptions()
    End Sub

    ''' <summary>
    ''' Decides which data-set commands are shown, and how the create command is labelled, from the
    ''' open editor windows and the active document's ExternalDataSet. It is Public, so it can be
    ''' called from outside this form.
    ''' </summary>
    Public Sub updateContextDependentDataSetOptions()
        On Error GoTo errHand

        Dim showcreateOption As Boolean = True
        ' If any visible frmExternalDataEditor is among the MDI children, the create and link
        ' commands and the panel start hidden. A hidden editor window does not count.
        For Each oForm As Form In Me.MdiChildren
            If TypeOf oForm Is frmExternalDataEditor Then
                If oForm.Visible Then showcreateOption = False
            End If
        Next

        miToolsDataSetsCreateExternalData.Visible = showcreateOption
        miToolsDataSetsLinkExternalData.Visible = showcreateOption
        ribButDataSetsCreate.Visible = showcreateOption
        ribButDataSetsLink.Visible = showcreateOption
        ribPanelDatasets.Visible = showcreateOption

        ' With no active child there is no document to attach data to. Link, edit, manage and the
        ' whole panel are hidden, and the create label falls back to "Create Data Set".
        If Me.ActiveMdiChild Is Nothing Then
            miToolsDataSetsCreateExternalData.Text = "Create Data Set"
            ribButDataSetsEdit.Visible = False
            ribButDataSetsManage.Visible = False
            miToolsDataSetsLinkExternalData.Visible = False
            miToolsDataSetsEditDataSet.Visible = False
            miToolsDataSetsManageDataSets.Visible = False
            ribPanelDatasets.Visible = False
            Exit Sub
        End If

        ' For a document, the checks below read only entry 1 of ExternalDataSet.
        If TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim tempChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)

            With tempChild.DesignSpace1.LabelComponent1

                ' Edit starts hidden, and only the embedded branch below shows it.
                ribButDataSetsEdit.Visible = False

                ' Each test runs only when the ones before it failed, so later tests can
                ' dereference ExternalDataSet(1) and its linkedDataTable. A missing set, a missing
                ' entry, a missing table and non-embedded data all lead to the create label; only
                ' an embedded table switches to edit.
                If .ExternalDataSet Is Nothing Then
                    ribButDataSetsCreate.Visible = True
                    miToolsDataSetsCreateExternalData.Text = "Create Embedded Data Set"
                ElseIf .ExternalDataSet(1) Is Nothing Then
                    ribButDataSetsCreate.Visible = True
                    miToolsDataSetsCreateExternalData.Text = "Create Embedded Data Set"
                ElseIf .ExternalDataSet(1).linkedDataTable Is Nothing Then
                    ribButDataSetsCreate.Visible = True
                    miToolsDataSetsCreateExternalData.Text = "Create Embedded Data Set"
                ElseIf Not .ExternalDataSet(1).ExternalDataType = LinkedData.ExternalDataTypes.Embedded Then
                    ribButDataSetsCreate.Visible = True
                    miToolsDataSetsCreateExternalData.Text = "Create Embedded Data Set"
                ElseIf .ExternalDataSet(1).ExternalDataType = LinkedData.ExternalDataTypes.Embedded Then
                    ribButDataSetsCreate.Visible = False
                    ribButDataSetsEdit.Visible = True
                    miToolsDataSetsCreateExternalData.Text = "Edit Embedded Data Set"
                End If

                ' The panel stays visible while any one of create, edit or link is shown. Link
                ' visibility still comes from the editor check at the top.
                If ribButDataSetsCreate.Visible = False And ribButDataSetsEdit.Visible = False And ribButDataSetsLink.Visible = False Then
                    ribPanelDatasets.Visible = False
                Else
                    ribPanelDatasets.Visible = True
                End If

            End With

            ' updateDB_RefreshIcon runs only in the document branch, after the panel state has
            ' been settled.
            updateDB_RefreshIcon(tempChild)

            Exit Sub
        Else
            ' A non-document active child hides the create, edit and link controls and the dataset
            ' panel.
            miToolsDataSetsCreateExternalData.Text = "Create Data Set"
            miToolsDataSetsCreateExternalData.Visible = False
            ribButDataSetsCreate.Visible = False
            ribButDataSetsEdit.Visible = False
            ribButDataSetsLink.Visible = False
            ribPanelDatasets.Visible = False
            miToolsDataSetsLinkExternalData.Visible = False
        End If

        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:updateContxtDependentDataSetOptions", False, True, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Opens an editor window for the active document's data set: read-only when the data is
    ''' linked, editable when it is embedded.
    ''' </summary>
    Private Sub miToolsDataSetsEditExternalData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miToolsDataSetsEditDataSet.Click, ribButDataSetsEdit.Click
        On Error GoTo errHand

        ' When no document is active, including when no child is open at all (TypeOf on Nothing is
        ' False), a blank editor is opened with no data set attached.
        If Not TypeOf Me.ActiveMdiChild Is frmMidaDexDocument Then
            Dim createForm As New frmExternalDataEditor
            createForm.MdiParent = Me
            createForm.Show()
            Exit Sub
        End If

        Dim tempChild As frmMidaDexDocument = CType(Me.ActiveMdiChild, frmMidaDexDocument)

        With tempChild.DesignSpace1.LabelComponent1
            If .ExternalDataSet Is Nothing Then
                Dim oMsg As New frmErrorDisplay("miToolsDataSetsEditExternalData_Click", _
                "Attempt to edit external dataset when ExternalDataSet is Nothing.", String.Concat("miToolsDataSetsEditExternalData should be hidden by miToolsDataSets_Select when ExternalDataSet is Nothing.", vbNewLine, _
                                                String.Concat("Contact: ", Application.CompanyName)), "", "", True, False)
                oMsg.ShowDialog(Me)
                oMsg.Dispose()
            Else

                ' While the ribbon is shown, the document is first restored to Normal. If an
                ' editor is opened below, both are then maximised.
                If CType(tempChild.MdiParent, frmMidaDexMain).Ribbon1.Visible = True Then
                    tempChild.WindowState = System.Windows.Forms.FormWindowState.Normal
                End If

                ' Only entry 1 of ExternalDataSet is edited, the same entry that
                ' updateContextDependentDataSetOptions inspects.
                Dim tableIndex As Integer = 1

                ' A missing entry and a missing linkedDataTable each show the same error dialog,
                ' and neither opens an editor.
                If .ExternalDataSet(tableIndex) Is Nothing Then
                    Dim oMsg As New frmErrorDisplay("miToolsDataSetsEditExternalData_Click", _
                    "Error editing external embedded data set.", String.Concat("Attempt to edit external dataset when Table(1).linkedTable is Nothing.", vbNewLine, _
                    "miToolsDataSetsEditExternalData should be hidden by miToolsDataSets_Select when Table(tableIndex).linkedTable is Nothing..", vbNewLine, _
                                            String.Concat("Contact: ", Application.CompanyName)), "", "", True, False)
                    oMsg.ShowDialog(Me)
                    oMsg.Dispose()

                ElseIf .ExternalDataSet(tableIndex).linkedDataTable Is Nothing Then
                    Dim oMsg As New frmErrorDisplay("miToolsDataSetsEditExternalData_Click", _
                        "Error editing external embedded data set.", String.Concat("Attempt to edit external dataset when Table(1).linkedTable is Nothing.", vbNewLine, _
                                    "miToolsDataSetsEditExternalData should be hidden by miToolsDataSets_Select when Table(tableIndex).linkedTable is Nothing..", vbNewLine, _
                                    String.Concat("Contact: ", Application.CompanyName)), "", "", True, False)
                    oMsg.ShowDialog(Me)
                    oMsg.Dispose()
                Else

                    ' Linked data still opens in the editor, but after a warning message box and
                    ' with its grid set to ReadOnly.
                    If .ExternalDataSet(tableIndex).ExternalDataType <> LinkedData.ExternalDataTypes.Embedded Then
                        MsgBox("The external data used by this document is not embedded into the document" & Chr(13) & "Linked information can not be edited and will be displayed Read-Only.", MsgBoxStyle.OkOnly, "External Data Read-Only")

                        Dim createForm As New frmExternalDataEditor(.ExternalDataSet(tableIndex))
                        createForm.MdiParent = Me
                        createForm.DataGrid1.ReadOnly = True
                        createForm.Show()
                        ' In both branches the editor is passed to AttachASpawedForm after Show,
                        ' which ties it to this document.
                        tempChild.AttachASpawedForm(createForm)
                        If CType(tempChild.MdiParent, frmMidaDexMain).Ribbon1.Visible = True Then
                            tempChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                            createForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
                        End If
                    ElseIf .ExternalDataSet(tableIndex).ExternalDataType = LinkedData.ExternalDataTypes.Embedded Then
                        Dim createForm As New frmExternalDataEditor(.ExternalDataSet(tableIndex))
                        createForm.MdiParent = Me
                        createForm.Show()
                        tempChild.AttachASpawedForm(createForm)
                        If CType(tempChild.MdiParent, frmMidaDexMain).Ribbon1.Visible = True Then
                            tempChild.WindowState = System.Windows.Forms.FormWindowState.Maximized
                            createForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
                        End If
                    End If

                End If
            End If

        End With

        ' The refresh icon is updated for the document on every path that reaches this line,
        ' including the paths that only showed an error dialog.
        updateDB_RefreshIcon(tempChild)

        Exit Sub
errHand:
        Call Debugger.errorOut("frmMidaDexMain:miToolsDataSetsEditExternalData_Click", False, True, 0, Nothing)
    End Sub
#End Region

End Class
End Namespace
