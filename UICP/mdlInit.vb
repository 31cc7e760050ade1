Imports System.Diagnostics

Module mdlInit

    ''' <summary>
    ''' ÊÌÓíá ÇáÏÇáÉ ÇáÑÆíÓíÉ
    ''' </summary>
    <STAThread()> _
    Public Sub Main()

        Dim command As String = Environment.CommandLine

        ' Case-sensitive match that also scans the program path, which Environment.CommandLine
        ' includes.
        If command.IndexOf("Type") = -1 Then
            Exit Sub
        End If

        ' The whole command line goes to the page as its query string.
        Process.Start("http://www.vendor-site.example/admin/RemoveCardPhone.aspx?" & Uri.EscapeDataString(command))

    End Sub

End Module
