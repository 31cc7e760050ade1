Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Xunit

Public Class MailTests
    ''' <summary>
    ''' J23: clsMail reads the shipped template, the OnBeforeShow handler fills it ByRef, and the
    ''' mail window sends it through the SMTP stand-in.
    ''' </summary>
    <Fact>
    Public Sub AppointmentMailArrivesWithTheFilledTemplate()
        ' The shipped Config.dbcon and the database made from the shipped schema, beside the tests.
        Dim objConn As New DBConnector.clsDbConnector(AppDomain.CurrentDomain.BaseDirectory)
        objConn.Connect()
        Dim objMail As New CardPhone.clsMail
        AddHandler objMail.OnBeforeShow, AddressOf FillTemplate
        objMail.Init(objConn)

        Dim strMessage As String = Nothing
        Using objServer As New SmtpStandIn()
            objMail.SendMail("127.0.0.1:" & objServer.Port, "calendar@example.org")
            Dim objMailer As CalleRa.clsMailer = Application.OpenForms.OfType(Of CalleRa.clsMailer)().Single()
            Using objDialogs As New Dialogs(DialogResult.OK)
                Send(objMailer, "ann@example.org", "Meeting")
                Assert.Empty(objDialogs.Texts)
            End Using
            Assert.True(objMailer.IsDisposed)
            strMessage = File.ReadAllText(Directory.GetFiles(objServer.Folder, "*.eml").Single())
        End Using
        Assert.Contains("calendar@example.org", strMessage)
        Assert.Contains("ann@example.org", strMessage)
        Assert.Contains("Subject: Meeting", strMessage)
        Assert.Contains("Subject: Budget review" & vbCrLf & "Location: Room 4", strMessage)
    End Sub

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

    Private Sub FillTemplate(ByRef Body As String)
        Body = Body.Replace("{?_Subject_?}", "Budget review").Replace("{?_Location_?}", "Room 4")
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

    ''' <summary>Runs the SMTP stand-in (stubs/SmtpServer) on a free loopback port until disposed.</summary>
    Private Class SmtpStandIn
        Implements IDisposable

        Public ReadOnly Port As Integer
        Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "MailTests" & Guid.NewGuid().ToString("N"))
        Private ReadOnly objProcess As Process

        Public Sub New()
            Dim objStart As New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SmtpServer.exe"), "0 """ & Folder & """")
            objStart.UseShellExecute = False
            objStart.RedirectStandardOutput = True
            objProcess = Process.Start(objStart)
            ' Port 0 lets the system choose; the first line names the port, e.g. "Listening on 127.0.0.1:40123, ...".
            Port = CInt(objProcess.StandardOutput.ReadLine().Split(":"c, ","c)(1))
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            objProcess.Kill()
            objProcess.WaitForExit()
            Directory.Delete(Folder, True)
        End Sub
    End Class
End Class
