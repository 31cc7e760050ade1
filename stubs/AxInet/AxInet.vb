' Stand-in for the Internet Transfer ActiveX control (AxInetCtlsObjects.AxInet), which Mono cannot
' host: a plain control whose OpenURL fetches the URL and returns its text.
Imports System.ComponentModel

Public Class AxInet
    Inherits Control
    Implements ISupportInitialize

    Public Property OcxState As AxHost.State

    Public Function OpenURL(ByVal URL As String) As Object
        Using objClient As New System.Net.WebClient
            Return objClient.DownloadString(URL)
        End Using
    End Function

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class
