Imports Microsoft.Win32

Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub FreshProfileStartsTheEvaluationAndWritesThePrinter()
        Dim Main = Open(Of ArquivoForm)()

        ' A fresh profile starts a 30-day evaluation, writes a nine-line config whose second line
        ' is the default queue, and stores a registry status that begins with "ARQ!".
        Assert.Equal("Remaining days in evaluation mode: 30", Main.LabelRemainingDays.Text)
        Assert.True(Main.LabelRemainingDays.Visible)
        Dim Config = File.ReadAllLines(ConfigPath)
        Assert.Equal(9, Config.Length)
        Assert.Equal("00", Config(0))
        Assert.Equal("Arquivo_Printer", Config(1))
        Assert.StartsWith("ARQ!", CStr(Registry.GetValue("HKEY_CURRENT_USER\Software\BelneTorArq", "status", Nothing)))
    End Sub

    <Theory>
    <InlineData(29, "Remaining days in evaluation mode: 1", False)>
    <InlineData(30, "*** Last day of evaluation ***", False)>
    <InlineData(31, "Period of evaluation ended.", True)>
    Public Sub TheTrialCountsDaysFromItsStoredFirstDay(DaysBack As Integer, Shown As String, Blocked As Boolean)
        Dim FirstDay = Today.AddDays(-DaysBack)
        ' The test's own first day goes between the # signs as day/month/year without leading
        ' zeros.
        Registry.SetValue("HKEY_CURRENT_USER\Software\BelneTorArq", "status", "ARQ!tGx|#" & FirstDay.Day & "/" & FirstDay.Month & "/" & FirstDay.Year & "#")
        Dim Main = Open(Of ArquivoForm)()

        ' 29 days back leaves "1" remaining day, 30 back is the last day, and 31 back ends the
        ' evaluation.
        Assert.Equal(Shown, Main.LabelRemainingDays.Text)
        WriteCatalogue("Disc", "a.txt → 1 B|01/01/2014 10:00:00")
        If Blocked Then
            ' Once the evaluation has ended, none of the three buttons opens anything and the
            ' drive list stays hidden.
            Dim Opened = Answering(Sub()
                                       Main.Find_BT.PerformClick()
                                       Main.Catalog_BT.PerformClick()
                                       Main.Print_BT.PerformClick()
                                   End Sub)
            Assert.Empty(Opened.Messages)
            Assert.False(Main.ListViewDrives.Visible)
        Else
            Answering(Sub() Main.Find_BT.PerformClick())
        End If
        ' Only while the evaluation is still open does Find enter search mode and show
        ' LabelActivMode.
        Assert.Equal(Not Blocked, Main.LabelActivMode.Visible)
    End Sub
End Class
