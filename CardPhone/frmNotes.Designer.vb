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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtNotes = New System.Windows.Forms.RichTextBox
        Me.tlbNotes = New System.Windows.Forms.ToolBar
        Me.TlbBtnBold = New System.Windows.Forms.ToolBarButton
        Me.tblBtnItalic = New System.Windows.Forms.ToolBarButton
        Me.vtlBtnUnderline = New System.Windows.Forms.ToolBarButton
        Me.tlbBtnAlignLeft = New System.Windows.Forms.ToolBarButton
        Me.tlbBtnAlignCenter = New System.Windows.Forms.ToolBarButton
        Me.tlbBtnAlignRight = New System.Windows.Forms.ToolBarButton
        Me.tlbBtnFont = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtNotes, Me.tlbNotes})
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(480, 320)
        Me.Panel2.TabIndex = 0
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(0, 28)
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(480, 292)
        Me.txtNotes.TabIndex = 1
        Me.txtNotes.Text = ""
        '
        'tlbNotes
        '
        'The controller tells the buttons apart by ImageIndex: 0 bold, 1 italic, 2 underline,
        '3 to 5 alignment, 6 font.
        Me.tlbNotes.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbNotes.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.TlbBtnBold, Me.tblBtnItalic, Me.vtlBtnUnderline, Me.tlbBtnAlignLeft, Me.tlbBtnAlignCenter, Me.tlbBtnAlignRight, Me.tlbBtnFont})
        Me.tlbNotes.DropDownArrows = True
        Me.tlbNotes.ImageList = Me.ImageList1
        Me.tlbNotes.Location = New System.Drawing.Point(0, 0)
        Me.tlbNotes.Name = "tlbNotes"
        Me.tlbNotes.ShowToolTips = True
        Me.tlbNotes.Size = New System.Drawing.Size(480, 28)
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
        'tlbBtnAlignLeft
        '
        Me.tlbBtnAlignLeft.ImageIndex = 3
        Me.tlbBtnAlignLeft.Text = "Left"
        Me.tlbBtnAlignLeft.ToolTipText = "Align Left"
        '
        'tlbBtnAlignCenter
        '
        Me.tlbBtnAlignCenter.ImageIndex = 4
        Me.tlbBtnAlignCenter.Text = "Center"
        Me.tlbBtnAlignCenter.ToolTipText = "Center"
        '
        'tlbBtnAlignRight
        '
        Me.tlbBtnAlignRight.ImageIndex = 5
        Me.tlbBtnAlignRight.Text = "Right"
        Me.tlbBtnAlignRight.ToolTipText = "Align Right"
        '
        'tlbBtnFont
        '
        Me.tlbBtnFont.ImageIndex = 6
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
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCancel, Me.btnSave})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 320)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(480, 40)
        Me.Panel1.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(392, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Close without saving")
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(304, 8)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(80, 24)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Save"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save the notes")
        '
        'FontDialog1
        '
        Me.FontDialog1.ShowApply = True
        Me.FontDialog1.ShowColor = True
        '
        'frmNotes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(480, 360)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel2, Me.Panel1})
        Me.MinimizeBox = False
        Me.Name = "frmNotes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Notes"
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
