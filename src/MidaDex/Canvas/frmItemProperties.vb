Namespace MidaDex
''' <summary>
''' The property window of a label item: its place and size in the label's units and the rows of
''' its own properties (DDItem.names); apply writes them back.
''' </summary>
Public Class frmItemProperties

    Private mItem As DDItem
    ''' <summary>
    ''' Lengths are held in inches on the item; this is how many shown units make one inch: 2.54
    ''' unless the units are inches, then 1.
    ''' </summary>
    Private factor As Single
    Private mFont As Font
    Private mPicture As Image

    Public Sub New(ByVal item As DDItem, ByVal units As supportedUnits)
        InitializeComponent()
        mItem = item
        factor = 2.54F
        If units = supportedUnits.inch Then factor = 1
        Dim size As SizeF = item.shownSize()
        For Each box As NumericUpDown In {nudX, nudY, nudWidth, nudHeight}
            ' Each box's caption is the control named "lbl" plus the box name without its first
            ' three letters, so nudWidth gets the unit name appended to lblWidth.
            Controls("lbl" & box.Name.Substring(3)).Text &= " (" & UnitConverter.UnitsName(units) & ")"
        Next
        nudX.Value = shown(item.X)
        nudY.Value = shown(item.Y)
        nudWidth.Value = shown(size.Width)
        nudHeight.Value = shown(size.Height)
        ' Width and height cannot be edited on a fixed-size item, so length() hands its size back
        ' unchanged.
        nudWidth.Enabled = item.resizable
        nudHeight.Enabled = item.resizable
        cboShape.Items.AddRange([Enum].GetNames(GetType(DDShapes)))
        ' Shape, Diagonal and Picture are read late-bound through Object, and only when the item's
        ' names list them.
        Dim o As Object = item
        If has("Text") Then txtText.Text = item.Text
        If has("Font") Then mFont = item.Font
        If has("ForeColor") Then cmdForeColor.BackColor = item.ForeColor
        If has("BackColor") Then
            ' A fully transparent back colour (alpha 0) shows as No fill, with a white button in
            ' place of the invisible colour.
            chkNoFill.Checked = item.BackColor.A = 0
            cmdBackColor.BackColor = item.BackColor
            If chkNoFill.Checked Then cmdBackColor.BackColor = Color.White
        End If
        If has("Thickness") Then nudThickness.Value = CDec(item.Thickness)
        If has("Shape") Then cboShape.SelectedIndex = CInt(o.Shape)
        If has("Diagonal") Then chkDiagonal.Checked = o.Diagonal
        If has("Picture") Then mPicture = o.Picture
        showValues()
        ' The rows of the geometry and of this item's properties, one under the other.
        Dim y As Integer = 12
        ' Controls belong to a row when their Tag equals the row's name; this order is the order
        ' of the rows from the top, and the first four rows always show.
        Dim rows() As String = {"X", "Y", "Width", "Height", "Text", "Font", "ForeColor", "BackColor", "Thickness", "Shape", "Diagonal", "Picture"}
        For i As Integer = 0 To rows.Length - 1
            Dim name As String = rows(i)
            Dim visible As Boolean = i < 4 OrElse has(name)
            Dim rowHeight As Integer = 0
            For Each c As Control In Controls
                If CStr(c.Tag) <> name Then Continue For
                c.Visible = visible
                c.Top = y
                ' Labels go 3 pixels lower than their box so their text lines up with it.
                If TypeOf c Is Label Then c.Top += 3
                rowHeight = Math.Max(rowHeight, c.Height)
            Next
            ' Hidden rows take no space; a shown row adds its tallest control plus a gap of 6.
            If visible Then y += rowHeight + 6
        Next
        cmdOK.Top = y + 8
        cmdCancel.Top = y + 8
        ' The 46 leaves room below the rows for the OK and Cancel buttons.
        ClientSize = New Size(ClientSize.Width, y + 46)
    End Sub

    Private Function has(ByVal name As String) As Boolean
        ' Membership in the item's names decides both which rows show and which properties are
        ' read and written back.
        Return Array.IndexOf(mItem.names, name) >= 0
    End Function

    Private Function shown(ByVal inches As Single) As Decimal
        Return CDec(Math.Round(inches * factor, 3))
    End Function

    ''' <summary>
    ''' An untouched box gives back the length it showed (no drift from rounding).
    ''' </summary>
    Private Function length(ByVal box As NumericUpDown, ByVal inches As Single) As Single
        ' Example in centimetres: X = 0.3937 inches shows as 1.000 (0.999998 rounded); left
        ' untouched, it stays 0.3937 rather than becoming 1 / 2.54 = 0.3937008.
        If box.Value = shown(inches) Then Return inches
        Return CSng(box.Value) / factor
    End Function

    Private Sub showValues()
        If mFont IsNot Nothing Then
            cmdFont.Text = mFont.Name & ", " & mFont.SizeInPoints & " pt"
            If mFont.Style <> FontStyle.Regular Then cmdFont.Text &= ", " & mFont.Style.ToString()
        End If
        If mPicture IsNot Nothing Then cmdPicture.Text = "Choose... (" & mPicture.Width & " x " & mPicture.Height & ")"
        cmdBackColor.Enabled = Not chkNoFill.Checked
    End Sub

    ''' <summary>
    ''' Writes the window's values into the item.
    ''' </summary>
    Public Sub apply()
        ' The size is taken before anything is written, so the width and height boxes are compared
        ' with the size they showed.
        Dim size As SizeF = mItem.shownSize()
        mItem.X = length(nudX, mItem.X)
        mItem.Y = length(nudY, mItem.Y)
        mItem.setShownSize(length(nudWidth, size.Width), length(nudHeight, size.Height))
        Dim o As Object = mItem
        If has("Text") Then mItem.Text = txtText.Text
        If has("Font") Then mItem.Font = mFont
        If has("ForeColor") Then mItem.ForeColor = cmdForeColor.BackColor
        If has("BackColor") Then mItem.BackColor = cmdBackColor.BackColor
        ' No fill wins over the colour button.
        If has("BackColor") AndAlso chkNoFill.Checked Then mItem.BackColor = Color.Transparent
        If has("Thickness") Then mItem.Thickness = CSng(nudThickness.Value)
        ' The list was filled from the enum's names in order, so the selected index is cast back
        ' to the shape.
        If has("Shape") Then o.Shape = CType(cboShape.SelectedIndex, DDShapes)
        If has("Diagonal") Then o.Diagonal = chkDiagonal.Checked
        If has("Picture") Then o.Picture = mPicture
    End Sub

    Private Sub cmdFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFont.Click
        Using dlg As New FontDialog()
            dlg.Font = mFont
            ' On Cancel the old font stays.
            If dlg.ShowDialog(Me) = DialogResult.OK Then mFont = dlg.Font
        End Using
        showValues()
    End Sub

    Private Sub cmdColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdForeColor.Click, cmdBackColor.Click
        Using dlg As New ColorDialog()
            ' The button's own BackColor holds the chosen colour until apply reads it.
            dlg.Color = CType(sender, Button).BackColor
            If dlg.ShowDialog(Me) = DialogResult.OK Then CType(sender, Button).BackColor = dlg.Color
        End Using
    End Sub

    Private Sub chkNoFill_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkNoFill.CheckedChanged
        ' Enables or disables the back colour button to match No fill.
        showValues()
    End Sub

    Private Sub cmdPicture_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPicture.Click
        Using dlg As New OpenFileDialog()
            dlg.Filter = DDImage.pictureFilter
            ' The picture is replaced only on OK; the button caption then shows its size.
            If dlg.ShowDialog(Me) = DialogResult.OK Then mPicture = DDImage.loadPicture(dlg.FileName)
        End Using
        showValues()
    End Sub

End Class
End Namespace
