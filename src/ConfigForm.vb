' A print-setup dialog. It loads saved print settings from a line-based user config file and lets
' the user choose printer, paper size, orientation, color mode and margins, with a scaled preview
' of the page. Initialize reads the file, fills the printer list before the paper list (the paper
' sizes depend on PrinterName), syncs the controls and then draws the preview. The event handlers
' update shared settings variables (PrinterName, PaperName, Landscape, Color, the four margins,
' PageWidth and PageHeight) and redraw through DrawMiniPage. OK writes the values back in the same
' line order they were read in, while Cancel and Escape close without writing.
Imports System.Drawing.SystemFonts, System.Drawing.Printing

Public Class ConfigForm

    Public Sub New()
        InitializeComponent()
        Initialize()
    End Sub

    Private Sub Initialize()

        ' Gives top-level controls and their direct children the system icon-title font face,
        ' keeping each control's own size and style; controls nested deeper than one level are not
        ' visited.
        Dim MyObject As Control
        Dim MyNestedObject As Control
        For Each MyObject In Me.Controls
            MyObject.Font = New Font(IconTitleFont.Name, MyObject.Font.Size, MyObject.Font.Style)
            If MyObject.HasChildren Then
                For Each MyNestedObject In MyObject.Controls
                    MyNestedObject.Font = New Font(IconTitleFont.Name, MyNestedObject.Font.Size, MyNestedObject.Font.Style)
                Next
            End If
        Next

        ' From here on, any runtime error shows a message and resumes at the next statement. A bad
        ' line in the config file therefore leaves that setting at its previous value, and loading
        ' continues.
        On Error GoTo ErrorTrap
        Me.Text = "Print setup"
        Cancel_BT.Text = "Cancel"
        LabelPrinters.Text = "Printers:"
        LabelPageSizes.Text = "Page sizes:"
        GroupBoxMargins.Text = "Margins in millimeters:"
        LabelLeft.Text = "Left"
        LabelRight.Text = "Right"
        LabelTop.Text = "Top"
        LabelBottom.Text = "Bottom"
        GroupBoxPageOrientation.Text = "Page orientation:"
        CheckPortrait.Text = "Portrait"
        CheckLandscape.Text = "Landscape"
        CheckBW.Text = "Black and white"
        CheckColor.Text = "Color"

        ' The config file is read in a fixed line order: identifier, printer name, paper name,
        ' landscape flag, color flag, then left, right, top and bottom margins in millimeters.
        ' SaveUserData writes the same order, so both must change together.
        Dim tr As System.IO.StreamReader = _
             New System.IO.StreamReader(UserConfigFile)
        With tr
            CheckTxt = .ReadLine() 'user config file identifier 'checked at the load form
            PrinterName = .ReadLine()
            PaperName = .ReadLine()
            
            Landscape = CBool(.ReadLine())
            Color = CBool(.ReadLine())
            Left_Margin = CSng(.ReadLine())
            Right_Margin = CSng(.ReadLine())
            Top_Margin = CSng(.ReadLine())
            Bottom_Margin = CSng(.ReadLine())
            
            .Close()
        End With

        ' Get the Printers.
        ListPrinters()

        ' Get the Paper sizes for the current printer.
        ListPapers()

        ' Get an initial page
        SetLandscape()

        ' Set the Margins
        SetMargins()

        ' Set the color mode
        SetColorMode()

        ' Draw the page.
        DrawMiniPage()

        Exit Sub
ErrorTrap:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "InitializePrint setup")
        Err.Clear()
        Resume Next

    End Sub

    ''' <summary>
    ''' Mirrors Landscape onto the two checkboxes; changing their Checked state fires their
    ''' CheckedChanged handlers, which redraw the preview.
    ''' </summary>
    Private Sub SetLandscape()
        If Landscape Then
            CheckPortrait.Checked = False
            CheckLandscape.Checked = True
        Else
            CheckPortrait.Checked = True
            CheckLandscape.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Each Single is converted to text implicitly, and each assignment fires the matching
    ''' TextChanged handler.
    ''' </summary>
    Private Sub SetMargins()
        ' Left margin.
        LeftMarginText.Text = Left_Margin

        ' Right margin.
        RighMarginText.Text = Right_Margin

        ' Top margin.
        TopMarginText.Text = Top_Margin

        ' Bottom margin.
        BottomMarginText.Text = Bottom_Margin
    End Sub

    Private Sub SetColorMode()
        If Color Then
            CheckColor.Checked = True
            CheckBW.Checked = False
        Else
            CheckColor.Checked = False
            CheckBW.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the paper list for the current PrinterName. ListWidths and ListHeights hold each
    ''' size's width and height at the same index as its name in ComboPaperSizes, so SelectedIndex
    ''' looks up all three.
    ''' </summary>
    Private Sub ListPapers()

        Me.Cursor = Cursors.WaitCursor

        'Clear out the ComboBox & ListBoxes
        ComboPaperSizes.Items.Clear()
        ListWidths.Items.Clear()
        ListHeights.Items.Clear()

        Dim OK As Boolean = False
        Dim ps As PaperSize
        Dim MyPrinterSettings As New System.Drawing.Printing.PrinterSettings
        MyPrinterSettings.PrinterName = PrinterName

        ' PaperSize widths and heights are in hundredths of an inch, e.g. 850 by 1100 for a letter
        ' sheet.
        For Each ps In MyPrinterSettings.PaperSizes

            ' Prevent errors from bad data.
            Try
                ' Check whether the current config name is in the list.
                If ps.PaperName = PaperName Then OK = True

                ' Save the sizes in hundredths of an inch.

                ComboPaperSizes.Items.Add(ps.PaperName)
                ListWidths.Items.Add(ps.Width)
                ListHeights.Items.Add(ps.Height)

            Catch ex As Exception
            End Try
        Next

        ' If the saved name isn't in the list, use the first item.
        If Not OK Then PaperName = ComboPaperSizes.Items(0)

        ' If the saved PaperName was not offered by this printer, it was replaced by the first
        ' listed size. Because PaperName already matches, the SelectedIndexChanged handler fired
        ' here does nothing.
        ComboPaperSizes.SelectedItem = PaperName

        'Sets the global current page size variables
        PageWidth = CSng(ListWidths.Items(ComboPaperSizes.SelectedIndex))
        ' PageWidth and PageHeight stay in hundredths of an inch and in portrait order;
        ' DrawMiniPage converts and swaps them.
        PageHeight = CSng(ListHeights.Items(ComboPaperSizes.SelectedIndex))

        ' Release the objects.
        ps = Nothing
        MyPrinterSettings = Nothing

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the control states into the shared variables, then overwrites the config file with
    ''' them. The margin boxes hold numeric text because their TextChanged handlers revert anything
    ''' else.
    ''' </summary>
    Private Sub SaveUserData()
        PrinterName = CType(ComboPrinters.SelectedItem, String)
        PaperName = CType(ComboPaperSizes.SelectedItem, String)
        If CheckLandscape.Checked = True Then Landscape = True Else Landscape = False
        If CheckColor.Checked = True Then Color = True Else Color = False
        Left_Margin = CSng(LeftMarginText.Text)
        Right_Margin = CSng(RighMarginText.Text)
        Top_Margin = CSng(TopMarginText.Text)
        Bottom_Margin = CSng(BottomMarginText.Text)

        ' Booleans are written as True or False, which CBool reads back in Initialize.
        Dim wr As System.IO.StreamWriter = _
             New System.IO.StreamWriter(UserConfigFile)
        With wr
            .WriteLine(CheckTxt) 'user config file identifier 'checked at the load form
            .WriteLine(PrinterName)
            .WriteLine(PaperName)
            .WriteLine(Landscape)
            .WriteLine(Color)
            .WriteLine(Left_Margin)
            .WriteLine(Right_Margin)
            .WriteLine(Top_Margin)
            .WriteLine(Bottom_Margin)
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Lists installed printers. If the saved PrinterName is not installed, the first printer is
    ''' used instead. Setting SelectedItem fires the combo's handler, which sees a matching name and
    ''' does not reload papers.
    ''' </summary>
    Private Sub ListPrinters()

        Me.Cursor = Cursors.WaitCursor

        ComboPrinters.Items.Clear()
        Dim OK As Boolean = False
        For Each strName As String In PrinterSettings.InstalledPrinters
            Try
                ComboPrinters.Items.Add(strName)
                If PrinterName = strName Then
                    OK = True
                End If
            Catch ex As Exception
            End Try
        Next

        If Not OK Then PrinterName = ComboPrinters.Items(0)

        ComboPrinters.SelectedItem = PrinterName

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Draws a scaled page preview: FullPage and Shadow get the scaled page size, and TextArea is
    ''' inset by the scaled margins and shows a color or black-and-white page image.
    ''' </summary>
    Private Sub DrawMiniPage()
        Me.Cursor = Cursors.WaitCursor

        If Color Then
            TextArea.Image = My.Resources.PageColor
        Else
            TextArea.Image = My.Resources.PageBW
        End If

        Dim scale, tLm, tRm, tTm, tBm, tHeight, tWidth As Single
        Dim swap As Single

        ' Display the width and height in mm rounded to the nearest integer.
        If Not Landscape Then
            ' Multiplying hundredths of an inch by 0.254 gives millimeters, e.g. 850 * 0.254 =
            ' 215.9, shown as 216; landscape swaps the two figures.
            LabelDimensions.Text = "Size: " & CInt(PageWidth * 0.254) & " mm x " & CInt(PageHeight * 0.254) & " mm"
        Else
            LabelDimensions.Text = "Size: " & CInt(PageHeight * 0.254) & " mm x " & CInt(PageWidth * 0.254) & " mm"
        End If

        ' One preview pixel per four hundredths of an inch.
        scale = 4

        ' Convert the margins from millimeters to hundredths of an inch.
        tLm = 3.93701 * Left_Margin / scale
        tRm = 3.93701 * Right_Margin / scale
        tTm = 3.93701 * Top_Margin / scale
        tBm = 3.93701 * Bottom_Margin / scale

        ' Page the width and height in hundredths of an inch.
        tHeight = PageHeight / scale
        tWidth = PageWidth / scale

        ' Swap if landscape.
        If Landscape Then
            swap = tWidth
            tWidth = tHeight
            tHeight = swap
        End If

        ' Restrict to 336 by 336.
        If tHeight > 336 Then
            ' A page taller than 336 pixels is scaled by 336 / height, along with its width and
            ' margins, keeping proportions. For example, 1000 by 1400 hundredths gives 250 by 350
            ' pixels, and 336 / 350 = 0.96 yields 240 by 336.
            swap = tHeight
            tHeight = 336
            tWidth = 336 * tWidth / swap
            tLm = 336 * tLm / swap
            tRm = 336 * tRm / swap
            tTm = 336 * tTm / swap
            tBm = 336 * tBm / swap
        End If

        ' Width is checked after height. Shrinking a too-wide page only lowers the height further,
        ' so both sides end at 336 or less.
        If tWidth > 336 Then
            swap = tWidth
            tWidth = 336
            tHeight = 336 * tHeight / swap
            tLm = 336 * tLm / swap
            tRm = 336 * tRm / swap
            tTm = 336 * tTm / swap
            tBm = 336 * tBm / swap
        End If

        ' Set the picture size.
        FullPage.Size = New Size(CInt(tWidth), CInt(tHeight))
        Shadow.Size = New Size(CInt(tWidth), CInt(tHeight))

        ' TextArea is placed relative to FullPage's position, offset by the left and top margins.
        ' Its size is the page minus both margin pairs, rounded by CInt.
        TextArea.Location = New Point _
            (CInt(FullPage.Left + tLm), CInt(FullPage.Top + tTm))
        TextArea.Size = New Size _
            (CInt(FullPage.Width - (tLm + tRm)), CInt(FullPage.Height - (tTm + tBm)))

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' The comparison skips the reload when the selection is set in code to the current printer.
    ''' Otherwise the new printer's paper sizes are loaded, which may change PaperName and the page
    ''' size, and the preview is redrawn.
    ''' </summary>
    Private Sub ComboPrinters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboPrinters.SelectedIndexChanged
        If PrinterName <> ComboPrinters.SelectedItem Then
            PrinterName = CType(ComboPrinters.SelectedItem, String)
            ListPapers()
            DrawMiniPage()
        End If
    End Sub

    ''' <summary>
    ''' Takes the new page size from the parallel width and height lists at the selected index.
    ''' </summary>
    Private Sub ComboPaperSizes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboPaperSizes.SelectedIndexChanged

        If PaperName <> ComboPaperSizes.SelectedItem Then
            PaperName = CType(ComboPaperSizes.SelectedItem, String)

            PageWidth = CSng(ListWidths.Items(ComboPaperSizes.SelectedIndex))
            PageHeight = CSng(ListHeights.Items(ComboPaperSizes.SelectedIndex))

            DrawMiniPage()
        End If
    End Sub

    ''' <summary>
    ''' Portrait and Landscape act as a pair, so unchecking one checks the other. Setting the other
    ''' box fires its handler, which agrees with this one. The chain stops because assigning an
    ''' unchanged Checked value raises no event, though the preview is drawn twice.
    ''' </summary>
    Private Sub CheckPortrait_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckPortrait.CheckedChanged
        If CheckPortrait.Checked = True Then
            CheckLandscape.Checked = False
            Landscape = False
        Else
            CheckLandscape.Checked = True
            Landscape = True
        End If
        DrawMiniPage()
    End Sub

    ''' <summary>
    ''' Counterpart of the Portrait handler; either box ends with Landscape matching CheckLandscape.
    ''' </summary>
    Private Sub CheckLandscape_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckLandscape.CheckedChanged
        If CheckLandscape.Checked = True Then
            CheckPortrait.Checked = False
            Landscape = True
        Else
            CheckPortrait.Checked = True
            Landscape = False
        End If
        DrawMiniPage()
    End Sub

    ''' <summary>
    ''' Color and black-and-white form the same kind of pair as the orientation boxes, keeping Color
    ''' equal to CheckColor.Checked.
    ''' </summary>
    Private Sub CheckColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckColor.CheckedChanged
        If CheckColor.Checked = True Then
            CheckBW.Checked = False
            Color = True
        Else
            CheckBW.Checked = True
            Color = False
        End If
        DrawMiniPage()
    End Sub

    Private Sub CheckBW_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBW.CheckedChanged
        If CheckBW.Checked = True Then
            CheckColor.Checked = False
            Color = False
        Else
            CheckColor.Checked = True
            Color = True
        End If
        DrawMiniPage()
    End Sub

    ''' <summary>
    ''' Non-numeric text, including an empty box, shows a message and reverts to the stored margin.
    ''' That assignment re-fires this handler, which then passes the check. A value equal to the
    ''' stored margin skips the redraw.
    ''' </summary>
    Private Sub LeftMarginText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LeftMarginText.TextChanged
        ' Check that the margin is numeric.
        If Not IsNumeric(LeftMarginText.Text) Then
            MsgBox("Can only enter numbers in this field.", _
                MsgBoxStyle.Information, "Print setup")
            LeftMarginText.Text = Left_Margin
            Exit Sub
        End If

        ' Exit if the text hasn't really changed.
        If CDbl(LeftMarginText.Text) = Left_Margin Then Exit Sub

        ' Save the new value.
        Left_Margin = CSng(LeftMarginText.Text)
        DrawMiniPage()
    End Sub

    ''' <summary>
    ''' Same checks as the left margin, applied to the right margin.
    ''' </summary>
    Private Sub RighMarginText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RighMarginText.TextChanged
        ' Check that the margin is numeric.
        If Not IsNumeric(RighMarginText.Text) Then
            MsgBox("Can only enter numbers in this field.", _
                MsgBoxStyle.Information, "Print setup")
            RighMarginText.Text = Right_Margin
            Exit Sub
        End If

        ' Exit if the text hasn't really changed.
        If CDbl(RighMarginText.Text) = Right_Margin Then Exit Sub

        ' Save the new value.
        Right_Margin = CSng(RighMarginText.Text)
        DrawMiniPage()
    End Sub

    ''' <summary>
    ''' Same checks as the left margin, applied to the top margin.
    ''' </summary>
    Private Sub TopMarginText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TopMarginText.TextChanged
        ' Check that the margin is numeric.
        If Not IsNumeric(TopMarginText.Text) Then
            MsgBox("Can only enter numbers in this field.", _
                MsgBoxStyle.Information, "Print setup")
            TopMarginText.Text = Top_Margin
            Exit Sub
        End If

        ' Exit if the text hasn't really changed.
        If CDbl(TopMarginText.Text) = Top_Margin Then Exit Sub

        ' Save the new value.
        Top_Margin = CSng(TopMarginText.Text)
        DrawMiniPage()
    End Sub

    ''' <summary>
    ''' Same checks as the left margin, applied to the bottom margin.
    ''' </summary>
    Private Sub BottomMarginText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BottomMarginText.TextChanged
        ' Check that the margin is numeric.
        If Not IsNumeric(BottomMarginText.Text) Then
            MsgBox("Can only enter numbers in this field.", _
                MsgBoxStyle.Information, "Print setup")
            BottomMarginText.Text = Bottom_Margin
            Exit Sub
        End If

        ' Exit if the text hasn't really changed.
        If CDbl(BottomMarginText.Text) = Bottom_Margin Then Exit Sub

        ' Save the new value.
        Bottom_Margin = CSng(BottomMarginText.Text)
        DrawMiniPage()
    End Sub

    ''' <summary>
    ''' Closes without SaveUserData, so the file is unchanged. The shared variables, however,
    ''' already hold any values edited in this dialog.
    ''' </summary>
    Private Sub Cancel_BT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_BT.Click
        Close()
    End Sub

    ''' <summary>
    ''' Saves before closing so the file reflects the dialog's final state.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SaveUserData()
        Close()
    End Sub

    Private Sub ConfigForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Close the form if the Escape key is pressed
        If e.KeyCode = Keys.Escape Then
            ' Marks the dialog as cancelled before closing; nothing is saved.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub


End Class
