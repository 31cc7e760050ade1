<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalendarViewer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Me.pnlNavigator = New System.Windows.Forms.Panel
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnToday = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.ctlCalendar = New ComponentGo.Calendars.CalendarControl
        Me.tmrReminders = New System.Windows.Forms.Timer(Me.components)
        Me.pnlNavigator.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlNavigator
        '
        Me.pnlNavigator.Controls.AddRange(New System.Windows.Forms.Control() {Me.dtpDate, Me.btnNext, Me.btnToday, Me.btnPrevious})
        Me.pnlNavigator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNavigator.Location = New System.Drawing.Point(0, 0)
        Me.pnlNavigator.Name = "pnlNavigator"
        Me.pnlNavigator.Size = New System.Drawing.Size(592, 28)
        Me.pnlNavigator.TabIndex = 0
        '
        'btnPrevious
        '
        Me.btnPrevious.Location = New System.Drawing.Point(4, 3)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(28, 22)
        Me.btnPrevious.TabIndex = 0
        Me.btnPrevious.Text = "<"
        '
        'btnToday
        '
        Me.btnToday.Location = New System.Drawing.Point(36, 3)
        Me.btnToday.Name = "btnToday"
        Me.btnToday.Size = New System.Drawing.Size(56, 22)
        Me.btnToday.TabIndex = 1
        Me.btnToday.Text = "Today"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(96, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(28, 22)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = ">"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Long
        Me.dtpDate.Location = New System.Drawing.Point(132, 4)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(200, 20)
        Me.dtpDate.TabIndex = 3
        '
        'ctlCalendar
        '
        Me.ctlCalendar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlCalendar.Location = New System.Drawing.Point(0, 28)
        Me.ctlCalendar.Name = "ctlCalendar"
        Me.ctlCalendar.Size = New System.Drawing.Size(592, 292)
        Me.ctlCalendar.TabIndex = 1
        '
        'tmrReminders
        '
        Me.tmrReminders.Interval = 3600000
        '
        'CalendarViewer
        '
        Me.Controls.Add(Me.ctlCalendar)
        Me.Controls.Add(Me.pnlNavigator)
        Me.Name = "CalendarViewer"
        Me.Size = New System.Drawing.Size(592, 320)
        Me.pnlNavigator.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlNavigator As System.Windows.Forms.Panel
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnToday As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents ctlCalendar As ComponentGo.Calendars.CalendarControl
    Friend WithEvents tmrReminders As System.Windows.Forms.Timer

End Class
