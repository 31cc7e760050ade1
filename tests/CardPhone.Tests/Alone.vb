Imports Xunit

''' <summary>
''' Application.Exit ends every later message loop of the process, so a test of a job that ends the
''' program runs alone in a test runner of its own: InOwnProcess is True there; elsewhere it starts
''' that runner, checks that the test passed in it and returns False.
''' </summary>
Public Module Alone
    Public Function InOwnProcess(ByVal test As Type, ByVal method As String) As Boolean
        Dim strName As String = test.FullName & "." & method
        If Environment.GetEnvironmentVariable("CARDPHONE_TEST") = strName Then Return True
        Dim info As New ProcessStartInfo("mono", """" & Environment.GetCommandLineArgs()(0) & """ """ & New Uri(test.Assembly.CodeBase).LocalPath & """ -noshadow -method """ & strName & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.EnvironmentVariables("CARDPHONE_TEST") = strName
        Using p As Process = Process.Start(info)
            Dim strOutput As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Assert.True(p.ExitCode = 0 AndAlso strOutput.Contains("Failed: 0"), strOutput)
        End Using
        Return False
    End Function
End Module
