<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmNotes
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

    Friend WithEvents tlbNotes As System.Windows.Forms.ToolBar
    Friend WithEvents txtNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents tlbBtnAlignLeft As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents tlbBtnAlignCenter As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbBtnAlignRight As System.Windows.Forms.ToolBarButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TlbBtnBold As System.Windows.Forms.ToolBarButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tblBtnItalic As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents vtlBtnUnderline As System.Windows.Forms.ToolBarButton
    Friend WithEvents tlbBtnFont As System.Windows.Forms.ToolBarButton
End Class
