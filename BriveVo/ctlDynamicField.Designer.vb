Partial Class ctlDynamicField
    Inherits ctlField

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
    Friend WithEvents btnFields As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnFields = New System.Windows.Forms.Button
        Me.pnlField.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtField
        '
        Me.txtField.Location = New System.Drawing.Point(224, 8)
        '
        'lblField
        '
        Me.lblField.Location = New System.Drawing.Point(16, 8)
        '
        'pnlField
        '
        Me.pnlField.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnFields})
        Me.pnlField.Dock = System.Windows.Forms.DockStyle.None
        Me.pnlField.Size = New System.Drawing.Size(448, 48)
        '
        'btnFields
        '
        Me.btnFields.Location = New System.Drawing.Point(184, 8)
        Me.btnFields.Name = "btnFields"
        Me.btnFields.Size = New System.Drawing.Size(40, 23)
        Me.btnFields.TabIndex = 2
        Me.btnFields.Text = "..."
        '
        'ctlDynamicField
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblField, Me.pnlField})
        Me.Name = "ctlDynamicField"
        Me.Size = New System.Drawing.Size(448, 48)
        Me.pnlField.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
