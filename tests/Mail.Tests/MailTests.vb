Imports System.Net
Imports System.Net.Sockets
Imports Xunit

Public Class MailTests
    ''' <summary>A refused send keeps the window and its text for another try.</summary>
    <Fact>
    Public Sub RefusedSendKeepsTheMailWindowOpen()
        Dim objMailer As New CalleRa.clsMailer
        Dim blnSent As Boolean
        AddHandler objMailer.OnAfterSendMail, Sub() blnSent = True
        objMailer.SmtpServer = "127.0.0.1:" & FreePort()
        objMailer.FromAddress = "calendar@example.org"
        objMailer.Body = "Text"
        objMailer.Show()
        Using objDialogs As New Dialogs(DialogResult.OK)
            Send(objMailer, "ann@example.org", "Meeting")
            Assert.Equal(1, objDialogs.Texts.Count)
        End Using
        Assert.False(blnSent)
        Assert.True(objMailer.Visible)
        Assert.Equal("Text", objMailer.Body)
        objMailer.Close()
    End Sub

    ''' <summary>Types the recipient and subject into the mail window and clicks Send.</summary>
    Private Shared Sub Send(ByVal objMailer As Form, ByVal strTo As String, ByVal strSubject As String)
        objMailer.Controls("txtTo").Text = strTo
        objMailer.Controls("txtSubject").Text = strSubject
        CType(objMailer.Controls("btnSend"), Button).PerformClick()
    End Sub

    ''' <summary>A loopback port nothing listens on.</summary>
    Private Shared Function FreePort() As Integer
        Dim objListener As New TcpListener(IPAddress.Loopback, 0)
        objListener.Start()
        FreePort = CType(objListener.LocalEndpoint, IPEndPoint).Port
        objListener.Stop()
    End Function
End Class
