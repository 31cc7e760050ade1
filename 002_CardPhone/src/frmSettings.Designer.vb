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
End Class
