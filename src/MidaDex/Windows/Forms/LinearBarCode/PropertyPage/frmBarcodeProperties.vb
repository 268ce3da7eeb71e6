Namespace MidaDex.Windows.Forms.LinearBarCode.PropertyPage
    ''' <summary>
    ''' The modal properties dialog of a Barcode. It reads the barcode when shown and writes back
    ''' only on OK; lengths are shown in the units given to showPropertyDialogBox.
    ''' </summary>
    Partial Public Class frmBarcodeProperties

        Private mBarcode As Barcode
        Private mUnits As supportedUnits
        Private mFont As Font

        ''' <param name="allSymbologies">True lists every symbology (in free mode the Barcode's own
        ''' setter turns the others into Code 39); False lists only Code 39 and Extended Code 39.</param>
        Public Sub New(ByVal barcode As Barcode, ByVal allSymbologies As Boolean)
            MyBase.New()
            InitializeComponent()
            mBarcode = barcode
            For Each id As Symbologies In [Enum].GetValues(GetType(Symbologies))
                If allSymbologies OrElse id = Symbologies.Code39 OrElse id = Symbologies.Code39Ext Then
                    cboSymbology.Items.Add(barcode.symbologyNamefromID(id))
                End If
            Next
            cboTextPosition.Items.AddRange(New Object() {"Bottom", "Top"})
            cboRotation.Items.AddRange(New Object() {"0", "90", "180", "270"})
        End Sub

        ''' <summary>
        ''' Shows the dialog filled from the barcode; OK applies every field in one repaint.
        ''' </summary>
        Public Sub showPropertyDialogBox(ByVal units As supportedUnits)
            mUnits = units
            Dim unitName As String = " (" & UnitConverter.UnitsName(units) & ")"
            lblLeftMargin.Text &= unitName
            lblTopMargin.Text &= unitName
            lblXDimension.Text &= unitName
            lblBarHeight.Text &= unitName
            With mBarcode
                cboSymbology.SelectedItem = .symbologyNamefromID(.SymbologyID)
                txtData.Text = .DataToEncode
                chkCheckCharacter.Checked = .CheckCharacter
                chkCheckInText.Checked = .CheckCharacterInText
                chkShowText.Checked = .ShowText
                cboTextPosition.SelectedIndex = CInt(.ShowTextLocation)
                txtCaptionAbove.Text = .CaptionAbove
                txtCaptionBelow.Text = .CaptionBelow
                cboRotation.SelectedIndex = CInt(.RotationAngle)
                showLength(nbLeftMargin, .LeftMarginCM)
                showLength(nbTopMargin, .TopMarginCM)
                showLength(nbXDimension, .XDimensionCM)
                showLength(nbBarHeight, .BarHeightCM)
                nbRatio.Value = New precisionNumber(.NarrowToWideRatio.ToString("0.####"))
                mFont = .Font
                cmdFont.Text = mFont.Name & ", " & mFont.Size.ToString("0.#")
                cmdBarColor.BackColor = .ForeColor
                cmdTextColor.BackColor = .TextFontColor
                cmdBackColor.BackColor = .BackColor
            End With
            If ShowDialog() <> DialogResult.OK Then Return
            With mBarcode
                .DoPaint = False
                .SymbologyID = .sybologyIDfromName(CStr(cboSymbology.SelectedItem))
                .DataToEncode = txtData.Text
                .CheckCharacter = chkCheckCharacter.Checked
                .CheckCharacterInText = chkCheckInText.Checked
                .ShowText = chkShowText.Checked
                .ShowTextLocation = CType(cboTextPosition.SelectedIndex, HRTextPositions)
                .CaptionAbove = txtCaptionAbove.Text
                .CaptionBelow = txtCaptionBelow.Text
                .RotationAngle = CType(cboRotation.SelectedIndex, RotationAngles)
                .XDimensionCM = lengthCM(nbXDimension, .XDimensionCM)
                .LeftMarginCM = lengthCM(nbLeftMargin, .LeftMarginCM)
                .TopMarginCM = lengthCM(nbTopMargin, .TopMarginCM)
                .BarHeightCM = lengthCM(nbBarHeight, .BarHeightCM)
                .NarrowToWideRatio = CSng(nbRatio.Value.Value)
                .Font = mFont
                .ForeColor = cmdBarColor.BackColor
                .TextFontColor = cmdTextColor.BackColor
                .BackColor = cmdBackColor.BackColor
                .DoPaint = True
            End With
        End Sub

        ''' <summary>
        ''' Shows a length kept in centimetres in the dialog's units; the box keeps the number it
        ''' was given in its Tag.
        ''' </summary>
        Private Sub showLength(ByVal box As NumberBox, ByVal cm As Single)
            Dim shown As Single = UnitConverter.PointsToUnits(UnitConverter.UnitsToPoints(cm, supportedUnits.centimeter), mUnits)
            box.Value = New precisionNumber(shown.ToString("0.######"))
            box.Tag = box.Value
        End Sub

        ''' <summary>
        ''' An untouched box hands back the number it was given, and the length stays as it was
        ''' (no drift from converting there and back); an edited one is converted to centimetres.
        ''' </summary>
        Private Function lengthCM(ByVal box As NumberBox, ByVal cm As Single) As Single
            If box.Value Is box.Tag Then Return cm
            Return UnitConverter.PointsToUnits(UnitConverter.UnitsToPoints(CSng(box.Value.Value), mUnits), supportedUnits.centimeter)
        End Function

        Private Sub cmdFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFont.Click
            Try
                Using dlg As New FontDialog()
                    dlg.Font = mFont
                    If dlg.ShowDialog(Me) = DialogResult.OK Then
                        mFont = dlg.Font
                        cmdFont.Text = mFont.Name & ", " & mFont.Size.ToString("0.#")
                    End If
                End Using
            Catch ex As Exception
                Debugger.errorOut("frmBarcodeProperties:cmdFont_Click", ex)
            End Try
        End Sub

        ''' <summary>
        ''' Each colour button shows its colour; clicking it picks another.
        ''' </summary>
        Private Sub cmdColor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBarColor.Click, cmdTextColor.Click, cmdBackColor.Click
            Try
                Using dlg As New ColorDialog()
                    dlg.Color = CType(sender, Button).BackColor
                    If dlg.ShowDialog(Me) = DialogResult.OK Then CType(sender, Button).BackColor = dlg.Color
                End Using
            Catch ex As Exception
                Debugger.errorOut("frmBarcodeProperties:cmdColor_Click", ex)
            End Try
        End Sub

    End Class
End Namespace
