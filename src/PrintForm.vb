' Browses catalogue files with the ".arq" extension found in ArqFilesPath, shows a chosen one in
' one of three list views and prints that view. Selecting a catalogue builds ArqFileName, and
' ChecksStatus sends it to ExplorerList, TotalList or TreeList; each reads the file's lines into
' the hidden TempList and fills ListViewData, while ListViewPath serves as a title bar or as a
' clickable path. Print_BT_Click loads the saved printer settings and stores page geometry, page
' counts and tile counts in form fields. It then attaches PrintTree, ExplorerPrint or TotalPrint,
' which draw ListViewData page by page while advancing CountItems and PageNum. Icons come from
' IconsImageList through GetIconIndex, and icons in tree subitems are set and read through
' list-view Win32 messages. Most handlers call RemoveLabelFileInfo first, so the popup opened by a
' tree click and its highlighted cell are cleared by the next action.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class PrintForm
    Private Const SHGFI_ICON As Integer = &H100
    Private Const SHGFI_SMALLICON As Integer = &H1
    Private Const SHGFI_LARGEICON As Integer = &H0

    Private Structure SHFILEINFO
        Public hIcon As IntPtr 'handle do ícone da pasta
        Public iIcon As Integer 'índice de imagem do ícone da pasta
        Public dwAttributes As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
    End Structure

    <DllImport("shell32.dll", EntryPoint:="SHGetFileInfo", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function SHGetFileInfo(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef pszPath As String,
                                          ByVal dwFileAttributes As Integer,
                                          ByRef psfi As SHFILEINFO,
                                          ByVal cbFileInfo As Integer,
                                          ByVal uFlags As Integer) As IntPtr
    End Function
    Private nIndex = 0

    Friend Const LVM_FIRST As Integer = &H1000
    Friend Const LVM_GETITEMA As Integer = (LVM_FIRST + 5)
    Friend Const LVM_GETITEMW As Integer = (LVM_FIRST + 75)
    ''' <summary>
    ''' The message IDs are offsets from the list-view base. Each A/W pair is resolved once from
    ''' SystemDefaultCharSize, where 1 means single-byte characters, so the message used agrees with
    ''' how CharSet.Auto marshals LVITEM's string field.
    ''' </summary>
    Friend Shared ReadOnly LVM_GETITEM As Integer = IIf(Marshal.SystemDefaultCharSize = 1, LVM_GETITEMA, LVM_GETITEMW)

    Friend Const LVM_SETITEMA As Integer = (LVM_FIRST + 6)
    Friend Const LVM_SETITEMW As Integer = (LVM_FIRST + 76)
    Friend Shared ReadOnly LVM_SETITEM As Integer = IIf(Marshal.SystemDefaultCharSize = 1, LVM_SETITEMA, LVM_SETITEMW)
    Friend Const LVM_SETEXTENDEDLISTVIEWSTYLE As Integer = (LVM_FIRST + 54)
    Friend Const LVIF_IMAGE As Int32 = &H2
    Friend Const LVS_EX_SUBITEMIMAGES As Integer = &H2

    ''' <summary>
    ''' Mirrors the Win32 list-view item record field for field and in the same order. The helpers
    ''' below fill only iItem, subItem, mask and iImage, and mask = LVIF_IMAGE tells the control to
    ''' read or write just the image index.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> Friend Structure LVITEM
        Friend mask As Integer
        Friend iItem As Integer
        Friend subItem As Integer
        Friend state As Integer
        Friend stateMask As Integer
        <MarshalAs(UnmanagedType.LPTStr)> Friend lpszText As String
        Friend cchTextMax As Integer
        Friend iImage As Integer
        Friend lParam As IntPtr
        Friend iIndent As Integer
    End Structure

    ''' <summary>
    ''' The structure goes by reference, so on LVM_GETITEM the control writes the requested fields
    ''' back into lvi. A nonzero reply is taken as success.
    ''' </summary>
    Friend Shared Function ListView_GetItem(ByVal hwnd As IntPtr, ByRef lvi As LVITEM) As Boolean
        Return SendMessage(hwnd, LVM_GETITEM, IntPtr.Zero, lvi) <> 0
    End Function

    Friend Shared Function ListView_SetItem(ByVal hwnd As IntPtr, ByRef lvi As LVITEM) As Boolean
        Return SendMessage(hwnd, LVM_SETITEM, IntPtr.Zero, lvi) <> 0
    End Function

    ''' <summary>
    ''' Two overloads share the entry point. This one passes an LVITEM by reference for the get and
    ''' set item messages; the next passes plain integers and is used to set the extended list-view
    ''' style.
    ''' </summary>
    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Friend Shared Function SendMessage(ByVal hwnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByRef lParam As LVITEM) As Integer
    End Function

    <DllImport("User32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> Friend Shared Function SendMessage(ByVal hwnd As IntPtr, ByVal msg As Integer, ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    End Function

    ''' <summary>
    ''' Sets the image of one cell, addressed by row index and column subItemIndex. An image in a
    ''' column other than the first shows only after TreeList has turned on LVS_EX_SUBITEMIMAGES.
    ''' The reply of ListView_SetItem is not checked.
    ''' </summary>
    Friend Shared Sub ListView_SetSubItemImageIndex(ByVal hwnd As IntPtr, ByVal index As Integer, ByVal subItemIndex As Integer, ByVal imageIndex As Integer)
        Dim lvi As New LVITEM
        lvi.iItem = index
        lvi.subItem = subItemIndex
        lvi.iImage = imageIndex
        lvi.mask = LVIF_IMAGE
        ListView_SetItem(hwnd, lvi)
    End Sub

    ''' <summary>
    ''' Reads back the image index of one cell and returns -1 when the message fails. PrintTree
    ''' relies on this value both to decide which cells to print and to recognise folders, which
    ''' carry index 0.
    ''' </summary>
    Friend Shared Function ListView_GetSubItemImageIndex(ByVal hwnd As IntPtr, ByVal index As Integer, ByVal subItemIndex As Integer) As Integer
        Dim lvi As New LVITEM
        lvi.iItem = index
        lvi.subItem = subItemIndex
        lvi.mask = LVIF_IMAGE
        If ListView_GetItem(hwnd, lvi) Then
            Return lvi.iImage
        End If
        Return -1 ' falhou em pegar o item.
    End Function
    ''' <summary>
    ''' Print state shared between Print_BT_Click, which sets it, and the PrintPage handlers, which
    ''' read it. CountItems is the next ListViewData row to print and is carried from page to page.
    ''' TotalData is the row count, and TextWidth and TextHeight are the printable area in page
    ''' units.
    ''' </summary>
    Private FontName As String
    Private FontSize As Single
    Private PrintFont As Font

    Private CountItems As Integer
    Private TotalData As Integer
    Private PageNum As Integer
    Private PaperSize As PaperSize
    Private TextWidth As Single
    Private TextHeight As Single
    Private StringSize As New SizeF
    ''' <summary>
    ''' StringHeight is the vertical step between printed lines. LinesPerPage and TotalPages are
    ''' estimated from it before printing starts, and the handlers stop when PageNum reaches
    ''' TotalPages.
    ''' </summary>
    Private StringHeight As Integer
    Private LinesPerPage As Integer
    Private TotalPages As Integer
    ''' <summary>
    ''' Holds the left x-position of each printed column plus a right edge. ExplorerPrint and
    ''' TotalPrint use indexes 0 to 4, and Print_BT_Click re-dimensions it for the tree, which needs
    ''' one slot per column of a tile plus the closing edge.
    ''' </summary>
    Private CurPosition(5) As Single
    Private CountPrints As Integer = 0
    ''' <summary>
    ''' ColorInk or BWInk paints the header band and the bottom rule, depending on the saved Color
    ''' setting. FolderColor or FolderBW shades folder cells in tree printing, chosen the same way.
    ''' </summary>
    Private ColorInk As New SolidBrush(ColorTranslator.FromHtml("#034687"))
    Private BWInk As New SolidBrush(System.Drawing.Color.Black)
    Private FolderColor As New SolidBrush(System.Drawing.Color.LemonChiffon)
    Private FolderBW As New SolidBrush(System.Drawing.Color.LightGray)

    ''' <summary>
    ''' CurWidth and CurHeight hold the form size seen at the last Resize, which is the base for the
    ''' next relative scaling. InicialWidth and InicialHeight are recorded again at Load.
    ''' </summary>
    Private CurWidth As Integer = Me.Width
    Private CurHeight As Integer = Me.Height
    Private InicialWidth As Integer = Me.Width
    Private InicialHeight As Integer = Me.Height
    ''' <summary>
    ''' Grid holds the tree cells, with one row per catalogue line and one column per path level.
    ''' GridCopy is the compacted grid that ListViewData is built from and that tree clicks index
    ''' into. Dates and FileSizes are parallel to GridCopy. TreeList re-dimensions all four.
    ''' </summary>
    Private Grid(1, 1) As String
    Private GridCopy(1, 1) As String
    Private Dates(1, 1) As String
    Private FileSizes(1, 1) As String
    ''' <summary>
    ''' OldClick_X and OldClick_Y, together with the two colours below, remember the tree cell
    ''' highlighted by the last click, so RemoveLabelFileInfo can give it back its colours.
    ''' </summary>
    Private OldClick_X As Integer
    Private OldClick_Y As Integer
    ''' <summary>
    ''' Tiles is the number of horizontal slices the tree columns are cut into for printing. Pack(k)
    ''' is the first column of tile k, Pack(Tiles) equals the column count, and CurTile is the tile
    ''' being printed.
    ''' </summary>
    Private Tiles As Integer
    Private Pack() As Integer
    Private CurTile As Integer
    Private OldForeColor As Color = SystemColors.WindowText
    Private OldBackColor As Color = SystemColors.Window

    ''' <summary>
    ''' Hides the tree popup and restores the colours of the cell it highlighted, so at most one
    ''' cell is highlighted at a time. An error raised while restoring jumps to ErrorRoutine, which
    ''' clears it and leaves LabelInfo's visibility unchanged.
    ''' </summary>
    Private Sub RemoveLabelFileInfo()
        On Error GoTo ErrorRoutine
        If LabelInfo.Visible Then
            With ListViewData
                .Items(OldClick_X).SubItems(OldClick_Y).BackColor = OldBackColor
                .Items(OldClick_X).SubItems(OldClick_Y).ForeColor = OldForeColor
            End With
            LabelInfo.Visible = False
        End If
        Exit Sub
ErrorRoutine:
        Err.Clear()
    End Sub

    Private Sub OK_BT_Click(sender As Object, e As EventArgs) Handles OK_BT.Click
        '  --- ok ---
        RemoveLabelFileInfo()
        If Not GetArqListStatus() Then Exit Sub
        ' The list shows catalogue names without their extension, so ".arq" is appended again.
        ' ArqFileName is the path that ChecksStatus hands to the listing routines.
        ArqFileName = ArqFilesPath & ArqFilesList.SelectedItem & ".arq"
        ChecksStatus()
    End Sub

    ''' <summary>
    ''' Gate for every action that reads ArqFilesList.SelectedItem. It returns False after telling
    ''' the user when no catalogues exist or when none is selected.
    ''' </summary>
    Private Function GetArqListStatus() As Boolean
        '  --- status of "Arquivo" files list ---
        If ArqFilesList.Items.Count = 0 Then
            MsgBox("There are no files cataloged." & vbCrLf & 'there are no existing files
            "Select ""Catalogue"" option from the main menu" & vbCrLf &
            "to provide data to ""Arquivo"".", vbInformation, "Arquivo")
            Return False
        End If

        If ArqFilesList.SelectedIndex < 0 Then
            MsgBox("Select a reference from the list.", vbInformation, "Arquivo")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads the whole catalogue into TempList once. ShowCurPath then filters TempList for each
    ''' folder, so moving between folders does not read the file again.
    ''' </summary>
    Private Sub ExplorerList(path As String)
        '  --- Explorer mode (list existing files to see content) ---
        Me.Cursor = Cursors.WaitCursor
        PicBack.Enabled = False
        PicBack.Visible = True
        TempList.Sorted = False
        TempList.Items.Clear()
        With ListViewData
            .View = View.Details
            .Sorting = SortOrder.None
            .HeaderStyle = ColumnHeaderStyle.Clickable
            .MultiSelect = False
            .BackColor = SystemColors.Window
            .GridLines = True
            .Items.Clear()
            .Columns.Clear()
            .FullRowSelect = True
            .HeaderStyle = ColumnHeaderStyle.Clickable
            .SmallImageList = IconsImageList
            .Columns.Clear()
            .Columns.Add("Name", 180, HorizontalAlignment.Left)
            .Columns.Add("Type", 70, HorizontalAlignment.Left)
            .Columns.Add("Date", 120, HorizontalAlignment.Left)
            .Columns.Add("Size", 70, HorizontalAlignment.Right)
        End With
        With ListViewPath
            .View = View.Details
            .Sorting = SortOrder.None
            .MultiSelect = False
            .Items.Clear()
            .Columns.Clear()
            .HideSelection = True
            .FullRowSelect = False
            .Scrollable = False
            .HeaderStyle = ColumnHeaderStyle.Clickable
            .Columns.Add("Loading data from [" & ArqFilesList.SelectedItem & "]. Wait...", ListViewData.Width - 30, HorizontalAlignment.Left)
        End With

        TempList.Items.Clear()
        ' Sorted is set before the lines are added, so each line is inserted in order. ShowCurPath
        ' relies on entries of the same folder lying next to each other.
        TempList.Sorted = True ' it's here to sort files from numeric folders

        Dim StreamLeitor As StreamReader
        Dim Linha As String
        StreamLeitor = New StreamReader(path)
        ' A line containing " (Nome do volume)" carries the volume label, not an entry. Replace
        ' removes only the marker text, not the space before it, so "Backup (Nome do volume)"
        ' leaves Volume as "Backup ".
        Volume = ""
        While StreamLeitor.Peek() <> -1
            Linha = StreamLeitor.ReadLine()
            If InStr(Linha, " (Nome do volume)") > 0 Then
                Volume = Replace(Linha, "(Nome do volume)", "")
            Else
                TempList.Items.Add(Linha)
            End If
        End While
        StreamLeitor.Close()
        ' An empty CurPath means the catalogue root. For the root, ShowCurPath lists TempList
        ' directly instead of filtering it.
        CurPath = "" ' set the root path
        ShowCurPath(CurPath)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the path bar in ListViewPath and the contents of ListViewData for Cpath, a
    ''' backslash-separated path relative to the catalogue root. ListPathSel, ListFolders and
    ''' ListFiles are hidden scratch lists that are cleared on every call.
    ''' </summary>
    Private Sub ShowCurPath(Cpath As String)
        '  list files in current selected path
        Dim Pos As Integer
        Dim CurFolderLevel As String
        Dim SelectList As ListBox
        Dim pfolders As String
        Dim vfiledate As String
        Dim vfilesize As String
        Me.Cursor = Cursors.WaitCursor
        Me.ListViewData.Items.Clear()
        Me.ListViewData.Enabled = False
        With ListViewPath
            .Items.Clear()
            .Columns.Clear()
            ' The first column always carries the volume header. ListViewPath_ColumnClick removes
            ' this exact text again, so both places must compose it the same way.
            .Columns.Add(Volume & " (" & ArqFilesList.SelectedItem & ")", 5, HorizontalAlignment.Left)
        End With
        If Cpath <> "" Then
            Dim CurPathBK As String
            Dim IndexStart As Integer
            Dim MoveList As Integer
            CurPathBK = Cpath
            ' MoveList is the number of backslashes, and the loop runs once more for the last
            ' segment. For "Docs\Work", MoveList is 1: the first pass takes "Docs" and leaves
            ' "Work", and the second finds no backslash and adds "Work". The columns become
            ' header, "<", "Docs", "<", "Work".
            MoveList = Cpath.Split("\"c).Length - 1
            IndexStart = 0
            For i = 0 To MoveList 'scan the path for "\" and create columns
                Pos = InStr(CurPathBK, "\")
                If Pos > 0 Then
                    CurFolderLevel = LSet(CurPathBK, Pos - 1) 'extract parcial path information
                    ListViewPath.Columns.Add("<", 5, HorizontalAlignment.Left) ' column with line to link columns
                    ListViewPath.Columns.Add(CurFolderLevel, 10, HorizontalAlignment.Left) 'add parcial path in a new column
                    CurPathBK = CurPathBK.Remove(0, Len(CurFolderLevel) + 1) 'remove parcial path from path string
                Else 'last parcial path has not a "\"
                    ListViewPath.Columns.Add("<", 5, HorizontalAlignment.Left) ' column with line to link columns
                    ListViewPath.Columns.Add(CurPathBK, 10, HorizontalAlignment.Left) 'add parcial path in a new column
                End If
            Next
            ListViewPath.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            Dim ColWidth As Integer = 0
            For col = 0 To ListViewPath.Columns.Count - 1 'check if the path string fits in listviewpath
                ColWidth = ColWidth + ListViewPath.Columns(col).Width
            Next
            ' When the summed widths exceed the control, each column takes the text of the column
            ' after it and the last column is removed. The leftmost text thus drops off, once per
            ' call.
            If ColWidth > ListViewPath.Width Then
                For TestCol = 0 To ListViewPath.Columns.Count - 2 'remove the leftmost parcial path columns, adjusting to listviewpath width
                    ListViewPath.Columns(TestCol).Text = ListViewPath.Columns(TestCol + 1).Text
                Next
                ListViewPath.Columns.RemoveAt(ListViewPath.Columns.Count - 1)
            End If 'and enable the back button
            ' The back button is enabled only below the root.
            PicBack.Enabled = True
        Else
            PicBack.Enabled = False
        End If
        ListViewPath.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        ListViewPath.Refresh()
        ListFolders.Items.Clear()
        ListFiles.Items.Clear()
        ListPathSel.Items.Clear()

        If Cpath <> "" Then 'get only existing records in current path
            SelectList = ListPathSel
            ' The trailing backslash makes the match cover whole segments: "Docs\" matches
            ' "Docs\a.txt" but not "Docs2\a.txt". InStr = 1 requires the prefix at the very start,
            ' and Substring then cuts it off.
            Cpath = Cpath & "\"
            For col = 0 To TempList.Items.Count - 1
                pfolders = TempList.Items(col) 'if the path is found, there is a file or folder to be listed
                If InStr(pfolders, Cpath) = 1 Then 'and is removed the path and added to a temp listbox
                    SelectList.Items.Add(pfolders.Substring(Len(Cpath), Len(pfolders) - Len(Cpath)))
                End If
            Next
        Else
            SelectList = TempList 'root folder
        End If

        ' An entry that still holds a backslash lies in a subfolder. In "Docs", for example,
        ' "Work\b.txt → 2 KB|D" adds "Work" to ListFolders, while "a.txt → 3 KB|D" goes to
        ' ListFiles.
        For col = 0 To SelectList.Items.Count - 1 'deal with all files in current path
            pfolders = SelectList.Items(col) 'if the record contains "folder\file" goes to listfolders listbox
            Pos = InStr(pfolders, "\") 'if contains only the file name goes to listfiles listbox
            If Pos = 0 Then
                ListFiles.Items.Add(pfolders)
            Else
                CurFolderLevel = LSet(pfolders, Pos - 1)
                If ListFolders.Items.Count = 0 Then
                    ListFolders.Items.Add(CurFolderLevel)
                Else
                    ' Each folder is compared only with the last one added, so duplicates are
                    ' skipped only because the sorted TempList keeps a folder's entries together.
                    If CurFolderLevel <> ListFolders.Items(ListFolders.Items.Count - 1) Then 'ignore repetitions
                        ListFolders.Items.Add(CurFolderLevel)
                    End If
                End If
            End If
        Next
        For col = 0 To ListFolders.Items.Count - 1 ' add itens to listviewdata
            ' Folders are added first, starting from an empty list, so Items.Item(col) is the row
            ' just added. Image index 0 is the folder icon.
            ListViewData.Items.Add(CStr(ListFolders.Items(col)), 0)
            ListViewData.Items.Item(col).SubItems.Add("Folder")
            ListViewData.Items.Item(col).SubItems.Add(" ")
            ListViewData.Items.Item(col).SubItems.Add(" ")
        Next
        For col = 0 To ListFiles.Items.Count - 1
            pfolders = ListFiles.Items(col)
            ' A blank entry becomes " " so it still gets a row, and the check further down then
            ' skips the icon lookup for it.
            If pfolders = "" Then
                pfolders = " "
            End If
            ' Splits "name → size|date". With "a.txt → 3 KB|D", the text after "|" is the date D.
            ' Removing "|D" leaves "a.txt → 3 KB", where " → " is found at 6, so the size starts
            ' at 9 and reads "3 KB", and the first 5 characters give "a.txt". Entries without "|"
            ' get "--------" for both fields, which ExplorerPrint treats as no value.
            Pos = InStr(pfolders, "|")
            If Pos > 0 Then
                vfiledate = Mid(pfolders, Pos + 1, Len(pfolders) - Pos)
                pfolders = Replace(pfolders, "|" & vfiledate, "")
                Pos = InStr(pfolders, " → ")
                vfilesize = Mid(pfolders, Pos + 3, Len(pfolders) - (Pos + 2))
                pfolders = LSet(pfolders, Pos - 1)
            Else
                vfiledate = "--------"
                vfilesize = "--------"
            End If
            If pfolders <> " " Then
                ListViewData.Items.Add(pfolders, GetIconIndex(Path.GetExtension(pfolders)))
            Else
                ListViewData.Items.Add(pfolders)
            End If
            ListViewData.Items.Item(ListViewData.Items.Count - 1).SubItems.Add("File")
            ListViewData.Items.Item(ListViewData.Items.Count - 1).SubItems.Add(vfiledate)
            ListViewData.Items.Item(ListViewData.Items.Count - 1).SubItems.Add(vfilesize)
        Next
        ' Column 1 is Type; only it is fitted to its content, and the other columns keep the
        ' widths set in ExplorerList.
        ListViewData.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent)
        ListViewData.Refresh()
        ListViewData.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a flat list of every entry with the columns File, an optional Date, an optional Size,
    ''' and Path. The list is hidden while it fills and sorted by file name only after it is
    ''' complete.
    ''' </summary>
    Private Sub TotalList(filePath As String)
        '  --- listing by file name order ---
        If filePath = "" Then Exit Sub
        Dim I As Integer
        Dim Pos As Integer
        Dim ArrayArqs() As String
        Dim ArrayDatas() As String
        Dim ArrayNiveis() As String
        Dim ArrayTamanhos() As String
        Dim StreamLeitor As StreamReader
        Dim Linha As String
        'preparing listview
        With ListViewData
            .View = View.Details
            .Sorting = SortOrder.None
            .MultiSelect = False
            .BackColor = System.Drawing.Color.White
            .GridLines = True
            .Items.Clear()
            .Columns.Clear()
            .FullRowSelect = True
            .HeaderStyle = ColumnHeaderStyle.Clickable
            .SmallImageList = IconsImageList
            .Columns.Add("File", 180, HorizontalAlignment.Left)
            .Visible = False
        End With
        'make the listview invisible to speed up filling
        Me.Cursor = Cursors.WaitCursor
        'preparing listviewpath
        With ListViewPath
            .Items.Clear()
            .Columns.Clear()
            .HeaderStyle = ColumnHeaderStyle.Nonclickable ' not available
            .Columns.Add("Loading data from [" & ArqFilesList.SelectedItem & "]. Wait...", ListViewData.Width - 30, HorizontalAlignment.Left)
            .Refresh()
        End With
        ListViewData.Sorting = SortOrder.None
        'load data from pathname file
        StreamLeitor = New StreamReader(filePath)
        TempList.Sorted = False
        TempList.Items.Clear()
        While StreamLeitor.Peek() <> -1
            Linha = StreamLeitor.ReadLine()
            If InStr(Linha, " (Nome do volume)") > 0 Then
                ' LSet keeps the text up to and including the space before the marker: for "Backup
                ' (Nome do volume)" InStr gives 7, and Volume becomes "Backup ".
                Volume = LSet(Linha, InStr(Linha, " (Nome do volume)"))
            Else
                TempList.Items.Add(Linha)
            End If
        End While
        StreamLeitor.Close()
        'analize data and extract informations
        ReDim ArrayArqs(TempList.Items.Count)
        ReDim ArrayNiveis(TempList.Items.Count)
        ReDim ArrayDatas(TempList.Items.Count)
        ReDim ArrayTamanhos(TempList.Items.Count)
        For I = 0 To TempList.Items.Count - 1
            Linha = TempList.Items(I)
            ' Fields are taken from the right. The date is the 19 characters after the last "|",
            ' the size follows the last " → ", the name follows the last backslash, and the rest
            ' is the folder path. "Docs\a.txt → 3 KB|" plus a 19-character date yields that date,
            ' "3 KB", "a.txt" and "Docs".
            Pos = InStrRev(Linha, "|")
            If Pos > 0 Then
                ArrayDatas(I) = Mid(Linha, Pos + 1, 19)
                Linha = Replace(Linha, "|" & ArrayDatas(I), "")
            Else
                ArrayDatas(I) = ""
            End If
            Pos = InStrRev(Linha, " → ")
            If Pos > 0 Then
                ArrayTamanhos(I) = Mid(Linha, Pos + 3, Len(Linha) - Pos)
                Linha = Replace(Linha, " → " & ArrayTamanhos(I), "")
            Else
                ArrayTamanhos(I) = ""
            End If
            Pos = InStrRev(Linha, "\")
            If Pos > 0 Then
                ArrayArqs(I) = Mid(Linha, Pos + 1, Len(Linha) - Pos)
                ArrayNiveis(I) = Replace(Linha, "\" & ArrayArqs(I), "")
            Else
                ArrayArqs(I) = Linha
                ArrayNiveis(I) = ""
            End If
        Next
        ' Date and Size columns are added only when the first record has them, so every line is
        ' read as having the same format. Their width stays 0 until the auto-resize further down.
        ' With no lines, slot 0 is Nothing, which VB compares equal to "", so neither column is
        ' added.
        If ArrayDatas(0) <> "" Then
            ListViewData.Columns.Add("Date", 0, HorizontalAlignment.Left)
        End If
        If ArrayTamanhos(0) <> "" Then
            ListViewData.Columns.Add("Size", 0, HorizontalAlignment.Right)
        End If
        ListViewData.Columns.Add("Path", 1200, HorizontalAlignment.Left)
        For I = 0 To TempList.Items.Count - 1
            If ArrayArqs(I) = "" Then ArrayArqs(I) = " "
            If ArrayArqs(I) <> " " Then
                ' Items(I) on the next lines is the row just added, because Sorting is None while
                ' the list fills.
                ListViewData.Items.Add(ArrayArqs(I), GetIconIndex(Path.GetExtension(ArrayArqs(I))))
            Else
                ListViewData.Items.Add(ArrayArqs(I))
            End If
            If ArrayDatas(0) <> "" Then
                ListViewData.Items(I).SubItems.Add(ArrayDatas(I))
            End If
            If ArrayTamanhos(0) <> "" Then
                ListViewData.Items(I).SubItems.Add(ArrayTamanhos(I))
            End If
            ListViewData.Items(I).SubItems.Add(ArrayNiveis(I))
        Next
        ' Switching to Ascending after filling sorts all rows by their item text, the file name,
        ' in one pass instead of on each insert.
        ListViewData.Sorting = SortOrder.Ascending
        ListViewData.AutoResizeColumn(1, ColumnHeaderAutoResizeStyle.ColumnContent)
        If ArrayDatas(0) <> "" Then
            ListViewData.AutoResizeColumn(2, ColumnHeaderAutoResizeStyle.ColumnContent)
        End If
        If ArrayTamanhos(0) <> "" Then
            ListViewData.AutoResizeColumn(3, ColumnHeaderAutoResizeStyle.ColumnContent)
        End If
        ListViewData.Visible = True
        Me.Cursor = Cursors.Default
        ListViewData.Refresh()
        With ListViewPath
            .Items.Clear()
            .Columns.Clear()
            .Columns.Add("Total list of: " & Volume & "(" & ArqFilesList.SelectedItem & "), " & "by ascending order" & ".", ListViewData.Width - 30, HorizontalAlignment.Left)
        End With
    End Sub

    ''' <summary>
    ''' Sets the captions and switches every top-level control and its direct children to the system
    ''' icon-title font family, keeping each control's own size and style. It then applies a fixed
    ''' layout and fills the catalogue list.
    ''' </summary>
    Private Sub Initialize()
        '  Place values into the interface
        Me.Text = "Explorer/Print"
        LabelRefs.Text = "EXisting files:"
        Close_BT.Text = "Close"
        GroupMode.Text = "List mode:"
        RadioParcial.Text = "Explorer mode"
        RadioTotal.Text = "Indexed by file name"
        RadioTree.Text = "Tree"
        PrintConfig_BT.Text = "Print setup"
        Print_BT.Text = "Print"
        Dim Scontrol As Control
        For Each Scontrol In Me.Controls 'set a default font for the entire interface
            Scontrol.Font = New Font(SystemFonts.IconTitleFont.Name, Scontrol.Font.Size, Scontrol.Font.Style)
            If Scontrol.HasChildren Then
                Dim ChCont As Control
                For Each ChCont In Scontrol.Controls
                    ChCont.Font = New Font(SystemFonts.IconTitleFont.Name, ChCont.Font.Size, ChCont.Font.Style)
                Next
            End If
        Next
        With ArqFilesList
            .Location = New Point(24, 26)
            .Size = New Size(144, 481)
        End With
        With ListViewPath
            .Location = New Point(193, 28)
            .Size = New Size(540, 50)
            .HeaderStyle = ColumnHeaderStyle.Clickable
            ' An empty placeholder column, replaced once a catalogue is opened.
            .Columns.Add("", 540, HorizontalAlignment.Left)
        End With
        With ListViewData
            .Location = New Point(193, 78)
            .Size = New Size(565, 435)
        End With
        With PicBack
            ' PicBack sits at the right end of the path bar, measured from ListViewData's right
            ' edge; PrintForm_Resize repeats the same rule.
            .Location = New Point(ListViewData.Right - 25, 26)
            .Size = New Size(25, 25)
        End With
        LabelRefs.Location = New Point(21, 11)
        ListArqFiles()
    End Sub

    Private Sub PrintForm_Click(sender As Object, e As EventArgs) Handles Me.Click
        RemoveLabelFileInfo()
    End Sub

    Public Sub New()
        '  Initializing of declared components
        InitializeComponent()
    End Sub

    Private Sub PrintForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The size at load is recorded before Initialize changes the layout.
        InicialWidth = Me.Width
        InicialHeight = Me.Height
        Initialize()
    End Sub

    Private Sub PrintForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Resize the controls to fit the new size of the form. A minimized form is left alone, so
        ' restoring it finds the size of the last Resize and changes nothing.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        'Criamos duas variáveis para armazenar os coeficientes de variação entre o novo tamanho do form e o tamanho inicialmente medido dos controles
        Dim RW, RH As Double

        'utilizamos a lógica que criamos e calculamos os novos coeficientes com a divisão do tamanho do form pelo original do form e armazenamos em R

        RW = (Me.Width - CurWidth) / CurWidth
        RH = (Me.Height - CurHeight) / CurHeight

        'Efetuamos a multiplicação dos coeficientes pelas novas propriedades do form
        With ListViewData
            ' Each control grows by its own size times the relative change since the last Resize.
            ' Widening the form from 800 to 1000 gives RW = 0.25, so a 565-wide ListViewData
            ' becomes 565 + 141 = 706, and its Left moves by a quarter as well.
            .Width += CInt(.Width * RW)
            .Height += CInt(.Height * RH)
            .Left += CInt(.Left * RW)
            .Top += CInt(.Top * RH)
        End With
        With ListViewPath
            ' The path bar, the catalogue list and the back button are placed from ListViewData's
            ' new bounds, so they must follow its update.
            .Width = ListViewData.Width - 30
            .Height = 50
            .Left = ListViewData.Left
            .Top += CInt(.Top * RH)
        End With
        With ArqFilesList
            .Width += CInt(.Width * RW)
            .Height = (ListViewData.Bottom - ListViewPath.Top)
            .Left += CInt(.Left * RW)
            .Top = ListViewPath.Top
        End With
        With PicBack
            .Top = ArqFilesList.Top
            .Left = ListViewData.Right - 25
        End With
        LabelRefs.Top = ListViewPath.Top - 22
        LabelRefs.Left = ArqFilesList.Left
        'recarregamos as coordenadas dos controles caso as coordenadas deles mude em tempo de execução
        CurWidth = Me.Width
        CurHeight = Me.Height
    End Sub

    Private Sub ListArqFiles()
        ' --- list of processed files ---
        Dim arqFile As String
        ArqFilesList.Items.Clear()
        ArqFilesList.Sorted = True
        ' Each match loses its last four characters, so "Disk1.arq" becomes "Disk1". OK_BT_Click
        ' and ArqFilesList_Click add ".arq" back. The loop ends when Dir() has no more matches.
        arqFile = Dir(ArqFilesPath & "*.arq", FileAttribute.Archive)
        While IO.File.Exists(ArqFilesPath & arqFile)
            ArqFilesList.Items.Add(LSet(arqFile, Len(arqFile) - 4))
            arqFile = Dir()
        End While
    End Sub

    ''' <summary>
    ''' Caches one icon per extension in IconsImageList under the extension as key. For a new
    ''' extension it writes a small file named "_" plus the extension in ArqFilesPath, takes the
    ''' icon the shell associates with it, adds that icon under the key and deletes the file. A
    ''' blank extension returns 1, and so does any error.
    ''' </summary>
    Private Function GetIconIndex(ext As String) As Integer
        '  set the icon differnte from files and folders
        On Error GoTo ErrorRoutine
        If ext = "" Or ext = " " Then Return 1
        Dim fileIcon As Icon = SystemIcons.WinLogo
        If Not (IconsImageList.Images.ContainsKey(ext)) Then
            Dim writer As New StreamWriter(ArqFilesPath & "_" & ext)
            writer.Write("_" & ext)
            writer.Close()
            fileIcon = Icon.ExtractAssociatedIcon(ArqFilesPath & "_" & ext)
            IconsImageList.Images.Add(ext, fileIcon)
            My.Computer.FileSystem.DeleteFile(ArqFilesPath & "_" & ext)
        End If
        ' Later calls for the same extension find the key and return its index without touching
        ' the disk.
        Return IconsImageList.Images.IndexOfKey(ext)
ErrorRoutine:
        Err.Clear()
        Return 1
    End Function

    Private Sub CloseBT_Click(sender As Object, e As EventArgs) Handles Close_BT.Click
        '  Close this window.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub ArqFilesList_Click(sender As Object, e As EventArgs) Handles ArqFilesList.Click
        ' --- select a reference file and show its contents ---
        RemoveLabelFileInfo()
        If Not GetArqListStatus() Then Exit Sub
        ' The previous catalogue's rows and path bar are cleared at once, so they do not stay on
        ' screen while the new file loads.
        ListViewData.Items.Clear()
        ListViewData.Refresh()
        ListViewPath.Columns.Clear()
        ListViewPath.Refresh()
        PicBack.Enabled = False
        GroupMode.Visible = True
        ArqFileName = ArqFilesPath & ArqFilesList.SelectedItem & ".arq"
        ChecksStatus()
    End Sub

    ''' <summary>
    ''' Dispatcher used by the selection handlers and the mode buttons. It does nothing while
    ''' GroupMode is hidden (ArqFilesList_Click makes it visible) or while no catalogue is selected.
    ''' Each checked mode reloads the view from the file.
    ''' </summary>
    Private Sub ChecksStatus()
        '  Deals with the update of PrintForm status for each option selected. Cases: explorer (list in lines and columns with clicable files);
        '  total (for a text list ordered by name of files); tree (set of lines with self-contained information, aiming its print).
        RemoveLabelFileInfo()
        If Not GroupMode.Visible Then Exit Sub
        If Not GetArqListStatus() Then Exit Sub
        If RadioParcial.Checked Then ExplorerList(ArqFileName)
        If RadioTotal.Checked Then TotalList(ArqFileName)
        If RadioTree.Checked Then TreeList(ArqFileName)
    End Sub

    Private Sub PrintConfig_BT_Click(sender As Object, e As EventArgs) Handles PrintConfig_BT.Click
        ' --- print ---
        '  Calls the print configuration form
        RemoveLabelFileInfo()
        If PrinterSettings.InstalledPrinters.Count = 0 Then
            MsgBox("There is no printers installed." & vbCrLf & 'there is no installed printer
            "Unable to print or configure the print.", vbInformation, "Print")
            Exit Sub
        End If
        ' ConfigForm is shown modally and disposed afterwards. Print_BT_Click reads UserConfigFile
        ' again on every print.
        ConfigForm.ShowDialog()
        ConfigForm.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a grid view in which each path level takes its own column and a folder's name appears
    ''' only on the first row of its contents. The lines are rewritten into sortable keys, sorted,
    ''' split into Grid, and shared folder cells are blanked. Later file cells are pulled up under
    ''' their folder, empty rows and columns are dropped, and the resulting GridCopy fills
    ''' ListViewData cell by cell with icons.
    ''' </summary>
    Private Sub TreeList(filePath As String)
        '  --- tree list ---
        If filePath = "" Then Exit Sub
        Dim Pos As Integer
        Dim AuxValue As String
        Dim StreamLeitor As StreamReader
        Dim Linha As String
        Dim Counter As Integer
        Dim IconIndex As Integer
        Dim I, J, I1, I2 As Integer
        'preparing listviewpath
        With ListViewPath
            .Items.Clear()
            .Columns.Clear()
            .HeaderStyle = ColumnHeaderStyle.Nonclickable ' não disponível
            .Columns.Add("Processing data from " & Volume & " (" & ArqFilesList.SelectedItem & "). Wait. Can take a lot...",
                         5, HorizontalAlignment.Left)
            .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            .Visible = True
            .Refresh()
        End With
        'preparing listview
        With ListViewData
            .Items.Clear()
            .Columns.Clear()
            .FullRowSelect = False
            .MultiSelect = False
            .Sorting = SortOrder.None
            .Visible = False
        End With
        'set listview extended style to subitems images
        SendMessage(ListViewData.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, LVS_EX_SUBITEMIMAGES, LVS_EX_SUBITEMIMAGES)
        'make the listview invisible to speed up filling
        Me.Cursor = Cursors.WaitCursor
        PicBack.Visible = False
        ' Counter ends as the largest number of backslash-separated parts in any line, which
        ' becomes the grid's column count. It starts at 1 for catalogues with only root entries.
        Counter = 1
        TempList.Items.Clear()
        TempList.Sorted = False
        StreamLeitor = New StreamReader(filePath)
        'load data from current file
        While StreamLeitor.Peek() <> -1
            Linha = StreamLeitor.ReadLine()
            If InStr(Linha, " (Nome do volume)") > 0 Then
                'Saves the cover information with the header " (Nome do volume)"
                Volume = LSet(Linha, InStr(Linha, " (Nome do volume)"))
            Else
                ' Each line becomes a sort key: the folder part gets a leading "!", "þ" goes
                ' before the last backslash, and then every backslash becomes "!". "A\B\f.txt → 3
                ' KB|D" turns into "!A!Bþ!f.txt → 3 KB|D", and a root "f.txt" turns into "þf.txt".
                ' The markers only steer TempList's sort and are removed again when the grid is
                ' split.
                Pos = InStrRev(Linha, "\")
                If Pos > 0 Then
                    If Counter < Linha.Split("\"c).Length Then
                        Counter = Linha.Split("\"c).Length
                    End If
                    Linha = "!" + LSet(Linha, Pos - 1) + "þ\" + Mid(Linha, Pos + 1, Len(Linha) - Pos)
                Else
                    Linha = "þ" + Linha
                End If
                Linha = Replace(Linha, "\", "!")
                TempList.Items.Add(Linha)
            End If
        End While
        StreamLeitor.Close()
        TempList.Sorted = True 'order the list
        TempList.Refresh()
        ' One grid row per line and one column per path level; the inclusive ReDim bounds leave a
        ' spare row and column.
        ReDim Grid(TempList.Items.Count, Counter)
        ReDim GridCopy(TempList.Items.Count, Counter)
        For I = 0 To TempList.Items.Count - 1 ' split the path by the "!" separator
            Linha = TempList.Items(I)
            ' After the leading "!" and the "þ" are removed, each "!"-separated segment except the
            ' last is stored with a "!" prefix that marks a folder. "A!B!f.txt → 3 KB|D" fills
            ' "!A", "!B" and "f.txt → 3 KB|D", and the row's remaining cells stay Nothing.
            If LSet(Linha, 1) = "!" Then Linha = Linha.Remove(0, 1)
            Linha = Replace(Linha, "þ", "")
            For J = 0 To Counter - 1
                Pos = InStr(Linha, "!")
                If Pos > 0 Then
                    AuxValue = LSet(Linha, Pos - 1)
                    Grid(I, J) = "!" & AuxValue
                    GridCopy(I, J) = "!" & AuxValue
                    Linha = Linha.Remove(0, Pos)
                Else
                    Grid(I, J) = Linha  'grid is the path and dates table
                    GridCopy(I, J) = Linha
                    Exit For
                End If
            Next
        Next
        ' Each cell is compared with the cell above it in the unchanged GridCopy, and equal cells
        ' are blanked in Grid, so a folder shared by consecutive lines shows only on its first
        ' row. Rows ("!A","!B","f1") and ("!A","!B","f2") leave the second as (" "," ","f2").
        For I = 1 To TempList.Items.Count - 1 'remove repeated paths
            For J = 0 To Counter - 1
                If (GridCopy(I, J) = GridCopy(I - 1, J)) Then
                    Grid(I, J) = " "
                End If
            Next
        Next
        ' Column by column, a blank cell directly under a folder cell opens a run. Later non-blank
        ' cells of that column move up into consecutive rows starting there, until a folder in
        ' this column or a folder in the column to its left ends the run. Moved cells leave " "
        ' behind, so whole rows can become empty and are dropped next.
        For J = 0 To Counter - 1 'sort by level - the grid material
            For I = 1 To TempList.Items.Count - 1
                If (Grid(I, J) = " ") And (LSet(Grid(I - 1, J), 1) = "!") Then
                    I1 = I
                    ' When the blank cell is on the second-to-last row, only the last row's cell
                    ' is moved up, and not even that when the current row's cell to the left is a
                    ' folder.
                    If I + 1 = TempList.Items.Count - 1 Then
                        If J > 0 Then
                            If (LSet(Grid(I, J - 1), 1) = "!") Then
                                Exit For
                            End If
                        End If
                        Grid(I, J) = Grid(I + 1, J)
                        Grid(I + 1, J) = " "
                        Exit For
                    Else
                        For I2 = I + 1 To TempList.Items.Count - 1
                            If (Grid(I2, J) <> " ") Then
                                If LSet(Grid(I2, J), 1) = "!" Then Exit For
                                If J > 0 Then
                                    If LSet(Grid(I2, J - 1), 1) = "!" Then Exit For
                                End If
                                Grid(I1, J) = Grid(I2, J)
                                Grid(I2, J) = " "
                                I1 = I1 + 1
                            End If
                        Next
                    End If
                End If
            Next
        Next
        Dim TextLista As New ListBox
        Dim ColunasLista As New ListBox
        Dim ShowLine As Boolean = False
        ' TextLista collects the indexes of rows that have at least one cell other than " ", and
        ' ColunasLista does the same for columns. GridCopy is rebuilt from those only, so rows and
        ' columns of the list map one to one onto GridCopy, Dates and FileSizes.
        For I1 = 0 To TempList.Items.Count - 1
            ShowLine = False
            For J = 0 To Counter - 1
                If Grid(I1, J) <> " " Then
                    ShowLine = True
                    Exit For
                End If
            Next
            If ShowLine = True Then TextLista.Items.Add(I1)
        Next
        For J = 0 To Counter - 1
            ShowLine = False
            For I1 = 0 To TempList.Items.Count - 1
                If Grid(I1, J) <> " " Then
                    ShowLine = True
                    Exit For
                End If
            Next
            If ShowLine = True Then ColunasLista.Items.Add(J)
        Next
        ReDim GridCopy(TextLista.Items.Count, ColunasLista.Items.Count)
        For I1 = 0 To TextLista.Items.Count - 1
            For J = 0 To ColunasLista.Items.Count - 1
                GridCopy(I1, J) = Grid(TextLista.Items(I1), ColunasLista.Items(J))
            Next
        Next
        ' Dates and FileSizes have the same shape as GridCopy. A file cell "f.txt → 3 KB|D" keeps
        ' "f.txt", while "3 KB" goes to FileSizes and "D" to Dates. Folder cells, blank cells and
        ' file cells without an arrow get " " in both.
        ReDim Dates(TextLista.Items.Count, ColunasLista.Items.Count)
        ReDim FileSizes(TextLista.Items.Count, ColunasLista.Items.Count)
        For I1 = 0 To TextLista.Items.Count - 1
            For J = 0 To ColunasLista.Items.Count - 1
                If GridCopy(I1, J) = "" Then GridCopy(I1, J) = " "
                If (GridCopy(I1, J) <> " ") And (LSet(GridCopy(I1, J), 1) <> "!") Then
                    Linha = GridCopy(I1, J)
                    Pos = InStr(Linha, " → ")
                    If Pos > 0 Then
                        AuxValue = LSet(Linha, Pos - 1)
                        GridCopy(I1, J) = AuxValue
                        Linha = Replace(Linha, AuxValue & " → ", "")
                        Pos = InStr(Linha, "|")
                        AuxValue = LSet(Linha, Pos - 1)
                        FileSizes(I1, J) = AuxValue
                        Dates(I1, J) = Replace(Linha, AuxValue & "|", "")
                    Else
                        Dates(I1, J) = " "
                        FileSizes(I1, J) = " "
                    End If
                Else
                    Dates(I1, J) = " "
                    FileSizes(I1, J) = " "
                End If
            Next
        Next
        '=====================================================================================================
        '  --- build treeview ---
        With ListViewData
            ' One list column per kept grid column: "Root" first, then "Expansion 1" and so on.
            ' The width of 20 is replaced by the auto-resize at the end.
            .Columns.Add("Root", 20, HorizontalAlignment.Left) 'root path
            For J = 1 To ColunasLista.Items.Count - 1 ' create the parcial path expansion columns
                .Columns.Add("Expansion " & J, 20, HorizontalAlignment.Left)
            Next
            For I1 = 0 To TextLista.Items.Count - 1 'add text and icon to root
                Linha = GridCopy(I1, 0)
                If Linha = "" Then Linha = " "
                ' A leading "!" marks a folder: it is stripped for display and the cell gets icon
                ' 0 and a LemonChiffon background. Any other non-blank cell gets its extension's
                ' icon, and a blank cell gets none (-1). UseItemStyleForSubItems is turned off so
                ' the per-cell colour shows.
                If LSet(Linha, 1) = "!" Then 'if the first character is "!" then is a folder
                    Linha = Linha.Remove(0, 1) ' remove the first character
                    IconIndex = 0 ' folder icon
                ElseIf Linha <> " " Then
                    IconIndex = GetIconIndex(Path.GetExtension(Linha)) 'else get icon index according the file type
                Else
                    IconIndex = -1 ' else, there is no icon to be added
                End If
                .Items.Add(Linha) 'here, listview is building
                .Items(.Items.Count - 1).UseItemStyleForSubItems = False
                If IconIndex > -1 Then ' add icon, setting the background
                    ' The row index I1 matches the row just added, since rows go in order with
                    ' Sorting None. The image is set through a Win32 message because WinForms
                    ' subitems have no image property.
                    ListView_SetSubItemImageIndex(.Handle, I1, .Columns(0).Index, IconIndex)
                    If IconIndex = 0 Then .Items(I1).SubItems(0).BackColor = System.Drawing.Color.LemonChiffon
                End If
                For J = 1 To ColunasLista.Items.Count - 1 ' do the same with sublevels
                    Linha = GridCopy(I1, J) 'copy all this to the current column
                    If Linha = "" Then Linha = " "
                    If LSet(Linha, 1) = "!" Then ' add icon, setting the background
                        Linha = Linha.Remove(0, 1)
                        IconIndex = 0
                    ElseIf Linha <> " " Then
                        IconIndex = GetIconIndex(Path.GetExtension(Linha))
                    Else
                        IconIndex = -1
                    End If
                    .Items(I1).SubItems.Add(Linha)
                    If IconIndex > -1 Then
                        ListView_SetSubItemImageIndex(.Handle, I1, .Columns(J).Index, IconIndex)
                        If IconIndex = 0 Then .Items(I1).SubItems(J).BackColor = System.Drawing.Color.LemonChiffon
                    End If
                Next
            Next
        End With
        TextLista.Dispose()
        ColunasLista.Dispose()
        With ListViewPath
            ' The "Processing" notice in the path bar is replaced by the final title.
            .Items.Clear()
            .Columns.Clear()
            .Columns.Add("Tree list of: " & Volume & " (" & ArqFilesList.SelectedItem & ")",
                         5, HorizontalAlignment.Left)
            .AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
            .Refresh()
        End With
        ListViewData.Visible = True
        ListViewData.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        ListViewData.Refresh()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Nothing happens in the indexed mode. In explorer mode a click on a Folder row descends into
    ''' it. In tree mode the clicked cell is highlighted and LabelInfo shows its details.
    ''' </summary>
    Private Sub DataPreview_MouseUp(sender As Object, e As MouseEventArgs) Handles ListViewData.MouseUp
        RemoveLabelFileInfo()
        On Error GoTo ErrorRoutine
        If RadioTotal.Checked Then Exit Sub
        If RadioParcial.Checked Then
            If ListViewData.Items.Count = 0 Then Exit Sub
            ' With no selected item this raises an error that ErrorRoutine swallows, so a click on
            ' empty space does nothing.
            Dim selItem As ListViewItem = ListViewData.SelectedItems(0)
            Dim selText As String = selItem.SubItems(1).Text
            If selText <> "Folder" Then Exit Sub
            ' With CurPath "Docs", a click on "Work" makes it "Docs\Work". A click at the root
            ' uses the name alone.
            Dim OldCurPath As String = CurPath
            If CurPath = "" Then
                CurPath = selItem.Text
            Else
                CurPath = CurPath & "\" & selItem.Text
            End If
            If OldCurPath <> CurPath Then
                ShowCurPath(CurPath)
            End If
        ElseIf RadioTree.Checked Then
            ' A click outside any item leaves Item as Nothing, and the resulting error ends the
            ' handler through ErrorRoutine.
            Dim listViewHitTestInfo As ListViewHitTestInfo = ListViewData.HitTest(e.Location)
            ' Y is the subitem's position in its row, which equals the column index. Because the
            ' list was built from GridCopy row by row and column by column, X and Y address
            ' GridCopy, Dates and FileSizes directly.
            Dim X As Integer = listViewHitTestInfo.Item.Index
            Dim Y As Integer = listViewHitTestInfo.Item.SubItems.IndexOf(listViewHitTestInfo.SubItem)
            ' Blank cells open nothing; the earlier popup was already removed at the top of the
            ' handler.
            If GridCopy(X, Y) = " " Then Exit Sub
            OldClick_X = X
            OldClick_Y = Y
            With ListViewData
                ' The colours are saved before they change, so RemoveLabelFileInfo can restore
                ' them.
                OldForeColor = .Items(X).SubItems(Y).ForeColor
                OldBackColor = .Items(X).SubItems(Y).BackColor
                .Items(X).UseItemStyleForSubItems = False
                .Items(X).SubItems(Y).BackColor = SystemColors.Highlight
                .Items(X).SubItems(Y).ForeColor = SystemColors.Window
            End With
            If LSet(GridCopy(X, Y), 1) = "!" Then
                LabelInfo.Text = "Type: Folder" & vbCrLf & "Name: " & GridCopy(X, Y).Remove(0, 1)
            Else
                LabelInfo.Text = "Type: File" & vbCrLf & "Name: " & GridCopy(X, Y) & vbCrLf &
                    "Date: " & Dates(X, Y) & vbCrLf & "Size: " & FileSizes(X, Y)
            End If
            ' The click point is relative to ListViewData, so its Left and Top are added. The
            ' label is centred horizontally on the point and placed its own height plus 10 above
            ' it.
            LabelInfo.Location = New Point(CInt(ListViewData.Left + e.Location.X - (LabelInfo.Width / 2)), CInt(ListViewData.Top + e.Location.Y - (LabelInfo.Height + 10)))
            LabelInfo.Visible = True
            LabelInfo.BringToFront()
        End If
        Exit Sub
ErrorRoutine:
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Checks for printers and rows, loads the settings and works out the page geometry, then, for
    ''' the checked mode, computes the page count and asks for confirmation. It then attaches that
    ''' mode's PrintPage handler to a new PrintDocument. The handlers share the counters reset here.
    ''' </summary>
    Private Sub Print_BT_Click(sender As Object, e As EventArgs) Handles Print_BT.Click
        '  ---- print data from selected file in PrintForm config screen ----
        Dim Msg As String
        Dim Msg2 As String
        Dim InfoMsg As String
        Dim AuxMsg As String
        RemoveLabelFileInfo()
        On Error GoTo ErrorRoutine
        If PrinterSettings.InstalledPrinters.Count = 0 Then
            MsgBox("There is no printers installed." & vbCrLf & 'there is no installed printer
            "Unable to print or configure the print.", vbInformation, "Print")
            Exit Sub
        End If
        If ListViewData.Items.Count = 0 Then
            MsgBox("Select a reference from the list.", vbInformation, "Arquivo")
            Exit Sub
        End If
        ' Loads printer name, paper name, orientation, colour and margins (in millimetres) from
        ' UserConfigFile, or creates that file with defaults.
        ReadUserData() 'update file configurations
        Dim Doc As New PrintDocument
        Dim PagesText As String
        Dim EX As Integer
        ' The font follows ListViewData's font so printed column widths can be scaled by the ratio
        ' of FontSize to the list's font size.
        FontSize = 8 ' minimal font size allowed 
        FontName = ListViewData.Font.Name ' default font is set to listviewdata selected font 
        ' The handlers advance CountItems and PageNum from page to page, so both are reset for
        ' every print.
        TotalData = ListViewData.Items.Count
        CountItems = 0
        PageNum = 1
        ' set the paper size according the configuration specifications
        Dim Prt As New PrinterSettings
        Prt.PrinterName = PrinterName
        ' The name is matched in the configured printer's paper list. When nothing matches, the
        ' PaperSize from the previous print is kept, or none on the first print.
        For Each pp As PaperSize In Prt.PaperSizes
            If pp.PaperName = PaperName Then
                Me.PaperSize = pp
                Exit For
            End If
        Next
        ' set other printer settings
        With Doc
            .PrinterSettings.PrinterName = PrinterName
            With .DefaultPageSettings
                .Landscape = Landscape
                .Color = Color
                .PaperSize = Me.PaperSize
                ' Margins are kept in millimetres; times 3.93701 gives hundredths of an inch, the
                ' unit PageSettings uses. 10 mm gives 39.37, stored as 39 in the integer margin.
                .Margins.Left = CInt(Left_Margin) * 3.93701
                .Margins.Right = CInt(Right_Margin) * 3.93701
                .Margins.Top = CInt(Top_Margin) * 3.93701
                .Margins.Bottom = CInt(Bottom_Margin) * 3.93701
                ' The printable area is the paper size minus the margins, with the paper's width
                ' and height swapped in landscape.
                If Doc.DefaultPageSettings.Landscape = False Then
                    TextWidth = .PaperSize.Width - (.Margins.Left + .Margins.Right)
                    TextHeight = .PaperSize.Height - (.Margins.Top + .Margins.Bottom)
                Else
                    TextWidth = .PaperSize.Height - (.Margins.Left + .Margins.Right)
                    TextHeight = .PaperSize.Width - (.Margins.Top + .Margins.Bottom)
                End If
                ' Top_Margin and Left_Margin are overwritten with the converted values, which the
                ' handlers use as the drawing origin. ReadUserData loads the millimetre values
                ' again at the next print.
                Top_Margin = .Margins.Top
                Left_Margin = .Margins.Left
            End With
        End With
        PrintFont = New Font(FontName, FontSize, FontStyle.Regular)
        ' Tree printing uses 7-point text.
        If RadioTree.Checked Then ' option "Tree" selected for printing
            FontSize = 7
            PrintFont = New Font(FontName, FontSize, FontStyle.Regular)
            StringHeight = 20
            ReDim Pack(ListViewData.Columns.Count)
            Pack(0) = 0
            Dim totscale As Integer = 0
            Tiles = 1
            ' Each column needs 20 for its icon plus its screen width scaled by the font ratio.
            ' With a 9-point list font, a 180-wide column needs 20 + 140 = 160, so with TextWidth
            ' 700 the running total reaches 800 at the fifth column. Pack(1) becomes 4 and Tiles
            ' becomes 2, putting columns 0 to 3 on the first tile.
            For I = 0 To ListViewData.Columns.Count - 1
                Dim colscale As Single = StringHeight + ListViewData.Columns(I).Width * FontSize / ListViewData.Font.Size
                totscale = totscale + colscale
                If totscale > TextWidth Then
                    ' The overflowing column starts the next tile, so its width opens that
                    ' tile's total.
                    totscale = colscale
                    Pack(Tiles) = I
                    Tiles = Tiles + 1
                End If
            Next
            Pack(Tiles) = ListViewData.Columns.Count
            ' Six line heights per page are set aside for title, header and footer, and assigning
            ' the quotient to an Integer rounds it, so the next line adds a page whenever it
            ' rounded down. TextHeight 1000 gives 50 lines and 44 rows; 100 rows give 2.27, which
            ' rounds to 2 and is raised to 3.
            LinesPerPage = (TextHeight / StringHeight)
            TotalPages = TotalData / (LinesPerPage - 6)
            If TotalPages < (TotalData / (LinesPerPage - 6)) Then TotalPages = TotalPages + 1
            If TotalPages = 1 Then
                Msg = "1 page"
            Else
                Msg = TotalPages & " pages"
            End If
            If Tiles = 1 Then
                Msg2 = Msg & "?"
            Else
                ' Every page is printed once per tile, so the sheet count is pages times tiles.
                Msg2 = Msg & ", with " & Tiles & " tiles, totalizing " & TotalPages * Tiles & " printed pages?"
            End If
            If (MsgBox("In the option ""Tree"" option all data will be printed." & vbCrLf &
                      "Proceed with printing of (" & ArqFilesList.SelectedItem & ")," & vbCrLf &
                      "with" & " " & Msg2, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Arquivo")) = MsgBoxResult.No Then Exit Sub
            Doc.DocumentName = ArqFilesList.SelectedItem
            ' CurPosition needs room for the columns of a tile plus the closing right edge.
            ReDim CurPosition(ListViewData.Columns.Count + 1)
            CurTile = 0
            ' Doc.Print raises PrintPage again for as long as the handler sets HasMorePages to
            ' True.
            AddHandler Doc.PrintPage, AddressOf PrintTree ' load data carrying about the TreeList option  
            Doc.Print()                                 ' at this point, print data until reaching limit or end of data
            Exit Sub
        ElseIf RadioParcial.Checked Then ' option "Explorer" selected for printing
            StringHeight = 20
            LinesPerPage = (TextHeight / StringHeight)
            TotalPages = TotalData / (LinesPerPage - 6)
            If TotalPages < (TotalData / (LinesPerPage - 6)) Then TotalPages = TotalPages + 1
            PagesText = " pages?"
            If TotalPages = 1 Then
                PagesText = " page?"
            End If
            If (MsgBox("In ""Explore"" option only the visible data will be printed." & vbCrLf &
                      "Proceed with printing of (" & ArqFilesList.SelectedItem & "), " &
                      "with" & " " & TotalPages & PagesText, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Arquivo")) = MsgBoxResult.No Then Exit Sub
            ' CountPrints counts explorer prints while the form is open and is padded to three
            ' digits: 7 becomes "007" and 12 becomes "012".
            CountPrints = CountPrints + 1
            AuxMsg = CStr(CountPrints)
            If Len(AuxMsg) < 3 Then
                For EX = Len(AuxMsg) To 2
                    AuxMsg = "0" & AuxMsg
                Next
            End If
            Doc.DocumentName = ArqFilesList.SelectedItem & "_" & AuxMsg
            AddHandler Doc.PrintPage, AddressOf ExplorerPrint ' load data according ExplorerList option
            Doc.Print()  ' at this point, print data until reaching limit or end of data 
            Exit Sub
        ElseIf RadioTotal.Checked Then ' option "Total" selected for printing
            StringHeight = 20 'calculates the number of pages print according the selected font size, 
            LinesPerPage = (TextHeight / StringHeight) 'the document height and lines quantity by column
            TotalPages = TotalData / (LinesPerPage - 6) 'presenting it before printing
            If TotalPages < (TotalData / (LinesPerPage - 6)) Then TotalPages = TotalPages + 1 ' resut convertion
            PagesText = " pages?"
            If TotalPages = 1 Then
                PagesText = " page?"
            End If
            If (MsgBox("In the ""Indexed by name"" option will print all" & vbCrLf &
                    "data, sorted by file name." & vbCrLf &
                    "Proceed with printing of: (" & ArqFilesList.SelectedItem & ") " &
                    "with" & TotalPages & PagesText, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Print")) = MsgBoxResult.No Then Exit Sub
            Doc.DocumentName = ArqFilesList.SelectedItem
            AddHandler Doc.PrintPage, AddressOf TotalPrint ' load data according ExplorerTotal option
            Doc.Print()  ' at this point, print data until reaching limit or end of data
            Exit Sub
        End If
' Every error in this handler or in ReadUserData lands here. When no mode is checked the flow also
' falls through to this point, but Err.Number is 0 then and no message appears.
ErrorRoutine:
        If Err.Number <> 0 Then
            InfoMsg = "Error n.º " & Str(Err.Number) & " generated by " & Err.Source & vbCrLf & Err.Description
            MsgBox(InfoMsg, MsgBoxStyle.Information, "Error") 'error message, if case
        End If
        Err.Clear()

    End Sub

    ''' <summary>
    ''' Prints one sheet, which is one tile of one page. It draws the title, a band with the tile's
    ''' column headers, then rows from CountItems until the page is full, then a footer. Rows
    ''' advance only after the last tile; for earlier tiles, CountItems is rewound so the next sheet
    ''' prints the same rows with the next columns.
    ''' </summary>
    Private Sub PrintTree(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)
        ' --- printing ( tree list) ---
        Dim HeaderPrint As Single = 0
        Dim PrintLine As Integer = 4
        Dim SplitString As String
        Dim StringLimite As String
        Dim IconIndex As Integer = 0
        Dim DistFromBaseLine As Single
        Dim OldCountItems As Integer = CountItems
        Dim OldPageNum As Integer = PageNum
        Dim I, J As Integer
        '=====================================================================================================
        '  --- write informations in the header ---
        StringLimite = ""
        IconIndex = 0
        PrintFont = New Font(FontName, FontSize, FontStyle.Bold Or FontStyle.Italic)
        StringSize = ev.Graphics.MeasureString("Reference contents: " & Volume & "(" & ArqFilesList.SelectedItem & ")", PrintFont)
        DistFromBaseLine = Left_Margin + (TextWidth / 2) - (StringSize.Width / 2)
        ev.Graphics.DrawString("Reference contents: " & Volume & "(" & ArqFilesList.SelectedItem & ")", PrintFont, Brushes.Black, DistFromBaseLine, Top_Margin, New StringFormat()) 'insert Volume, File and a string "contents"
        PrintFont = New Font(FontName, FontSize, FontStyle.Bold)
        If Color Then
            ev.Graphics.FillRectangle(ColorInk, New Rectangle(CInt(Left_Margin), CInt(Top_Margin + (2 * StringHeight) - 4), CInt(TextWidth), StringHeight))
        Else
            ev.Graphics.FillRectangle(BWInk, New Rectangle(CInt(Left_Margin), CInt(Top_Margin + (2 * StringHeight) - 4), CInt(TextWidth), StringHeight))
        End If
        'preparing header columns layout
        CurPosition(0) = Left_Margin
        J = 0
        ' Each column starts 20 after the previous one plus its screen width scaled by the font
        ' ratio, and its text sits 20 to the right of its start to leave room for the icon. After
        ' the loop the last entry is replaced by the right edge of the text area, so the last
        ' column reaches the margin.
        For I = Pack(CurTile) To Pack(CurTile + 1) - 1
            CurPosition(J + 1) = 20 + CurPosition(J) + (ListViewData.Columns(I).Width * FontSize / ListViewData.Font.Size) 'print columns at approximated length scale proportion
            ev.Graphics.DrawString(ListViewData.Columns(I).Text, PrintFont, Brushes.White, (CurPosition(J)) + 20, Top_Margin + (StringHeight * 2), New StringFormat())
            J = J + 1
        Next
        CurPosition(J) = Left_Margin + TextWidth
        '=====================================================================================================
        '  --- printig ( tree list) ---
        Do While HeaderPrint < Top_Margin + TextHeight - (3 * StringHeight)
            ' HeaderPrint is the top of the current row, and the first row is row 4 because rows 0
            ' to 3 hold the title and header band. The loop condition tests the previous row, so
            ' rows continue until one starts within three line heights of the bottom.
            HeaderPrint = Top_Margin + (PrintLine * StringHeight)
            If CountItems = TotalData Then Exit Do
            PrintFont.Dispose()
            PrintFont = New Font(FontName, FontSize, FontStyle.Regular)
            J = 0
            For I = Pack(CurTile) To Pack(CurTile + 1) - 1
                StringLimite = ListViewData.Items(CountItems).SubItems(I).Text
                ' The image index read from the list picks the drawing: -1 draws nothing, 0 is a
                ' folder printed bold on a shaded box, and any other index is a file printed in
                ' regular type.
                IconIndex = ListView_GetSubItemImageIndex(ListViewData.Handle, CountItems, ListViewData.Columns(I).Index)
                If IconIndex > -1 Then
                    PrintFont.Dispose()
                    If IconIndex = 0 Then
                        PrintFont = New Font(FontName, FontSize, FontStyle.Bold)
                        If Color Then
                            ev.Graphics.FillRectangle(FolderColor, New Rectangle(CInt(CurPosition(J)), CInt(HeaderPrint),
                                                                                 CInt(CurPosition(J + 1) - CurPosition(J)),
                                                                             CInt(StringHeight - 8)))
                        Else
                            ev.Graphics.FillRectangle(FolderBW, New Rectangle(CInt(CurPosition(J)), CInt(HeaderPrint),
                                                                                 CInt(CurPosition(J + 1) - CurPosition(J)),
                                                                             CInt(StringHeight - 8)))
                        End If
                    Else
                        PrintFont = New Font(FontName, FontSize, FontStyle.Regular)
                    End If
                    ev.Graphics.DrawImage(IconsImageList.Images(IconIndex), CurPosition(J), HeaderPrint)
                    ev.Graphics.DrawString(StringLimite, PrintFont, Brushes.Black, CurPosition(J) + 20, HeaderPrint, New StringFormat) 'print a string with the folder/file name
                End If
                J = J + 1
            Next
            ' Each row ends with a light rule drawn just above the next row.
            ev.Graphics.DrawLine(Pens.LightGray, CurPosition(0), HeaderPrint + StringHeight - 4, Left_Margin + TextWidth, HeaderPrint + StringHeight - 4)
            CountItems = CountItems + 1
            PrintLine = PrintLine + 1
        Loop
        '=====================================================================================================
        '  --- write finishing informations ---
        PrintFont = New Font(FontName, FontSize, FontStyle.Bold Or FontStyle.Italic)
        If Color Then
            ev.Graphics.FillRectangle(ColorInk, New Rectangle(CInt(Left_Margin), CInt(Top_Margin + TextHeight - 4), CInt(TextWidth), 2)) 'print a line on the bottom of page
        Else
            ev.Graphics.FillRectangle(BWInk, New Rectangle(CInt(Left_Margin), CInt(Top_Margin + TextHeight - 4), CInt(TextWidth), 2)) 'print a line on the bottom of page
        End If
        If Tiles > 1 Then
            ' With several tiles the footer shows a tile letter instead of the page total. Chr(65)
            ' is "A", so "page 2/B" is the second tile of page 2.
            SplitString = "/" & Chr(CurTile + 65)
        Else
            SplitString = "/" & TotalPages
        End If
        StringSize = ev.Graphics.MeasureString("page " & PageNum & SplitString, PrintFont) 'font size calculation for print a string
        DistFromBaseLine = Left_Margin + (TextWidth / 2) - (StringSize.Width / 2) 'calculation the distance from base line
        ev.Graphics.DrawString("page " & PageNum & SplitString, PrintFont, Brushes.Black, DistFromBaseLine, Top_Margin + TextHeight, New StringFormat()) 'print a string with page number
        ' With Tiles 2 and TotalPages 3 the sheets come out as 1/A, 1/B, 2/A, 2/B, 3/A, 3/B. After
        ' the last tile of the last page printing stops; otherwise the next page starts at tile 0.
        CurTile = CurTile + 1
        If CurTile = Tiles Then ' sends the printed content to paper
            If PageNum = TotalPages Then ' printing continues ?
                ev.HasMorePages = False ' no more printings
            Else
                PageNum = PageNum + 1 ' increments the page number
                CurTile = 0
                ev.HasMorePages = True ' printing continues
            End If
        Else
            CountItems = OldCountItems
            PageNum = OldPageNum
            ev.HasMorePages = True ' printing continues
        End If
    End Sub

    ''' <summary>
    ''' Prints the rows of the explorer view (the current folder only) as Name, Type, Date and Size
    ''' columns, with the header naming the volume, the catalogue and CurPath. Like the others, it
    ''' continues from CountItems and stops at TotalPages.
    ''' </summary>
    Private Sub ExplorerPrint(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)
        ' --- printing (explorer list) ---
        Dim IconIndex As Integer
        Dim DistFromBaseLine As Single
        Dim PrintLine As Integer = 4
        Dim StringLimite As String
        Dim HeaderPrint As Single = 0
        Dim AuxValue As String
        Dim AuxSize As Single
        Dim AuxValue2 As String
        Dim AuxSize2 As Single
        StringLimite = ""
        IconIndex = 0
        ' The Size field takes the width of a sample string at the right edge, Date sits to its
        ' left, Type to the left of Date, and Name gets the rest. Name starts 20 in from the
        ' margin, leaving room for the icon.
        CurPosition(0) = Left_Margin + 20
        CurPosition(4) = Left_Margin + TextWidth
        StringSize = ev.Graphics.MeasureString("000,00NMB", PrintFont) 'calculate the size of size field
        CurPosition(3) = CurPosition(4) - StringSize.Width
        StringSize = ev.Graphics.MeasureString("00-00-2014N00:00:00N", PrintFont) 'define the size of date field
        CurPosition(2) = CurPosition(3) - StringSize.Width
        StringSize = ev.Graphics.MeasureString("FileN", PrintFont) 'define the size of type field
        CurPosition(1) = CurPosition(2) - StringSize.Width
        PrintFont = New Font(FontName, FontSize, FontStyle.Bold Or FontStyle.Italic)
        ev.Graphics.DrawString("List of: " & Volume & "(" & ArqFilesList.SelectedItem & "):\" & CurPath, PrintFont, Brushes.Black, Left_Margin, Top_Margin, New StringFormat()) 'print the header info
        PrintFont = New Font(FontName, FontSize, FontStyle.Bold)
        If Color Then
            ev.Graphics.FillRectangle(ColorInk, New Rectangle(CInt(Left_Margin), CInt(Top_Margin + StringHeight * 2), CInt(TextWidth), CInt(StringSize.Height)))
        Else
            ev.Graphics.FillRectangle(BWInk, New Rectangle(CInt(Left_Margin), CInt(Top_Margin + StringHeight * 2), CInt(TextWidth), CInt(StringSize.Height)))
        End If
        ev.Graphics.DrawString("Name", PrintFont, Brushes.White, CurPosition(0), Top_Margin + (StringHeight * 2), New StringFormat())
        ev.Graphics.DrawString("Type", PrintFont, Brushes.White, CurPosition(1), Top_Margin + (StringHeight * 2), New StringFormat())
        ev.Graphics.DrawString("Date", PrintFont, Brushes.White, CurPosition(2), Top_Margin + (StringHeight * 2), New StringFormat())
        ev.Graphics.DrawString("Size", PrintFont, Brushes.White, CurPosition(3), Top_Margin + (StringHeight * 2), New StringFormat())
        Do While HeaderPrint < Top_Margin + TextHeight - (3 * StringHeight)
            HeaderPrint = Top_Margin + (PrintLine * StringHeight)
            If CountItems = TotalData Then Exit Do
            PrintFont = New Font(FontName, FontSize, FontStyle.Regular)
            StringLimite = ListViewData.Items(CountItems).SubItems(0).Text
            IconIndex = ListViewData.Items(CountItems).ImageIndex
            If IconIndex > -1 Then
                ev.Graphics.DrawImage(IconsImageList.Images(IconIndex), Left_Margin, HeaderPrint)
            End If
            ' The name is shortened by CheckString to fit before the Type column.
            StringLimite = CheckString(StringLimite, CurPosition(1) - CurPosition(0), ev)
            ev.Graphics.DrawString(StringLimite, PrintFont, Brushes.Black, CurPosition(0), HeaderPrint, New StringFormat) ' name
            StringLimite = ListViewData.Items(CountItems).SubItems(1).Text
            ev.Graphics.DrawString(StringLimite, PrintFont, Brushes.Black, CurPosition(1), HeaderPrint, New StringFormat) ' type
            StringLimite = ListViewData.Items(CountItems).SubItems(2).Text
            ' The "--------" placeholder from ShowCurPath prints as blank.
            If StringLimite = "--------" Then
                StringLimite = " "
            End If
            ev.Graphics.DrawString(StringLimite, PrintFont, Brushes.Black, CurPosition(2), HeaderPrint, New StringFormat) ' date
            StringLimite = ListViewData.Items(CountItems).SubItems(3).Text
            If (StringLimite <> "--------") And (StringLimite <> " ") And (StringLimite <> "") Then ' size
                ' Sizes are split into number and unit so that units line up at the right edge:
                ' "512 B" gives "512" and "B", and "12,5 MB" gives "12,5" and "MB". The number is
                ' right-aligned against the width of "MB".
                If InStr(StringLimite, " B") > 0 Then
                    AuxValue = Replace(StringLimite, " B", "")
                    AuxValue2 = "B"
                Else
                    AuxValue = LSet(StringLimite, Len(StringLimite) - 3)
                    AuxValue2 = Mid(StringLimite, Len(StringLimite) - 1, 2)
                End If
                StringSize = ev.Graphics.MeasureString(AuxValue, PrintFont) 'separate the value from conversion type
                AuxSize = StringSize.Width
                StringSize = ev.Graphics.MeasureString("MB", PrintFont)
                AuxSize2 = StringSize.Width
                ev.Graphics.DrawString(AuxValue, PrintFont, Brushes.Black, CurPosition(4) - (AuxSize + AuxSize2), HeaderPrint, New StringFormat)
                ev.Graphics.DrawString(AuxValue2, PrintFont, Brushes.Black, CurPosition(4) - AuxSize2, HeaderPrint, New StringFormat)
            End If
            ev.Graphics.DrawLine(Pens.LightGray, CurPosition(0), HeaderPrint + StringHeight - 4, Left_Margin + TextWidth, HeaderPrint + StringHeight - 4)
            CountItems = CountItems + 1
            PrintLine = PrintLine + 1
        Loop
        StringSize = ev.Graphics.MeasureString("page " & PageNum & "/" & TotalPages, PrintFont)
        DistFromBaseLine = Left_Margin + (TextWidth / 2) - (StringSize.Width / 2)
        PrintFont = New Font(FontName, FontSize, FontStyle.Bold Or FontStyle.Italic)
        If Color Then
            ev.Graphics.FillRectangle(ColorInk, New Rectangle(CInt(Left_Margin), CInt(Top_Margin + TextHeight - 4), CInt(TextWidth), 2))
        Else
            ev.Graphics.FillRectangle(BWInk, New Rectangle(CInt(Left_Margin), CInt(Top_Margin + TextHeight - 4), CInt(TextWidth), 2))
        End If
        ev.Graphics.DrawString("page " & PageNum & "/" & TotalPages, PrintFont, Brushes.Black, DistFromBaseLine, Top_Margin + TextHeight, New StringFormat())
        ' Printing ends when PageNum reaches the precomputed TotalPages.
        If PageNum = TotalPages Then ' no more printings
            ev.HasMorePages = False
        Else
            PageNum = PageNum + 1
            ev.HasMorePages = True ' printing continues
        End If
    End Sub

    ''' <summary>
    ''' Prints the indexed list in one of two layouts: File and Path when ListViewData has two
    ''' columns, otherwise File, Date, Size and Path. Each row draws its icon, then each column,
    ''' then a rule; paging works as in ExplorerPrint.
    ''' </summary>
    Private Sub TotalPrint(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)
        ' --- printing (total list) ---
        Dim IconIndex As Integer
        Dim HeaderPrint As Single = 0
        Dim PrintLine As Integer = 4
        Dim StringLimite As String
        Dim DistFromBaseLine As Single
        Dim AuxValue As String
        Dim AuxSize As Single
        Dim AuxValue2 As String
        Dim AuxSize2 As Single
        Dim I As Integer
        IconIndex = 1
        StringLimite = ""
        CurPosition(0) = Left_Margin + 20
        ' In the two-column layout Path starts a third of the way across. Otherwise File takes 35
        ' percent, Date and Size take the widths of sample strings, and Path takes the rest.
        If ListViewData.Columns.Count = 2 Then
            CurPosition(1) = Left_Margin + TextWidth / 3
            CurPosition(2) = Left_Margin + TextWidth
        Else
            CurPosition(1) = CurPosition(0) + (TextWidth * 0.35) ' 35% of the available space
            StringSize = ev.Graphics.MeasureString("00-00-2014N00:00:00N", PrintFont) 'define the size of date field
            CurPosition(2) = CurPosition(1) + StringSize.Width
            StringSize = ev.Graphics.MeasureString("000,00NMB", PrintFont) 'calculate the size of size field
            CurPosition(3) = CurPosition(2) + StringSize.Width
        End If
        CurPosition(4) = Left_Margin + TextWidth
        PrintFont = New Font(FontName, FontSize, FontStyle.Bold Or FontStyle.Italic)
        StringSize = ev.Graphics.MeasureString("Reference contents: " & Volume & "(" & ArqFilesList.SelectedItem & ")", PrintFont) 'print the header info
        DistFromBaseLine = Left_Margin + (TextWidth / 2) - (StringSize.Width / 2)
        ev.Graphics.DrawString("Reference contents: " & Volume & "(" & ArqFilesList.SelectedItem & ")", PrintFont, Brushes.Black, DistFromBaseLine, Top_Margin, New StringFormat()) 'insert Volume, File and a string "contents"
        PrintFont = New Font(FontName, FontSize, FontStyle.Bold)
        If Color Then
            ev.Graphics.FillRectangle(ColorInk, New Rectangle(CInt(Left_Margin), CInt(2 * StringHeight + Top_Margin - 4), CInt(TextWidth), StringHeight + 6))
        Else
            ev.Graphics.FillRectangle(BWInk, New Rectangle(CInt(Left_Margin), CInt(2 * StringHeight + Top_Margin - 4), CInt(TextWidth), StringHeight + 6))
        End If
        ev.Graphics.DrawString("File", PrintFont, Brushes.White, CurPosition(0), Top_Margin + (StringHeight * 2), New StringFormat()) ' file name
        If ListViewData.Columns.Count = 2 Then
            ev.Graphics.DrawString("Path", PrintFont, Brushes.White, CurPosition(1), Top_Margin + (StringHeight * 2), New StringFormat()) ' path
        Else
            ev.Graphics.DrawString("Date", PrintFont, Brushes.White, CurPosition(1), Top_Margin + (StringHeight * 2), New StringFormat()) ' date
            ev.Graphics.DrawString("Size", PrintFont, Brushes.White, CurPosition(2), Top_Margin + (StringHeight * 2), New StringFormat()) ' size
            ev.Graphics.DrawString("Path", PrintFont, Brushes.White, CurPosition(3), Top_Margin + (StringHeight * 2), New StringFormat()) ' path
        End If
        Do While HeaderPrint < Top_Margin + TextHeight - (3 * StringHeight)
            HeaderPrint = Top_Margin + (PrintLine * StringHeight)
            If CountItems = TotalData Then Exit Do
            PrintFont = New Font(FontName, FontSize, FontStyle.Regular)

            For I = 0 To ListViewData.Columns.Count - 1
                StringLimite = ListViewData.Items(CountItems).SubItems(I).Text
                If I = 0 Then
                    IconIndex = ListViewData.Items(CountItems).ImageIndex
                    If IconIndex > -1 Then
                        ev.Graphics.DrawImage(IconsImageList.Images(IconIndex), Left_Margin, HeaderPrint)
                    End If
                End If
                If StringLimite <> "" Then
                    ' Column 2 is treated as the size. Its number is right-aligned 4 units before
                    ' the next column, with the unit after it. " B" sizes lose their last two
                    ' characters ("512 B" gives "512"); others lose the last three ("3 KB" gives
                    ' "3").
                    If I = 2 Then 'size and type columns
                        If InStr(StringLimite, " B") > 0 Then
                            AuxValue = LSet(StringLimite, Len(StringLimite) - 2)
                            AuxValue2 = "B"
                        Else
                            AuxValue = LSet(StringLimite, Len(StringLimite) - 3)
                            AuxValue2 = Mid(StringLimite, Len(StringLimite) - 1, 2)
                        End If
                        StringSize = ev.Graphics.MeasureString(AuxValue, PrintFont) 'separate the value from conversion type
                        AuxSize = StringSize.Width
                        StringSize = ev.Graphics.MeasureString("MB", PrintFont) 'calculate the size of size field
                        AuxSize2 = StringSize.Width
                        ev.Graphics.DrawString(AuxValue, PrintFont, Brushes.Black,
                                       CurPosition(I + 1) - (AuxSize + AuxSize2 + 4), HeaderPrint, New StringFormat)
                        ev.Graphics.DrawString(AuxValue2, PrintFont, Brushes.Black,
                                       CurPosition(I + 1) - (AuxSize2 + 4), HeaderPrint, New StringFormat)
                    Else
                        ' Text is shortened to its column: both columns in the two-column layout,
                        ' File and Path in the four-column layout. Dates print as they are.
                        If ListViewData.Columns.Count = 2 Then
                            StringLimite = CheckString(StringLimite, (CurPosition(I + 1) - CurPosition(I)), ev)
                        ElseIf I = 0 Or I = 3 Then
                            StringLimite = CheckString(StringLimite, (CurPosition(I + 1) - CurPosition(I)), ev)
                        End If
                        ev.Graphics.DrawString(StringLimite, PrintFont, Brushes.Black, CurPosition(I), HeaderPrint, New StringFormat) ' print a string with the folder/file name
                    End If
                End If
            Next
            ev.Graphics.DrawLine(Pens.LightGray, CurPosition(0), HeaderPrint + StringHeight - 4, Left_Margin + TextWidth, HeaderPrint + StringHeight - 4)
            CountItems = CountItems + 1
            PrintLine = PrintLine + 1
        Loop
        StringSize = ev.Graphics.MeasureString("page " & PageNum & "/" & TotalPages, PrintFont) 'calculate the size of the string that collects the page num and string "pages"
        DistFromBaseLine = Left_Margin + (TextWidth / 2) - (StringSize.Width / 2)
        PrintFont = New Font(FontName, FontSize, FontStyle.Bold Or FontStyle.Italic)
        If Color Then
            ev.Graphics.FillRectangle(ColorInk, New Rectangle(CInt(Left_Margin), CInt(Top_Margin + TextHeight - 4), CInt(TextWidth), 2))
        Else
            ev.Graphics.FillRectangle(BWInk, New Rectangle(CInt(Left_Margin), CInt(Top_Margin + TextHeight - 4), CInt(TextWidth), 2))
        End If
        ev.Graphics.DrawString("page " & PageNum & "/" & TotalPages, PrintFont, Brushes.Black, DistFromBaseLine, Top_Margin + TextHeight, New StringFormat())
        If PageNum = TotalPages Then ' no more printings
            ev.HasMorePages = False
        Else
            PageNum = PageNum + 1
            ev.HasMorePages = True ' printing continues
        End If

    End Sub

    ''' <summary>
    ''' Returns the text unchanged when it fits in the width Pos. Otherwise it returns the shortest
    ''' prefix whose width exceeds Pos minus the width of "... ", followed by "...". It measures
    ''' with the current PrintFont and overwrites the shared StringSize.
    ''' </summary>
    Private Function CheckString(StringToCheck As String, Pos As Single, evv As System.Drawing.Printing.PrintPageEventArgs) As String
        ' --- functions ---
        ' Check if the file name size fits in assigned column
        ' return the fitting size of the file name
        StringSize = evv.Graphics.MeasureString(StringToCheck, PrintFont)
        If StringSize.Width > Pos Then
            Dim StringSizeTemp As SizeF = evv.Graphics.MeasureString("... ", PrintFont)
            For J = 1 To Len(StringToCheck)
                Dim TempString As String = Mid(StringToCheck, 1, J)
                StringSize = evv.Graphics.MeasureString(TempString, PrintFont)
                If StringSize.Width > Pos - StringSizeTemp.Width Then
                    Return TempString & "..."
                End If
            Next
        End If
        Return StringToCheck
    End Function

    ''' <summary>
    ''' The settings file holds nine lines in the order SaveUserData writes them. A malformed value
    ''' raises a conversion error that reaches Print_BT_Click's error routine. Without the file,
    ''' defaults are taken from the default printer and its first paper size, with 10 mm margins,
    ''' and saved at once.
    ''' </summary>
    Private Sub ReadUserData()
        ' --- read data file ---
        If IO.File.Exists(UserConfigFile) Then ' if the user config file exist then read the data
            Dim StreamReader1 As StreamReader
            StreamReader1 = New StreamReader(UserConfigFile)
            With StreamReader1
                CheckTxt = StreamReader1.ReadLine()
                PrinterName = StreamReader1.ReadLine()
                PaperName = StreamReader1.ReadLine()
                Landscape = CBool(StreamReader1.ReadLine())
                Color = CBool(StreamReader1.ReadLine())
                Left_Margin = CSng(StreamReader1.ReadLine())
                Right_Margin = CSng(StreamReader1.ReadLine())
                Top_Margin = CSng(StreamReader1.ReadLine())
                Bottom_Margin = CSng(StreamReader1.ReadLine())
                .Close()
            End With
        Else 'else, set the default values
            Dim PrtDoc As New PrintDocument
            CheckTxt = "00"
            PrinterName = PrtDoc.PrinterSettings.PrinterName
            PaperName = PrtDoc.PrinterSettings.PaperSizes(0).PaperName
            Landscape = PrtDoc.DefaultPageSettings.Landscape
            Color = PrtDoc.DefaultPageSettings.Color
            Left_Margin = 10
            Right_Margin = 10
            Top_Margin = 10
            Bottom_Margin = 10
            SaveUserData()
        End If
    End Sub

    ''' <summary>
    ''' Writes the same nine lines in the order ReadUserData reads them, so the two must change
    ''' together.
    ''' </summary>
    Private Sub SaveUserData()
        Dim StreamWriter1 As StreamWriter
        StreamWriter1 = New StreamWriter(UserConfigFile)
        With StreamWriter1
            .WriteLine(CheckTxt)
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
    ''' Drops the last path segment: "Docs\Work" becomes "Docs", and "Docs" becomes the root. At the
    ''' root the path stays empty and the list is redrawn.
    ''' </summary>
    Private Sub PicBack_Click(sender As Object, e As EventArgs) Handles PicBack.Click
        ' --- control the path back ---
        '  This button change the current path to its parent folder.
        RemoveLabelFileInfo()
        If CurPath <> "" Then
            If InStrRev(CurPath, "\") = 0 Then
                CurPath = ""
            Else
                CurPath = LSet(CurPath, InStrRev(CurPath, "\") - 1)
            End If
        End If
        ShowCurPath(CurPath)
    End Sub

    ''' <summary>
    ''' Joins the texts of all columns up to the clicked one, removes the volume header and turns
    ''' each "&lt;" into a backslash. Clicking "Work" among header, "&lt;", "Docs", "&lt;", "Work"
    ''' gives "&lt;Docs&lt;Work", then "\Docs\Work", then "Docs\Work". A click on a "&lt;" column
    ''' counts as a click on the segment before it.
    ''' </summary>
    Private Sub ListViewPath_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListViewPath.ColumnClick
        '  --- change of path by column click ---
        Dim OldCurPath As String
        On Error GoTo ErrorRoutine
        RemoveLabelFileInfo()
        OldCurPath = CurPath
        Dim ClickedPath As Integer = e.Column
        CurPath = ""
        If ListViewPath.Columns(ClickedPath).Text = "<" Then ClickedPath = ClickedPath - 1
        For I = 0 To ClickedPath
            CurPath = CurPath & ListViewPath.Columns(I).Text
        Next
        CurPath = Replace(CurPath, Volume & " (" & ArqFilesList.SelectedItem & ")", "")
        If CurPath <> "" Then
            CurPath = Replace(CurPath, "<", "\")
            CurPath = Mid(CurPath, 2, Len(CurPath) - 1)
        End If
        If CurPath <> OldCurPath Then ShowCurPath(CurPath)
        Exit Sub
ErrorRoutine:
        Err.Clear()
    End Sub

    Private Sub GroupMode_Click(sender As Object, e As EventArgs) Handles GroupMode.Click
        RemoveLabelFileInfo()
    End Sub

    Private Sub RadioParcial_Click(sender As Object, e As EventArgs) Handles RadioParcial.Click
        RemoveLabelFileInfo()
    End Sub

    Private Sub RadioTotal_Click(sender As Object, e As EventArgs) Handles RadioTotal.Click
        RemoveLabelFileInfo()
    End Sub

    Private Sub RadioTree_Click(sender As Object, e As EventArgs) Handles RadioTree.Click
        RemoveLabelFileInfo()
    End Sub

    Private Sub LabelRefs_Click(sender As Object, e As EventArgs) Handles LabelRefs.Click
        RemoveLabelFileInfo()
    End Sub

    ''' <summary>
    ''' A mode button reloads the selected catalogue in the mode it selects; ChecksStatus reads the
    ''' Checked states to choose.
    ''' </summary>
    Private Sub RadioTree_MouseUp(sender As Object, e As MouseEventArgs) Handles RadioTree.MouseUp
        ChecksStatus()
    End Sub

    Private Sub RadioParcial_MouseUp(sender As Object, e As MouseEventArgs) Handles RadioParcial.MouseUp
        ChecksStatus()
    End Sub

    Private Sub RadioTotal_MouseUp(sender As Object, e As MouseEventArgs) Handles RadioTotal.MouseUp
        ChecksStatus()
    End Sub

    ''' <summary>
    ''' Entering the mode group also closes the tree popup.
    ''' </summary>
    Private Sub GroupMode_Enter(sender As Object, e As EventArgs) Handles GroupMode.Enter
        RemoveLabelFileInfo()
    End Sub
End Class
