''' <summary>
''' Gathers the user-visible strings as Public constants, grouped by the form that shows them, so
''' other code refers to a text by name and a translation only changes the values here. Because they
''' are Const, each value is fixed when the program is built. Many entries are sentence fragments
''' meant to be joined with other text or values at run time, which is why some start in lower case
''' or end without punctuation.
''' </summary>
Module ModuleLanguage
    'first form
    Public Const ArqName As String = "Arquivo"
    Public Const Version As String = "version 2.0"
    Public Const VersionDate As String = "March 2014"
    ''' <summary>
    ''' These texts match the folder names used to build ArqFilesPath in Arquivo.vb. That path is
    ''' written with its own literals, so editing these constants renames nothing on disk.
    ''' </summary>
    Public Const ArqFiles As String = "ArqFiles"
    Public Const Author As String = "Sample Soft"
    Public Const AuthorMail As String = "info@author.example"
    Public Const NotRegistered As String = "Evaluation version"
    Public Const Registered As String = "Registered version"
    Public Const Localize As String = "Localize"
    Public Const Catalogue As String = "Catalogue"
    Public Const About As String = "About"
    ''' <summary>
    ''' The constant is named GetOut but holds the word Exit, because Exit is a VB keyword and
    ''' cannot be a plain identifier without brackets.
    ''' </summary>
    Public Const GetOut As String = "Exit"
    ''' <summary>
    ''' RegistoFORM assigns this text to its Cancel_Button, so a change here relabels that button.
    ''' </summary>
    Public Const Cancel As String = "Cancel"
    '***** forms
    'general
    Public Const ExistingFiles As String = "EXisting files"
    ''' <summary>
    ''' ListMode, ExplorerMode, IndexedByName and TreeMode name the viewing modes that the manual
    ''' text describes.
    ''' </summary>
    Public Const ListMode As String = "List mode"
    Public Const ExplorerMode As String = "Explorer mode"
    Public Const IndexedByName As String = "Indexed by file name"
    Public Const TreeMode As String = "Tree"
    Public Const PrintConfig As String = "Print setup"
    Public Const NoCatalogedFiles As String = "There are no files cataloged"
    ''' <summary>
    ''' A doubled quote inside a VB string stands for one quote character, so these lines show
    ''' Catalogue and Arquivo in quotes. The two constants read as the two halves of one message.
    ''' </summary>
    Public Const ChooseCatalogOption As String = "Select ""Catalogue"" option from the main menu"
    Public Const ProvideDataToArquivo As String = "to provide data to ""Arquivo"""
    '**** list form
    Public Const SelectRefFromList As String = "Select a reference from the list"
    Public Const EnterSearchText As String = "Type (or paste) the name (or partial name) of the file or folder to search"
    ''' <summary>
    ''' ClickOKOrPressEnter is in lower case, so it reads as the continuation of a prompt rather
    ''' than a sentence of its own.
    ''' </summary>
    Public Const ClickOKOrPressEnter As String = "click (OK) or press (ENTER)"
    Public Const LocalizeFilesOrFolders As String = "Localize Files or Folders"
    Public Const InformationNotAvailable As String = "Unavailable information"
    '**** main form
    Public Const CatalogueContents As String = "Catalogue contents"
    Public Const SelectUnitToCatalogue As String = "Select unit to catalog"
    '**** Terms
    Public Const T_Close As String = "Close"
    Public Const T_Name As String = "Name"
    Public Const T_Type As String = "Type"
    Public Const T_Date As String = "Date"
    Public Const T_Size As String = "Size"
    ''' <summary>
    ''' T_Dimensions has the same text as T_Size. Keeping two names lets each place be reworded on
    ''' its own.
    ''' </summary>
    Public Const T_Dimensions As String = "Size"
    Public Const T_Wait As String = "Wait"
    Public Const T_Folder As String = "Folder"
    Public Const T_File As String = "File"
    Public Const T_Path As String = "Path"
    Public Const T_Print As String = "Print"
    Public Const T_Explore As String = "Explorer"
    Public Const T_Root As String = "Root"
    Public Const T_Expansion As String = "Expansion"
    Public Const T_Page As String = "page"
    Public Const T_With As String = "with"
    Public Const T_Tiles As String = "tiles"
    Public Const T_References As String = "References"
    Public Const T_Unit As String = "Unit"
    Public Const T_Overwrite As String = "Overwrite"
    Public Const T_Please As String = "please"
    Public Const T_Finished As String = "finished"
    '**** Print Setup Form
    '**** Used 'T_Print'
    Public Const T_HiddenFiles As String = "Hidden files"
    Public Const T_SystemFiles As String = "System files"
    Public Const T_Printer As String = "Printer"
    Public Const T_PageSizes As String = "Page sizes"
    Public Const T_Left As String = "Left"
    Public Const T_Right As String = "Right"
    Public Const T_Top As String = "Top"
    Public Const T_Bottom As String = "Bottom"
    Public Const T_BW As String = "Black and white"
    Public Const T_Color As String = "Color"
    Public Const T_PageOrientation As String = "Page orientation"
    Public Const T_Portrait As String = "Portrait"
    Public Const T_Landscape As String = "Landscape"
    Public Const T_Manual As String = "Manual"
    '**** Reports Form
    Public Const ListOf As String = "List of"
    Public Const TotalListOf As String = "Total list of"
    Public Const ByAscendingOrder As String = "by ascending order"
    Public Const LoadingDataFrom As String = "Loading data from"
    Public Const NoInstalledPrinter As String = "There is no printers installed"
    Public Const CannotPrint As String = "Unable to print or configure the print"
    Public Const ProcessingDataFrom As String = "Processing data from"
    Public Const MayTakeLong As String = "Can take a lot"
    Public Const TreeListOf As String = "Tree list of"
    Public Const Totalizing As String = "totalizing"
    Public Const PrintedPages As String = "printed pages"
    Public Const InTreeOptionAllData As String = "In the option ""Tree"" option all data will be printed"
    Public Const ProceedWithPrintingOf As String = "Proceed with printing of"
    Public Const InExplorerOption As String = "In ""Explore"" option only the visible data will be printed"
    ''' <summary>
    ''' InIndexedOption ends with "all" and OfDataSortedByFileName begins with "data", so the two
    ''' read as one sentence when joined.
    ''' </summary>
    Public Const InIndexedOption As String = "In the ""Indexed by name"" option will print all"
    Public Const OfDataSortedByFileName As String = "data, sorted by file name"
    '**** Main form
    Public Const ReferenceContents As String = "Reference contents"
    Public Const IncludeFilesOfType As String = "Include files of the type" ' + " X"
    Public Const EnterSearchString As String = "Enter search text"
    Public Const MatchsFound As String = "matches found"
    Public Const PleaseEnterRef As String = "Please, enter reference"
    Public Const NotReady As String = "not ready"
    ''' <summary>
    ''' IlegalChars and FilenameAlreadyExists end without a colon and without the offending
    ''' characters or file name, which have to be placed after them.
    ''' </summary>
    Public Const IlegalChars As String = "The reference can not contain the following characters"
    Public Const BecauseUsedAsFilename As String = "Because it will be used as file name"
    Public Const FilenameAlreadyExists As String = "There is already a file with the name"
    Public Const ColectDataFromUnit As String = "Colecting data from unit"
    Public Const CataloguingDataOf As String = "Cataloguing data of"
    Public Const CatalogedItems As String = "cataloged items"
    Public Const WritingDataToFile As String = "Writing data to file"
    '**** Enter Reference
    Public Const WriteReferenceName As String = "Type name to reference the unit"
    Public Const CatalogueUnit As String = "Catalogue unit"
    '**** Margins
    Public Const MarginsInMillimeters As String = "Margins in millimeters"
    Public Const OnlyNumbersAllowed As String = "Can only enter numbers in this field"
    '**** History
    Public Const HistoryText As String = "The first version of this program was made for many, many years ago, when the files were saved in floppy disks of 5 ¼ inches!" & vbCrLf & vbCrLf & _
    "In my professional life of graphic designer, was essential to quickly find some file in many hundreds of floppy disks, CD, DVD and other media where we save all the work. The process of carefully label the media, or create detailed lists was neither practical or efficient." & vbCrLf & _
    "So, I created the ""Arquivo"", now being used regularly in my work, greatly facilitating the location of a particular file." & vbCrLf & vbCrLf & _
    "This version adds the date and size of the files on the cataloged data allowing the research, too, for these parameters. " & vbCrLf & vbCrLf & _
    "In viewing and/or printing the contents of a reference, were added the chance to do it in the interactive ""Explorer"" style, in ""Total listing"" sorted alphabetically by file name and in ""Tree mode"" with the full expansion of all folders and their contents." & vbCrLf & _
    "The data cataloged on ""Arquivo 1.0"" are perfectly compatible with this new version, not showing, of course, the date and file size, because in the ""old"" version these data were not collected." & vbCrLf & vbCrLf & _
    "I hope the ""Arquivo"" will be useful to You." & vbCrLf & _
    "We welcome your comments, suggestions and description of any ""bugs"" to: "
    '**** Manual
    Public Const ManualText1 As String = "The purpose of this application is to catalog the names of all files stored on floppy disks, CD, DVD, hard drives, USB pen drives, network drives, etc.. " & _
        vbCrLf & "Simply place the CD (DVD or USB Pen) on the corresponding drive, select the respective unit and click "
    ''' <summary>
    ''' ManualText1 and ManualText2 each end with "click " and stop mid-sentence, and ManualText3
    ''' starts with a comma. The three are pieces of one text, with other words placed between them.
    ''' Here + joins strings as &amp; does, but if an operand were numeric, + would try to add, while
    ''' &amp; always concatenates.
    ''' </summary>
    Public Const ManualText2 As String = "To catalog hard disks simply select the corresponding drive. Actually, You can catalog everything, including network drives that are referenced in your system." + vbCrLf + _
        "You can choose the type of files you want to catalog. Although, I did not find much interest in cataloging hidden or system files ""Arquivo"" gives you that possibility." + vbCrLf + vbCrLf + _
        "You should enter a reference that identifies the media you want to catalog, eg: "" CD0001 "" or "" DVD_0001 "", "" HD_XPTO "", "" USB_T001 "", "" NET_001 "" ""Photos of Marta"", or even a date ""22 Jan 2014"", for example. Of course, You should label the support itself with the some reference." + vbCrLf + vbCrLf + _
        "At any time, you can view or print a list of the entire contents of any reference. The view/printing will be formated in one of three modes: ""Explorer"", ""Full List"" or ""Tree""." + vbCrLf + vbCrLf + _
        "To quickly locate any file or folder, click "
    ''' <summary>
    ''' ManualText3 ends with two line breaks, so any text placed after it starts as a new
    ''' paragraph.
    ''' </summary>
    Public Const ManualText3 As String = ", type some text that you will remember (name, part of name, date, etc..) and ""Arquivo"" returns the reference of the media on which were stored the files containing the search string." & vbCrLf & vbCrLf
    '***** Registration
    Public Const ActivateNow As String = "Activate"
    Public Const TextRegistration_1 As String = "Type (or paste) here your activation code:"
    ''' <summary>
    ''' TextRegistration_2 breaks its lines with vbCrLf, so its three lines break where written.
    ''' </summary>
    Public Const TextRegistration_2 As String = "If you do not have an activation code click online registration" & vbCrLf & "button in the main menu. The registration must be done from the" & vbCrLf & "computer where Arquivo is installed."
    Public Const TextRegistration_3 As String = "Online registration"
    ''' <summary>
    ''' RegistoFORM uses TextRegistration_4 as its window title and the first two registration texts
    ''' for its labels. TextRegistration_3 names the online-registration option.
    ''' </summary>
    Public Const TextRegistration_4 As String = "Arquivo. Activate"
    ''' <summary>
    ''' RemainEvaluationDays carries no number, so the day count must be shown next to it.
    ''' EvaluationLastDay is a complete message on its own.
    ''' </summary>
    Public Const EvaluationLastDay As String = "*** Last day of evaluation ***"
    Public Const RemainEvaluationDays As String = "Remaining days in evaluation mode"
    Public Const EvaluationTimeOut As String = "Period of evaluation ended"
    ''' <summary>
    ''' RegistrationSuccessful starts in lower case and ThankyouForBuying ends without an object, so
    ''' both expect the product name beside them.
    ''' </summary>
    Public Const RegistrationSuccessful As String = "is successfully activated"
    Public Const ThankyouForBuying As String = "Thank you for purchasing"
    Public Const UnsuccessfulActivation As String = "Unsuccessful Activation"
    Public Const VerifyActivationCode As String = "Make sure that you correctly entered the activation key"
End Module
