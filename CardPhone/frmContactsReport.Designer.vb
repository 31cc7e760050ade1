Partial Class frmContactsReport
    Inherits frmMasterReport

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
    Friend WithEvents rptContacts As Contacts
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rptContacts = New Contacts()
        Me.SuspendLayout()
        '
        'ctlCrtViewer
        '
        Me.ctlCrtViewer.DisplayToolbar = True
        Me.ctlCrtViewer.Size = New System.Drawing.Size(606, 567)
        Me.ctlCrtViewer.Visible = True
        '
        'rptContacts
        '
        Me.rptContacts.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.DefaultPaperOrientation
        Me.rptContacts.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.DefaultPaperSize
        Me.rptContacts.PrintOptions.PaperSource = CrystalDecisions.Shared.PaperSource.Upper
        Me.rptContacts.PrintOptions.PrinterDuplex = CrystalDecisions.Shared.PrinterDuplex.Default
        '
        'frmContactsReport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(606, 567)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ctlCrtViewer})
        Me.Name = "frmContactsReport"
        Me.Text = "Contacts Report"
        Me.TopMost = False
        Me.ResumeLayout(False)

    End Sub

End Class
