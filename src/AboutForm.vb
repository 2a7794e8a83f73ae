' An About dialog whose single RichTextBox shows either a history text or a short manual, switched
' by two buttons. On load, the controls' fonts are moved to the system icon-title family, then
' Initialize sets the captions and writes the history text. Both text builders clear the box, set
' the insertion font and color, and append runs, changing color between runs to highlight words.
' The disabled button of the About_BT and Manual_BT pair marks which text is showing.
Imports System.Drawing.Graphics
Imports System.Windows.Forms

Public Class AboutForm

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult gives a caller using ShowDialog the OK result before Close ends the
        ' dialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape gives the same OK result as the Close button; a form-level KeyDown sees keys pressed
    ''' in a focused child control only if KeyPreview is enabled.
    ''' </summary>
    Private Sub AboutForm_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub AboutForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim c As Control
        ' Only top-level controls and their direct children are visited, so deeper nested controls
        ' keep their designer font.
        For Each c In Me.Controls
            ' The new font takes the system icon-title family but keeps the control's own size and
            ' style, so a bold 12 pt label stays bold 12 pt.
            c.Font = New Drawing.Font(Drawing.SystemFonts.IconTitleFont.Name, c.Font.Size, c.Font.Style)
            If c.HasChildren Then
                For Each d As Control In c.Controls
                    d.Font = New Drawing.Font(Drawing.SystemFonts.IconTitleFont.Name, d.Font.Size, d.Font.Style)
                Next
            End If
        Next

        Initialize()
    End Sub

    Private Sub Initialize()
        Me.Text = "About – Arquivo"

        About_BT.Text = "About"
        ' Disabled from the start because Initialize shows the history text, which this button
        ' would only reload.
        About_BT.Enabled = False

        Manual_BT.Text = "Manual"
        OK_Button.Text = "Close"

        History()

    End Sub

    Private Sub History()
        With RichTextBox
            .Clear()
            ' After Clear the caret sits at the empty end, so this font and color apply to text
            ' appended next; each later SelectionColor change affects only runs appended after it.
            .SelectionFont = New Drawing.Font(WindowsFontName, 9, FontStyle.Regular)
            .SelectionColor = Drawing.Color.Black

            ' Start
            .AppendText("The first version of this program was made for many, many years ago, when the files were saved in floppy disks of 5 ¼ inches!" & vbCrLf & vbCrLf)

            .AppendText("In my professional life of graphic designer, was essential to quickly find some file in many hundreds of floppy disks, CD, DVD and other media where we save all the work. The process of carefully label the media, or create detailed lists was neither practical or efficient." & vbCrLf & _
                        "So, I created the ""Arquivo"", now being used regularly in my work, greatly facilitating the location of a particular file." & vbCrLf & vbCrLf & _
                        "This version adds the date and size of the files on the cataloged data allowing the research, too, for these parameters. " & vbCrLf & vbCrLf)

            .AppendText("In viewing and/or printing the contents of a reference, were added the chance to do it in the interactive ""Explorer"" style, in ""Total listing"" sorted alphabetically by file name and in ""Tree mode"" with the full expansion of all folders and their contents." & vbCrLf & _
                        "The data cataloged on ""Arquivo 1.0"" are perfectly compatible with this new version, not showing, of course, the date and file size, because in the ""old"" version these data were not collected." & vbCrLf & vbCrLf)

            .AppendText("I hope the ""Arquivo"" will be useful to You." & vbCrLf & _
                        "We welcome your comments, suggestions and description of any ""bugs"" to: ")
            ' eMail
            .SelectionColor = Drawing.Color.Brown
            ' Appended in the brown set just above, with black restored before the closing line.
            .AppendText("feedback@mail.example")
            ' Date
            .SelectionColor = Drawing.Color.Black
            .AppendText("." & vbCrLf & "March 2014.")

            ' Manual does not set Visible, so it depends on this having run during Load.
            .Visible = True
        End With
    End Sub
    Private Sub Manual()
        With RichTextBox
            .Clear()
            ' Clearing drops the previous text and its colors, so each switch rebuilds the whole
            ' text from scratch.
            .SelectionFont = New Drawing.Font(WindowsFontName, 9, FontStyle.Regular)
            .SelectionColor = Drawing.Color.Black

            ' Start
            .AppendText("The purpose of this application is to catalog the names of all files stored on floppy disks, CD, DVD, hard drives, USB pen drives, network drives, etc.. " & vbCrLf & _
                        "Simply place the CD (DVD or USB Pen) on the corresponding drive, select the respective unit and click ")
            ' Catalogue
            .SelectionColor = Drawing.Color.Brown
            ' Button captions named in the text are shown in brown, then black is reset for the
            ' following run.
            .AppendText("Catalogue")
            .SelectionColor = Drawing.Color.Black
            .AppendText("." & vbCrLf & "To catalog hard disks simply select the corresponding drive. Actually, You can catalog everything, including network drives that are referenced in your system." & vbCrLf & _
                        "You can choose the type of files you want to catalog. Although, I did not find much interest in cataloging hidden or system files ""Arquivo"" gives you that possibility." & vbCrLf & vbCrLf)
            .AppendText("You should enter a reference that identifies the media you want to catalog, eg: "" CD0001 "" or "" DVD_0001 "", "" HD_XPTO "", "" USB_T001 "", "" NET_001 "" ""Photos of Marta"", or even a date ""22 Jan 2014"", for example. Of course, You should label the support itself with the some reference." & vbCrLf & vbCrLf)
            .AppendText("At any time, you can view or print a list of the entire contents of any reference. The view/printing will be formated in one of three modes: ""Explorer"", ""Full List"" or ""Tree""." & vbCrLf & vbCrLf)
            .AppendText("To quickly locate any file or folder, click ")
            ' Localize
            .SelectionColor = Drawing.Color.Brown
            .AppendText("Localize")
            .SelectionColor = Drawing.Color.Black
            .AppendText(", , type some text that you will remember (name, part of name, date, etc..) and ""Arquivo"" returns the reference of the media on which were stored the files containing " & _
                        "the search string." & vbCrLf & vbCrLf & vbCrLf & vbCrLf)

        End With
    End Sub

    Private Sub Manual_BT_Click(sender As Object, e As EventArgs) Handles Manual_BT.Click
        ' The button for the text now shown is disabled and the other enabled, keeping the pair in
        ' step with the box contents.
        Manual_BT.Enabled = False
        About_BT.Enabled = True
        Manual()
    End Sub

    Private Sub About_BT_Click(sender As Object, e As EventArgs) Handles About_BT.Click
        Manual_BT.Enabled = True
        About_BT.Enabled = False
        History()
    End Sub

End Class
