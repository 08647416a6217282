''' <summary>
''' Runs the machine's own tools for the tests (gpg1, mktemp, xdotool).
''' </summary>
Friend Module Commands

    ''' <summary>Runs the command with the given standard input; fails the test unless it exits 0. Returns its standard output.</summary>
    Function Run(file As String, arguments As String, Optional input As String = "") As String
        Dim start As New ProcessStartInfo(file, arguments) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p = Process.Start(start)
            p.StandardInput.Write(input)
            p.StandardInput.Close()
            Dim output = p.StandardOutput.ReadToEnd()
            Dim errors = p.StandardError.ReadToEnd()
            p.WaitForExit()
            Assert.True(p.ExitCode = 0, file & " " & arguments & " failed: " & errors)
            Return output
        End Using
    End Function

End Module
