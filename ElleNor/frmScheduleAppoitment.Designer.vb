<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScheduleAppoitment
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
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.btnSave = New System.Windows.Forms.ToolBarButton
        Me.btnRecurrence = New System.Windows.Forms.ToolBarButton
        Me.lblSubject = New System.Windows.Forms.Label
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.txtLocation = New System.Windows.Forms.TextBox
        Me.lblType = New System.Windows.Forms.Label
        Me.ColoredComboBox1 = New OMControls.ColoredComboBox
        Me.lblStart = New System.Windows.Forms.Label
        Me.dteStartDate = New System.Windows.Forms.DateTimePicker
        Me.cmbStartHour = New System.Windows.Forms.ComboBox
        Me.lblEnd = New System.Windows.Forms.Label
        Me.dteEndDate = New System.Windows.Forms.DateTimePicker
        Me.cmbEndHour = New System.Windows.Forms.ComboBox
        Me.chkAllDayEvent = New System.Windows.Forms.CheckBox
        Me.chkReminder = New BriveVo.ctlCheckbox
        Me.cmbReminder = New System.Windows.Forms.ComboBox
        Me.ctlShared = New BriveVo.ctlCheckbox
        Me.txtText = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnSave, Me.btnRecurrence})
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(464, 28)
        Me.ToolBar1.TabIndex = 0
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'btnSave
        '
        Me.btnSave.Text = "Save"
        Me.btnSave.ToolTipText = "Save and close"
        '
        'btnRecurrence
        '
        Me.btnRecurrence.Text = "Recurrence"
        Me.btnRecurrence.ToolTipText = "Repeat this appointment"
        '
        'lblSubject
        '
        Me.lblSubject.Location = New System.Drawing.Point(8, 40)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(72, 20)
        Me.lblSubject.TabIndex = 1
        Me.lblSubject.Text = "Subject:"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(88, 38)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(368, 20)
        Me.txtSubject.TabIndex = 2
        Me.txtSubject.Text = ""
        '
        'lblLocation
        '
        Me.lblLocation.Location = New System.Drawing.Point(8, 68)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(72, 20)
        Me.lblLocation.TabIndex = 3
        Me.lblLocation.Text = "Location:"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(88, 66)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(200, 20)
        Me.txtLocation.TabIndex = 4
        Me.txtLocation.Text = ""
        '
        'lblType
        '
        Me.lblType.Location = New System.Drawing.Point(296, 68)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(40, 20)
        Me.lblType.TabIndex = 5
        Me.lblType.Text = "Label:"
        '
        'ColoredComboBox1
        '
        Me.ColoredComboBox1.Location = New System.Drawing.Point(336, 66)
        Me.ColoredComboBox1.Name = "ColoredComboBox1"
        Me.ColoredComboBox1.Size = New System.Drawing.Size(120, 21)
        Me.ColoredComboBox1.TabIndex = 6
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(8, 104)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(72, 20)
        Me.lblStart.TabIndex = 7
        Me.lblStart.Text = "Start time:"
        '
        'dteStartDate
        '
        Me.dteStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dteStartDate.Location = New System.Drawing.Point(88, 102)
        Me.dteStartDate.Name = "dteStartDate"
        Me.dteStartDate.Size = New System.Drawing.Size(104, 20)
        Me.dteStartDate.TabIndex = 8
        '
        'cmbStartHour
        '
        Me.cmbStartHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStartHour.Items.AddRange(New Object() {"00:00", "00:30", "01:00", "01:30", "02:00", "02:30", "03:00", "03:30", "04:00", "04:30", "05:00", "05:30", "06:00", "06:30", "07:00", "07:30", "08:00", "08:30", "09:00", "09:30", "10:00", "10:30", "11:00", "11:30", "12:00", "12:30", "13:00", "13:30", "14:00", "14:30", "15:00", "15:30", "16:00", "16:30", "17:00", "17:30", "18:00", "18:30", "19:00", "19:30", "20:00", "20:30", "21:00", "21:30", "22:00", "22:30", "23:00", "23:30"})
        Me.cmbStartHour.Location = New System.Drawing.Point(200, 102)
        Me.cmbStartHour.Name = "cmbStartHour"
        Me.cmbStartHour.Size = New System.Drawing.Size(72, 21)
        Me.cmbStartHour.TabIndex = 9
        '
        'lblEnd
        '
        Me.lblEnd.Location = New System.Drawing.Point(8, 132)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(72, 20)
        Me.lblEnd.TabIndex = 10
        Me.lblEnd.Text = "End time:"
        '
        'dteEndDate
        '
        Me.dteEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dteEndDate.Location = New System.Drawing.Point(88, 130)
        Me.dteEndDate.Name = "dteEndDate"
        Me.dteEndDate.Size = New System.Drawing.Size(104, 20)
        Me.dteEndDate.TabIndex = 11
        '
        'cmbEndHour
        '
        Me.cmbEndHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEndHour.Items.AddRange(New Object() {"00:00", "00:30", "01:00", "01:30", "02:00", "02:30", "03:00", "03:30", "04:00", "04:30", "05:00", "05:30", "06:00", "06:30", "07:00", "07:30", "08:00", "08:30", "09:00", "09:30", "10:00", "10:30", "11:00", "11:30", "12:00", "12:30", "13:00", "13:30", "14:00", "14:30", "15:00", "15:30", "16:00", "16:30", "17:00", "17:30", "18:00", "18:30", "19:00", "19:30", "20:00", "20:30", "21:00", "21:30", "22:00", "22:30", "23:00", "23:30"})
        Me.cmbEndHour.Location = New System.Drawing.Point(200, 130)
        Me.cmbEndHour.Name = "cmbEndHour"
        Me.cmbEndHour.Size = New System.Drawing.Size(72, 21)
        Me.cmbEndHour.TabIndex = 12
        '
        'chkAllDayEvent
        '
        Me.chkAllDayEvent.Location = New System.Drawing.Point(288, 102)
        Me.chkAllDayEvent.Name = "chkAllDayEvent"
        Me.chkAllDayEvent.Size = New System.Drawing.Size(120, 20)
        Me.chkAllDayEvent.TabIndex = 13
        Me.chkAllDayEvent.Text = "All day event"
        '
        'chkReminder
        '
        Me.chkReminder.Caption = "Reminder:"
        Me.chkReminder.Location = New System.Drawing.Point(8, 164)
        Me.chkReminder.Name = "chkReminder"
        Me.chkReminder.Size = New System.Drawing.Size(96, 24)
        Me.chkReminder.TabIndex = 14
        '
        'cmbReminder
        '
        Me.cmbReminder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReminder.Items.AddRange(New Object() {"5 minutes", "10 minutes", "15 minutes", "30 minutes", "1 hour", "2 hours"})
        Me.cmbReminder.Location = New System.Drawing.Point(104, 166)
        Me.cmbReminder.Name = "cmbReminder"
        Me.cmbReminder.Size = New System.Drawing.Size(88, 21)
        Me.cmbReminder.TabIndex = 15
        '
        'ctlShared
        '
        Me.ctlShared.Caption = "Shared"
        Me.ctlShared.Location = New System.Drawing.Point(288, 164)
        Me.ctlShared.Name = "ctlShared"
        Me.ctlShared.Size = New System.Drawing.Size(120, 24)
        Me.ctlShared.TabIndex = 16
        '
        'txtText
        '
        Me.txtText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtText.Location = New System.Drawing.Point(8, 200)
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtText.Size = New System.Drawing.Size(448, 136)
        Me.txtText.TabIndex = 17
        Me.txtText.Text = ""
        '
        'frmScheduleAppoitment
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(464, 344)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtText, Me.ctlShared, Me.cmbReminder, Me.chkReminder, Me.chkAllDayEvent, Me.cmbEndHour, Me.dteEndDate, Me.lblEnd, Me.cmbStartHour, Me.dteStartDate, Me.lblStart, Me.ColoredComboBox1, Me.lblType, Me.txtLocation, Me.lblLocation, Me.txtSubject, Me.lblSubject, Me.ToolBar1})
        Me.MinimizeBox = False
        Me.Name = "frmScheduleAppoitment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Appointment"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents btnSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnRecurrence As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents ColoredComboBox1 As OMControls.ColoredComboBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents dteStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbStartHour As System.Windows.Forms.ComboBox
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents dteEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbEndHour As System.Windows.Forms.ComboBox
    Friend WithEvents chkAllDayEvent As System.Windows.Forms.CheckBox
    Friend WithEvents chkReminder As BriveVo.ctlCheckbox
    Friend WithEvents cmbReminder As System.Windows.Forms.ComboBox
    Friend WithEvents ctlShared As BriveVo.ctlCheckbox
    Friend WithEvents txtText As System.Windows.Forms.TextBox
End Class
