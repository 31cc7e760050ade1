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
End Class
