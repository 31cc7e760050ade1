Partial Class frmCustomFields
    Inherits System.Windows.Forms.Form
    Public WithEvents CtlField As BriveVo.ctlField
#Region " Windows Form Designer generated code "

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

    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lstFields As System.Windows.Forms.ListBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lstFields = New System.Windows.Forms.ListBox
        Me.CtlField = New BriveVo.ctlField
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(16, 12)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(368, 20)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Choose a field and type its new caption."
        '
        'lstFields
        '
        Me.lstFields.Location = New System.Drawing.Point(16, 36)
        Me.lstFields.Name = "lstFields"
        Me.lstFields.Size = New System.Drawing.Size(368, 160)
        Me.lstFields.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lstFields, "The contact fields")
        '
        'CtlField
        '
        Me.CtlField.Caption = "Caption"
        Me.CtlField.Location = New System.Drawing.Point(16, 204)
        Me.CtlField.Name = "CtlField"
        Me.CtlField.Size = New System.Drawing.Size(368, 40)
        Me.CtlField.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.CtlField, "The caption shown for the chosen field")
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(112, 260)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 24)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(208, 260)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'frmCustomFields
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(400, 300)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTitle, Me.lstFields, Me.CtlField, Me.btnSave, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCustomFields"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contact Fields"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
