' Stand-in for the shell's opening of a URL in the desktop's browser, which the forms ask of
' Process.Start(url): Mono 6.8 finds xdg-open for such a call but never runs it. This hands the URL
' to xdg-open itself. Compiled into the program beside its own code.
Public Class Process
    Public Shared Function Start(ByVal url As String) As System.Diagnostics.Process
        Return System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("xdg-open", """" & url & """") With {.UseShellExecute = False})
    End Function
End Class
