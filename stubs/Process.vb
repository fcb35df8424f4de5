' STAND-IN: a Mono machine's replacement for the framework's Process.Start(url), which Mono 6.8
' cannot hand to a browser. Form1's Process.Start calls reach this class (it is in Form1's own
' namespace); it hands the name to the xdg-open found on PATH. Built only where the OS is not
' Windows, so a Windows build keeps the framework's Process.
Friend Class Process

    Public Shared Sub Start(fileName As String)
        Call System.Diagnostics.Process.Start(New ProcessStartInfo("xdg-open", """" & fileName & """") With {.UseShellExecute = False})
    End Sub

End Class
