<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRecurrence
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRecurrence))
        Me.pnlDaily = New System.Windows.Forms.Panel
        Me.rbnEveryDaily = New System.Windows.Forms.RadioButton
        Me.rbnWeekDay = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtEveryDaily = New System.Windows.Forms.TextBox
        Me.pnlChoises = New System.Windows.Forms.Panel
        Me.rbnWeekly = New System.Windows.Forms.RadioButton
        Me.rbnDaily = New System.Windows.Forms.RadioButton
        Me.pnlWeekly = New System.Windows.Forms.Panel
        Me.chkDay5 = New System.Windows.Forms.CheckBox
        Me.chkDay6 = New System.Windows.Forms.CheckBox
        Me.chkDay2 = New System.Windows.Forms.CheckBox
        Me.chkDay3 = New System.Windows.Forms.CheckBox
        Me.chkDay4 = New System.Windows.Forms.CheckBox
        Me.chkDay1 = New System.Windows.Forms.CheckBox
        Me.chkDay0 = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtEveryWeekly = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.dteEndBy = New System.Windows.Forms.DateTimePicker
        Me.rbnEndBy = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtTimes = New System.Windows.Forms.TextBox
        Me.rbnEndAfter = New System.Windows.Forms.RadioButton
        Me.pnlMonthly = New System.Windows.Forms.Panel
        Me.rbnMonthly = New System.Windows.Forms.RadioButton
        Me.rbnDayInMonth = New System.Windows.Forms.RadioButton
        Me.txtDayInMonth = New System.Windows.Forms.TextBox
        Me.lblOfEvery = New System.Windows.Forms.Label
        Me.txtEveryDayInMonth = New System.Windows.Forms.TextBox
        Me.cmbWhichWeek = New System.Windows.Forms.ComboBox
        Me.rbnTheWeek = New System.Windows.Forms.RadioButton
        Me.cmbDay = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtEveryTheInMonth = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlDaily.SuspendLayout()
        Me.pnlChoises.SuspendLayout()
        Me.pnlWeekly.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnlMonthly.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlDaily
        '
        Me.pnlDaily.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbnEveryDaily, Me.rbnWeekDay, Me.Label1, Me.txtEveryDaily})
        Me.pnlDaily.Location = New System.Drawing.Point(120, 8)
        Me.pnlDaily.Name = "pnlDaily"
        Me.pnlDaily.Size = New System.Drawing.Size(312, 100)
        Me.pnlDaily.TabIndex = 0
        '
        'rbnEveryDaily
        '
        Me.rbnEveryDaily.Checked = True
        Me.rbnEveryDaily.Location = New System.Drawing.Point(24, 24)
        Me.rbnEveryDaily.Name = "rbnEveryDaily"
        Me.rbnEveryDaily.Size = New System.Drawing.Size(80, 24)
        Me.rbnEveryDaily.TabIndex = 4
        Me.rbnEveryDaily.TabStop = True
        Me.rbnEveryDaily.Text = "Every"
        '
        'rbnWeekDay
        '
        Me.rbnWeekDay.Location = New System.Drawing.Point(24, 56)
        Me.rbnWeekDay.Name = "rbnWeekDay"
        Me.rbnWeekDay.TabIndex = 3
        Me.rbnWeekDay.Text = "Weekday"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(160, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 23)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "day(s)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtEveryDaily
        '
        Me.txtEveryDaily.Location = New System.Drawing.Point(120, 24)
        Me.txtEveryDaily.MaxLength = 2
        Me.txtEveryDaily.Name = "txtEveryDaily"
        Me.txtEveryDaily.Size = New System.Drawing.Size(32, 20)
        Me.txtEveryDaily.TabIndex = 1
        Me.txtEveryDaily.Text = "1"
        '
        'pnlChoises
        '
        Me.pnlChoises.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlChoises.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbnMonthly, Me.rbnWeekly, Me.rbnDaily})
        Me.pnlChoises.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlChoises.Name = "pnlChoises"
        Me.pnlChoises.Size = New System.Drawing.Size(120, 392)
        Me.pnlChoises.TabIndex = 1
        '
        'rbnWeekly
        '
        Me.rbnWeekly.Location = New System.Drawing.Point(24, 72)
        Me.rbnWeekly.Name = "rbnWeekly"
        Me.rbnWeekly.Size = New System.Drawing.Size(72, 24)
        Me.rbnWeekly.TabIndex = 1
        Me.rbnWeekly.Text = "Weekly"
        '
        'rbnDaily
        '
        Me.rbnDaily.Location = New System.Drawing.Point(24, 40)
        Me.rbnDaily.Name = "rbnDaily"
        Me.rbnDaily.Size = New System.Drawing.Size(72, 24)
        Me.rbnDaily.TabIndex = 0
        Me.rbnDaily.Text = "Daily"
        '
        'pnlWeekly
        '
        Me.pnlWeekly.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkDay5, Me.chkDay6, Me.chkDay2, Me.chkDay3, Me.chkDay4, Me.chkDay1, Me.chkDay0, Me.Label3, Me.Label2, Me.txtEveryWeekly})
        Me.pnlWeekly.Location = New System.Drawing.Point(448, 8)
        Me.pnlWeekly.Name = "pnlWeekly"
        Me.pnlWeekly.Size = New System.Drawing.Size(296, 112)
        Me.pnlWeekly.TabIndex = 4
        '
        'chkDay5
        '
        Me.chkDay5.Location = New System.Drawing.Point(184, 88)
        Me.chkDay5.Name = "chkDay5"
        Me.chkDay5.Size = New System.Drawing.Size(72, 24)
        Me.chkDay5.TabIndex = 11
        Me.chkDay5.Text = "Friday"
        '
        'chkDay6
        '
        Me.chkDay6.Location = New System.Drawing.Point(16, 120)
        Me.chkDay6.Name = "chkDay6"
        Me.chkDay6.Size = New System.Drawing.Size(72, 24)
        Me.chkDay6.TabIndex = 10
        Me.chkDay6.Text = "Saturday"
        '
        'chkDay2
        '
        Me.chkDay2.Location = New System.Drawing.Point(184, 56)
        Me.chkDay2.Name = "chkDay2"
        Me.chkDay2.Size = New System.Drawing.Size(72, 24)
        Me.chkDay2.TabIndex = 9
        Me.chkDay2.Text = "Tuesday"
        '
        'chkDay3
        '
        Me.chkDay3.Location = New System.Drawing.Point(16, 88)
        Me.chkDay3.Name = "chkDay3"
        Me.chkDay3.Size = New System.Drawing.Size(88, 24)
        Me.chkDay3.TabIndex = 8
        Me.chkDay3.Text = "Wednesday"
        '
        'chkDay4
        '
        Me.chkDay4.Location = New System.Drawing.Point(104, 88)
        Me.chkDay4.Name = "chkDay4"
        Me.chkDay4.Size = New System.Drawing.Size(72, 24)
        Me.chkDay4.TabIndex = 7
        Me.chkDay4.Text = "Thursday"
        '
        'chkDay1
        '
        Me.chkDay1.Location = New System.Drawing.Point(104, 56)
        Me.chkDay1.Name = "chkDay1"
        Me.chkDay1.Size = New System.Drawing.Size(72, 24)
        Me.chkDay1.TabIndex = 6
        Me.chkDay1.Text = "Monday"
        '
        'chkDay0
        '
        Me.chkDay0.Location = New System.Drawing.Point(16, 56)
        Me.chkDay0.Name = "chkDay0"
        Me.chkDay0.Size = New System.Drawing.Size(72, 24)
        Me.chkDay0.TabIndex = 5
        Me.chkDay0.Text = "Sunday"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Recur every"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(144, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 23)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "week(s)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtEveryWeekly
        '
        Me.txtEveryWeekly.Location = New System.Drawing.Point(104, 24)
        Me.txtEveryWeekly.MaxLength = 2
        Me.txtEveryWeekly.Name = "txtEveryWeekly"
        Me.txtEveryWeekly.Size = New System.Drawing.Size(32, 20)
        Me.txtEveryWeekly.TabIndex = 1
        Me.txtEveryWeekly.Text = "1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnSave, Me.dteEndBy, Me.rbnEndBy, Me.Label4, Me.txtTimes, Me.rbnEndAfter})
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(120, 256)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(624, 136)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Range of Recurrence"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(40, 96)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 24)
        Me.btnSave.TabIndex = 5
        Me.btnSave.Text = "Save"
        '
        'dteEndBy
        '
        Me.dteEndBy.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dteEndBy.Location = New System.Drawing.Point(120, 56)
        Me.dteEndBy.Name = "dteEndBy"
        Me.dteEndBy.Size = New System.Drawing.Size(144, 20)
        Me.dteEndBy.TabIndex = 4
        '
        'rbnEndBy
        '
        Me.rbnEndBy.Location = New System.Drawing.Point(32, 56)
        Me.rbnEndBy.Name = "rbnEndBy"
        Me.rbnEndBy.TabIndex = 3
        Me.rbnEndBy.Text = "End By"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(160, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 23)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Times"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTimes
        '
        Me.txtTimes.Location = New System.Drawing.Point(120, 24)
        Me.txtTimes.MaxLength = 2
        Me.txtTimes.Name = "txtTimes"
        Me.txtTimes.Size = New System.Drawing.Size(32, 20)
        Me.txtTimes.TabIndex = 1
        Me.txtTimes.Text = "10"
        '
        'rbnEndAfter
        '
        Me.rbnEndAfter.Checked = True
        Me.rbnEndAfter.Location = New System.Drawing.Point(32, 24)
        Me.rbnEndAfter.Name = "rbnEndAfter"
        Me.rbnEndAfter.Size = New System.Drawing.Size(80, 24)
        Me.rbnEndAfter.TabIndex = 0
        Me.rbnEndAfter.TabStop = True
        Me.rbnEndAfter.Text = "End After"
        '
        'pnlMonthly
        '
        Me.pnlMonthly.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label7, Me.txtEveryTheInMonth, Me.Label6, Me.Label5, Me.cmbDay, Me.rbnTheWeek, Me.cmbWhichWeek, Me.txtEveryDayInMonth, Me.lblOfEvery, Me.txtDayInMonth, Me.rbnDayInMonth})
        Me.pnlMonthly.Location = New System.Drawing.Point(120, 120)
        Me.pnlMonthly.Name = "pnlMonthly"
        Me.pnlMonthly.Size = New System.Drawing.Size(384, 136)
        Me.pnlMonthly.TabIndex = 6
        Me.pnlMonthly.Visible = False
        '
        'rbnMonthly
        '
        Me.rbnMonthly.Location = New System.Drawing.Point(24, 104)
        Me.rbnMonthly.Name = "rbnMonthly"
        Me.rbnMonthly.Size = New System.Drawing.Size(64, 24)
        Me.rbnMonthly.TabIndex = 2
        Me.rbnMonthly.Text = "Monthly"
        '
        'rbnDayInMonth
        '
        Me.rbnDayInMonth.Checked = True
        Me.rbnDayInMonth.Location = New System.Drawing.Point(24, 24)
        Me.rbnDayInMonth.Name = "rbnDayInMonth"
        Me.rbnDayInMonth.Size = New System.Drawing.Size(48, 24)
        Me.rbnDayInMonth.TabIndex = 0
        Me.rbnDayInMonth.TabStop = True
        Me.rbnDayInMonth.Text = "Day"
        '
        'txtDayInMonth
        '
        Me.txtDayInMonth.Location = New System.Drawing.Point(72, 24)
        Me.txtDayInMonth.MaxLength = 2
        Me.txtDayInMonth.Name = "txtDayInMonth"
        Me.txtDayInMonth.Size = New System.Drawing.Size(32, 20)
        Me.txtDayInMonth.TabIndex = 1
        Me.txtDayInMonth.Text = "1"
        '
        'lblOfEvery
        '
        Me.lblOfEvery.Location = New System.Drawing.Point(112, 24)
        Me.lblOfEvery.Name = "lblOfEvery"
        Me.lblOfEvery.Size = New System.Drawing.Size(48, 23)
        Me.lblOfEvery.TabIndex = 2
        Me.lblOfEvery.Text = "of every"
        Me.lblOfEvery.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEveryDayInMonth
        '
        Me.txtEveryDayInMonth.Location = New System.Drawing.Point(160, 24)
        Me.txtEveryDayInMonth.Name = "txtEveryDayInMonth"
        Me.txtEveryDayInMonth.Size = New System.Drawing.Size(32, 20)
        Me.txtEveryDayInMonth.TabIndex = 3
        Me.txtEveryDayInMonth.Text = "1"
        '
        'cmbWhichWeek
        '
        Me.cmbWhichWeek.Items.AddRange(New Object() {"First", "Second", "Third", "Fourth", "Last"})
        Me.cmbWhichWeek.Location = New System.Drawing.Point(72, 64)
        Me.cmbWhichWeek.Name = "cmbWhichWeek"
        Me.cmbWhichWeek.Size = New System.Drawing.Size(72, 21)
        Me.cmbWhichWeek.TabIndex = 4
        Me.cmbWhichWeek.Text = "First"
        '
        'rbnTheWeek
        '
        Me.rbnTheWeek.Location = New System.Drawing.Point(24, 64)
        Me.rbnTheWeek.Name = "rbnTheWeek"
        Me.rbnTheWeek.Size = New System.Drawing.Size(48, 24)
        Me.rbnTheWeek.TabIndex = 5
        Me.rbnTheWeek.Text = "The"
        '
        'cmbDay
        '
        Me.cmbDay.Items.AddRange(New Object() {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
        Me.cmbDay.Location = New System.Drawing.Point(152, 64)
        Me.cmbDay.Name = "cmbDay"
        Me.cmbDay.Size = New System.Drawing.Size(72, 21)
        Me.cmbDay.TabIndex = 6
        Me.cmbDay.Text = "Monday"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(200, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "month(s)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(224, 64)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 23)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "of every"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtEveryTheInMonth
        '
        Me.txtEveryTheInMonth.Location = New System.Drawing.Point(272, 64)
        Me.txtEveryTheInMonth.Name = "txtEveryTheInMonth"
        Me.txtEveryTheInMonth.Size = New System.Drawing.Size(32, 20)
        Me.txtEveryTheInMonth.TabIndex = 9
        Me.txtEveryTheInMonth.Text = "1"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(312, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 23)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "month(s)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmRecurrence
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.Gainsboro
        Me.ClientSize = New System.Drawing.Size(511, 309)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.pnlMonthly, Me.GroupBox1, Me.pnlChoises, Me.pnlDaily, Me.pnlWeekly})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRecurrence"
        Me.Text = "Recurrence"
        Me.pnlDaily.ResumeLayout(False)
        Me.pnlChoises.ResumeLayout(False)
        Me.pnlWeekly.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.pnlMonthly.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlChoises As System.Windows.Forms.Panel
    Friend WithEvents rbnEndBy As System.Windows.Forms.RadioButton
    Friend WithEvents rbnEndAfter As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDaily As System.Windows.Forms.RadioButton
    Friend WithEvents rbnWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtEveryDaily As System.Windows.Forms.TextBox
    Friend WithEvents rbnWeekDay As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlDaily As System.Windows.Forms.Panel
    Friend WithEvents pnlWeekly As System.Windows.Forms.Panel
    Friend WithEvents txtEveryWeekly As System.Windows.Forms.TextBox
    Friend WithEvents txtTimes As System.Windows.Forms.TextBox
    Friend WithEvents chkDay0 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDay5 As System.Windows.Forms.CheckBox
    Friend WithEvents dteEndBy As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtEveryDayInMonth As System.Windows.Forms.TextBox
    Friend WithEvents txtEveryTheInMonth As System.Windows.Forms.TextBox
    Friend WithEvents cmbWhichWeek As System.Windows.Forms.ComboBox
    Friend WithEvents rbnEveryDaily As System.Windows.Forms.RadioButton
    Friend WithEvents rbnTheWeek As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlMonthly As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rbnMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents rbnDayInMonth As System.Windows.Forms.RadioButton
    Friend WithEvents lblOfEvery As System.Windows.Forms.Label
    Friend WithEvents txtDayInMonth As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbDay As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
