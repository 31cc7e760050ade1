' Keeps a mail body template and shows a mailer for it. Init must run first to load the template;
' SendMail builds a new mailer, raises OnBeforeShow so a handler can edit the body, shows it, and
' closes it after sending.
Option Explicit On 

Public Class clsMail
    Private WithEvents objEmail As CalleRa.clsMailer

    Private objConn As DBConnector.clsDbConnector
    Private dtMailTemplates As DataTable
    Private strBody As String


    Public Event OnBeforeShow(ByRef Body As String)

    Public Sub Init(ByVal ConnObj As DBConnector.clsDbConnector)
        objConn = ConnObj
        dtMailTemplates = objConn.GetData("Select TemplateID, TemplateValue from Templates").Tables(0)
        ' Needs at least one template row, because Rows(0) throws on an empty table.
        strBody = dtMailTemplates.Rows(0).Item("TemplateValue")
    End Sub
	Public Sub SendMail(ByVal SMTPServer As String, ByVal FromAddress As String)
		objEmail = New CalleRa.clsMailer
		objEmail.SmtpServer = SMTPServer
		objEmail.Body = strBody
		objEmail.FromAddress = FromAddress
		RaiseEvent OnBeforeShow(objEmail.Body)
		objEmail.Show()
	End Sub
    Private Sub objEmail_OnAfterSendMail() Handles objEmail.OnAfterSendMail
        objEmail.Close()
    End Sub
End Class
