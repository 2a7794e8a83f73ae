''' <summary>
''' Opens the Disc1 catalogue in PrintForm in each of its three modes and checks the rows that
''' ListViewData shows, how the user walks through folders, and what OK does without a catalogue or
''' a chosen reference. Each test starts from the Disc1 that the constructor writes, and
''' ShowReference performs the clicks that choose the reference and the mode. Rows flattens each
''' item into its subitem texts joined by "|", so whole rows can be compared as strings.
''' </summary>
Public Class ExplorerTests
    Inherits ProgramTest

    Public Sub New()
        WriteDisc1()
    End Sub

    Private Shared Function Rows(List As ListView) As String()
        Return List.Items.Cast(Of ListViewItem).Select(Function(Item) String.Join("|", Item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(S) S.Text))).ToArray()
    End Function

    <Fact>
    Public Sub ExplorerShowsFoldersThenFilesAndWalksThePath()
        Dim Explorer = ShowReference("Disc1", "RadioParcial")
        ' Partial mode lists one level: folders first, with a single space in their date and size
        ' cells, then files; at the root the back button is disabled.
        Assert.Equal({"docs|Folder| | ", "pics|Folder| | ", "readme.txt|File|" & Day1 & "|3 B"}, Rows(Explorer.ListViewData))
        Assert.False(Explorer.PicBack.Enabled)

        Explorer.ListViewData.Items(0).Selected = True
        ' A folder opens on mouse up over the selected row, so selecting it alone changes nothing;
        ' Items(0) is docs here and sub on the next step.
        Raise(Explorer.ListViewData, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal({"sub|Folder| | ", "a.bin|File|" & Day1 & "|1,50 KB"}, Rows(Explorer.ListViewData))
        Explorer.ListViewData.Items(0).Selected = True
        Raise(Explorer.ListViewData, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.Equal({"k.dat|File|" & Day1 & "|1024 B"}, Rows(Explorer.ListViewData))

        ' A column click with index 2 on the path bar goes back up to docs, whose listing holds
        ' two rows, sub and a.bin.
        Raise(Explorer.ListViewPath, "OnColumnClick", New ColumnClickEventArgs(2))
        Assert.Equal("docs", CurPath)
        Assert.Equal(2, Explorer.ListViewData.Items.Count)
        ' Back from docs returns to the root, where CurPath is empty and the three root rows show
        ' again.
        Explorer.PicBack.PerformClick()
        Assert.Equal("", CurPath)
        Assert.Equal(3, Explorer.ListViewData.Items.Count)
    End Sub

    <Fact>
    Public Sub IndexedListsEveryFileByNameWithItsPath()
        Dim Explorer = ShowReference("Disc1", "RadioTotal")
        ' Total mode gives name, date, size and folder path, with an empty path for the file at
        ' the root.
        Assert.Equal({"a.bin|" & Day1 & "|1,50 KB|docs", "k.dat|" & Day1 & "|1024 B|docs\sub", "p1.jpg|" & Day1 & "|2 B|pics", "readme.txt|" & Day1 & "|3 B|"},
                     Rows(Explorer.ListViewData).OrderBy(Function(R) R))
        Assert.Equal(SortOrder.Ascending, Explorer.ListViewData.Sorting)
    End Sub

    <Fact>
    Public Sub TreeLaysEachLevelOutAsAColumnAndKeepsTheCellKinds()
        Dim Explorer = ShowReference("Disc1", "RadioTree")
        Dim List = Explorer.ListViewData
        ' Tree mode adds one column per depth; k.dat at docs\sub\k.dat is three levels deep, so
        ' there are three columns.
        Assert.Equal({"Root", "Expansion 1", "Expansion 2"}, List.Columns.Cast(Of ColumnHeader).Select(Function(C) C.Text))
        ' A cell that would repeat the folder of the row above is left blank, so docs appears only
        ' once.
        Assert.Equal({"docs|sub|k.dat", " |a.bin| ", "pics|p1.jpg| ", "readme.txt| | "}, Rows(List))
        ' Math.Sign reduces each cell's image index to its kind; in the rows above, folders give
        ' 0, files 1 and empty cells -1.
        Dim Kinds = Enumerable.Range(0, 4).Select(Function(Row) String.Join(",", Enumerable.Range(0, 3).Select(Function(Col) Math.Sign(PrintForm.ListView_GetSubItemImageIndex(List.Handle, Row, Col)))))
        Assert.Equal({"0,0,1", "-1,1,-1", "0,1,-1", "1,-1,-1"}, Kinds)

        Dim Cell = List.Items(1).SubItems(1).Bounds
        ' The click lands 5 and 3 pixels inside the bounds of a.bin's cell, so the hit test picks
        ' row 1, subitem 1.
        Raise(List, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, Cell.X + 5, Cell.Y + 3, 0))
        Assert.True(Explorer.LabelInfo.Visible)
        Assert.Equal("Type: File" & vbCrLf & "Name: a.bin" & vbCrLf & "Date: " & Day1 & vbCrLf & "Size: 1,50 KB", Explorer.LabelInfo.Text)
    End Sub

    <Fact>
    Public Sub OKNeedsACatalogueAndAChosenReference()
        Dim Explorer = Open(Of PrintForm)()
        Assert.Equal("Arquivo: Select a reference from the list.", Answering(Sub() Explorer.OK_BT.PerformClick()).Text)

        ' The new PrintForm is opened only after the delete, so it sees no catalogue at all.
        File.Delete(Path.Combine(CataloguePath, "Disc1.arq"))
        Dim Empty = Open(Of PrintForm)()
        Assert.StartsWith("Arquivo: There are no files cataloged.", Answering(Sub() Empty.OK_BT.PerformClick()).Text)
    End Sub
End Class
