Partial Class OMDayInMonth
    Inherits System.Windows.Forms.UserControl

    'UserControl1 overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lstAppointments = New System.Windows.Forms.ListView
        Me.cmnDetails = New System.Windows.Forms.ColumnHeader
        Me.cmnTime = New System.Windows.Forms.ColumnHeader
        Me.lblDate = New System.Windows.Forms.Label
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument

        Me.SuspendLayout()
        '
        'lstAppointments
        '
        Me.lstAppointments.AllowColumnReorder = True
        Me.lstAppointments.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstAppointments.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstAppointments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.cmnDetails, Me.cmnTime})
        Me.lstAppointments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAppointments.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstAppointments.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lstAppointments.FullRowSelect = True
        Me.lstAppointments.GridLines = True
        Me.lstAppointments.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstAppointments.LabelWrap = False
        Me.lstAppointments.Location = New System.Drawing.Point(0, 16)
        Me.lstAppointments.MultiSelect = False
        Me.lstAppointments.Name = "lstAppointments"
        Me.lstAppointments.Size = New System.Drawing.Size(144, 72)
        Me.lstAppointments.TabIndex = 0
        Me.lstAppointments.View = System.Windows.Forms.View.Details
        '
        'cmnDetails
        '
        Me.cmnDetails.Text = "Details"
        Me.cmnDetails.Width = 81
        '
        'cmnTime
        '
        Me.cmnTime.Text = "Time"
        Me.cmnTime.Width = 55
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDate.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(144, 16)
        Me.lblDate.TabIndex = 1
        Me.lblDate.Text = "Today"
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OMDayInMonth
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lstAppointments, Me.lblDate})
        Me.ForeColor = System.Drawing.Color.Maroon
        Me.Name = "OMDayInMonth"
        Me.Size = New System.Drawing.Size(144, 88)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lstAppointments As System.Windows.Forms.ListView
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents cmnTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmnDetails As System.Windows.Forms.ColumnHeader
End Class
