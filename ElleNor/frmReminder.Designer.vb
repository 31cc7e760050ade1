<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReminder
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblImage = New System.Windows.Forms.Label
        Me.lblSubject = New System.Windows.Forms.Label
        Me.lblStartDate = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnDismiss = New System.Windows.Forms.Button
        Me.btnOpenItem = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbReminder = New System.Windows.Forms.ComboBox
        Me.btnSnooze = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        ' Blank placeholders for the due (0) and overdue (1) pictures.
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(32, 32))
        Me.ImageList1.Images.Add(New System.Drawing.Bitmap(32, 32))
        '
        'lblImage
        '
        Me.lblImage.Location = New System.Drawing.Point(8, 8)
        Me.lblImage.Name = "lblImage"
        Me.lblImage.Size = New System.Drawing.Size(40, 40)
        Me.lblImage.TabIndex = 0
        '
        'lblSubject
        '
        Me.lblSubject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubject.Location = New System.Drawing.Point(56, 8)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(272, 20)
        Me.lblSubject.TabIndex = 1
        '
        'lblStartDate
        '
        Me.lblStartDate.Location = New System.Drawing.Point(56, 28)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(272, 20)
        Me.lblStartDate.TabIndex = 2
        '
        'lblLocation
        '
        Me.lblLocation.Location = New System.Drawing.Point(56, 48)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(272, 20)
        Me.lblLocation.TabIndex = 3
        '
        'lblMessage
        '
        Me.lblMessage.Location = New System.Drawing.Point(8, 76)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(320, 20)
        Me.lblMessage.TabIndex = 4
        '
        'btnDismiss
        '
        Me.btnDismiss.Location = New System.Drawing.Point(8, 104)
        Me.btnDismiss.Name = "btnDismiss"
        Me.btnDismiss.Size = New System.Drawing.Size(75, 23)
        Me.btnDismiss.TabIndex = 5
        Me.btnDismiss.Text = "Dismiss"
        '
        'btnOpenItem
        '
        Me.btnOpenItem.Location = New System.Drawing.Point(253, 104)
        Me.btnOpenItem.Name = "btnOpenItem"
        Me.btnOpenItem.Size = New System.Drawing.Size(75, 23)
        Me.btnOpenItem.TabIndex = 6
        Me.btnOpenItem.Text = "Open Item"
        Me.btnOpenItem.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(224, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Click Snooze to be reminded again in:"
        '
        'cmbReminder
        '
        Me.cmbReminder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReminder.Items.AddRange(New Object() {"5 minutes", "10 minutes", "15 minutes", "30 minutes", "1 hour", "2 hours"})
        Me.cmbReminder.Location = New System.Drawing.Point(8, 160)
        Me.cmbReminder.Name = "cmbReminder"
        Me.cmbReminder.Size = New System.Drawing.Size(232, 21)
        Me.cmbReminder.TabIndex = 8
        '
        'btnSnooze
        '
        Me.btnSnooze.Location = New System.Drawing.Point(253, 159)
        Me.btnSnooze.Name = "btnSnooze"
        Me.btnSnooze.Size = New System.Drawing.Size(75, 23)
        Me.btnSnooze.TabIndex = 9
        Me.btnSnooze.Text = "Snooze"
        '
        'frmReminder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(336, 192)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSnooze, Me.cmbReminder, Me.Label1, Me.btnOpenItem, Me.btnDismiss, Me.lblMessage, Me.lblLocation, Me.lblStartDate, Me.lblSubject, Me.lblImage})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReminder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reminder"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblImage As System.Windows.Forms.Label
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnDismiss As System.Windows.Forms.Button
    Friend WithEvents btnOpenItem As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbReminder As System.Windows.Forms.ComboBox
    Friend WithEvents btnSnooze As System.Windows.Forms.Button
End Class
