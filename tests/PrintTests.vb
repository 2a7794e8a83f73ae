Imports System.Text.RegularExpressions

Public Class PrintTests
    Inherits ProgramTest

    ''' <summary>
    ''' The file where the test print queue leaves the PostScript of the last job; ARQUIVO_PRINTED
    ''' can point it elsewhere.
    ''' </summary>
    Private Shared ReadOnly Printed As String = If(Environment.GetEnvironmentVariable("ARQUIVO_PRINTED"), "/var/spool/cups-arquivo/printed.ps")

    Public Sub New()
        WriteDisc1()
    End Sub

    Private Shared Function Run(Command As String, Arguments As String) As String
        Using Child = Diagnostics.Process.Start(New ProcessStartInfo(Command, Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            ' Output is read to the end before WaitForExit, so a child that fills the redirected
            ' pipe cannot block.
            Dim Output = Child.StandardOutput.ReadToEnd()
            Child.WaitForExit()
            Return Output
        End Using
    End Function

    Private Shared Function CompletedJobs() As Integer
        ' Each non-empty line of lpstat's completed-job listing stands for one job; callers
        ' compare counts taken before and after a print, since earlier tests may already have left
        ' jobs.
        Return Run("lpstat", "-W completed -o Arquivo_Printer").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length
    End Function

    ''' <summary>Prints and waits for the stand-in queue; gives back the jobs sent and the PostScript's pages and text.</summary>
    Private Function Print(Explorer As PrintForm, Answer As DialogResult, ByRef Pages As Integer, ByRef Text As String) As Integer
        Dim Before = CompletedJobs()
        ' Answer goes to the first message box that Print_BT opens, which is either the
        ' confirmation or a warning.
        Dim Shown = Answering(Sub() Explorer.Print_BT.PerformClick(), Answer)
        Dim Waited = Stopwatch.StartNew()
        ' Waits until a new job has completed and the queue is empty. On Yes it allows up to 30
        ' seconds; otherwise it allows only 3, because no job is expected and the wait only gives
        ' one time to appear.
        Do While Waited.Elapsed.TotalSeconds < If(Answer = DialogResult.Yes, 30, 3) AndAlso (CompletedJobs() = Before OrElse Run("lpstat", "-o Arquivo_Printer").Trim() <> "")
            Threading.Thread.Sleep(200)
        Loop
        If CompletedJobs() > Before Then
            ' Counts the "%%Page: " comments at line starts, one for each page of the PostScript.
            Pages = Regex.Matches(File.ReadAllText(Printed), "^%%Page: ", RegexOptions.Multiline).Count
            ' Ghostscript's txtwrite device writes the printed text to standard output, so the
            ' names and headers can be searched for.
            Text = Run("gs", "-q -dNOPAUSE -dBATCH -sDEVICE=txtwrite -sOutputFile=- " & Printed)
        End If
        ' Messages come first and the printed text after them; when no job completed, Text keeps
        ' whatever value the caller passed in.
        Text = Shown.Text & vbLf & Text
        ' The number of jobs completed during this call, so 0 means nothing was printed.
        Return CompletedJobs() - Before
    End Function

    <Theory>
    <InlineData("RadioParcial", "List of: (Disc1)", "readme.txt")>
    <InlineData("RadioTotal", "Reference contents: (Disc1)", "k.dat")>
    <InlineData("RadioTree", "Reference contents: (Disc1)", "k.dat")>
    Public Sub EachViewPrintsOneJobOnYes(Mode As String, Header As String, Name As String)
        ' Every mode must print exactly one single-page job; for Total and Tree the expected name
        ' is k.dat, which shows that the nested files reach the paper.
        Dim Explorer = ShowReference("Disc1", Mode)
        Dim Pages As Integer, Text As String = ""

        Assert.Equal(1, Print(Explorer, DialogResult.Yes, Pages, Text))
        Assert.Equal(1, Pages)
        Assert.Contains("1 page?", Text)
        Assert.Contains(Header, Text)
        Assert.Contains(Name, Text)
    End Sub

    <Fact>
    Public Sub NothingIsPrintedOnNoOrWithoutAView()
        Dim Explorer = Open(Of PrintForm)()
        Dim Pages As Integer, Text As String = ""
        ' With no reference chosen, the warning box gets OK and no confirmation is shown.
        Assert.Equal(0, Print(Explorer, DialogResult.OK, Pages, Text))
        Assert.Contains("Arquivo: Select a reference from the list.", Text)

        Explorer = ShowReference("Disc1", "RadioTotal")
        ' No at the confirmation "Proceed with printing of: (Disc1)" must leave the queue
        ' untouched.
        Assert.Equal(0, Print(Explorer, DialogResult.No, Pages, Text))
        Assert.Contains("Proceed with printing of: (Disc1)", Text)
    End Sub

    <Fact>
    Public Sub TreeWiderThanThePagePrintsInTiles()
        ' Twelve nested folders with long names put last.txt thirteen levels deep, which makes the
        ' tree too wide for one page.
        Dim Deep = String.Join("\", Enumerable.Range(1, 12).Select(Function(N) "a folder with a rather long name " & N))
        WriteCatalogue("Deep", Deep & "\last.txt → 3 B|" & Day1, "top.txt → 1 B|" & Day1)
        Dim Explorer = ShowReference("Deep", "RadioTree")
        Dim Pages As Integer, Text As String = ""

        Assert.Equal(1, Print(Explorer, DialogResult.Yes, Pages, Text))
        ' The confirmation names the tile count and the total number of pages, and that total must
        ' match the pages in the PostScript.
        Dim Tiles = Regex.Match(Text, "with (\d+) tiles, totalizing (\d+) printed pages\?")
        Assert.True(Tiles.Success, Text)
        Assert.True(CInt(Tiles.Groups(1).Value) > 1)
        Assert.Equal(CInt(Tiles.Groups(2).Value), Pages)
        Assert.Contains("last.txt", Text)
    End Sub

    <Fact>
    Public Sub PrintSetupSavesWhatTheNextPrintUsesAndRefusesAMarginThatIsNoNumber()
        Dim Explorer = ShowReference("Disc1", "RadioParcial")
        Dim Restored As String = "", Dimensions As String = ""
        Dim Shown = Answering(Sub() Explorer.PrintConfig_BT.PerformClick(),
                              New Action(Of Form)(Sub(Window)
                                                      Dim Setup = CType(Window, ConfigForm)
                                                      Setup.ComboPaperSizes.SelectedItem = "A4"
                                                      Setup.CheckLandscape.Checked = True
                                                      Setup.CheckColor.Checked = True
                                                      Setup.TopMarginText.Text = "25"
                                                      ' "x" is refused with a message box, and the field
                                                      ' goes back to "10", which Restored captures.
                                                      Setup.LeftMarginText.Text = "x"
                                                      Restored = Setup.LeftMarginText.Text
                                                      ' Landscape swaps the A4 dimensions, so 210 x 297 mm
                                                      ' is reported as 297 mm x 210 mm.
                                                      Dimensions = Setup.LabelDimensions.Text
                                                      Setup.OK_Button.PerformClick()
                                                  End Sub))
        Assert.Contains("Print setup: Can only enter numbers in this field.", Shown.Text)
        Assert.Equal("10", Restored)
        Assert.Equal("Size: 297 mm x 210 mm", Dimensions)
        ' The saved lines hold the printer, the paper, the landscape and colour choices and then
        ' the four margins; the 25 entered as the top margin is the eighth line.
        Assert.Equal({"00", "Arquivo_Printer", "A4", "True", "True", "10", "10", "25", "10"}, File.ReadAllLines(ConfigPath))

        Dim Pages As Integer, Text As String = ""
        Assert.Equal(1, Print(Explorer, DialogResult.Yes, Pages, Text))
        ' A4 (210 x 297 mm) turned to landscape.
        Assert.Contains("%%DocumentMedia: 297x210mm 841 594", File.ReadAllText(Printed))
    End Sub

    <Fact>
    Public Sub PrintSetupListsThePaperSizesOfTheChosenPrinter()
        ' A second queue, a label printer whose paper sizes are not those of the default one.
        Run("lpadmin", "-p Arquivo_Labels -E -v file:///dev/null -m drv:///sample.drv/dymo.ppd")
        ' The Finally removes the extra queue even when an assertion fails, so later tests see
        ' only the default printer.
        Try
            Dim Explorer = ShowReference("Disc1", "RadioParcial")
            Dim Papers As String() = Nothing, Dimensions As String = ""
            Answering(Sub() Explorer.PrintConfig_BT.PerformClick(),
                      New Action(Of Form)(Sub(Window)
                                              Dim Setup = CType(Window, ConfigForm)
                                              ' Choosing the label printer refills the paper list
                                              ' with its sizes, so A4 is gone and the list holds
                                              ' ten entries.
                                              Setup.ComboPrinters.SelectedItem = "Arquivo_Labels"
                                              Papers = Setup.ComboPaperSizes.Items.Cast(Of String).ToArray()
                                              Dimensions = Setup.LabelDimensions.Text
                                              Setup.OK_Button.PerformClick()
                                          End Sub))
            Assert.DoesNotContain("A4", Papers)
            Assert.Equal(10, Papers.Length)
            Assert.Equal("Size: 28 mm x 89 mm", Dimensions)
            ' The second and third config lines hold the chosen printer and its first paper size.
            Assert.Equal({"Arquivo_Labels", Papers(0)}, File.ReadAllLines(ConfigPath).Skip(1).Take(2))
        Finally
            Run("lpadmin", "-x Arquivo_Labels")
        End Try
    End Sub
End Class
