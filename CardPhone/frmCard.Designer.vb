<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCard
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

    Friend WithEvents mnuHelp_Open As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents btnFinish As System.Windows.Forms.Button

    Friend WithEvents btnCancel1 As System.Windows.Forms.Button
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents CtlChooser1 As BriveVo.ctlChooser
    Friend WithEvents btnCancel2 As System.Windows.Forms.Button
    Friend WithEvents tcCard As System.Windows.Forms.TabControl
    Friend WithEvents tpDetails As System.Windows.Forms.TabPage
    Friend WithEvents ctlShared As BriveVo.ctlCheckbox
    Friend WithEvents ctlchkAutoSync As BriveVo.ctlCheckbox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents tpFields As System.Windows.Forms.TabPage
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ctlFieldName As BriveVo.ctlField

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuHelp_Open = New System.Windows.Forms.MenuItem
        Me.tcCard = New System.Windows.Forms.TabControl
        Me.tpDetails = New System.Windows.Forms.TabPage
        Me.ctlFieldName = New BriveVo.ctlField
        Me.ctlShared = New BriveVo.ctlCheckbox
        Me.ctlchkAutoSync = New BriveVo.ctlCheckbox
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnCancel1 = New System.Windows.Forms.Button
        Me.tpFields = New System.Windows.Forms.TabPage
        Me.CtlChooser1 = New BriveVo.ctlChooser
        Me.btnFinish = New System.Windows.Forms.Button
        Me.btnCancel2 = New System.Windows.Forms.Button
        Me.HelpProvider = New System.Windows.Forms.HelpProvider
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tcCard.SuspendLayout()
        Me.tpDetails.SuspendLayout()
        Me.tpFields.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp_Open})
        Me.MenuItem1.Text = "&Help"
        '
        'mnuHelp_Open
        '
        Me.mnuHelp_Open.Index = 0
        Me.mnuHelp_Open.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.mnuHelp_Open.Text = "&Help"
        '
        'tcCard
        '
        'The controller reads page 0 as the card details and page 1 as the field chooser.
        Me.tcCard.Controls.AddRange(New System.Windows.Forms.Control() {Me.tpDetails, Me.tpFields})
        Me.tcCard.Location = New System.Drawing.Point(8, 8)
        Me.tcCard.Name = "tcCard"
        Me.tcCard.SelectedIndex = 0
        Me.tcCard.Size = New System.Drawing.Size(512, 344)
        Me.tcCard.TabIndex = 0
        '
        'tpDetails
        '
        Me.tpDetails.Controls.AddRange(New System.Windows.Forms.Control() {Me.ctlFieldName, Me.ctlShared, Me.ctlchkAutoSync, Me.btnNext, Me.btnCancel1})
        Me.tpDetails.Location = New System.Drawing.Point(4, 22)
        Me.tpDetails.Name = "tpDetails"
        Me.tpDetails.Size = New System.Drawing.Size(504, 318)
        Me.tpDetails.TabIndex = 0
        Me.tpDetails.Text = "Card Details"
        '
        'ctlFieldName
        '
        Me.ctlFieldName.Caption = "Card Name"
        Me.ctlFieldName.Field = "CardCaption"
        Me.ctlFieldName.Location = New System.Drawing.Point(16, 24)
        Me.ctlFieldName.Name = "ctlFieldName"
        Me.ctlFieldName.Size = New System.Drawing.Size(368, 40)
        Me.ctlFieldName.TabIndex = 0
        '
        'ctlShared
        '
        Me.ctlShared.Caption = "Shared card"
        Me.ctlShared.Field = "Owner"
        Me.ctlShared.Location = New System.Drawing.Point(16, 80)
        Me.ctlShared.Name = "ctlShared"
        Me.ctlShared.Size = New System.Drawing.Size(168, 24)
        Me.ctlShared.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.ctlShared, "A shared card is seen by every user; a private card only by you")
        '
        'ctlchkAutoSync
        '
        Me.ctlchkAutoSync.Caption = "Auto Sync"
        Me.ctlchkAutoSync.Field = "AutoSync"
        Me.ctlchkAutoSync.Location = New System.Drawing.Point(16, 112)
        Me.ctlchkAutoSync.Name = "ctlchkAutoSync"
        Me.ctlchkAutoSync.Size = New System.Drawing.Size(168, 24)
        Me.ctlchkAutoSync.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.ctlchkAutoSync, "Reload the contacts of this shared card at intervals")
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(320, 284)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(80, 24)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = "Next >"
        '
        'btnCancel1
        '
        Me.btnCancel1.Location = New System.Drawing.Point(412, 284)
        Me.btnCancel1.Name = "btnCancel1"
        Me.btnCancel1.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel1.TabIndex = 4
        Me.btnCancel1.Text = "Cancel"
        '
        'tpFields
        '
        Me.tpFields.Controls.AddRange(New System.Windows.Forms.Control() {Me.CtlChooser1, Me.btnFinish, Me.btnCancel2})
        Me.tpFields.Location = New System.Drawing.Point(4, 22)
        Me.tpFields.Name = "tpFields"
        Me.tpFields.Size = New System.Drawing.Size(504, 318)
        Me.tpFields.TabIndex = 1
        Me.tpFields.Text = "Card Fields"
        '
        'CtlChooser1
        '
        Me.CtlChooser1.Location = New System.Drawing.Point(6, 4)
        Me.CtlChooser1.Name = "CtlChooser1"
        Me.CtlChooser1.Size = New System.Drawing.Size(492, 273)
        Me.CtlChooser1.TabIndex = 0
        '
        'btnFinish
        '
        Me.btnFinish.Location = New System.Drawing.Point(320, 284)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(80, 24)
        Me.btnFinish.TabIndex = 1
        Me.btnFinish.Text = "Finish"
        '
        'btnCancel2
        '
        Me.btnCancel2.Location = New System.Drawing.Point(412, 284)
        Me.btnCancel2.Name = "btnCancel2"
        Me.btnCancel2.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel2.TabIndex = 2
        Me.btnCancel2.Text = "Cancel"
        '
        'frmCard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 360)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tcCard})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Name = "frmCard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Card"
        Me.tcCard.ResumeLayout(False)
        Me.tpDetails.ResumeLayout(False)
        Me.tpFields.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
