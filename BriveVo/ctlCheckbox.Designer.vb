Partial Class ctlCheckbox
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
    Friend WithEvents chkField As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.chkField = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'chkField
        '
        Me.chkField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chkField.Name = "chkField"
        Me.chkField.Size = New System.Drawing.Size(168, 24)
        Me.chkField.TabIndex = 0
        '
        'ctlCheckbox
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkField})
        Me.Name = "ctlCheckbox"
        Me.Size = New System.Drawing.Size(168, 24)
        Me.ResumeLayout(False)

    End Sub

End Class
