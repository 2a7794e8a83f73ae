' Holds the program-wide state as Public module variables, which any other code reads and writes
' without qualification. This covers storage paths under the user's roaming application data
' folder, the selected drive and catalog file, print settings, and evaluation status.
Imports System.IO
Imports System.Threading.Thread
Imports Microsoft.Win32
Module Arquivo
    Public DontRunArquivo As Boolean
    Public MyPath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
    ''' <summary>
    ''' Both paths are built once, when the module initializes. ArqFilesPath ends in a backslash so
    ''' a file name can be appended directly.
    ''' </summary>
    Public ArqFilesPath As String = MyPath & "\Arquivo\ArqFiles\"
    Public UserConfigFile As String = MyPath & "\Arquivo\UserConfig.inf"
    Public WindowsFontName As String = Drawing.SystemFonts.IconTitleFont.Name
    Public RegString As String = ""
    Public readValue As String = ""
    Public Volume As String
    Public ArqFileName As String
    Public CurPath As String
    Public Attributes As FileAttributes
    Public DriveSelected As String
    Public TotalDrives As Integer
    Public FileCount As Long
    Public ListPaths() As String
    Public LenghtDim As Long
    Public PrinterName As String
    Public PaperName As String
    Public Landscape As Boolean
    Public Color As Boolean
    Public Left_Margin As Single
    Public Right_Margin As Single
    Public Top_Margin As Single
    Public Bottom_Margin As Single
    Public CheckTxt As String
    Public PageHeight As Single
    Public PageWidth As Single
    Public Licence As String
    Public IniDay, IniMonth, IniYear As Integer
    Public IniData As Date
    Public EvaluationMode As Boolean

End Module
