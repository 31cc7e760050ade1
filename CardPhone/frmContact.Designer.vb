<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmContact
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mnuFile As System.Windows.Forms.MainMenu
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents cMnuFields As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile_Exit As System.Windows.Forms.MenuItem
    Friend WithEvents pnlContact As System.Windows.Forms.Panel
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Public WithEvents mnuFile_SAE As System.Windows.Forms.MenuItem
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents mnuHelp_Open As System.Windows.Forms.MenuItem
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents CtlDataEntry1 As BriveVo.ctlDataEntry
    Friend WithEvents CtlCheckBox1 As BriveVo.ctlCheckbox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.mnuFile = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuFile_SAE = New System.Windows.Forms.MenuItem
        Me.mnuFile_Exit = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuHelp_Open = New System.Windows.Forms.MenuItem
        Me.cMnuFields = New System.Windows.Forms.ContextMenu
        Me.pnlContact = New System.Windows.Forms.Panel
        Me.CtlDataEntry1 = New BriveVo.ctlDataEntry
        Me.CtlCheckBox1 = New BriveVo.ctlCheckbox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlContact.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuFile
        '
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile_SAE, Me.mnuFile_Exit})
        Me.MenuItem1.Text = "&File"
        '
        'mnuFile_SAE
        '
        Me.mnuFile_SAE.Index = 0
        Me.mnuFile_SAE.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuFile_SAE.Text = "&Save and Exit"
        '
        'mnuFile_Exit
        '
        Me.mnuFile_Exit.Index = 1
        Me.mnuFile_Exit.Text = "E&xit"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp_Open})
        Me.MenuItem2.Text = "&Help"
        '
        'mnuHelp_Open
        '
        Me.mnuHelp_Open.Index = 0
        Me.mnuHelp_Open.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelp_Open.Text = "&Help"
        '
        'pnlContact
        '
        Me.pnlContact.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContact.Controls.AddRange(New System.Windows.Forms.Control() {Me.CtlDataEntry1})
        Me.pnlContact.Location = New System.Drawing.Point(0, 0)
        Me.pnlContact.Name = "pnlContact"
        Me.pnlContact.Size = New System.Drawing.Size(440, 344)
        Me.pnlContact.TabIndex = 0
        '
        'CtlDataEntry1
        '
        Me.CtlDataEntry1.BackColor = System.Drawing.Color.LemonChiffon
        Me.CtlDataEntry1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CtlDataEntry1.Location = New System.Drawing.Point(0, 0)
        Me.CtlDataEntry1.Name = "CtlDataEntry1"
        Me.CtlDataEntry1.Size = New System.Drawing.Size(440, 344)
        Me.CtlDataEntry1.TabIndex = 0
        '
        'CtlCheckBox1
        '
        Me.CtlCheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CtlCheckBox1.Caption = "Shared contact"
        Me.CtlCheckBox1.Field = "Owner"
        Me.CtlCheckBox1.Location = New System.Drawing.Point(8, 356)
        Me.CtlCheckBox1.Name = "CtlCheckBox1"
        Me.CtlCheckBox1.Size = New System.Drawing.Size(168, 24)
        Me.CtlCheckBox1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.CtlCheckBox1, "A shared contact is seen by every user; a private one only by you")
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(264, 356)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 24)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(352, 356)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'frmContact
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(440, 392)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlContact, Me.CtlCheckBox1, Me.btnSave, Me.btnCancel})
        Me.MinimizeBox = False
        Me.Menu = Me.mnuFile
        Me.Name = "frmContact"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contact"
        Me.pnlContact.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
