''' <summary>
''' Drives the main form's Catalogue and Localize commands against a throwaway folder tree mounted
''' as the unit, and checks the .arq files written and the message boxes shown. The constructor
''' builds the tree with known sizes and mounts it through MountUnit, so each test starts from the
''' same unit, and Dispose removes the tree after the base class has disposed the forms. Catalogue
''' clicks through the steps in order and puts Yes ahead of any answers the caller gives. Line
''' rebuilds an expected catalogue line from the real file on disk, so the expected write time comes
''' from the file itself.
''' </summary>
Public Class CatalogueTests
    Inherits ProgramTest

    ''' <summary>
    ''' A new folder for each test instance, named with a GUID in "N" form so that no two instances
    ''' share a folder.
    ''' </summary>
    Private ReadOnly Unit As String = Path.Combine(Path.GetTempPath(), "arquivo-unit-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Unit, "docs", "sub"))
        Directory.CreateDirectory(Path.Combine(Unit, "pics"))
        File.WriteAllText(Path.Combine(Unit, "readme.txt"), "abc")
        ' VB array bounds are upper bounds, so these files hold 1536, 1024 and 2621440 bytes; the
        ' tests expect them as "1,50 KB" (1536 / 1024), "1024 B" and "2,50 MB" (2621440 /
        ' 1048576).
        File.WriteAllBytes(Path.Combine(Unit, "docs", "a.bin"), New Byte(1535) {})
        File.WriteAllBytes(Path.Combine(Unit, "docs", "sub", "k.dat"), New Byte(1023) {})
        File.WriteAllBytes(Path.Combine(Unit, "pics", "big.jpg"), New Byte(2621439) {})
        ' A dot-prefixed name, so the file counts as hidden and appears in a catalogue only when
        ' CheckHidden is on.
        File.WriteAllText(Path.Combine(Unit, ".hidden"), "x")
        MountUnit(Unit)
    End Sub

    ''' <summary>Catalogue → the unit "/" → OK → Yes → the reference → OK.</summary>
    Private Function Catalogue(Main As ArquivoForm, Reference As String, ParamArray Answers() As Object) As Dialogs
        ' Yes answers the first message box the steps open, after the first OK; further answers,
        ' such as the overwrite choice, go to the boxes that follow, and once they run out Dialogs
        ' answers OK.
        Return Answering(Sub()
                             Main.Catalog_BT.PerformClick()
                             ' Selects the drive entry whose text starts with "(/", the unit that
                             ' MountUnit prepared; First throws if no such entry is listed.
                             Main.ListViewDrives.Items.Cast(Of ListViewItem).First(Function(Item) Item.Text.StartsWith("(/")).Selected = True
                             Main.BTOK.PerformClick()
                             Main.InputSearchTxt.Text = Reference
                             Main.BTOK.PerformClick()
                         End Sub, New Object() {DialogResult.Yes}.Concat(Answers).ToArray())
    End Function

    Private Function Line(RelativePath As String, Size As String) As String
        ' The catalogue stores paths with backslashes, so they are turned into slashes only to
        ' find the file on disk; CStr formats the write time in the current culture, as the
        ' catalogue line is expected to.
        Return RelativePath & " → " & Size & "|" & CStr(File.GetLastWriteTime(Path.Combine(Unit, RelativePath.Replace("\", "/"))))
    End Function

    <Fact>
    Public Sub CatalogueWritesEveryFileOfTheUnitRelativeToItsRoot()
        Dim Main = Open(Of ArquivoForm)()
        Dim Shown = Catalogue(Main, "Disc1")

        ' Both sides are sorted because the test does not depend on the order in which the program
        ' walks the folders.
        Dim Written = File.ReadAllLines(Path.Combine(CataloguePath, "Disc1.arq"))
        ' CheckHidden is left as a fresh profile has it, so .hidden is not among the expected
        ' lines.
        Dim Expected = {Line("readme.txt", "3 B"), Line("docs\a.bin", "1,50 KB"), Line("docs\sub\k.dat", "1024 B"), Line("pics\big.jpg", "2,50 MB")}
        Assert.Equal(Expected.OrderBy(Function(L) L), Written.OrderBy(Function(L) L))
        Assert.Contains("Cataloguing data of (/) finished!", Shown.Text)
        ' Seven items is the four files plus the three folders docs, docs\sub and pics.
        Assert.Contains("-> 7 cataloged items.", Shown.Text)
        Assert.Equal("Exit", Main.Cancel_BT.Text)
    End Sub

    <Fact>
    Public Sub HiddenFilesAreCataloguedWhenChosen()
        Dim Main = Open(Of ArquivoForm)()
        Main.CheckHidden.Checked = True
        Catalogue(Main, "Disc1")

        Assert.Contains(Line(".hidden", "1 B"), File.ReadAllLines(Path.Combine(CataloguePath, "Disc1.arq")))
    End Sub

    <Fact>
    Public Sub RejectedReferencesWriteNothingAndAnExistingOneIsReplacedOnlyOnYes()
        Dim Main = Open(Of ArquivoForm)()
        ' An empty reference is refused with a message, and Cancel_BT resets the form before the
        ' next attempt.
        Assert.Contains("Please, enter reference!", Catalogue(Main, "").Text)
        Main.Cancel_BT.PerformClick()
        ' A reference containing a slash is refused, since it would not be a plain file name.
        Assert.Contains("The reference can not contain", Catalogue(Main, "CD/1").Text)
        Main.Cancel_BT.PerformClick()
        ' Neither refused reference may have left a file behind.
        Assert.Empty(Directory.GetFiles(CataloguePath))

        ' Old.arq holds a line the unit cannot produce, so whether that line survives shows
        ' whether the file was overwritten.
        WriteCatalogue("Old", "old.txt → 1 B|01/01/2014 10:00:00")
        ' No at the overwrite question must leave the old content untouched.
        Assert.Contains("There is already a file with the name (Old). Overwrite?", Catalogue(Main, "Old", DialogResult.No).Text)
        Assert.Equal({"old.txt → 1 B|01/01/2014 10:00:00"}, File.ReadAllLines(Path.Combine(CataloguePath, "Old.arq")))
        Main.Cancel_BT.PerformClick()
        Catalogue(Main, "Old", DialogResult.Yes)
        Assert.Contains(Line("readme.txt", "3 B"), File.ReadAllLines(Path.Combine(CataloguePath, "Old.arq")))
        Assert.DoesNotContain("old.txt → 1 B|01/01/2014 10:00:00", File.ReadAllLines(Path.Combine(CataloguePath, "Old.arq")))
    End Sub

    <Fact>
    Public Sub LocalizeFindsTheTextInEveryCatalogueWhateverTheCase()
        ' "Report" and "REPORT" sit in different catalogues, while song.mp3 must not match the
        ' search for "report".
        WriteCatalogue("CD1", "docs\Report.txt → 1 B|01/01/2014 10:00:00", "music\song.mp3 → 3,00 MB|02/01/2014 10:00:00")
        WriteCatalogue("CD2", "old\REPORT.doc → 2 B|03/01/2014 10:00:00")
        Dim Main = Open(Of ArquivoForm)()

        Answering(Sub()
                      Main.Find_BT.PerformClick()
                      Main.InputSearchTxt.Text = "report"
                      Main.BTOK.PerformClick()
                  End Sub)

        ' Column 0 is the catalogue's reference and subitem 1 the whole catalogue line that
        ' matched.
        Dim Found = Main.ListViewData.Items.Cast(Of ListViewItem).Select(Function(Item) Item.Text & " " & Item.SubItems(1).Text)
        Assert.Equal({"CD1 docs\Report.txt → 1 B|01/01/2014 10:00:00", "CD2 old\REPORT.doc → 2 B|03/01/2014 10:00:00"}, Found.OrderBy(Function(F) F))
        Assert.Equal("2 matches found", Main.LabelResult.Text)
    End Sub

    <Fact>
    Public Sub LocalizeNeedsACatalogueAndSomeText()
        Dim Main = Open(Of ArquivoForm)()
        ' Without any catalogue, Find_BT only shows a message and never enters search mode, so
        ' LabelActivMode stays hidden.
        Assert.Contains("There are no files cataloged.", Answering(Sub() Main.Find_BT.PerformClick()).Text)
        Assert.False(Main.LabelActivMode.Visible)

        WriteCatalogue("CD1", "a.txt → 1 B|01/01/2014 10:00:00")
        Dim Shown = Answering(Sub()
                                  Main.Find_BT.PerformClick()
                                  ' OK is pressed while the search text is still empty.
                                  Main.BTOK.PerformClick()
                              End Sub)
        Assert.Equal("Arquivo: Enter search text!", Shown.Text)
        Assert.Equal(0, Main.ListViewData.Items.Count)
    End Sub

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        ' Deletes the mounted tree recursively once the base class has disposed the opened forms.
        Directory.Delete(Unit, True)
    End Sub
End Class
