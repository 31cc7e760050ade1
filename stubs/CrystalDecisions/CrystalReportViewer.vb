' A stand-in for the CrystalDecisions.Windows.Forms report viewer that the program's report
' windows use, so they run here: it shows the report's records as a list under a toolbar.

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace Windows.Forms

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Private ReadOnly lvwReport As New ListView
        Private ReadOnly tbrReport As New ToolStrip
        Private ReadOnly lblRecords As New ToolStripLabel
        Private m_objReportSource As Object
        Private m_blnDisplayToolbar As Boolean = True

        ' Kept for the callers: this viewer has one view, no group tree and no drill-down.
        Public Property ActiveViewIndex As Integer
        Public Property DisplayGroupTree As Boolean
        Public Property EnableDrillDown As Boolean
        Public Property ParameterFieldInfo As New ParameterFields

        Public Sub New()
            lvwReport.View = View.Details
            lvwReport.GridLines = True
            lvwReport.FullRowSelect = True
            lvwReport.Dock = DockStyle.Fill
            tbrReport.Items.Add(lblRecords)
            tbrReport.Dock = DockStyle.Top
            Controls.Add(lvwReport)
            Controls.Add(tbrReport)
        End Sub

        Public Property DisplayToolbar As Boolean
            Get
                Return m_blnDisplayToolbar
            End Get
            Set(ByVal Value As Boolean)
                m_blnDisplayToolbar = Value
                tbrReport.Visible = Value
            End Set
        End Property

        ''' <summary>
        ''' The report to show (a ReportDocument): setting it runs the report and lists its records.
        ''' </summary>
        Public Property ReportSource As Object
            Get
                Return m_objReportSource
            End Get
            Set(ByVal Value As Object)
                m_objReportSource = Value
                lvwReport.Items.Clear()
                lvwReport.Columns.Clear()
                lblRecords.Text = ""
                If Value Is Nothing Then Return

                Dim dtReport As DataTable = DirectCast(Value, ReportDocument).GetRecords()
                For Each dcColumn As DataColumn In dtReport.Columns
                    lvwReport.Columns.Add(dcColumn.Caption, 140)
                Next
                For Each drRow As DataRow In dtReport.Rows
                    lvwReport.Items.Add(New ListViewItem(drRow.ItemArray.Select(Function(objValue) Convert.ToString(objValue)).ToArray()))
                Next
                lblRecords.Text = dtReport.Rows.Count & " records"
            End Set
        End Property

    End Class

End Namespace
