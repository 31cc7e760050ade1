Partial Class frmFieldsPrintPreview
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents CtlChooser1 As BriveVo.ctlChooser
    Friend WithEvents txtData As System.Windows.Forms.TextBox
    Friend WithEvents tpPageSettings As System.Windows.Forms.TabPage
    Friend WithEvents tpPrintPreview As System.Windows.Forms.TabPage
    Friend WithEvents tpSelectedValues As System.Windows.Forms.TabPage
    Friend WithEvents btnSettings As System.Windows.Forms.Button
    Friend WithEvents tlbNotes As System.Windows.Forms.ToolBar
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmbZoom As System.Windows.Forms.ComboBox
    Friend WithEvents TlbBtnBold As System.Windows.Forms.ToolBarButton
    Friend WithEvents tblBtnItalic As System.Windows.Forms.ToolBarButton
    Friend WithEvents vtlBtnUnderline As System.Windows.Forms.ToolBarButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tlbBtnFont As System.Windows.Forms.ToolBarButton

End Class
