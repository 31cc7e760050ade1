Partial Class frmMasterReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Protected Friend WithEvents ctlCrtViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ctlCrtViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.SuspendLayout()
        '
        'ctlCrtViewer
        '
        Me.ctlCrtViewer.ActiveViewIndex = -1
        Me.ctlCrtViewer.AutoScroll = True
        Me.ctlCrtViewer.DisplayGroupTree = False
        Me.ctlCrtViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlCrtViewer.EnableDrillDown = False
        Me.ctlCrtViewer.Name = "ctlCrtViewer"
        Me.ctlCrtViewer.ReportSource = Nothing
        Me.ctlCrtViewer.Size = New System.Drawing.Size(664, 600)
        Me.ctlCrtViewer.TabIndex = 0
        '
        'frmMasterReport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(664, 600)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ctlCrtViewer})
        Me.Name = "frmMasterReport"
        Me.Text = "frmReport"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
