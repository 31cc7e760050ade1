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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tpSelectedValues = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.CtlChooser1 = New BriveVo.ctlChooser
        Me.tpPageSettings = New System.Windows.Forms.TabPage
        Me.txtData = New System.Windows.Forms.TextBox
        Me.tlbNotes = New System.Windows.Forms.ToolBar
        Me.TlbBtnBold = New System.Windows.Forms.ToolBarButton
        Me.tblBtnItalic = New System.Windows.Forms.ToolBarButton
        Me.vtlBtnUnderline = New System.Windows.Forms.ToolBarButton
        Me.tlbBtnFont = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnSettings = New System.Windows.Forms.Button
        Me.tpPrintPreview = New System.Windows.Forms.TabPage
        Me.PrintPreviewControl1 = New System.Windows.Forms.PrintPreviewControl
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbZoom = New System.Windows.Forms.ComboBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.TabControl1.SuspendLayout()
        Me.tpSelectedValues.SuspendLayout()
        Me.tpPageSettings.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tpPrintPreview.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        'The controller reads page 0 as the field chooser, page 1 as the text to print and page 2
        'as the preview.
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.tpSelectedValues, Me.tpPageSettings, Me.tpPrintPreview})
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(512, 344)
        Me.TabControl1.TabIndex = 0
        '
        'tpSelectedValues
        '
        Me.tpSelectedValues.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.CtlChooser1})
        Me.tpSelectedValues.Location = New System.Drawing.Point(4, 22)
        Me.tpSelectedValues.Name = "tpSelectedValues"
        Me.tpSelectedValues.Size = New System.Drawing.Size(504, 318)
        Me.tpSelectedValues.TabIndex = 0
        Me.tpSelectedValues.Text = "Selected Values"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(488, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Choose the values to print, then open Page Settings to edit the text."
        '
        'CtlChooser1
        '
        Me.CtlChooser1.Location = New System.Drawing.Point(6, 32)
        Me.CtlChooser1.Name = "CtlChooser1"
        Me.CtlChooser1.Size = New System.Drawing.Size(492, 273)
        Me.CtlChooser1.TabIndex = 1
        '
        'tpPageSettings
        '
        Me.tpPageSettings.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtData, Me.tlbNotes, Me.Panel1})
        Me.tpPageSettings.Location = New System.Drawing.Point(4, 22)
        Me.tpPageSettings.Name = "tpPageSettings"
        Me.tpPageSettings.Size = New System.Drawing.Size(504, 318)
        Me.tpPageSettings.TabIndex = 1
        Me.tpPageSettings.Text = "Page Settings"
        '
        'txtData
        '
        Me.txtData.AcceptsReturn = True
        Me.txtData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtData.Location = New System.Drawing.Point(0, 28)
        Me.txtData.Multiline = True
        Me.txtData.Name = "txtData"
        Me.txtData.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtData.Size = New System.Drawing.Size(504, 250)
        Me.txtData.TabIndex = 1
        Me.txtData.Text = ""
        Me.txtData.WordWrap = False
        '
        'tlbNotes
        '
        'The controller tells the buttons apart by ImageIndex: 0 bold, 1 italic, 2 underline, 3 font.
        Me.tlbNotes.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbNotes.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.TlbBtnBold, Me.tblBtnItalic, Me.vtlBtnUnderline, Me.tlbBtnFont})
        Me.tlbNotes.DropDownArrows = True
        Me.tlbNotes.ImageList = Me.ImageList1
        Me.tlbNotes.Location = New System.Drawing.Point(0, 0)
        Me.tlbNotes.Name = "tlbNotes"
        Me.tlbNotes.ShowToolTips = True
        Me.tlbNotes.Size = New System.Drawing.Size(504, 28)
        Me.tlbNotes.TabIndex = 0
        Me.tlbNotes.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.tlbNotes.Wrappable = False
        '
        'TlbBtnBold
        '
        Me.TlbBtnBold.ImageIndex = 0
        Me.TlbBtnBold.Text = "B"
        Me.TlbBtnBold.ToolTipText = "Bold"
        '
        'tblBtnItalic
        '
        Me.tblBtnItalic.ImageIndex = 1
        Me.tblBtnItalic.Text = "I"
        Me.tblBtnItalic.ToolTipText = "Italic"
        '
        'vtlBtnUnderline
        '
        Me.vtlBtnUnderline.ImageIndex = 2
        Me.vtlBtnUnderline.Text = "U"
        Me.vtlBtnUnderline.ToolTipText = "Underline"
        '
        'tlbBtnFont
        '
        Me.tlbBtnFont.ImageIndex = 3
        Me.tlbBtnFont.Text = "Font"
        Me.tlbBtnFont.ToolTipText = "Font"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSettings})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 278)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(504, 40)
        Me.Panel1.TabIndex = 2
        '
        'btnSettings
        '
        Me.btnSettings.Location = New System.Drawing.Point(8, 8)
        Me.btnSettings.Name = "btnSettings"
        Me.btnSettings.Size = New System.Drawing.Size(120, 24)
        Me.btnSettings.TabIndex = 0
        Me.btnSettings.Text = "Printer Settings..."
        '
        'tpPrintPreview
        '
        Me.tpPrintPreview.Controls.AddRange(New System.Windows.Forms.Control() {Me.PrintPreviewControl1, Me.Panel2})
        Me.tpPrintPreview.Location = New System.Drawing.Point(4, 22)
        Me.tpPrintPreview.Name = "tpPrintPreview"
        Me.tpPrintPreview.Size = New System.Drawing.Size(504, 318)
        Me.tpPrintPreview.TabIndex = 2
        Me.tpPrintPreview.Text = "Print Preview"
        '
        'PrintPreviewControl1
        '
        Me.PrintPreviewControl1.AutoZoom = False
        Me.PrintPreviewControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PrintPreviewControl1.Location = New System.Drawing.Point(0, 40)
        Me.PrintPreviewControl1.Name = "PrintPreviewControl1"
        Me.PrintPreviewControl1.Size = New System.Drawing.Size(504, 278)
        Me.PrintPreviewControl1.TabIndex = 1
        Me.PrintPreviewControl1.Zoom = 0.5
        '
        'Panel2
        '
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.cmbZoom, Me.btnPrint})
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(504, 40)
        Me.Panel2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Zoom"
        '
        'cmbZoom
        '
        'The controller maps the item positions 0 to 7 to these zoom factors; a typed number is a
        'percent.
        Me.cmbZoom.Items.AddRange(New Object() {"25%", "50%", "75%", "100%", "150%", "200%", "300%", "500%"})
        Me.cmbZoom.Location = New System.Drawing.Point(56, 9)
        Me.cmbZoom.Name = "cmbZoom"
        Me.cmbZoom.Size = New System.Drawing.Size(88, 21)
        Me.cmbZoom.TabIndex = 1
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(160, 8)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 24)
        Me.btnPrint.TabIndex = 2
        Me.btnPrint.Text = "Print"
        '
        'FontDialog1
        '
        Me.FontDialog1.ShowColor = True
        '
        'frmFieldsPrintPreview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 344)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})
        Me.MinimizeBox = False
        Me.Name = "frmFieldsPrintPreview"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Contact Selected Info"
        Me.TabControl1.ResumeLayout(False)
        Me.tpSelectedValues.ResumeLayout(False)
        Me.tpPageSettings.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tpPrintPreview.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
