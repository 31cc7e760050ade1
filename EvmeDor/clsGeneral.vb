' Helpers that turn a DataSet into an XML document and report the current user's name.
Option Strict On

Imports System.Security.Principal
Imports System.IO

Public Class clsGeneral
    Public Function GetXmlFromDataSet(ByVal DataSetObj As DataSet) As Xml.XmlDocument
        Dim StringReaderObj As StringReader
        Dim StringWriterObj As New StringWriter

        Dim xmlDoc As New Xml.XmlDocument

        Try
            ' The schema is written inline, so the resulting document carries table and column
            ' definitions along with the rows.
            DataSetObj.WriteXml(StringWriterObj, XmlWriteMode.WriteSchema)

            StringReaderObj = New StringReader(StringWriterObj.ToString)
            xmlDoc.LoadXml(StringReaderObj.ReadToEnd)

            Return xmlDoc
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Shared Function GetLoggedOnUser() As String
        Return Environment.UserName

    End Function

End Class
