Partial Class ctlDataEntry
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    Friend WithEvents pnlFields As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnlFields = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        'pnlFields
        '
        Me.pnlFields.AutoScroll = True
        Me.pnlFields.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFields.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFields.DockPadding.All = 1
        Me.pnlFields.Name = "pnlFields"
        Me.pnlFields.Size = New System.Drawing.Size(496, 328)
        Me.pnlFields.TabIndex = 0
        '
        'ctlDataEntry
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlFields})
        Me.Name = "ctlDataEntry"
        Me.Size = New System.Drawing.Size(496, 328)
        Me.ResumeLayout(False)

    End Sub

End Class
