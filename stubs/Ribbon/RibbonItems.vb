' Stand-in for the ribbon control library, written only from how the program uses it:
' the tabs, panels and items the Ribbon control draws, their collections, and the colour tables.
Imports System.Collections.ObjectModel
Imports System.Drawing

Namespace System.Windows.Forms

    Public Enum RibbonElementSizeMode
        None
        Compact
        Medium
        Large
    End Enum

    Public Enum RibbonArrowDirection
        Down
        Left
    End Enum

    Public Enum RibbonButtonStyle
        Normal
        DropDown
        SplitDropDown
    End Enum

    ''' <summary>
    ''' Everything the ribbon holds. Up is the object whose collection holds this one (ending at the
    ''' Ribbon), so a change anywhere repaints the ribbon it belongs to.
    ''' </summary>
    Public MustInherit Class RibbonObject
        Friend Up As Object
        Friend List As IEnumerable
        Private _text As String = ""
        Private _visible As Boolean = True

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "") : Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value : Changed()
            End Set
        End Property

        Friend Sub Changed()
            Dim o As Object = Up
            Do While TypeOf o Is RibbonObject
                o = DirectCast(o, RibbonObject).Up
            Loop
            If TypeOf o Is Ribbon Then DirectCast(o, Ribbon).Invalidate()
        End Sub
    End Class

    ''' <summary>A list that tells its items who holds them and repaints the ribbon when it changes.</summary>
    Public Class RibbonCollection(Of T As RibbonObject)
        Inherits Collection(Of T)
        Private ReadOnly owner As Object

        Friend Sub New(owner As Object)
            Me.owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            item.Up = owner : item.List = Me : item.Changed()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            item.Changed() : item.Up = Nothing : item.List = Nothing
        End Sub

        Protected Overrides Sub ClearItems()
            Do While Count > 0
                RemoveItem(Count - 1)
            Loop
        End Sub
    End Class

    Public Class RibbonTab
        Inherits RibbonObject
        Public Event ActiveChanged As EventHandler
        Public ReadOnly Property Panels As RibbonCollection(Of RibbonPanel)

        Public Sub New()
            Panels = New RibbonCollection(Of RibbonPanel)(Me)
        End Sub

        Friend Sub OnActiveChanged()
            RaiseEvent ActiveChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class RibbonPanel
        Inherits RibbonObject
        Public Event Click As EventHandler
        Public Property Image As Image
        Public Property ButtonMoreVisible As Boolean = True
        Public Property ButtonMoreEnabled As Boolean = True
        Public ReadOnly Property Items As RibbonCollection(Of RibbonItem)
        Friend Rect As Rectangle

        Public Sub New()
            Items = New RibbonCollection(Of RibbonItem)(Me)
        End Sub

        ''' <summary>Where the panel was last drawn (empty before its tab was first shown).</summary>
        Public ReadOnly Property Bounds As Rectangle
            Get
                Return Rect
            End Get
        End Property

        Friend Sub OnClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public MustInherit Class RibbonItem
        Inherits RibbonObject

        Public Enum RibbonItemTextAlignment
            Left
            Right
            Center
        End Enum

        Public Event Click As EventHandler
        Private _image As Image
        Private _enabled As Boolean = True
        Private _checked As Boolean
        Public Property ToolTip As String
        Public Property ToolTipTitle As String
        Public Property CheckedGroup As String
        Public Property MaxSizeMode As RibbonElementSizeMode = RibbonElementSizeMode.Large
        Public Property MinSizeMode As RibbonElementSizeMode
        Public Property TextAlignment As RibbonItemTextAlignment

        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value : Changed()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value : Changed()
            End Set
        End Property

        ''' <summary>Setting it from code raises no event.</summary>
        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                _checked = value : Changed()
            End Set
        End Property

        ''' <summary>The caption drawn: the Text, or the ToolTip when there is no Text.</summary>
        Friend ReadOnly Property Caption As String
            Get
                Return If(String.IsNullOrEmpty(Text), If(ToolTip, ""), Text)
            End Get
        End Property

        ''' <summary>What a user's click does; a disabled or hidden item does nothing.</summary>
        Public Overridable Sub PerformClick()
            If Not Enabled OrElse Not Visible Then Exit Sub
            Clicking()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Friend Overridable Sub Clicking()
        End Sub
    End Class

    Public Class RibbonSeparator
        Inherits RibbonItem
    End Class

    Public Class RibbonButton
        Inherits RibbonItem
        Public Event MouseUp As MouseEventHandler
        Private _smallImage As Image
        Private _style As RibbonButtonStyle
        Public Property CheckOnClick As Boolean
        Public Property DrawIconsBar As Boolean = True
        Public Property DropDownArrowDirection As RibbonArrowDirection
        Public ReadOnly Property DropDownItems As RibbonCollection(Of RibbonItem)

        Public Sub New()
            DropDownItems = New RibbonCollection(Of RibbonItem)(Me)
        End Sub

        Public Sub New(text As String)
            Me.New()
            Me.Text = text
        End Sub

        Public Property SmallImage As Image
            Get
                Return _smallImage
            End Get
            Set(value As Image)
                _smallImage = value : Changed()
            End Set
        End Property

        Public Property Style As RibbonButtonStyle
            Get
                Return _style
            End Get
            Set(value As RibbonButtonStyle)
                _style = value : Changed()
            End Set
        End Property

        ''' <summary>
        ''' CheckOnClick toggles Checked; in a CheckedGroup it checks this button and unchecks the
        ''' group's other buttons in the same collection (radio buttons). Then MouseUp is raised.
        ''' </summary>
        Friend Overrides Sub Clicking()
            If CheckOnClick Then
                If String.IsNullOrEmpty(CheckedGroup) Then
                    Checked = Not Checked
                Else
                    For Each o As RibbonItem In If(List, New RibbonItem() {})
                        If o IsNot Me AndAlso o.CheckedGroup = CheckedGroup Then o.Checked = False
                    Next
                    Checked = True
                End If
            End If
            RaiseEvent MouseUp(Me, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End Sub
    End Class

    Public Class RibbonOrbMenuItem
        Inherits RibbonButton
    End Class

    Public Class RibbonOrbRecentItem
        Inherits RibbonButton
    End Class

    Public Class RibbonOrbOptionButton
        Inherits RibbonButton
    End Class

    Public Class RibbonCheckBox
        Inherits RibbonItem
        Public Event CheckBoxCheckChanged As EventHandler

        ''' <summary>A user's click toggles Checked and raises CheckBoxCheckChanged only.</summary>
        Public Overrides Sub PerformClick()
            If Not Enabled OrElse Not Visible Then Exit Sub
            Checked = Not Checked
            RaiseEvent CheckBoxCheckChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class RibbonComboBox
        Inherits RibbonItem
        Public Event DropDownShowing As EventHandler
        Private _textBoxText As String = ""
        Private _textBoxWidth As Integer = 100
        Public ReadOnly Property DropDownItems As RibbonCollection(Of RibbonItem)

        Public Sub New()
            DropDownItems = New RibbonCollection(Of RibbonItem)(Me)
        End Sub

        Public Property TextBoxText As String
            Get
                Return _textBoxText
            End Get
            Set(value As String)
                _textBoxText = value : Changed()
            End Set
        End Property

        Public Property TextBoxWidth As Integer
            Get
                Return _textBoxWidth
            End Get
            Set(value As Integer)
                _textBoxWidth = value : Changed()
            End Set
        End Property

        Friend Sub OnDropDownShowing()
            RaiseEvent DropDownShowing(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class RibbonButtonList
        Inherits RibbonItem
        Public ReadOnly Property Buttons As RibbonCollection(Of RibbonItem)
        Public ReadOnly Property DropDownItems As RibbonCollection(Of RibbonItem)
        Public Property ButtonsSizeMode As RibbonElementSizeMode = RibbonElementSizeMode.Large
        Public Property FlowToBottom As Boolean = True
        Public Property ItemsSizeInDropwDownMode As Size
        Public Property ItemsWideInLargeMode As Integer
        Public Property ItemsWideInMediumMode As Integer

        Public Sub New()
            Buttons = New RibbonCollection(Of RibbonItem)(Me)
            DropDownItems = New RibbonCollection(Of RibbonItem)(Me)
        End Sub
    End Class

    Public Class RibbonOrbDropDown
        Inherits RibbonObject
        Public ReadOnly Property MenuItems As RibbonCollection(Of RibbonItem)
        Public ReadOnly Property RecentItems As RibbonCollection(Of RibbonItem)
        Public ReadOnly Property OptionItems As RibbonCollection(Of RibbonItem)
        Public Property BorderRoundness As Integer
        Public Property Location As Point
        Public Property Name As String
        Public Property Size As Size
        Public Property TabIndex As Integer

        Public Sub New()
            MenuItems = New RibbonCollection(Of RibbonItem)(Me)
            RecentItems = New RibbonCollection(Of RibbonItem)(Me)
            OptionItems = New RibbonCollection(Of RibbonItem)(Me)
        End Sub
    End Class

    Public Class RibbonQuickAccessToolbar
        Inherits RibbonObject
        Public ReadOnly Property Items As RibbonCollection(Of RibbonItem)
        Public ReadOnly Property DropDownButtonItems As RibbonCollection(Of RibbonItem)

        Public Sub New()
            Items = New RibbonCollection(Of RibbonItem)(Me)
            DropDownButtonItems = New RibbonCollection(Of RibbonItem)(Me)
        End Sub
    End Class

    Public Class RibbonProfessionalRendererColorTable
        Public Property TabBorder As Color = Color.FromArgb(141, 178, 227)
        Public Property PanelTextBackground As Color = Color.FromArgb(194, 217, 240)
        Public Property PanelTextBackgroundSelected As Color = Color.FromArgb(194, 224, 255)
        Public Property RibbonBackground As Color = Color.FromArgb(191, 219, 255)
    End Class

    Public Class RibbonProfesionalRendererColorTableBlack
        Inherits RibbonProfessionalRendererColorTable

        Public Sub New()
            TabBorder = Color.FromArgb(190, 190, 190)
            PanelTextBackground = Color.FromArgb(65, 65, 65)
            PanelTextBackgroundSelected = Color.FromArgb(100, 100, 100)
            RibbonBackground = Color.FromArgb(83, 83, 83)
        End Sub
    End Class

    Public Class RibbonProfessionalRenderer
        Private _colorTable As New RibbonProfessionalRendererColorTable

        Public Property ColorTable As RibbonProfessionalRendererColorTable
            Get
                Return _colorTable
            End Get
            Set(value As RibbonProfessionalRendererColorTable)
                _colorTable = If(value, New RibbonProfessionalRendererColorTable)
            End Set
        End Property
    End Class

End Namespace
