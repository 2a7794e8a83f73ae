' Shows the activation dialog and reports the user's choice through DialogResult: OK, Cancel, or
' Yes from the online-registration handler. Each handler sets the result before Close so that
' ShowDialog returns it. The constructor switches fonts to the system icon-title font and fills
' the captions from ModuleLanguage.
Imports System.Windows.Forms

Public Class RegistoFORM

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub RegOnlineBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim ctl As Control
        ' Only two levels are visited, the top-level controls and their direct children, so
        ' controls nested deeper keep their designer font. Size and style are kept, and only the
        ' font family changes.
        For Each ctl In Controls
            ctl.Font = New Drawing.Font(Drawing.SystemFonts.IconTitleFont.Name, ctl.Font.Size, ctl.Font.Style)
            If ctl.HasChildren Then
                Dim ctl1 As Control
                For Each ctl1 In ctl.Controls
                    ctl1.Font = New Drawing.Font(Drawing.SystemFonts.IconTitleFont.Name, ctl1.Font.Size, ctl1.Font.Style)
                Next
            End If
        Next
        Me.Text = TextRegistration_4
        LabelRegist_1.Text = TextRegistration_1
        LabelRegist_2.Text = TextRegistration_2
        Cancel_Button.Text = Cancel
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub

End Class
