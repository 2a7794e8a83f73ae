Imports Microsoft.Win32

''' <summary>
''' Answers the message boxes and modal dialogs that the program opens while a test drives it, and
''' records each message box as "title: text" and each other dialog as "[its name]". The answers
''' are taken in the order the windows open: a DialogResult for a message box, or an Action(Of
''' Form) that works a dialog; once they run out, a message box gets OK.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Answers As New Queue(Of Object)
    Private ReadOnly Seen As New HashSet(Of Form)
    Private WithEvents Ticker As New Timer With {.Interval = 25, .Enabled = True}

    Public Sub New(ParamArray Answers() As Object)
        For Each Answer As Object In Answers
            Me.Answers.Enqueue(Answer)
        Next
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each Window As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Window.Modal AndAlso Window.Visible AndAlso Seen.Add(Window) Then Answer(Window)
        Next
    End Sub

    Private Sub Answer(Window As Form)
        Dim Given As Object = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
        If Window.GetType().Name = "MessageBoxForm" Then
            Dim TextField = Window.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Messages.Add(Window.Text & ": " & CStr(TextField.GetValue(Window)))
            Window.DialogResult = If(TypeOf Given Is DialogResult, Given, DialogResult.OK)
        Else
            Messages.Add("[" & Window.Name & "]")
            If TypeOf Given Is Action(Of Form) Then
                ' Worked from the dialog's own loop, so what it opens in turn is answered too.
                Window.BeginInvoke(Given, Window)
            Else
                Window.DialogResult = Given
            End If
        End If
    End Sub

    ''' <summary>The message boxes shown, one line each.</summary>
    Public ReadOnly Property Text As String
        Get
            Return String.Join(vbLf, Messages)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class

''' <summary>
''' Each test starts from a fresh evaluation: no catalogues, no UserConfig.inf and no trial value
''' in the registry. The run's HOME is new (tests/run), and this clears what an earlier test left.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected ReadOnly Opened As New List(Of Form)
    Protected Shared ReadOnly DataPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Arquivo")
    Protected Shared ReadOnly CataloguePath As String = Path.Combine(DataPath, "ArqFiles")
    Protected Shared ReadOnly ConfigPath As String = Path.Combine(DataPath, "UserConfig.inf")

    Protected Sub New()
        If Directory.Exists(DataPath) Then Directory.Delete(DataPath, True)
        Registry.CurrentUser.DeleteSubKeyTree("Software\BelneTorArq", False)
        ' A start is a new process, where this is still False.
        Global.Arquivo.Arquivo.DontRunArquivo = False
    End Sub

    ''' <summary>Creates a form as the program does and shows it.</summary>
    Protected Function Open(Of T As {Form, New})() As T
        Dim Window As New T
        Opened.Add(Window)
        Window.Show()
        Return Window
    End Function

    ''' <summary>Runs a step, answering what it opens, and gives back the messages it showed.</summary>
    Protected Function Answering(DoStep As Action, ParamArray Answers() As Object) As Dialogs
        Dim Answerer As New Dialogs(Answers)
        Try
            DoStep()
        Finally
            Answerer.Dispose()
        End Try
        Return Answerer
    End Function

    ''' <summary>Writes a catalogue in the program's own format, one line a file.</summary>
    Protected Shared Sub WriteCatalogue(Reference As String, ParamArray Lines() As String)
        Directory.CreateDirectory(CataloguePath)
        File.WriteAllLines(Path.Combine(CataloguePath, Reference & ".arq"), Lines)
    End Sub

    Protected Const Day1 As String = "15/12/2026 16:53:02"

    ''' <summary>Writes the catalogue Disc1: a file at the root, one in a folder and two nested.</summary>
    Protected Shared Sub WriteDisc1()
        WriteCatalogue("Disc1", "readme.txt → 3 B|" & Day1, "pics\p1.jpg → 2 B|" & Day1, "docs\a.bin → 1,50 KB|" & Day1, "docs\sub\k.dat → 1024 B|" & Day1)
    End Sub

    ''' <summary>Starts the program, then opens Print/Explorer, clicks the reference, the mode's button and OK.</summary>
    Protected Function ShowReference(Reference As String, Mode As String) As PrintForm
        If Not Opened.Any() Then Open(Of ArquivoForm)()
        Dim Explorer = Open(Of PrintForm)()
        Explorer.ArqFilesList.SelectedItem = Reference
        Raise(Explorer.ArqFilesList, "OnClick", EventArgs.Empty)
        CType(Explorer.GroupMode.Controls(Mode), RadioButton).Checked = True
        Explorer.OK_BT.PerformClick()
        Return Explorer
    End Function

    ''' <summary>Makes a folder the unit that the program catalogues, through stubs/unit.sh.</summary>
    Protected Shared Sub MountUnit(Folder As String)
        Dim Script = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(ProgramTest).Assembly.Location), "..", "..", "..", "..", "stubs", "unit.sh"))
        Using Mount = Diagnostics.Process.Start(New ProcessStartInfo("bash", """" & Script & """ """ & Folder & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Mount.WaitForExit()
            Assert.Equal(0, Mount.ExitCode)
        End Using
    End Sub

    ''' <summary>Raises an event of a control as the user's mouse would, through its On… method.</summary>
    Protected Shared Sub Raise(Target As Control, Handler As String, Args As EventArgs)
        Target.GetType().GetMethod(Handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {Args})
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        For Each Window As Form In Opened
            Window.Dispose()
        Next
    End Sub
End Class
