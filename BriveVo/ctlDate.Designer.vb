Partial Class ctlDate
    Inherits BriveVo.ctlField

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
    Friend WithEvents ctlDatePicker As System.Windows.Forms.DateTimePicker
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ctlDatePicker = New System.Windows.Forms.DateTimePicker
        Me.pnlField.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtField
        '
        Me.txtField.Location = New System.Drawing.Point(144, 32)
        Me.txtField.Size = New System.Drawing.Size(256, 20)
        Me.txtField.Visible = False
        '
        'pnlField
        '
        Me.pnlField.Controls.AddRange(New System.Windows.Forms.Control() {Me.ctlDatePicker})
        '
        'ctlDatePicker
        '
        Me.ctlDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.ctlDatePicker.Location = New System.Drawing.Point(152, 8)
        Me.ctlDatePicker.Name = "ctlDatePicker"
        Me.ctlDatePicker.Size = New System.Drawing.Size(208, 20)
        Me.ctlDatePicker.TabIndex = 3
        '
        'ctlDate
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblField, Me.pnlField})
        Me.Name = "ctlDate"
        Me.Size = New System.Drawing.Size(400, 40)
        Me.Width = 400
        Me.pnlField.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
