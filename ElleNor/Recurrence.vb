' Runs a recurrence-settings dialog and passes the chosen settings back as a clsContainer. Init
' creates frmRecurrence, stores references to its controls in WithEvents fields so the Handles
' clauses below receive their events, and fills the controls from an earlier container read by the
' key constants. ShowDialog shows the form modally and then disposes it, so Init must run before
' each ShowDialog. The three frequency handlers keep one of the daily, weekly and monthly panels
' docked and visible. On Save, Validate checks the inputs, then btnSave_Click writes every key
' into a fresh container and raises OnClose with it before closing the form.
Imports EvmeDor
Imports CalvoRa
Imports CalvoRa.ExceptionHandler
Imports VelvoZa
Imports UtilityLibrary
Imports DBConnector

Public Class Recurrence

#Region "Constants"
    ''' <summary>
    ''' Keys under which settings are stored in clsContainer; Init reads and btnSave_Click writes
    ''' the same strings, so changing one breaks reloading of settings saved under the old key.
    ''' </summary>
    Public Const DAILY As String = "Daily"
    Public Const WEEKLY As String = "Weekly"
    Public Const MONTHLY As String = "Monthly"
    Public Const EVERY_VALUE As String = "EveryValue"
    Public Const END_VALUE As String = "EndValue"
    Public Const WEEK_DAY As String = "WeekDay"
    Public Const WEEK_IN_MONTH As String = "WeekInMonth"
    Public Const DAY_IN_MONTH As String = "DayInMonth"
    Public Const MONTH_TYPE As String = "MonthType"
    Public Const END_TYPE As String = "EndType"

    ''' <summary>
    ''' Per-weekday keys, Sunday for DAY0 through Saturday for DAY6 as mapped in Init. In weekly and
    ''' daily mode each holds its checkbox state; in monthly mode btnSave_Click sets exactly one of
    ''' them True, the day picked in cmbDay.
    ''' </summary>
    Public Const DAY0 As String = "chkDay0"
    Public Const DAY1 As String = "chkDay1"
    Public Const DAY2 As String = "chkDay2"
    Public Const DAY3 As String = "chkDay3"
    Public Const DAY4 As String = "chkDay4"
    Public Const DAY5 As String = "chkDay5"
    Public Const DAY6 As String = "chkDay6"

#End Region

#Region "Private data members"
    Private Const CLASS_NAME As String = "Recurrence"
    Private Const APPLICATION_NAME As String = "CalendarViewer"

    ''' <summary>
    ''' Assigned only in Init; ShowDialog disposes it, so a new Init is needed before the dialog can
    ''' be shown again.
    ''' </summary>
    Private WithEvents objfrmRecurrence As frmRecurrence

    ''' <summary>
    ''' Filled in Init from the form's own controls; assigning a WithEvents field hooks its Handles
    ''' methods, so none of the handlers below fire until Init has run.
    ''' </summary>
    Private WithEvents pnlChoises As System.Windows.Forms.Panel
    Private WithEvents rbnEndBy As System.Windows.Forms.RadioButton
    Private WithEvents btnSave As System.Windows.Forms.Button
    Private WithEvents rbnEndAfter As System.Windows.Forms.RadioButton
    Private WithEvents rbnDaily As System.Windows.Forms.RadioButton
    Private WithEvents rbnWeekly As System.Windows.Forms.RadioButton
    Private WithEvents txtEveryDaily As System.Windows.Forms.TextBox
    Private WithEvents rbnWeekDay As System.Windows.Forms.RadioButton
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents pnlDaily As System.Windows.Forms.Panel
    Private WithEvents pnlWeekly As System.Windows.Forms.Panel
    Private WithEvents txtEveryWeekly As System.Windows.Forms.TextBox
    Private WithEvents txtTimes As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Output container, created empty at the end of Init and filled only by btnSave_Click; the
    ''' Info passed to Init is read but never written.
    ''' </summary>
    Private WithEvents objContainer As clsContainer
    Private WithEvents chkDay0 As System.Windows.Forms.CheckBox
    Private WithEvents chkDay1 As System.Windows.Forms.CheckBox
    Private WithEvents cmbDay As System.Windows.Forms.ComboBox
    Private WithEvents chkDay4 As System.Windows.Forms.CheckBox
    Private WithEvents txtDayInMonth As System.Windows.Forms.TextBox
    Private WithEvents chkDay3 As System.Windows.Forms.CheckBox
    Private WithEvents chkDay2 As System.Windows.Forms.CheckBox
    Private WithEvents rbnDayInMonth As System.Windows.Forms.RadioButton
    Private WithEvents chkDay6 As System.Windows.Forms.CheckBox
    Private WithEvents rbnMonthly As System.Windows.Forms.RadioButton
    Private WithEvents chkDay5 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Raised only from btnSave_Click after Validate succeeds; closing the form any other way
    ''' raises nothing.
    ''' </summary>
    Public Event OnClose(ByVal Info As clsContainer)
    Private WithEvents dteEndBy As System.Windows.Forms.DateTimePicker
    Private WithEvents txtEveryDayInMonth As System.Windows.Forms.TextBox
    Private WithEvents txtEveryTheInMonth As System.Windows.Forms.TextBox
    Private WithEvents cmbWhichWeek As System.Windows.Forms.ComboBox
    Private WithEvents rbnTheWeek As System.Windows.Forms.RadioButton
    Private WithEvents pnlMonthly As System.Windows.Forms.Panel

#End Region

#Region "Init"

    ''' <summary>
    ''' ErliestDate becomes the lowest date the end picker accepts; with no Info the dialog opens in
    ''' daily mode, otherwise every control is set from the saved keys.
    ''' </summary>
    Public Sub Init(ByVal ErliestDate As Date, ByVal Info As clsContainer)
        Try

            objfrmRecurrence = New frmRecurrence

            With objfrmRecurrence
                pnlChoises = .pnlChoises
                rbnDaily = .rbnDaily
                rbnWeekly = .rbnWeekly
                rbnEndBy = .rbnEndBy
                rbnEndAfter = .rbnEndAfter
                rbnMonthly = .rbnMonthly
                rbnDayInMonth = .rbnDayInMonth
                txtEveryDaily = .txtEveryDaily
                rbnWeekDay = .rbnWeekDay
                rbnTheWeek = .rbnTheWeek
                pnlDaily = .pnlDaily
                pnlWeekly = .pnlWeekly
                pnlMonthly = .pnlMonthly
                txtEveryWeekly = .txtEveryWeekly
                txtTimes = .txtTimes
                chkDay0 = .chkDay0
                chkDay1 = .chkDay1
                chkDay2 = .chkDay2
                chkDay3 = .chkDay3
                chkDay4 = .chkDay4
                chkDay5 = .chkDay5
                chkDay6 = .chkDay6
                btnSave = .btnSave
                dteEndBy = .dteEndBy
                txtEveryDayInMonth = .txtEveryDayInMonth
                txtEveryTheInMonth = .txtEveryTheInMonth
                txtDayInMonth = .txtDayInMonth
                cmbWhichWeek = .cmbWhichWeek
                cmbDay = .cmbDay
            End With

            ' Set before the saved end date is assigned below; a saved END_VALUE earlier than
            ' ErliestDate makes that assignment throw, which the Catch logs and rethrows.
            Me.dteEndBy.MinDate = ErliestDate

            If Not Info Is Nothing Then
                With Info
                    ' Frequency is chosen in order daily, weekly, then monthly for anything else;
                    ' the MONTHLY key itself is never read. Checking a radio button here fires its
                    ' CheckedChanged handler, which swaps the visible panel.
                    If .Item(DAILY) = True Then
                        Me.rbnDaily.Checked = True
                        Me.txtEveryDaily.Text = .Item(EVERY_VALUE)
                    ElseIf CBool(.Item(WEEKLY)) Then
                        Me.rbnWeekly.Checked = True
                        Me.txtEveryWeekly.Text = .Item(EVERY_VALUE)
                    Else
                        Me.rbnMonthly.Checked = True
                        ' DAY_IN_MONTH is written on every save, so it is restored in both monthly
                        ' sub-modes.
                        Me.txtDayInMonth.Text = .Item(DAY_IN_MONTH)
                        ' MONTH_TYPE 1 means a fixed day of the month; any other value is the "the
                        ' Nth weekday" form, whose week and weekday come from combo indexes.
                        If .Item(MONTH_TYPE) = 1 Then
                            Me.rbnDayInMonth.Checked = True
                            Me.txtEveryDayInMonth.Text = .Item(EVERY_VALUE)
                        Else
                            Me.rbnTheWeek.Checked = True
                            Me.txtEveryTheInMonth.Text = .Item(EVERY_VALUE)
                            ' WEEK_IN_MONTH is stored as the combo's own SelectedIndex, so the
                            ' combo's item order must stay the same for saved values to
                            ' round-trip.
                            Me.cmbWhichWeek.SelectedIndex = CInt(.Item(WEEK_IN_MONTH))
                            ' The first True day key wins; for this mode btnSave_Click writes only
                            ' one True key, e.g. cmbDay index 3 saves DAY3 True and restores
                            ' Wednesday here.
                            If .Item(DAY0) = True Then
                                'Sunday
                                Me.cmbDay.SelectedIndex = 0
                            ElseIf CBool(.Item(DAY1)) Then
                                'Monday
                                Me.cmbDay.SelectedIndex = 1
                            ElseIf CBool(.Item(DAY2)) Then
                                'Tuesday
                                Me.cmbDay.SelectedIndex = 2
                            ElseIf CBool(.Item(DAY3)) Then
                                'Wednesday
                                Me.cmbDay.SelectedIndex = 3
                            ElseIf CBool(.Item(DAY4)) Then
                                'Thursday
                                Me.cmbDay.SelectedIndex = 4
                            ElseIf CBool(.Item(DAY5)) Then
                                'Friday
                                Me.cmbDay.SelectedIndex = 5
                            ElseIf CBool(.Item(DAY6)) Then
                                'Saturday
                                Me.cmbDay.SelectedIndex = 6
                            End If
                        End If
                    End If

                    ' END_TYPE 1 restores an end date parsed from the string CStr produced on
                    ' save; any other value is a repeat count.
                    If .Item(END_TYPE) = 1 Then
                        Me.dteEndBy.Value = Date.Parse(CStr(.Item(END_VALUE)))
                        Me.rbnEndBy.Checked = True
                    Else
                        ' CLng normalises the stored text before display, and rounds a fraction: a
                        ' saved "3.5" shows as "4".
                        Me.txtTimes.Text = CStr(CLng(.Item(END_VALUE)))
                        Me.rbnEndAfter.Checked = True
                    End If
                    ' Restored regardless of mode, so in monthly "the week" mode the weekly
                    ' checkboxes also show the single saved weekday.
                    Me.rbnWeekDay.Checked = CBool(.Item(WEEK_DAY))
                    Me.chkDay0.Checked = CBool(.Item(DAY0))
                    Me.chkDay1.Checked = CBool(.Item(DAY1))
                    Me.chkDay2.Checked = CBool(.Item(DAY2))
                    Me.chkDay3.Checked = CBool(.Item(DAY3))
                    Me.chkDay4.Checked = CBool(.Item(DAY4))
                    Me.chkDay5.Checked = CBool(.Item(DAY5))
                    Me.chkDay6.Checked = CBool(.Item(DAY6))

                End With
            Else
                ' Checking daily runs rbnDaily_CheckedChanged, which docks and shows the daily
                ' panel.
                Me.rbnDaily.Checked = True
            End If
            ' A new container per Init, so settings from an earlier save never carry over.
            Me.objContainer = New clsContainer


        Catch ex As Exception
            LogError(ex, APPLICATION_NAME, CLASS_NAME, "Init")
            ' Rethrown after logging so the caller sees that the dialog could not be prepared.
            Throw ex
        End Try
    End Sub

#End Region

#Region "Show Dialog"

    ''' <summary>
    ''' Blocks until the form closes, then disposes it; the controls referenced by the fields are
    ''' disposed with it.
    ''' </summary>
    Public Sub ShowDialog(ByVal owner As IWin32Window)
        Me.objfrmRecurrence.ShowDialog(owner)
        Me.objfrmRecurrence.Dispose()
    End Sub

#End Region

#Region "Control Event Handlers"

    ''' <summary>
    ''' Acts only when weekly becomes checked; an uncheck does nothing because the newly checked
    ''' button's handler does the swap. Other panels get Dock None before hiding so they no longer
    ''' take fill space.
    ''' </summary>
    Private Sub rbnWeekly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnWeekly.CheckedChanged
        If Me.rbnWeekly.Checked = True Then
            With Me.pnlDaily
                .Dock = DockStyle.None
                .Visible = False
            End With
            ' Unchecking monthly fires its handler, which returns at once because the button is no
            ' longer checked.
            Me.rbnMonthly.Checked = False
            With Me.pnlMonthly
                .Dock = DockStyle.None
                .Visible = False
            End With
            With Me.pnlWeekly
                .Dock = DockStyle.Fill
                .BringToFront()
                .Show()
                .Visible = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same panel swap as the weekly handler, leaving only the monthly panel docked and visible.
    ''' </summary>
    Private Sub rbnMonthly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnMonthly.CheckedChanged

        If Me.rbnMonthly.Checked = True Then
            Me.rbnWeekly.Checked = False
            With Me.pnlWeekly
                .Dock = DockStyle.None
                .Visible = False
            End With
            Me.rbnDaily.Checked = False
            With Me.pnlDaily
                .Dock = DockStyle.None
                .Visible = False
            End With
            With Me.pnlMonthly
                .Dock = DockStyle.Fill
                .BringToFront()
                .Show()
                .Visible = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same panel swap for daily mode; Init relies on it to show the right panel when it checks
    ''' this button.
    ''' </summary>
    Private Sub rbnDaily_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnDaily.CheckedChanged
        If Me.rbnDaily.Checked = True Then
            Me.rbnWeekly.Checked = False
            With Me.pnlWeekly
                .Dock = DockStyle.None
                .Visible = False
            End With
            Me.rbnMonthly.Checked = False
            With Me.pnlMonthly
                .Dock = DockStyle.None
                .Visible = False
            End With
            With Me.pnlDaily
                .Dock = DockStyle.Fill
                .BringToFront()
                .Show()
                .Visible = True
            End With
        End If
    End Sub

    ''' <summary>
    ''' Checks only the fields of the selected frequency and end mode, shows a message for the first
    ''' failure and returns False; True means the values btnSave_Click converts with CLng will
    ''' parse, apart from the day-in-month box outside monthly mode.
    ''' </summary>
    Private Function Validate() As Boolean
        Try

            If Me.rbnEndAfter.Checked = True Then
                'Is Numeric : End After
                If Not IsNumeric(Me.txtTimes.Text) Then
                    MsgBox("Only numbers allowed in the 'End After' value", MsgBoxStyle.Exclamation, CLASS_NAME)
                    Return False
                End If
                'Min value for End After
                If CLng(Me.txtTimes.Text) < 2 Then
                    MsgBox("The minimum value for 'End After' is 2", MsgBoxStyle.Exclamation, CLASS_NAME)
                    Return False
                End If
            End If

            If Me.rbnWeekly.Checked Then
                'Is Numeric : Weekly
                If Not IsNumeric(Me.txtEveryWeekly.Text) Then
                    MsgBox("Only numbers allowed in the 'Every' value", MsgBoxStyle.Exclamation, CLASS_NAME)
                    Return False
                End If
                'Day must be choosen
                If Not Me.chkDay0.Checked And Not Me.chkDay1.Checked And Not Me.chkDay2.Checked And Not Me.chkDay3.Checked And Not Me.chkDay4.Checked And Not Me.chkDay5.Checked And Not Me.chkDay6.Checked Then
                    MsgBox("You need to choose at least one day for the recurrence", MsgBoxStyle.Exclamation, CLASS_NAME)
                    Return False
                End If
            End If

            'Is Numeric : Daily
            If Me.rbnDaily.Checked Then
                If Not IsNumeric(Me.txtEveryDaily.Text) Then
                    MsgBox("Only numbers allowed in the 'Every' value", MsgBoxStyle.Exclamation, CLASS_NAME)
                    Return False
                End If
            End If

            'Monthly
            If Me.rbnMonthly.Checked Then
                'Is Numeric : Monthly
                If Me.rbnDayInMonth.Checked AndAlso Not IsNumeric(Me.txtEveryDayInMonth.Text) Then
                    MsgBox("Only numbers allowed in the 'Every' value", MsgBoxStyle.Exclamation, CLASS_NAME)
                    Return False
                End If
                'Is Numeric : Monthly
                If Not Me.rbnDayInMonth.Checked AndAlso Not IsNumeric(Me.txtEveryTheInMonth.Text) Then
                    MsgBox("Only numbers allowed in the 'Every' value", MsgBoxStyle.Exclamation, CLASS_NAME)
                    Return False
                End If
                'Is Numeric : Monthly
                If Not IsNumeric(Me.txtDayInMonth.Text) Then
                    MsgBox("Only numbers allowed in the 'Day' value", MsgBoxStyle.Exclamation, CLASS_NAME)
                    Return False
                End If
                ' Above 28 the user must confirm; e.g. 31 asks, OK continues, Cancel returns False
                ' and the dialog stays open.
                If CLng(Me.txtDayInMonth.Text) > 28 Then
                    If MsgBox("There may be some months with less days then " & CLng(Me.txtDayInMonth.Text) & ", do you approve that these months will be set for the last day in the month? ", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, CLASS_NAME) = MsgBoxResult.Cancel Then
                        Return False
                    End If
                End If
            End If

            Return True

        Catch ex As Exception
            ' Rethrown so btnSave_Click's handler logs it and shows the message.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the output container only after Validate passes; on failure the form stays open for
    ''' correction.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If Validate() Then
                With Me.objContainer
                    .Add(Me.rbnDaily.Checked, DAILY)
                    .Add(Me.rbnWeekly.Checked, WEEKLY)
                    .Add(Me.rbnMonthly.Checked, MONTHLY)
                    ' Written in every mode; outside monthly mode Validate does not check this
                    ' box, so text CLng cannot convert throws into the Catch, which shows the
                    ' error and leaves the dialog open without raising OnClose.
                    .Add(CLng(Me.txtDayInMonth.Text), DAY_IN_MONTH)
                    'Weeks
                    If Me.cmbWhichWeek.SelectedIndex = -1 Then
                        Me.cmbWhichWeek.SelectedIndex = 0
                    End If
                    .Add(Me.cmbWhichWeek.SelectedIndex, WEEK_IN_MONTH)

                    ' Daily and weekly also store MONTH_TYPE 1, which Init reads only in monthly
                    ' mode. WEEK_DAY is True only in daily mode with rbnWeekDay checked.
                    If Me.rbnWeekly.Checked Then
                        .Add(CLng(Me.txtEveryWeekly.Text), EVERY_VALUE)
                        .Add(False, WEEK_DAY)
                        .Add(1, MONTH_TYPE)
                    ElseIf Me.rbnDaily.Checked = True Then
                        .Add(CLng(Me.txtEveryDaily.Text), EVERY_VALUE)
                        If Me.rbnWeekDay.Checked Then
                            .Add(True, WEEK_DAY)
                        Else
                            .Add(False, WEEK_DAY)
                        End If
                        .Add(1, MONTH_TYPE)
                    Else
                        .Add(False, WEEK_DAY)
                        If Me.rbnDayInMonth.Checked Then
                            .Add(CLng(Me.txtEveryDayInMonth.Text), EVERY_VALUE)
                            .Add(1, MONTH_TYPE)
                        Else
                            .Add(CLng(Me.txtEveryTheInMonth.Text), EVERY_VALUE)
                            ' MONTH_TYPE 2 marks the "the Nth weekday" form that Init restores
                            ' through cmbWhichWeek and cmbDay.
                            .Add(2, MONTH_TYPE)
                        End If
                    End If

                    ' END_TYPE 1 stores the end date as text from CStr, which Init parses back
                    ' with Date.Parse; END_TYPE 2 stores the count as raw text, which Init
                    ' converts with CLng.
                    If Me.rbnEndBy.Checked Then
                        .Add(1, END_TYPE)
                        .Add(CStr(Me.dteEndBy.Value), END_VALUE)
                    Else
                        .Add(2, END_TYPE)
                        .Add(Me.txtTimes.Text, END_VALUE)
                    End If

                    ' Monthly mode stores one-hot day flags from cmbDay, defaulting to index 0
                    ' (Sunday); the other modes store the checkboxes as they are.
                    If Me.rbnMonthly.Checked Then
                        If Me.cmbDay.SelectedIndex = -1 Then
                            Me.cmbDay.SelectedIndex = 0
                        End If
                        .Add(Me.cmbDay.SelectedIndex = 0, DAY0)
                        .Add(Me.cmbDay.SelectedIndex = 1, DAY1)
                        .Add(Me.cmbDay.SelectedIndex = 2, DAY2)
                        .Add(Me.cmbDay.SelectedIndex = 3, DAY3)
                        .Add(Me.cmbDay.SelectedIndex = 4, DAY4)
                        .Add(Me.cmbDay.SelectedIndex = 5, DAY5)
                        .Add(Me.cmbDay.SelectedIndex = 6, DAY6)
                    Else
                        .Add(Me.chkDay0.Checked, DAY0)
                        .Add(Me.chkDay1.Checked, DAY1)
                        .Add(Me.chkDay2.Checked, DAY2)
                        .Add(Me.chkDay3.Checked, DAY3)
                        .Add(Me.chkDay4.Checked, DAY4)
                        .Add(Me.chkDay5.Checked, DAY5)
                        .Add(Me.chkDay6.Checked, DAY6)
                    End If

                End With


                ' Raised before Close so handlers receive the container while the form still
                ' exists; closing ends the modal ShowDialog, which then disposes the form.
                RaiseEvent OnClose(Me.objContainer)
                Me.objfrmRecurrence.Close()

            End If
        Catch ex As Exception
            ' Errors are logged and shown but not rethrown, so a failed save leaves the dialog
            ' open and raises no OnClose.
            LogError(ex, APPLICATION_NAME, CLASS_NAME, "btnSave_Click")
            ShowError(ex.Message, APPLICATION_NAME)
        End Try
    End Sub

#End Region

End Class
