' Keeps searchable catalogues of drive contents and tracks this machine's trial or activation
' state. Cataloguing runs Catalog_BT_Click, ListDrives, ButtonOKClicked, DiscCatalog,
' ButtonOKClicked again, then CatalogAll. CatalogAll fills the shared ListPaths array through
' ListRoot and repeated ListMore passes, then WriteArqFile saves it as a .arq text file in
' ArqFilesPath. SearchFile scans every .arq file line by line. ButtonOKClicked chooses its action
' from the current label texts, so those texts act as mode flags. GetRegistInfo runs during
' construction and sets EvaluationMode and DontRunArquivo, which the menu handlers check before
' they do anything.
Imports System.IO

Public Class ArquivoForm

#Region "User registration info"

    ''' <summary>
    ''' Builds RegString as a 15-character machine code and reads or creates the registry "status"
    ''' value. Example: address text "001122334455" has character codes summing to 606, giving
    ''' "001122334455606". That is already 15 characters, so it is kept and reversed to
    ''' "606554433221100". A shorter code is padded with the first characters of the constant so it
    ''' reaches exactly 15.
    ''' </summary>
    Private Sub GetRegistInfo()
        Dim AllAdapters() As Net.NetworkInformation.NetworkInterface
        Dim Value As Integer = 0
        AllAdapters = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces
        RegString = AllAdapters(0).GetPhysicalAddress.ToString

        For n As Integer = 1 To Len(RegString)
            Value += Asc(Mid(RegString, n, 1))
        Next n

        RegString &= CStr(Value)

        If Len(RegString) < 15 Then
            RegString &= LSet("W1nHiOPSrRXxGTHg", 15 - Len(RegString))
        Else
            RegString = LSet(RegString, 15)
        End If

        RegString = StrReverse(RegString)

        ' When the key or value is absent, GetValue returns the Nothing default, and CStr keeps it
        ' Nothing, so the first-run branch below is taken.
        Licence = CStr(My.Computer.Registry.GetValue("HKEY_CURRENT_USER" & "\Software\BelneTorArq", "status", Nothing))

        If Licence Is Nothing Then
            IniDay = DateAndTime.Day(Now)
            IniMonth = Month(Now)
            IniYear = Year(Now)
            ' Stores a trial marker in the form prefix|#day/month/year#. It uses the same
            ' bar-and-date layout as an activated key, so the Else branch can split either kind on
            ' the bar.
            Licence = "ARQ!tGx|#" & IniDay & "/" & IniMonth & "/" & IniYear & "#"
            My.Computer.Registry.CurrentUser.CreateSubKey("BelneTorArq")
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER" & "\Software\BelneTorArq", "status", Licence)

            EvaluationMode = True
            LabelRemainingDays.ForeColor = Drawing.Color.DarkGray
            LabelRemainingDays.Text = "Remaining days in evaluation mode: 30"
        Else
            Dim pos As Integer = InStr(Licence, "|")
            ' Everything after the first bar, the start date between # signs, is converted with
            ' CDate. Licence is then cut back to the text before the bar.
            IniData = CDate(Mid(Licence, pos + 1, Len(Licence) - pos))
            Licence = LSet(Licence, pos - 1)

            ' Only a trial marker starts with these four characters, so any other stored value is
            ' treated as an activation key.
            If LSet(Licence, 4) = "ARQ!" Then
                EvaluationMode = True
                Dim TimeNow As DateTime
                Dim TimeSpanCurrent As New TimeSpan
                TimeNow = DateTime.Now
                ' Subtracting ticks gives the elapsed time since the stored start date, and Days
                ' counts whole days. Example: 12 days elapsed shows "Remaining days in evaluation
                ' mode: 18". Exactly 30 shows the last-day text, and 31 or more blocks the menus.
                TimeSpanCurrent = New TimeSpan((TimeNow.Ticks) - (IniData.Ticks))

                If TimeSpanCurrent.Days > 30 Then
                    LabelRemainingDays.ForeColor = Drawing.Color.Crimson
                    LabelRemainingDays.Text = "Period of evaluation ended."
                    DontRunArquivo = True
                Else
                    If TimeSpanCurrent.Days = 30 Then
                        LabelRemainingDays.Text = "*** Last day of evaluation ***"
                    Else
                        LabelRemainingDays.Text = "Remaining days in evaluation mode: " & (CStr(30 - TimeSpanCurrent.Days))
                    End If

                    EvaluationMode = True
                    DontRunArquivo = False
                End If
            Else
                ' The expired text is set first. VerificarRegisto then hides the label when the
                ' stored key matches, so the text only shows for a key that does not match.
                LabelRemainingDays.ForeColor = Drawing.Color.Crimson
                LabelRemainingDays.Text = "Period of evaluation ended."
                EvaluationMode = False

                If Not VerificarRegisto(Licence) Then
                    DontRunArquivo = True
                Else
                    DontRunArquivo = False
                End If
            End If
        End If
    End Sub

    Private Sub RegistarOnline()
        ' Process.Start with a web address lets the shell open it in the default browser, with
        ' RegString passed as the query value.
        Process.Start("http://www.vendor.example/Software/default.php?dados=" & RegString)
    End Sub

    ''' <summary>
    ''' Returns True when the entered key equals the key built from nine characters at fixed
    ''' positions of the 15-character RegString. Spaces are removed from both sides first. The
    ''' function also shows the registration controls on a mismatch and hides them on a match. Both
    ''' GetRegistInfo and EnterActivationCode depend on that side effect.
    ''' </summary>
    Private Function VerificarRegisto(ByVal RegInc As String) As Boolean
        Dim Reg As String
        Dim Result As Boolean = False

        Reg = Mid(RegString, 10, 1) & Mid(RegString, 14, 1) & _
              Mid(RegString, 7, 1) & Mid(RegString, 11, 1) & _
              Mid(RegString, 3, 1) & Mid(RegString, 4, 1) & _
              Mid(RegString, 5, 1) & Mid(RegString, 12, 1) & _
              Mid(RegString, 9, 1)

        Reg = Replace(Reg, " ", "")
        RegInc = Replace(RegInc, " ", "")

        If Reg = RegInc Then
            LabelRemainingDays.Visible = False
            RegistoBT.Visible = False
            ActivateBT.Visible = False
            Result = True
        Else
            LabelRemainingDays.Visible = True
            RegistoBT.Visible = True
            ActivateBT.Visible = True
        End If

        Return Result
    End Function

    Private Sub EnterActivationCode()
        ' A dialog result of 1 is DialogResult.OK; any other result leaves the stored licence
        ' unchanged.
        Dim ResultForm As Integer = RegistoFORM.ShowDialog()

        If ResultForm = 1 Then
            Licence = CStr(RegistoFORM.RegistoNumber.Text)

            If VerificarRegisto(Licence) Then
                IniDay = DateAndTime.Day(Now)
                IniMonth = Month(Now)
                IniYear = Year(Now)

                My.Computer.Registry.CurrentUser.OpenSubKey("BelneTorArq", True)
                ' Writes the key with the same |#day/month/year# suffix that GetRegistInfo splits
                ' on. On the next start the key part is checked again by VerificarRegisto.
                My.Computer.Registry.SetValue("HKEY_CURRENT_USER" & "\Software\BelneTorArq", "status", Licence & "|#" & IniDay & "/" & IniMonth & "/" & IniYear & "#")

                MsgBox("Arquivo is successfully activated!" & vbCrLf & _
                       "Thank you for purchasing Arquivo!", MsgBoxStyle.Information)

                EvaluationMode = False
                DontRunArquivo = False
            Else
                MsgBox("Unsuccessful Activation." & vbCrLf & _
                       "Make sure that you correctly entered the activation key.", MsgBoxStyle.Critical)
            End If
        End If

        ' Disposing the default form instance makes the next access create a fresh dialog with an
        ' empty key box.
        RegistoFORM.Dispose()

    End Sub
#End Region

#Region "Search, catalog and print functions"

    ''' <summary>
    ''' Handles one entry returned by Dir at the drive root. It returns False only when Dir has run
    ''' out of entries (an empty name equals Nothing), which ends the caller's loop. The "." and
    ''' ".." entries still return True so the loop continues. Folders are stored with a leading
    ''' "&lt;" so that ListMore later expands them. Files are stored as path → size|last write time.
    ''' </summary>
    Private Function ListRoot(ByVal FDisc As String, ByVal FName As String) As Boolean
        On Error GoTo ErrorRoutine

        Dim Str As String = ""
        Dim Archivo As System.IO.FileInfo
        ListRoot = False

        If FName = Nothing Then Exit Function
        ListRoot = True

        If FName <> "." And FName <> ".." Then
            FileCount += 1

            ' ListPaths is 1-based with slot 0 unused. It grows by 2000 slots whenever FileCount
            ' passes the current upper bound, and Preserve keeps the entries already collected.
            If FileCount > LenghtDim Then
                LenghtDim += 2000
                ReDim Preserve ListPaths(LenghtDim)
            End If

            If (GetAttr(FDisc & FName) And FileAttribute.Directory) = FileAttribute.Directory Then
                ListPaths(FileCount) = "<" & FDisc & FName
            Else
                Archivo = My.Computer.FileSystem.GetFileInfo(FDisc & FName)
                Str = FormatBytesStrings(Archivo.Length)
                ListPaths(FileCount) = FDisc & FName & " → " & Str & "|" & Archivo.LastWriteTime
            End If

            Count.Text = Format(FileCount, "#,0.")
            Count.Refresh()
        End If

        Exit Function
ErrorRoutine:
        MsgBox(ErrorToString(), MsgBoxStyle.Critical, "ListRoot")
        Err.Clear()
        ' Resume Next shows the error and carries on with the next statement, so one unreadable
        ' entry does not stop the whole scan.
        Resume Next
    End Function

    ''' <summary>
    ''' The thresholds are strict, so exactly 1024 bytes shows as "1024 B". For example, 1536 bytes
    ''' is over 1024 but not over 1048576, so it is divided by 1024 and shown as 1.5 in fixed-point
    ''' format plus " KB".
    ''' </summary>
    Private Function FormatBytesStrings(ByVal Bytes As Long) As String
        Dim Str As String

        If Bytes > 1099511627776 Then
            Str = Format(Bytes / 1099511627776, "f") & " TB"
        ElseIf Bytes > 1073741824 Then
            Str = Format(Bytes / 1073741824, "f") & " GB"
        ElseIf Bytes > 1048576 Then
            Str = Format(Bytes / 1048576, "f") & " MB"
        ElseIf Bytes > 1024 Then
            Str = Format(Bytes / 1024, "f") & " KB"
        Else
            Str = Bytes & " B"
        End If

        Return Str
    End Function

    ''' <summary>
    ''' Performs one breadth-first pass: every "&lt;" folder entry in ListPaths(IniPos..LastPos) is
    ''' listed, and its children are appended after FileCount. It returns True if any child was
    ''' added, so CatalogAll keeps calling it on the newly added range until a pass finds nothing.
    ''' The Dir attribute filter comes from Attributes, which CheckFileAttributs sets.
    ''' </summary>
    Private Function ListMore(ByVal IniPos As Long, ByVal LastPos As Long) As Boolean
        On Error GoTo ErrorRoutine
        Dim Str As String = ""
        Dim FileValue, ArqDirPath As String
        Dim Archivo As System.IO.FileInfo
        ListMore = False

        For i As Long = IniPos To LastPos
            FileValue = ListPaths(i)

            If LSet(FileValue, 1) = "<" Then
                ' Drops the "<" marker and adds a separator so child names can be joined directly
                ' to the folder path.
                ArqDirPath = FileValue.Remove(0, 1) & "\"
                Dim FName As String = Dir(ArqDirPath, Attributes)

                Do While FName <> Nothing
                    If FName <> "." And FName <> ".." Then
                        ListMore = True
                        FileCount += 1

                        If FileCount > LenghtDim Then
                            LenghtDim += 2000
                            ReDim Preserve ListPaths(LenghtDim)
                        End If

                        If (GetAttr(ArqDirPath & FName) And FileAttribute.Directory) = FileAttribute.Directory Then
                            ListPaths(FileCount) = "<" & ArqDirPath & FName
                        Else
                            Archivo = My.Computer.FileSystem.GetFileInfo(ArqDirPath & FName)
                            Str = FormatBytesStrings(Archivo.Length)
                            ListPaths(FileCount) = ArqDirPath & FName & " → " & Str & "|" & Archivo.LastWriteTime
                        End If

                        Count.Text = Format(FileCount, "#,0.")
                        Count.Refresh()
                    End If

                    ' Dir with no arguments continues the listing started above. No other Dir call
                    ' happens inside this loop, so the enumeration is not reset midway.
                    FName = Dir()
                Loop
            End If
        Next

        Exit Function
ErrorRoutine:
        MsgBox(ErrorToString(), MsgBoxStyle.Critical, "ListMore")
        Err.Clear()
        Resume Next
    End Function

    ''' <summary>
    ''' Upper-cases both sides and uses InStr, making the match a case-insensitive substring test.
    ''' The * and ? characters are stripped because no wildcard matching happens.
    ''' </summary>
    Private Sub SearchFile()
        If InputSearchTxt.Text = "" Then
            MsgBox("Enter search text!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Arquivo")
            InputSearchTxt.Focus()
            Exit Sub
        End If

        Dim StringToSearch, ArqFileList, ArqFileRead As String
        Dim itemIndex As Integer
        StringToSearch = UCase(Me.InputSearchTxt.Text)
        StringToSearch = Replace(StringToSearch, "*", "")
        StringToSearch = Replace(StringToSearch, "?", "")
        LabelResult.Text = ""
        LabelShowSel.Text = ""
        Me.Cursor = Cursors.WaitCursor
        ListViewData.Items.Clear()
        ' Sorting stays off while rows are added so each new row remains at itemIndex and SubItems
        ' goes to the right row. Ascending sorting is switched on only after all files have been
        ' read.
        ListViewData.Sorting = SortOrder.None
        ListViewData.Visible = False

        'Searching
        itemIndex = 0
        ArqFileList = Dir(ArqFilesPath & "*.arq", FileAttribute.Archive)

        ' When Dir runs out it returns an empty name. The path then names the folder itself,
        ' File.Exists returns False for a folder, and the loop ends.
        Do While File.Exists(ArqFilesPath & ArqFileList)
            Dim objReader As New System.IO.StreamReader(ArqFilesPath & ArqFileList)

            Do While objReader.Peek() <> -1
                ArqFileRead = objReader.ReadLine()

                If InStr(UCase(ArqFileRead), StringToSearch) > 0 Then
                    ' The first column holds the catalogue name without its 4-character ".arq"
                    ' extension.
                    ListViewData.Items.Add(LSet(ArqFileList, Len(ArqFileList) - 4))
                    ListViewData.Items(itemIndex).SubItems.Add(ArqFileRead)
                    itemIndex += 1
                End If
            Loop

            objReader.Close()
            ArqFileList = Dir()
            LabelResult.Text = ListViewData.Items.Count & " matches found"
        Loop

        ListViewData.Sorting = SortOrder.Ascending
        ListViewData.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
        ListViewData.Visible = True
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Cancel_BT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_BT.Click
        CancelBT()
    End Sub

    ''' <summary>
    ''' Works as a two-stage button. From any mode it returns to the main menu and relabels itself
    ''' "Exit", and only a click while it already reads "Exit" ends the program. The check box
    ''' choices are saved to the settings file on every click.
    ''' </summary>
    Private Sub CancelBT()
        SaveUserData()
        Me.Cursor = Cursors.Default

        If Cancel_BT.Text <> "Exit" Then
            If EvaluationMode Then
                RegistoBT.Visible = True
                LabelRemainingDays.Visible = True
                ActivateBT.Visible = True
            End If

            Find_BT.Visible = True
            Find_BT.Refresh()
            Catalog_BT.Visible = True
            Print_BT.Visible = True
            About_BT.Visible = True
            LabelInputText.Visible = False
            InputSearchTxt.Visible = False
            LabelActivMode.Visible = False
            LabelShowSel.Visible = False
            ListBoxNames.Items.Clear()
            ListViewDrives.Items.Clear()
            ListViewDrives.Visible = False
            LabelResult.Text = ""
            ListBoxNames.Visible = False
            LabelResult.Visible = False
            Count.Visible = False
            LabelCount.Visible = False
            BTOK.Visible = False
            Count.Visible = False
            ListViewData.Visible = False
            Cancel_BT.Visible = True
            CheckHidden.Visible = False
            CheckSystem.Visible = False
            LabelCheck.Visible = False
            Find_BT.Focus()
            Cancel_BT.Text = "Exit"
        Else
            End
        End If
    End Sub

    Private Sub Find_BT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Find_BT.Click
        ' When the trial has expired or the key did not match, GetRegistInfo has set
        ' DontRunArquivo and the menu action does nothing.
        If DontRunArquivo Then
            Exit Sub
        End If

        ' Searching needs at least one .arq catalogue; an empty Dir result means none exist yet.
        If Dir(ArqFilesPath & "*.arq", FileAttribute.Archive) = "" Then
            MsgBox("There are no files cataloged." & vbCrLf & _
                   "Select ""Catalogue"" option from the main menu.", MsgBoxStyle.Information, "Arquivo")
            Exit Sub
        End If

        LabelInputText.Text = "Type (or paste) the name (or partial name) of the file or folder to search," & vbCrLf & _
                              "click (OK) or press (ENTER)."
        InputSearchTxt.Text = ""
        RegistoBT.Visible = False
        LabelRemainingDays.Visible = False
        ActivateBT.Visible = False
        Find_BT.Visible = False
        Catalog_BT.Visible = False
        Print_BT.Visible = False
        Cancel_BT.Text = "Close"
        BTOK.Visible = True
        About_BT.Visible = False
        LabelInputText.Location = New System.Drawing.Point(40, 57)
        LabelInputText.Visible = True
        InputSearchTxt.Visible = True
        ' ButtonOKClicked compares against this exact text to route OK and Enter to SearchFile, so
        ' the two strings must stay identical.
        LabelActivMode.Text = "Localize Files or Folders"
        LabelActivMode.Visible = True
        LabelResult.Text = ""
        LabelResult.Visible = True
        ListViewData.Items.Clear()
        ListViewData.Columns.Clear()
        ListViewData.View = View.Details
        ListViewData.HeaderStyle = ColumnHeaderStyle.Nonclickable
        ListViewData.MultiSelect = False
        ListViewData.BackColor = Drawing.Color.White
        ListViewData.Size = New Size(512, 220)
        ListViewData.Location = New Point(39, 133)
        ListViewData.Columns.Add("References", 20, HorizontalAlignment.Left)
        ListViewData.Columns.Add("Folders/Files", 20, HorizontalAlignment.Left)
        LabelShowSel.Size = New Size(218, 23)
        LabelShowSel.Location = New Point(333, 96)
        LabelShowSel.Text = "                   "
        LabelShowSel.Visible = True
        InputSearchTxt.Focus()
    End Sub

    Private Sub InputSearchTxt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles InputSearchTxt.KeyUp

        If e.KeyValue = Keys.Enter Then ButtonOKClicked()
    End Sub

#End Region

#Region "Catalogar ficheiros"

    ''' <summary>
    ''' Lists every drive as "(X:) volume label - used space". ButtonOKClicked later reads the drive
    ''' letter as the second character of this text. The image index is DriveType minus 1, so a
    ''' Fixed drive (enum value 3) uses image 2 and an Unknown drive (0) gets -1.
    ''' </summary>
    Private Sub ListDrives()
        On Error GoTo ErrorRoutine

        Const FixedStr As String = ") "
        Dim tmpVolume, Str As String
        Dim DriveType As Long
        Dim DriveInf As IO.DriveInfo
        Str = ""
        tmpVolume = ""
        BTOK.Visible = True
        ListViewDrives.Items.Clear()
        TotalDrives = 0

        For Each DriveInf In IO.DriveInfo.GetDrives()
            If DriveInf.IsReady Then
                tmpVolume = DriveInf.VolumeLabel
                ' Used space is total size minus free space; drives that are not ready show a
                ' placeholder instead.
                Str = FormatBytesStrings(DriveInf.TotalSize - DriveInf.TotalFreeSpace)
            Else
                tmpVolume = ""
                Str = "Unavailable information"
            End If

            DriveType = DriveInf.DriveType
            ListViewDrives.Items.Add("(" & LSet(DriveInf.Name, 2) & FixedStr & tmpVolume & " - " & Str)
            ' TotalDrives doubles as the index of the row just added, so it must be incremented
            ' only after the image is set.
            ListViewDrives.Items(TotalDrives).ImageIndex = DriveType - 1
            TotalDrives += 1
        Next

        ListViewDrives.Visible = True
        Exit Sub
ErrorRoutine:
        MsgBox(ErrorToString(), MsgBoxStyle.Critical, "ListDrives")
        Err.Clear()
        Resume Next
    End Sub

    Private Sub Catalog_BT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Catalog_BT.Click
        If DontRunArquivo Then
            Exit Sub
        End If

        RegistoBT.Visible = False
        LabelRemainingDays.Visible = False
        ActivateBT.Visible = False
        Find_BT.Visible = False
        Catalog_BT.Visible = False
        Print_BT.Visible = False
        BTOK.Visible = False
        About_BT.Visible = False
        CheckHidden.Visible = True
        CheckSystem.Visible = True
        LabelCheck.Visible = True
        Cancel_BT.Text = "Close"
        LabelActivMode.Text = "Catalogue contents"
        LabelActivMode.Visible = True
        LabelInputText.Text = "Select unit to catalog:"
        LabelInputText.Location = New System.Drawing.Point(40, 57)
        LabelInputText.Visible = True
        ListViewDrives.View = View.Details
        ListViewDrives.SmallImageList = Me.ListaImagensDrives
        ListViewDrives.BorderStyle = BorderStyle.None
        ListViewDrives.HeaderStyle = ColumnHeaderStyle.None
        ListViewDrives.MultiSelect = False
        ListViewDrives.Items.Clear()
        ListDrives()
    End Sub

    ''' <summary>
    ''' Chooses among three steps from the label texts. If LabelActivMode holds the search title, it
    ''' runs the search. If the prompt's first 12 characters match the naming prompt set by
    ''' DiscCatalog, it builds the catalogue. Otherwise a drive must be picked from ListViewDrives.
    ''' </summary>
    Private Sub ButtonOKClicked()
        If LabelActivMode.Text = "Localize Files or Folders" Then
            SearchFile()
        ElseIf LSet(LabelInputText.Text, 12) = LSet("Type name to reference the unit", 12) Then
            'Check CleanString
            If InputSearchTxt.Text = "" Then
                MsgBox("Please, enter reference!", MsgBoxStyle.Information, "Catalogue contents")
                InputSearchTxt.Focus()
                Exit Sub
            ElseIf CleanString(InputSearchTxt.Text) Then
                CatalogAll(InputSearchTxt.Text)
            Else
                InputSearchTxt.Focus()
            End If
        Else
            If ListViewDrives.Visible Then
                If ListViewDrives.SelectedItems.Count = 0 Then
                    MsgBox("Select unit to catalog!", MsgBoxStyle.Information, "Catalogue contents")
                    Exit Sub
                Else
                    ' The drive letter is the second character of the row text written by
                    ' ListDrives, which starts with "(".
                    DriveSelected = Mid(ListViewDrives.SelectedItems(0).Text, 2, 1)

                    If Not DriveReady(DriveSelected & ":\") Then
                        MsgBox("Unit (" & DriveSelected & ") not ready.", MsgBoxStyle.Information, "Catalogue contents")
                        Exit Sub
                    Else
                        DiscCatalog(DriveSelected)
                    End If

                    Exit Sub
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rejects a reference containing any character from the set in Str, since the reference
    ''' becomes part of a .arq file name. The function name is set to True up front, so it returns
    ''' True when no character matches.
    ''' </summary>
    Private Function CleanString(ByVal StringToClean As String) As Boolean
        CleanString = True
        Dim Str As String = Chr(60) & Chr(62) & Chr(58) & Chr(34) & Chr(47) & Chr(92) & Chr(124) & Chr(63) & Chr(42)

        For n As Integer = 1 To Len(Str)
            If InStr(StringToClean, Mid(Str, n, 1)) > 0 Then
                MsgBox("The reference can not contain the following characters:" & vbCrLf & _
                        Str & vbCrLf & "Because it will be used as file name.", MsgBoxStyle.Information, "Arquivo")
                Return False
            End If
        Next
    End Function

    Private Sub CatalogAll(ByVal Name As String)
        On Error GoTo ErrorRoutine
        Dim Path, FName As String
        Dim IniPos, LastPos As Long
        Dim Result As MsgBoxResult = MsgBoxResult.Yes
        Dim Volume As String = ""

        ' Dir returns the matching file name when the catalogue exists, and the upper-case
        ' comparison makes the check ignore case. The old file is deleted on overwrite because
        ' WriteArqFile opens in append mode and would otherwise add to the old contents.
        If UCase(Dir(ArqFilesPath & Name & ".arq", FileAttribute.Normal)) = UCase(Name & ".arq") Then 'If exist Arq file in ArqFolder
            Result = MsgBox("There is already a file with the name (" & Name & "). Overwrite?", _
                            MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Catalogue contents")

            If Result = MsgBoxResult.No Then
                InputSearchTxt.Focus()
                Exit Sub
            Else
                My.Computer.FileSystem.DeleteFile(ArqFilesPath & Name & ".arq")
            End If
        End If

        ' Resets the shared list for a new catalogue: 2001 slots, with entries starting at index
        ' 1.
        LenghtDim = 2000
        ReDim ListPaths(0 To LenghtDim)
        FileCount = 0
        LabelInputText.Location = New System.Drawing.Point(40, 57)
        LabelCheck.Visible = False
        CheckHidden.Visible = False
        CheckSystem.Visible = False
        LabelInputText.Text = _
            "Colecting data from unit (" & DriveSelected & ":\). Wait,please..."
        LabelInputText.Visible = True
        InputSearchTxt.Visible = False
        BTOK.Visible = False
        Cancel_BT.Visible = False
        LabelCount.Location = New System.Drawing.Point(186, 182)
        LabelCount.Size = New System.Drawing.Size(126, 14)
        LabelCount.Visible = True
        Count.Text = Format(FileCount, "#,0.")
        Count.Location = New System.Drawing.Point(183, 201)
        Count.Size = New System.Drawing.Size(197, 40)
        Count.Visible = True
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        Path = DriveSelected & ":\"
        ' A Dir call with the Volume attribute returns the volume label, which WriteArqFile writes
        ' as the file's first line when it is not empty.
        Volume = Dir(Path, FileAttribute.Volume)
        FName = Dir(Path, Attributes)

        Do While ListRoot(Path, FName)
            FName = Dir()
        Loop

        ' Example: a root with folder A and one file fills entries 1 and 2. ListMore(1, 2) then
        ' appends A's children as entries 3 onward, and the next pass starts at 3. When a pass
        ' adds nothing, LastPos equals FileCount, so the final message counts folders and files
        ' together.
        IniPos = 1
        LastPos = FileCount
        Do While ListMore(IniPos, LastPos)
            IniPos = LastPos + 1
            LastPos = FileCount
        Loop
        WriteArqFile(Name & ".arq", Volume)
        Count.Text = Format(FileCount, "#,0.")
        Count.Refresh()
        MsgBox("Cataloguing data of (" & DriveSelected & ") finished!" & vbCrLf & _
                  "-> " & LastPos & " cataloged items.", MsgBoxStyle.Information, "Catalogue contents")
        ' Returns the form to the main menu: Cancel_BT still reads "Close", so CancelBT takes its
        ' menu branch.
        CancelBT()
        Exit Sub
ErrorRoutine:
        MsgBox(ErrorToString(), MsgBoxStyle.Critical, "CatalogAll")
        Err.Clear()
        Resume Next
    End Sub

    ''' <summary>
    ''' Writes only file entries, since folder entries marked "&lt;" are skipped. The first three
    ''' characters, the drive root such as "C:\", are removed, so "C:\docs\a.txt → …" is stored as
    ''' "docs\a.txt → …". The True argument opens the file for appending.
    ''' </summary>
    Private Sub WriteArqFile(ByVal ArqFileName As String, ByVal Volume As String)
        On Error GoTo SaveError

        Dim writer As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(ArqFilesPath & ArqFileName, True)
        LabelInputText.Text = "Writing data to file " & ArqFileName & ":"

        If Volume <> Nothing Then writer.WriteLine(Volume & " (Nome do volume)")

        For i As Long = 1 To FileCount
            Dim FileString As String = ListPaths(i)

            If LSet(FileString, 1) <> "<" And Len(FileString) > 3 Then
                FileString = FileString.Remove(0, 3)
                writer.WriteLine(FileString)
            End If
        Next

        writer.Close()
        Exit Sub
SaveError:

        MsgBox("Error number: " & Err.Number & _
               "Error description: " & ErrorToString(), MsgBoxStyle.Critical, "Catalogue contents" & "WriteArqFile")
        Err.Clear()
        Resume Next
    End Sub

    ''' <summary>
    ''' Starts as True and becomes False only when a listed drive with the same name reports not
    ''' ready. A letter missing from the list therefore counts as ready. DriveInfo.Name has the
    ''' "X:\" form, which is why the caller appends ":\".
    ''' </summary>
    Private Function DriveReady(ByVal DriveSel) As Boolean
        DriveReady = True
        Dim DrivesListed As IO.DriveInfo

        For Each DrivesListed In IO.DriveInfo.GetDrives()
            If Not DrivesListed.IsReady And UCase(DrivesListed.Name) = UCase(DriveSel) Then
                DriveReady = False
                Exit For
            End If
        Next
    End Function

    Private Sub DiscCatalog(ByVal DriveLetter As String)

        If MsgBox("Catalogue unit (" & DriveLetter & ")?", _
                   MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Catalogue contents") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' CheckFileAttributs always returns True. It runs here to set Attributes from the check
        ' boxes before any scanning starts.
        If Not CheckFileAttributs() Then
            Exit Sub
        End If

        ListViewDrives.Visible = False
        LabelInputText.Visible = False
        LabelInputText.Location = New System.Drawing.Point(40, 57)
        BTOK.Visible = False
        ' The first 12 characters of this prompt are what ButtonOKClicked tests to tell that a
        ' reference name is being entered.
        LabelInputText.Text = "Type name to reference the unit (" & DriveLetter & ")"
        InputSearchTxt.Text = ""
        InputSearchTxt.Visible = True
        LabelInputText.Visible = True
        BTOK.Visible = True
        InputSearchTxt.Focus()
    End Sub

    Private Sub BTOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTOK.Click
        ButtonOKClicked()
    End Sub

#End Region

    Private Sub Print_BT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Print_BT.Click
        If DontRunArquivo Then
            Exit Sub
        End If

        PrintForm.ShowDialog(Me)
        PrintForm.Dispose()
        ' Reloads the settings file after the print dialog closes, so the shared print fields
        ' match what the file now holds.
        ReadUserData()
    End Sub

    Private Function CheckFileAttributs() As Boolean
        ' The flags are separate bits, so adding them works like Or. Hidden and system entries are
        ' listed by Dir only when their boxes are checked.
        Attributes = FileAttributes.ReadOnly + FileAttributes.Directory + FileAttributes.Archive

        If CheckHidden.Checked Then
            Attributes += FileAttributes.Hidden
        End If

        If CheckSystem.Checked Then
            Attributes += FileAttributes.System
        End If

        Return True
    End Function

    Public Sub New()
        InitializeComponent()
        ' Initialize touches controls, so it must run after InitializeComponent has created them.
        Initialize()
    End Sub

    Private Sub Initialize()
        On Error GoTo ErrorRoutine

        For Each Ctrl As System.Windows.Forms.Control In Controls
            ' Applies the system icon-title font face to the top-level controls and their direct
            ' children only. The original size and style are kept, and deeper nested controls are
            ' not changed.
            Ctrl.Font = New Font(System.Drawing.SystemFonts.IconTitleFont.Name, Ctrl.Font.Size, Ctrl.Font.Style)

            If Ctrl.HasChildren Then
                For Each ChildCtrl As System.Windows.Forms.Control In Ctrl.Controls
                    ChildCtrl.Font = New Font(System.Drawing.SystemFonts.IconTitleFont.Name, ChildCtrl.Font.Size, ChildCtrl.Font.Style)
                Next ChildCtrl
            End If
        Next Ctrl

        If Not My.Computer.FileSystem.DirectoryExists(MyPath & "\Arquivo") Then
            My.Computer.FileSystem.CreateDirectory(MyPath & "\Arquivo")
        End If

        If Not My.Computer.FileSystem.DirectoryExists(MyPath & "\Arquivo\ArqFiles") Then
            My.Computer.FileSystem.CreateDirectory(MyPath & "\Arquivo\ArqFiles")
        End If

        'Ler configurações do utilizador do ficheiro de configurações User.config
        ReadUserData()

        If Mid(CheckTxt, 1, 1) = "1" Then
            CheckHidden.Checked = True
        Else
            CheckHidden.Checked = False
        End If

        If Mid(CheckTxt, 2, 1) = "1" Then
            CheckSystem.Checked = True
        Else
            CheckSystem.Checked = False
        End If

        ' Runs during construction, so the evaluation state and the menu block are decided before
        ' the form is shown.
        GetRegistInfo() ''Información de evaluación
        LabelCheck.Text = "Include files of the type:"
        LabelCheck.Location = New System.Drawing.Point(400, 57)
        CheckHidden.Location = New System.Drawing.Point(400, 81)
        CheckSystem.Location = New System.Drawing.Point(400, 105)
        ListViewDrives.View = View.Details
        ListViewDrives.SmallImageList = Me.ListaImagensDrives
        ListViewDrives.BorderStyle = BorderStyle.None
        ListViewDrives.HeaderStyle = ColumnHeaderStyle.None
        ListViewDrives.MultiSelect = False
        ListViewDrives.BackColor = System.Drawing.SystemColors.Control
        ListViewDrives.Size = New Size(332, 253)
        ListViewDrives.Location = New Point(39, 83)
        ListViewDrives.Columns.Add("-", 300, HorizontalAlignment.Left)

        Me.Text = "Arquivo"
        Find_BT.Text = "Localize"
        Catalog_BT.Text = "Catalogue"
        Print_BT.Text = "Print" & vbCrLf & "Explorer"
        About_BT.Text = "About"
        Cancel_BT.Text = "Exit"
        CheckHidden.Text = "Hidden files"
        CheckSystem.Text = "System files"
        LabelCount.Text = "cataloged items:"
        RegistoBT.Text = "Online registration"
        ActivateBT.Text = "Activate"
        Exit Sub
ErrorRoutine:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Incialize. ArquivoForm")
        Err.Clear()
        Resume Next
    End Sub

#Region "Write/Read data"

    ''' <summary>
    ''' Reads nine lines in exactly the order SaveUserData writes them: check flags, printer, paper,
    ''' landscape, color and four margins. When the file is missing, the defaults come from the
    ''' default printer and are saved at once, so the file exists on the next read.
    ''' </summary>
    Private Sub ReadUserData()
        Dim Reader As StreamReader

        If File.Exists(UserConfigFile) Then
            Reader = New StreamReader(UserConfigFile)

            With Reader
                CheckTxt = .ReadLine
                PrinterName = .ReadLine
                PaperName = .ReadLine
                Landscape = CBool(.ReadLine)
                Color = CBool(.ReadLine)
                Left_Margin = CSng(.ReadLine)
                Right_Margin = CSng(.ReadLine)
                Top_Margin = CSng(.ReadLine)
                Bottom_Margin = CSng(.ReadLine)
                .Close()
            End With

            Reader = Nothing
        Else 'If the file Config.User doesn't exist, save de default configuration
            Dim pd As New Printing.PrintDocument
            ' CheckTxt needs at least two characters because SaveUserData sets them with the Mid
            ' statement, which replaces characters in place but never lengthens the string.
            CheckTxt = "00"
            PrinterName = pd.PrinterSettings.PrinterName
            PaperName = pd.PrinterSettings.PaperSizes(0).PaperName
            Landscape = pd.DefaultPageSettings.Landscape
            Color = pd.DefaultPageSettings.Color
            Left_Margin = 10
            Right_Margin = 10
            Top_Margin = 10
            Bottom_Margin = 10
            pd = Nothing
            SaveUserData()
        End If
    End Sub

    Private Sub SaveUserData()
        ' Character 1 records the hidden-files box and character 2 the system-files box, using "1"
        ' or "0". Initialize decodes them the same way.
        If CheckHidden.Checked Then
            Mid(CheckTxt, 1, 1) = "1"
        Else
            Mid(CheckTxt, 1, 1) = "0"
        End If

        If CheckSystem.Checked Then
            Mid(CheckTxt, 2, 1) = "1"
        Else
            Mid(CheckTxt, 2, 1) = "0"
        End If

        ' This overwrites the settings file. The booleans are written as text that CBool reads
        ' back, and the margins as numbers that CSng parses.
        Dim Writer As StreamWriter = New StreamWriter(UserConfigFile)

        With Writer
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
        Writer = Nothing
    End Sub

#End Region

    Private Sub About_BT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About_BT.Click
        AboutForm.ShowDialog()
        AboutForm.Dispose()
    End Sub

    Private Sub ListViewData_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewData.SelectedIndexChanged
        On Error GoTo ErrorRoutine

        ' Copies the catalogue name of the selected result row into the label. Any error is
        ' cleared and ignored, so selection changes never show a message.
        If LabelShowSel.Visible And ListViewData.SelectedItems.Count > 0 Then
            LabelShowSel.Text = ListViewData.SelectedItems(0).Text
        End If

        Exit Sub
ErrorRoutine:
        Err.Clear()
    End Sub

    Private Sub RegistoBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistoBT.Click
        RegistarOnline()
    End Sub

    Private Sub ActivateBT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivateBT.Click
        EnterActivationCode()
    End Sub

End Class
