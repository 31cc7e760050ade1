Imports Xunit
Imports System.IO

''' <summary>
''' J24. Mono hands a name it cannot run to no URL opener, so the test puts a recording script at
''' the path the removal page's URL names, under the working folder, where Process.Start finds it.
''' </summary>
Public Class UICPTests

    <Fact>
    Public Sub OpensRemovalPageOnlyWithTypeInCommandLine()
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        ' The page's address carries UICP's command line as its query string.
        Dim query As String = Uri.EscapeDataString(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UICP.exe") & " /Type=2")
        Dim opener As String = Path.Combine(dir, "http:/www.vendor-site.example/admin/RemoveCardPhone.aspx?" & query)
        Dim record As String = Path.Combine(dir, "opened.txt")
        Directory.CreateDirectory(Path.GetDirectoryName(opener))
        File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$0"" >> '" & record & "'" & vbLf)
        Process.Start("chmod", "+x """ & opener & """").WaitForExit()

        Assert.Equal(0, RunUICP(dir, "/Remove"))
        Assert.False(File.Exists(record))

        Assert.Equal(0, RunUICP(dir, "/Type=2"))
        Assert.Contains("RemoveCardPhone.aspx?" & query, File.ReadAllText(record))
        Directory.Delete(dir, True)
    End Sub

    Private Shared Function RunUICP(ByVal dir As String, ByVal args As String) As Integer
        Dim info As New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UICP.exe") & """ " & args)
        info.UseShellExecute = False
        info.WorkingDirectory = dir
        Using p As Process = Process.Start(info)
            p.WaitForExit()
            Threading.Thread.Sleep(300)
            Return p.ExitCode
        End Using
    End Function
End Class
