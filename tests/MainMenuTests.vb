Imports Microsoft.Win32

Public Class MainMenuTests
    Inherits ProgramTest

    <Fact>
    Public Sub AboutSwitchesBetweenHistoryAndManual()
        Dim Main = Open(Of ArquivoForm)()
        Dim Pages As New List(Of String)
        ' The Action runs inside AboutForm's own modal loop and records three states: on opening,
        ' after Manual and after About. Each state is the first 30 characters of the text and
        ' whether each button is enabled, so the button of the page being shown is expected to be
        ' disabled.
        Answering(Sub() Main.About_BT.PerformClick(),
                  New Action(Of Form)(Sub(Window)
                                          Dim About = CType(Window, AboutForm)
                                          Dim Page = Sub() Pages.Add(Left(About.RichTextBox.Text, 30) & "|" & About.About_BT.Enabled & "|" & About.Manual_BT.Enabled)
                                          Page()
                                          About.Manual_BT.PerformClick()
                                          Page()
                                          About.About_BT.PerformClick()
                                          Page()
                                          About.OK_Button.PerformClick()
                                      End Sub))

        Assert.Equal({"The first version of this prog|False|True", "The purpose of this applicatio|True|False", "The first version of this prog|False|True"}, Pages)
    End Sub

    <Fact>
    Public Sub AWrongActivationCodeIsRefusedAndTheTrialStays()
        Dim Main = Open(Of ArquivoForm)()
        ' The trial's stored status is read before any activation attempt; the final check shows
        ' that neither a refused code nor Cancel changes it.
        Dim Status = Registry.GetValue("HKEY_CURRENT_USER\Software\BelneTorArq", "status", Nothing)
        Dim Shown = Answering(Sub() Main.ActivateBT.PerformClick(),
                              New Action(Of Form)(Sub(Window)
                                                      Dim Activation = CType(Window, RegistoFORM)
                                                      ' A nine-letter code, which must be refused with a
                                                      ' message.
                                                      Activation.RegistoNumber.Text = "ABCDEFGHI"
                                                      Activation.OK_Button.PerformClick()
                                                  End Sub))
        Assert.Contains("Unsuccessful Activation.", Shown.Text)
        Shown = Answering(Sub() Main.ActivateBT.PerformClick(),
                          New Action(Of Form)(Sub(Window) CType(Window, RegistoFORM).Cancel_Button.PerformClick()))
        ' Cancel closes the dialog without opening any message box, so only the dialog itself is
        ' recorded.
        Assert.Equal("[RegistoFORM]", Shown.Text)

        Assert.Equal(Status, Registry.GetValue("HKEY_CURRENT_USER\Software\BelneTorArq", "status", Nothing))
        Assert.Equal("Remaining days in evaluation mode: 30", Main.LabelRemainingDays.Text)
        Assert.True(Main.LabelRemainingDays.Visible AndAlso Main.ActivateBT.Visible AndAlso Main.RegistoBT.Visible)
    End Sub

    <Fact>
    Public Sub OnlineRegistrationHandsTheAddressWithTheRegStringToTheBrowser()
        ' The log is taken from ARQUIVO_BROWSER_LOG or falls back to HOME/xdg-open.log; it is
        ' deleted first so that only the address from this click is read.
        Dim Log = If(Environment.GetEnvironmentVariable("ARQUIVO_BROWSER_LOG"), Path.Combine(Environment.GetEnvironmentVariable("HOME"), "xdg-open.log"))
        File.Delete(Log)
        Dim Main = Open(Of ArquivoForm)()
        Main.RegistoBT.PerformClick()

        Dim Waited = Stopwatch.StartNew()
        ' The browser runs as a separate process, so the test polls for up to 10 seconds; if the
        ' log never appears, ReadAllLines below throws.
        Do Until File.Exists(Log) OrElse Waited.Elapsed.TotalSeconds > 10
            Threading.Thread.Sleep(100)
        Loop
        ' RegString must be 15 characters long and is expected to follow dados= unchanged.
        Assert.Equal(15, Len(RegString))
        Assert.Equal({"http://www.vendor.example/Software/default.php?dados=" & RegString}, File.ReadAllLines(Log))
    End Sub

    <Fact>
    Public Sub CloseSavesTheHiddenChoiceThatTheNextStartReads()
        Dim Main = Open(Of ArquivoForm)()
        ' Catalog_BT shows the hidden checkbox, and Cancel_BT then leaves that mode and saves the
        ' choice.
        Main.Catalog_BT.PerformClick()
        Main.CheckHidden.Checked = True
        Main.Cancel_BT.PerformClick()

        ' The first config line is "00" on a fresh start and becomes "10" once the hidden choice
        ' is on.
        Assert.Equal("10", File.ReadAllLines(ConfigPath)(0))
        Assert.Equal("Exit", Main.Cancel_BT.Text)
        Assert.True(Main.Catalog_BT.Visible AndAlso Main.LabelRemainingDays.Visible AndAlso Main.ActivateBT.Visible)
        ' A second ArquivoForm reads the saved file when it is created, so its checkbox starts
        ' checked.
        Assert.True(Open(Of ArquivoForm)().CheckHidden.Checked)
    End Sub
End Class
