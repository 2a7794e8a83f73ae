''' <summary>
''' Stand-in for the shell's part of Process.Start, which Windows gives the program: Mono 6.8
''' gives up on an address before it tries xdg-open (Cannot find the specified file), so an
''' address that System.Diagnostics.Process cannot start is handed to xdg-open here. Only the
''' member that RegistarOnline calls.
''' </summary>
Friend NotInheritable Class Process

    Public Shared Function Start(ByVal FileName As String) As Diagnostics.Process
        Try
            Return Diagnostics.Process.Start(FileName)
        Catch ex As ComponentModel.Win32Exception
            Return Diagnostics.Process.Start(New ProcessStartInfo("xdg-open", """" & FileName & """") With {.UseShellExecute = False})
        End Try
    End Function

End Class
