Partial Class ctlField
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
    Protected Friend WithEvents lblField As System.Windows.Forms.Label
    Protected WithEvents pnlField As System.Windows.Forms.Panel
    Protected Friend WithEvents txtField As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblField = New System.Windows.Forms.Label
        Me.txtField = New System.Windows.Forms.TextBox
        Me.pnlField = New System.Windows.Forms.Panel
        Me.pnlField.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblField
        '
        Me.lblField.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblField.Name = "lblField"
        Me.lblField.Size = New System.Drawing.Size(144, 40)
        Me.lblField.TabIndex = 0
        Me.lblField.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtField
        '
        Me.txtField.AcceptsReturn = True
        Me.txtField.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtField.Location = New System.Drawing.Point(152, 8)
        Me.txtField.MaxLength = 50
        Me.txtField.Name = "txtField"
        Me.txtField.Size = New System.Drawing.Size(208, 20)
        Me.txtField.TabIndex = 1
        Me.txtField.Text = ""
        '
        'pnlField
        '
        Me.pnlField.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtField})
        Me.pnlField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlField.Name = "pnlField"
        Me.pnlField.Size = New System.Drawing.Size(368, 40)
        Me.pnlField.TabIndex = 2
        '
        'ctlField
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblField, Me.pnlField})
        Me.Name = "ctlField"
        Me.Size = New System.Drawing.Size(368, 40)
        Me.pnlField.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
