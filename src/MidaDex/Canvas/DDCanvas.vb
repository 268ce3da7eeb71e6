Imports System.Xml

Namespace MidaDex
''' <summary>
''' The label area of a document: it draws the label and its items and handles the mouse.
''' </summary>
Public Class DDCanvas
    Inherits DDSubComponent

    Public selectedDDComponents As New Collection
    Public containedDDComponents As New Collection
    Public RenderingMethod As RenderingMethods = RenderingMethods.HighQuality
    Friend LabelComponent As LabelComponent
    Private mShowGridLines As Boolean

    Public Sub New(ByVal owner As LabelComponent)
        LabelComponent = owner
        Me.BackColor = Color.White
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public ReadOnly Property isClipboardFull() As Boolean
        Get
            Dim doc As Form = FindForm()
            Return doc IsNot Nothing AndAlso TypeOf doc.MdiParent Is frmMidaDexMain AndAlso CType(doc.MdiParent, frmMidaDexMain).globalxmlClipboard IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property canExecuteAnEvenSpacingOperation() As Boolean
        Get
            Return selectedDDComponents.Count >= 3
        End Get
    End Property

    Public Property showGridLines() As Boolean
        Get
            Return mShowGridLines
        End Get
        Set(ByVal value As Boolean)
            mShowGridLines = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Draws the label with its items showing the given record (1-based), its top left corner at
    ''' the origin of g, at pixelsPerInch. Used for the screen, printing and export.
    ''' </summary>
    Public Sub drawLabel(ByVal g As Graphics, ByVal pixelsPerInch As Single, ByVal record As Integer)
        With LabelComponent.PrintingLayout.LabelStockDefinition
            g.FillRectangle(Brushes.White, 0, 0, .LabelWidth * pixelsPerInch, .LabelHeight * pixelsPerInch)
        End With
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        drawLabel(e.Graphics, 96 * LabelComponent.DesignSpace.Zoom, LabelComponent.currentRecord)
    End Sub

    Public Overrides Sub showPropertyWindow()
        LabelComponent.PrintingLayout.LabelStockDefinition.ShowDialog(True, LabelComponent.DesignSpace.units, LabelComponent.PrintingLayout.printerName)
    End Sub

    Public Sub writeXml(ByVal parent As XmlElement)
        parent.AppendChild(parent.OwnerDocument.CreateElement("Items"))
    End Sub

    Public Sub readXml(ByVal parent As XmlElement)
        selectedDDComponents.Clear()
        containedDDComponents.Clear()
        Invalidate()
    End Sub

    Public Sub addText()
        Throw New NotImplementedException()
    End Sub

    Public Sub addImage()
        Throw New NotImplementedException()
    End Sub

    Public Sub addBarcode_Linear()
        Throw New NotImplementedException()
    End Sub

    Public Sub addLine()
        Throw New NotImplementedException()
    End Sub

    Public Sub addLine(ByVal angle As RotationAngles)
        Throw New NotImplementedException()
    End Sub

    Public Sub addShape(ByVal node As XmlNode, ByVal shape As DDShapes, ByVal flag As Boolean)
        Throw New NotImplementedException()
    End Sub

    Public Sub rotateSelected(ByVal angle As RotationAngles)
        Throw New NotImplementedException()
    End Sub

    Public Sub bringSelectedToFront()
        Throw New NotImplementedException()
    End Sub

    Public Sub sendSelectedToBack()
        Throw New NotImplementedException()
    End Sub

    Public Sub bringSelectedForeward()
        Throw New NotImplementedException()
    End Sub

    Public Sub sendSelectedBackward()
        Throw New NotImplementedException()
    End Sub

    Public Function getPrimarySelectedComponent() As DDComponent
        Throw New NotImplementedException()
    End Function

    Public Sub alignHorizontalTopto(ByVal primary As DDComponent)
        Throw New NotImplementedException()
    End Sub

    Public Sub alignHorizontalMiddleto(ByVal primary As DDComponent)
        Throw New NotImplementedException()
    End Sub

    Public Sub alignHorizontalBottomto(ByVal primary As DDComponent)
        Throw New NotImplementedException()
    End Sub

    Public Sub alignVerticalLeftto(ByVal primary As DDComponent)
        Throw New NotImplementedException()
    End Sub

    Public Sub alignVerticalMiddleto(ByVal primary As DDComponent)
        Throw New NotImplementedException()
    End Sub

    Public Sub alignVerticalRightto(ByVal primary As DDComponent)
        Throw New NotImplementedException()
    End Sub

    Public Sub alignCenterto(ByVal primary As DDComponent)
        Throw New NotImplementedException()
    End Sub

    Public Sub spaceHorizontal()
        Throw New NotImplementedException()
    End Sub

    Public Sub spaceVertical()
        Throw New NotImplementedException()
    End Sub

    Public Sub selectAll()
        Throw New NotImplementedException()
    End Sub

    Public Function copy() As XmlNode
        Throw New NotImplementedException()
    End Function

    Public Sub paste(ByVal node As XmlNode)
        Throw New NotImplementedException()
    End Sub

    Public Sub deleteSelected()
        Throw New NotImplementedException()
    End Sub

End Class
End Namespace
