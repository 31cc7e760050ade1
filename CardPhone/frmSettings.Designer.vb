<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ctlEmail As BriveVo.ctlField
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grbMaps As System.Windows.Forms.GroupBox
    Friend WithEvents ctlSMTP As BriveVo.ctlField
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ctlReminderSound As BriveVo.ctlField
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents btnGrdiRowColor As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnGridAlternateColor As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnGridHeaderColor As System.Windows.Forms.Button
    Friend WithEvents txtHeaderColor As System.Windows.Forms.TextBox
    Friend WithEvents rbnYahooMaps As System.Windows.Forms.RadioButton
    Friend WithEvents rbnMapQuest As System.Windows.Forms.RadioButton
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents btnChooseFile As System.Windows.Forms.Button
    Friend WithEvents txtGridRowColor As System.Windows.Forms.TextBox
    Friend WithEvents txtAlternateColor As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.btnGrdiRowColor = New System.Windows.Forms.Button
        Me.txtGridRowColor = New System.Windows.Forms.TextBox
        Me.btnGridAlternateColor = New System.Windows.Forms.Button
        Me.txtAlternateColor = New System.Windows.Forms.TextBox
        Me.btnGridHeaderColor = New System.Windows.Forms.Button
        Me.txtHeaderColor = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ctlEmail = New BriveVo.ctlField
        Me.ctlSMTP = New BriveVo.ctlField
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.grbMaps = New System.Windows.Forms.GroupBox
        Me.rbnYahooMaps = New System.Windows.Forms.RadioButton
        Me.rbnMapQuest = New System.Windows.Forms.RadioButton
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.ctlReminderSound = New BriveVo.ctlField
        Me.btnChooseFile = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.grbMaps.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1, Me.TabPage2, Me.TabPage3, Me.TabPage4})
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(392, 208)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnGrdiRowColor, Me.txtGridRowColor, Me.btnGridAlternateColor, Me.txtAlternateColor, Me.btnGridHeaderColor, Me.txtHeaderColor})
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(384, 182)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Grid"
        '
        'btnGrdiRowColor
        '
        Me.btnGrdiRowColor.Location = New System.Drawing.Point(16, 24)
        Me.btnGrdiRowColor.Name = "btnGrdiRowColor"
        Me.btnGrdiRowColor.Size = New System.Drawing.Size(168, 24)
        Me.btnGrdiRowColor.TabIndex = 0
        Me.btnGrdiRowColor.Text = "Row Color..."
        Me.ToolTip1.SetToolTip(Me.btnGrdiRowColor, "Background colour of the grid rows")
        '
        'txtGridRowColor
        '
        Me.txtGridRowColor.Location = New System.Drawing.Point(200, 26)
        Me.txtGridRowColor.Name = "txtGridRowColor"
        Me.txtGridRowColor.ReadOnly = True
        Me.txtGridRowColor.Size = New System.Drawing.Size(160, 20)
        Me.txtGridRowColor.TabIndex = 1
        Me.txtGridRowColor.TabStop = False
        Me.txtGridRowColor.Text = ""
        '
        'btnGridAlternateColor
        '
        Me.btnGridAlternateColor.Location = New System.Drawing.Point(16, 72)
        Me.btnGridAlternateColor.Name = "btnGridAlternateColor"
        Me.btnGridAlternateColor.Size = New System.Drawing.Size(168, 24)
        Me.btnGridAlternateColor.TabIndex = 2
        Me.btnGridAlternateColor.Text = "Alternate Row Color..."
        Me.ToolTip1.SetToolTip(Me.btnGridAlternateColor, "Background colour of every second grid row")
        '
        'txtAlternateColor
        '
        Me.txtAlternateColor.Location = New System.Drawing.Point(200, 74)
        Me.txtAlternateColor.Name = "txtAlternateColor"
        Me.txtAlternateColor.ReadOnly = True
        Me.txtAlternateColor.Size = New System.Drawing.Size(160, 20)
        Me.txtAlternateColor.TabIndex = 3
        Me.txtAlternateColor.TabStop = False
        Me.txtAlternateColor.Text = ""
        '
        'btnGridHeaderColor
        '
        Me.btnGridHeaderColor.Location = New System.Drawing.Point(16, 120)
        Me.btnGridHeaderColor.Name = "btnGridHeaderColor"
        Me.btnGridHeaderColor.Size = New System.Drawing.Size(168, 24)
        Me.btnGridHeaderColor.TabIndex = 4
        Me.btnGridHeaderColor.Text = "Header Color..."
        Me.ToolTip1.SetToolTip(Me.btnGridHeaderColor, "Background colour of the grid header")
        '
        'txtHeaderColor
        '
        Me.txtHeaderColor.Location = New System.Drawing.Point(200, 122)
        Me.txtHeaderColor.Name = "txtHeaderColor"
        Me.txtHeaderColor.ReadOnly = True
        Me.txtHeaderColor.Size = New System.Drawing.Size(160, 20)
        Me.txtHeaderColor.TabIndex = 5
        Me.txtHeaderColor.TabStop = False
        Me.txtHeaderColor.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.AddRange(New System.Windows.Forms.Control() {Me.ctlEmail, Me.ctlSMTP})
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(384, 182)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "E-Mail"
        '
        'ctlEmail
        '
        Me.ctlEmail.Caption = "From Address"
        Me.ctlEmail.Field = "DefaultMail"
        Me.ctlEmail.Location = New System.Drawing.Point(8, 16)
        Me.ctlEmail.Name = "ctlEmail"
        Me.ctlEmail.Size = New System.Drawing.Size(368, 40)
        Me.ctlEmail.TabIndex = 0
        '
        'ctlSMTP
        '
        Me.ctlSMTP.Caption = "SMTP Server"
        Me.ctlSMTP.Field = "SMTPServer"
        Me.ctlSMTP.Location = New System.Drawing.Point(8, 64)
        Me.ctlSMTP.Name = "ctlSMTP"
        Me.ctlSMTP.Size = New System.Drawing.Size(368, 40)
        Me.ctlSMTP.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.AddRange(New System.Windows.Forms.Control() {Me.grbMaps})
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(384, 182)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Maps"
        '
        'grbMaps
        '
        Me.grbMaps.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbnYahooMaps, Me.rbnMapQuest})
        Me.grbMaps.Location = New System.Drawing.Point(16, 16)
        Me.grbMaps.Name = "grbMaps"
        Me.grbMaps.Size = New System.Drawing.Size(352, 96)
        Me.grbMaps.TabIndex = 0
        Me.grbMaps.TabStop = False
        Me.grbMaps.Text = "Visit Address with"
        '
        'rbnYahooMaps
        '
        Me.rbnYahooMaps.Location = New System.Drawing.Point(24, 24)
        Me.rbnYahooMaps.Name = "rbnYahooMaps"
        Me.rbnYahooMaps.Size = New System.Drawing.Size(200, 24)
        Me.rbnYahooMaps.TabIndex = 0
        Me.rbnYahooMaps.Text = "Yahoo Maps"
        '
        'rbnMapQuest
        '
        Me.rbnMapQuest.Location = New System.Drawing.Point(24, 56)
        Me.rbnMapQuest.Name = "rbnMapQuest"
        Me.rbnMapQuest.Size = New System.Drawing.Size(200, 24)
        Me.rbnMapQuest.TabIndex = 1
        Me.rbnMapQuest.Text = "MapQuest"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.AddRange(New System.Windows.Forms.Control() {Me.ctlReminderSound, Me.btnChooseFile})
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(384, 182)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Calendar"
        '
        'ctlReminderSound
        '
        Me.ctlReminderSound.Caption = "Reminder Sound"
        Me.ctlReminderSound.Field = "ReminderSound"
        Me.ctlReminderSound.Location = New System.Drawing.Point(8, 16)
        Me.ctlReminderSound.MaxLength = 260
        Me.ctlReminderSound.Name = "ctlReminderSound"
        Me.ctlReminderSound.Size = New System.Drawing.Size(368, 40)
        Me.ctlReminderSound.TabIndex = 0
        '
        'btnChooseFile
        '
        Me.btnChooseFile.Location = New System.Drawing.Point(160, 60)
        Me.btnChooseFile.Name = "btnChooseFile"
        Me.btnChooseFile.Size = New System.Drawing.Size(88, 24)
        Me.btnChooseFile.TabIndex = 1
        Me.btnChooseFile.Text = "Browse..."
        Me.ToolTip1.SetToolTip(Me.btnChooseFile, "Choose the sound played with a reminder")
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(224, 224)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 24)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(320, 224)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Sound files (*.wav)|*.wav|All files (*.*)|*.*"
        Me.OpenFileDialog1.Title = "Reminder Sound"
        '
        'frmSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(408, 256)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1, Me.btnSave, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.grbMaps.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
