Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports FarPoint.Win
Imports MetaM
Partial Public Class FEDIT001
    Inherits AdMinGenNet.FBASE001

    ''' <summary>
    ''' Runs only when the designer's components container exists, and the base Dispose in the
    ''' Finally block runs even if disposing that container throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposal runs inside Try so that the Finally block can pass the same disposing flag to
        ' FBASE001's Dispose, even when this part fails.
        Try
            ' When disposing is False, the designer components are left alone and only the base
            ' Dispose runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Any value other than ID_TB_ORIENTATIONPAYSAGE gives portrait, including
    ''' ID_TB_ORIENTATIONPORTRAIT and any unexpected code. Only the active sheet is affected.
    ''' </summary>
    Private Sub PageOrientation(ByVal Orient As Integer)
        ' Only the Orientation of the active sheet's PrintInfo changes here. Other print settings
        ' on that sheet, and the settings of every other sheet, keep their current values.
        Dim pi As PrintInfo = sprd.ActiveSheet.PrintInfo
        ' For example, passing ID_TB_ORIENTATIONPORTRAIT fails this test and reaches the Else
        ' branch, which gives the same result as any unknown code.
        If Orient = ID_TB_ORIENTATIONPAYSAGE Then
            pi.Orientation = PrintOrientation.Landscape
        Else
            pi.Orientation = PrintOrientation.Portrait
        End If
        ' The changed PrintInfo is assigned back to the active sheet so that the sheet holds the
        ' updated settings.
        sprd.ActiveSheet.PrintInfo = pi

    End Sub

    ''' <summary>
    ''' Each toolbar handler in this file only forwards one action code to DispatchTB, which does
    ''' the actual work on the spreadsheet. The handlers take no parameters because Visual Basic
    ''' lets a Handles method omit the event's sender and arguments.
    ''' </summary>
    Private Sub tb_erase_Click() Handles tb_erase.Click
        ' Some handlers pass a plain integer instead of a named ID_TB_ constant. If the codes that
        ' DispatchTB recognises are renumbered, these literals must be updated by hand, because
        ' nothing links them to the constants.
        DispatchTB(0)
    End Sub

    Private Sub tb_verticallines_Click() Handles tb_verticallines.Click
        DispatchTB(7)
    End Sub

    Private Sub tb_horizontallines_Click() Handles tb_horizontallines.Click
        DispatchTB(8)
    End Sub

    Private Sub tb_addcolumn_Click() Handles tb_addcolumn.Click
        ' Adding and removing a column use separate codes. Removing a column passes a literal,
        ' while adding one uses a named constant.
        DispatchTB(ID_TB_ADDCOL)
    End Sub

    Private Sub tb_removecolumn_Click() Handles tb_removecolumn.Click
        DispatchTB(16)
    End Sub

    Private Sub tb_addrow_Click() Handles tb_addrow.Click
        ' Adding and deleting a row both use named constants, unlike the column pair above.
        DispatchTB(ID_TB_ADDROW)
    End Sub

    Private Sub tb_removerow_Click() Handles tb_removerow.Click
        DispatchTB(ID_TB_DELROW)
    End Sub

    Private Sub tb_merge_Click() Handles tb_merge.Click
        DispatchTB(ID_TB_SPAN)
    End Sub

    Private Sub tb_cells_Click() Handles tb_cells.Click
        DispatchTB(6)
    End Sub

    Private Sub tb_savewidth_Click() Handles tb_savewidth.Click
        ' Saving a width and applying it are two separate dispatches. Whatever the save action
        ' stores is what a later apply call uses.
        DispatchTB(ID_TB_LARGEUR_MEM)
    End Sub

    Private Sub tb_applywidth_Click() Handles tb_applywidth.Click
        DispatchTB(ID_TB_LARGEUR_APP)
    End Sub

    Private Sub tb_saveheight_Click() Handles tb_saveheight.Click
        DispatchTB(ID_TB_HAUTEUR_MEM)
    End Sub

    Private Sub tb_applyheight_Click() Handles tb_applyheight.Click
        DispatchTB(ID_TB_HAUTEUR_APP)
    End Sub

    ''' <summary>
    ''' The style handlers do not call DispatchTB. They store the chosen line style and copy the
    ''' item's image onto the drop-down button, so the button shows the current choice. No cells are
    ''' changed here.
    ''' </summary>
    Private Sub tb_borderstylethinline_Click() Handles tb_borderstylethinline.Click
        ' Choosing the same style again only repeats this assignment. Nothing toggles, and no
        ' other state is reset.
        BorderLineStyle = FarPoint.Win.ComplexBorderSideStyle.ThinLine
        tb_borderstyle.Image = tb_borderstylethinline.Image
    End Sub

    Private Sub tb_borderstylemediumline_Click() Handles tb_borderstylemediumline.Click
        BorderLineStyle = FarPoint.Win.ComplexBorderSideStyle.MediumLine
        tb_borderstyle.Image = tb_borderstylemediumline.Image
    End Sub

    Private Sub tb_borderstylethickline_Click() Handles tb_borderstylethickline.Click
        BorderLineStyle = FarPoint.Win.ComplexBorderSideStyle.ThickLine
        tb_borderstyle.Image = tb_borderstylethickline.Image
    End Sub

    Private Sub tb_borderstyledotted_Click() Handles tb_borderstyledotted.Click
        BorderLineStyle = FarPoint.Win.ComplexBorderSideStyle.Dotted
        tb_borderstyle.Image = tb_borderstyledotted.Image
    End Sub

    Private Sub tb_borderstyledashed_Click() Handles tb_borderstyledashed.Click
        BorderLineStyle = FarPoint.Win.ComplexBorderSideStyle.Dashed
        tb_borderstyle.Image = tb_borderstyledashed.Image
    End Sub

    Private Sub tb_borderstylemediumdashed_Click() Handles tb_borderstylemediumdashed.Click
        BorderLineStyle = FarPoint.Win.ComplexBorderSideStyle.MediumDashed
        tb_borderstyle.Image = tb_borderstylemediumdashed.Image
    End Sub

    Private Sub tb_borderstyledoubleline_Click() Handles tb_borderstyledoubleline.Click
        BorderLineStyle = FarPoint.Win.ComplexBorderSideStyle.DoubleLine
        tb_borderstyle.Image = tb_borderstyledoubleline.Image
    End Sub

    ''' <summary>
    ''' The border handlers pass only which side to change, never the line style. Any chosen style
    ''' must therefore come from the BorderLineStyle field that the style items set above.
    ''' </summary>
    Private Sub tb_borderleft_Click() Handles tb_borderleft.Click
        DispatchTB(ID_TB_BORDERLEFT)
    End Sub

    Private Sub tb_borderright_Click() Handles tb_borderright.Click
        DispatchTB(ID_TB_BORDERRIGHT)
    End Sub

    Private Sub tb_bordertop_Click() Handles tb_bordertop.Click
        DispatchTB(ID_TB_BORDERTOP)
    End Sub

    Private Sub tb_borderbottom_Click() Handles tb_borderbottom.Click
        DispatchTB(ID_TB_BORDERBOTTOM)
    End Sub

    Private Sub tb_borderouter_Click() Handles tb_borderouter.Click
        DispatchTB(ID_TB_BORDEROUTER)
    End Sub

    Private Sub tb_borderinner_Click() Handles tb_borderinner.Click
        DispatchTB(ID_TB_BORDERINNER)
    End Sub

    Private Sub tb_noborder_Click() Handles tb_noborder.Click
        ' Removing borders has its own code rather than using one of the side codes, so it is
        ' dispatched like any other border action.
        DispatchTB(ID_TB_BORDERNONE)
    End Sub

    Private Sub tb_bold_Click() Handles tb_bold.Click
        ' Bold, italic, underline and strikethrough each send one fixed code. These handlers pass
        ' no on or off state, so the dispatch decides what a repeated click does.
        DispatchTB(ID_TB_BOLD)
    End Sub

    Private Sub tb_italic_Click() Handles tb_italic.Click
        DispatchTB(ID_TB_ITALIC)
    End Sub

    Private Sub tb_underline_Click() Handles tb_underline.Click
        DispatchTB(ID_TB_UNDERLINE)
    End Sub

    Private Sub tb_strikethrough_Click() Handles tb_strikethrough.Click
        DispatchTB(ID_TB_STRIKETHRU)
    End Sub

    Private Sub tb_alignleft_Click() Handles tb_alignleft.Click
        DispatchTB(ID_TB_ALIGNHLEFT)
    End Sub

    Private Sub tb_centerh_Click() Handles tb_centerh.Click
        DispatchTB(ID_TB_ALIGNHCENTER)
    End Sub

    Private Sub tb_alignright_Click() Handles tb_alignright.Click
        DispatchTB(ID_TB_ALIGNHRIGHT)
    End Sub

    Private Sub tb_aligntop_Click() Handles tb_aligntop.Click
        DispatchTB(ID_TB_ALIGNVTOP)
    End Sub

    Private Sub tb_centerv_Click() Handles tb_centerv.Click
        DispatchTB(ID_TB_ALIGNVCENTER)
    End Sub

    Private Sub tb_alignbottom_Click() Handles tb_alignbottom.Click
        DispatchTB(ID_TB_ALIGNVBOTTOM)
    End Sub

    Private Sub tb_breakline_Click() Handles tb_breakline.Click
        ' Word wrap and multiline are sent as two distinct codes, even though both relate to text
        ' that spans several lines.
        DispatchTB(ID_TB_WORDWRAP)
    End Sub

    Private Sub tb_multiline_Click() Handles tb_multiline.Click
        DispatchTB(ID_TB_MULTILINE)
    End Sub

    Private Sub tb_justifyh_Click() Handles tb_justifyh.Click
        DispatchTB(ID_TB_ALIGNHJUSTIFY)
    End Sub

    Private Sub tb_justifyv_Click() Handles tb_justifyv.Click
        DispatchTB(ID_TB_ALIGNVJUSTIFY)
    End Sub

    Private Sub tb_textorientation_Click() Handles tb_textorientation.Click
        DispatchTB(ID_TB_ORIENTATIONFONT)
    End Sub

    Private Sub tb_forecolor_Click() Handles tb_forecolor.Click
        ' Neither colour handler passes a colour. Any colour has to be picked or read during the
        ' dispatch.
        DispatchTB(ID_TB_COLFONT)
    End Sub

    Private Sub tb_backcolor_Click() Handles tb_backcolor.Click
        DispatchTB(ID_TB_COLCELL)
    End Sub

    Private Sub tb_formatin_Click() Handles tb_formatin.Click
        ' The two format handlers send literal codes that differ by one, so the pair must stay in
        ' step with the values DispatchTB expects.
        DispatchTB(4)
    End Sub

    Private Sub tb_formatout_Click() Handles tb_formatout.Click
        DispatchTB(5)
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user commits a choice. Setting SelectedIndex
    ''' from code does not raise it, so filling or syncing the combo does not change cell fonts.
    ''' </summary>
    Private Sub cboSize_SelectionChangeCommitted() Handles cboSize.SelectionChangeCommitted
        ' The chosen size is not passed as an argument, so DispatchTB has to read cboSize's
        ' current selection itself.
        DispatchTB(ID_TB_FONTSIZE)
    End Sub

    Private Sub cboFont_SelectionChangeCommitted() Handles cboFont.SelectionChangeCommitted
        ' As with the size combo, the chosen font name travels through cboFont's state rather than
        ' through the call.
        DispatchTB(ID_TB_FONTNAME)
    End Sub

    Private Sub tb_image_Click() Handles tb_celltype_image.Click
        ' The method name differs from the control it handles. The Handles clause alone decides
        ' the wiring, so renaming the control without updating Handles would disconnect this
        ' button.
        DispatchTB(ID_TB_CELLTYPE_PICTURE)
    End Sub

    Private Sub tb_attach_Click() Handles tb_attach_image.Click
        ' Attaching an image is a separate code from setting the picture cell type, so one click
        ' does not trigger the other.
        DispatchTB(ID_TB_PICLOAD)
    End Sub

    Private Sub tb_pagebreak_Click() Handles tb_pagebreak.Click
        DispatchTB(ID_TB_PAGEBREAK)
    End Sub

    ''' <summary>
    ''' miCellType is assigned before the dispatch so the new type is already stored when DispatchTB
    ''' runs. Keep this order in the four cell-type handlers.
    ''' </summary>
    Private Sub tb_celltype_date_Click() Handles tb_celltype_date.Click
        ' Each cell-type button stores its own E_CellType value. Here the date button stores
        ' CT_DATE, which is paired with ID_TB_CELLTYPE_DATE.
        miCellType = E_CellType.CT_DATE
        DispatchTB(ID_TB_CELLTYPE_DATE)
    End Sub

    Private Sub tb_celltype_general_Click() Handles tb_celltype_general.Click
        miCellType = E_CellType.CT_GENERAL
        ' The general type passes a literal code instead of a named constant, while it still
        ' stores the named CT_GENERAL value.
        DispatchTB(9)
    End Sub

    Private Sub tb_celltype_text_Click() Handles tb_celltype_text.Click
        ' The text button stores CT_EDIT, and the number button below stores CT_INT. Code that
        ' reads miCellType sees these values, not the button names.
        miCellType = E_CellType.CT_EDIT
        DispatchTB(ID_TB_CELLTYPE_EDIT)
    End Sub

    Private Sub tb_celltype_number_Click() Handles tb_celltype_number.Click
        miCellType = E_CellType.CT_INT
        DispatchTB(ID_TB_CELLTYPE_NUMBER)
    End Sub

    Private Sub tb_portrait_Click() Handles tb_portrait.Click
        ' PageOrientation in this file treats any code other than ID_TB_ORIENTATIONPAYSAGE as
        ' portrait, so this code gives portrait through its Else branch.
        DispatchTB(ID_TB_ORIENTATIONPORTRAIT)
    End Sub

    Private Sub tb_landscape_Click() Handles tb_landscape.Click
        DispatchTB(ID_TB_ORIENTATIONPAYSAGE)
    End Sub

    Private Sub tb_margin_Click() Handles tb_margin.Click
        ' Margins go through the page-setup code. No orientation or alignment value is sent with
        ' it.
        DispatchTB(ID_TB_PAGESETUP)
    End Sub

    ''' <summary>
    ''' The print-alignment handlers dispatch first and update the drop-down image second. If
    ''' DispatchTB throws, the button keeps showing the previous alignment.
    ''' </summary>
    Private Sub tb_print_align_bottom_center_Click() Handles tb_print_align_bottom_center.Click
        ' Each print-alignment item sends its own constant and then shows its own image on the
        ' shared tb_print_align button.
        DispatchTB(ID_TB_PRINTALIGNBOTTOMCENTER)
        tb_print_align.Image = tb_print_align_bottom_center.Image
    End Sub

    Private Sub tb_print_align_bottom_left_Click() Handles tb_print_align_bottom_left.Click
        DispatchTB(ID_TB_PRINTALIGNBOTTOMLEFT)
        tb_print_align.Image = tb_print_align_bottom_left.Image
    End Sub

    Private Sub tb_print_align_bottom_right_Click() Handles tb_print_align_bottom_right.Click
        DispatchTB(ID_TB_PRINTALIGNBOTTOMRIGHT)
        tb_print_align.Image = tb_print_align_bottom_right.Image
    End Sub

    Private Sub tb_print_align_center_Click() Handles tb_print_align_center.Click
        ' The centre item shows the same image on the drop-down button as it has in the menu, so
        ' the button reflects the last successful choice.
        DispatchTB(ID_TB_PRINTALIGNCENTERCENTER)
        tb_print_align.Image = tb_print_align_center.Image
    End Sub

    Private Sub tb_print_align_center_left_Click() Handles tb_print_align_center_left.Click
        DispatchTB(ID_TB_PRINTALIGNCENTERLEFT)
        tb_print_align.Image = tb_print_align_center_left.Image
    End Sub

    Private Sub tb_print_align_center_right_Click() Handles tb_print_align_center_right.Click
        DispatchTB(ID_TB_PRINTALIGNCENTERRIGHT)
        tb_print_align.Image = tb_print_align_center_right.Image
    End Sub

    Private Sub tb_print_align_top_center_Click() Handles tb_print_align_top_center.Click
        DispatchTB(ID_TB_PRINTALIGNTOPCENTER)
        tb_print_align.Image = tb_print_align_top_center.Image
    End Sub

    Private Sub tb_print_align_top_left_Click() Handles tb_print_align_top_left.Click
        DispatchTB(ID_TB_PRINTALIGNTOPLEFT)
        tb_print_align.Image = tb_print_align_top_left.Image
    End Sub

    Private Sub tb_print_align_top_right_Click() Handles tb_print_align_top_right.Click
        DispatchTB(ID_TB_PRINTALIGNCENTERRIGHT)
        ' The drop-down image is updated only after the dispatch returns, which matches the order
        ' used by the other alignment items.
        tb_print_align.Image = tb_print_align_top_right.Image
    End Sub

End Class
