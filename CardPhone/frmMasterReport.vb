' Serves as the base form for Crystal Reports screens: it holds a database connector assigned from
' outside, applies that connector's database and server to a report, and then either shows the
' report in the viewer control or exports it to bytes as PDF, Word or Excel. Connection must be
' set before any load or export, because DoLogon reads the stored connector. Parameter values are
' matched to the report's parameter fields by position in the array.
Option Strict Off
Option Explicit On 

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO

Public Class frmMasterReport
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Read only by DoLogon, so it must be assigned through Connection before a report is loaded or
    ''' exported.
    ''' </summary>
    Private objConn As DBConnector.clsDbConnector

    WriteOnly Property Connection() As DBConnector.clsDbConnector
        Set(ByVal Value As DBConnector.clsDbConnector)
            objConn = Value
        End Set
    End Property

    Enum ReportTypes
        rtPDF = 1
        rtWord = 2
        rtExcel = 3
    End Enum

    ''' <summary>
    ''' Wraps the single value in a one-element array; if Params is Nothing, the loop in the array
    ''' overload skips it and no parameter is applied.
    ''' </summary>
    Protected Function ExportReport(ByVal Report As Object, ByVal ReportType As ReportTypes, Optional ByVal Params As ParameterValue = Nothing) As Byte()
        Return ExportReport(Report, ReportType, New ParameterValue() {Params})
    End Function

    Protected Function ExportReport(ByVal Report As Object, ByVal ReportType As ReportTypes, ByVal Params() As ParameterValue) As Byte()
        Dim ExportOptions As New ExportOptions
        Dim MyParameterValues As ParameterValues
        Dim abytReport() As Byte
        Dim I As Integer

        ' Each report type sets its export format; Excel keeps the default format options.
        Select Case ReportType
            Case ReportTypes.rtPDF
                ExportOptions.ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                ExportOptions.FormatOptions = New CrystalDecisions.Shared.PdfRtfWordFormatOptions()
            Case ReportTypes.rtWord
                ExportOptions.ExportFormatType = CrystalDecisions.Shared.ExportFormatType.WordForWindows
                ExportOptions.FormatOptions = New CrystalDecisions.Shared.PdfRtfWordFormatOptions()
            Case ReportTypes.rtExcel
                ExportOptions.ExportFormatType = CrystalDecisions.Shared.ExportFormatType.Excel
        End Select

        DoLogon(Report)

        Dim ExportRequestContext As New ExportRequestContext


        For I = 0 To Params.Length - 1
            If Not IsNothing(Params(I)) Then
                MyParameterValues = New ParameterValues
                MyParameterValues.Add(Params(I))
                Report.DataDefinition.ParameterFields(I).ApplyCurrentValues(MyParameterValues)
            End If
        Next


        ' Every export uses A4 landscape, whatever the chosen format.
        Report.FormatEngine.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
        Report.FormatEngine.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Landscape

        ExportRequestContext.ExportInfo = ExportOptions

        'Export the file
        Dim StreamResult As System.IO.Stream = Report.FormatEngine.ExportToStream(ExportRequestContext)
        ' The buffer has exactly the stream's length, so a 2048-byte stream gives indices 0 to
        ' 2047.
        ReDim abytReport(CInt(StreamResult.Length) - 1)
        StreamResult.Read(abytReport, 0, CInt(StreamResult.Length))
        StreamResult.Close()
        Return abytReport
    End Function

    Protected Sub DoLogon(ByVal Report As Object)
        Dim MyConnectionInfo As New ConnectionInfo
        Dim MyLogonInfo As New TableLogOnInfo

        Try
            With MyConnectionInfo
                .DatabaseName = objConn.DataBase
                .ServerName = objConn.DataSource
                ' A server name of cardphone.cpds, in any letter case, becomes a file path in the
                ' application's startup folder; other names are used unchanged.
                If .ServerName.ToLower = "cardphone.cpds" Then
                    .ServerName = Application.StartupPath & "\CardPhone.cpds"
                End If
            End With

            MyLogonInfo.ConnectionInfo = MyConnectionInfo
            ' Only the report's first table receives the logon details.
            Report.Database.Tables(0).ApplyLogOnInfo(MyLogonInfo)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Passes the value on as a one-element array to the overload that fills viewer parameters.
    ''' </summary>
    Protected Sub LoadReport(ByVal Report As Object, ByVal Params As ParameterValue)
        LoadReport(Report, New ParameterValue() {Params})
    End Sub

    Protected Sub LoadReport(ByVal Report As Object)
        Try
            DoLogon(Report)

            ' This overload sets no parameter values on the viewer.
            ctlCrtViewer.ReportSource = Report
            ctlCrtViewer.DisplayToolbar = True
            ctlCrtViewer.Visible = True
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Protected Sub LoadReport(ByVal Report As Object, ByVal Params() As ParameterValue)

        Try
            DoLogon(Report)

            ctlCrtViewer.ReportSource = Report
            ctlCrtViewer.DisplayToolbar = True

            Dim pfd As ParameterFields = ctlCrtViewer.ParameterFieldInfo
            Dim pv As ParameterValues
            Dim I As Integer
            ' Each value is appended to parameter field I's current values, and a clone is
            ' assigned back. The whole collection is then handed back to the viewer so that it
            ' picks up the changes.
            For I = 0 To Params.Length - 1
                pv = pfd(I).CurrentValues
                pv.Add(Params(I))
                pfd(I).CurrentValues = DirectCast(pv.Clone, ParameterValues)
            Next

            ctlCrtViewer.ParameterFieldInfo = pfd
            ctlCrtViewer.Visible = True
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
