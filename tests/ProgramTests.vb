Imports System.Threading

''' <summary>
''' The program as its users start it: its own start (My.MyApplication) and its ways out.
''' </summary>
<Collection("GUI")>
Public Class ProgramTests

    <Fact>
    Public Sub ClosingTheMainWindowEndsTheProgram()
        Dim program As New Thread(Sub() VisualGPG.My.MyApplication.Main(New String() {}))
        program.SetApartmentState(ApartmentState.STA)
        program.Start()
        Dim main As Form = Nothing
        For i = 1 To 100
            main = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "MainWindow" AndAlso f.Visible)
            If main IsNot Nothing Then Exit For
            Thread.Sleep(100)
        Next
        Assert.NotNull(main)
        main.Invoke(Sub() main.Close())
        Assert.True(program.Join(10000), "the program went on after its main window closed")
    End Sub

    <Fact>
    Public Sub FileExitEndsTheProcess()
        Dim exe = GetType(VisualGPG.MainWindow).Assembly.Location
        Using program = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Dim window = XdoTool("search --sync --onlyvisible --pid " & program.Id & " --name VisualGPG").Trim()
            Thread.Sleep(2000)
            XdoTool("windowraise " & window)
            ' The menu strip's "File" sits at the window's top left, its "Exit" item just below it.
            XdoTool("mousemove --window " & window & " 30 6 click 1")
            Thread.Sleep(500)
            XdoTool("mousemove --window " & window & " 60 30 click 1")
            Assert.True(program.WaitForExit(10000), "File > Exit left the program running")
        End Using
    End Sub

    Private Function XdoTool(arguments As String) As String
        Return Commands.Run("xdotool", arguments)
    End Function

End Class
