' Drives a modal appointment editor. Init creates the form and binds its controls to this class's
' WithEvents fields. The CurrentAppointment setter copies an appointment into those controls, and
' CurrentMode locks the date and recurrence controls when a single occurrence is edited. Show runs
' the form modally and disposes it, so Init must run again before the next use, and both
' properties must be set after Init because they touch the bound controls. Save validates the
' input, writes the controls back into the same appointment object, raises OnBeforeClose and
' closes the form, while Recurrence edits the appointment's recurrence data through a separate
' dialog.
#Region " Imports "
Imports System.Data.SqlClient

Imports ComponentGo.Calendars.Forms
Imports ComponentGo.Calendars.BaseClasses

Imports DBConnector

Imports UtilityLibrary.UtilityProcedures
Imports UtilityLibrary.CollectionProcedures
Imports EvmeDor.clsContainer
Imports ElleNor.CalendarViewer
Imports CalvoRa.ExceptionHandler
Imports VelvoZa.clsSecure
Imports MSMapi.MapiDateType

#End Region
#Region " Class "

#Region " AppointmentSchedular "
Public Class AppointmentSchedular
    ''' <summary>
    ''' Raised only from DoSave, after validation has passed and the controls have been copied into
    ''' CurrentAppointment, and before the form closes. Cancel does not raise it, so handlers can
    ''' treat it as the save signal.
    ''' </summary>
    Public Event OnBeforeClose()
#Region " Constants "
    Const CLASS_NAME As String = "AppointmentScheduler"
    Const CALENDAR As String = "Calendar"
#End Region
#Region " Private Properties "
    Private WithEvents ctlColoredCombo As OMControls.ColoredComboBox
    Private WithEvents btnCancel As Button
#End Region
#Region " Public Properties "
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region " Private Properties - Control Declarations "
    Private WithEvents btnSave As ToolBarButton
    Private WithEvents txtSubject As TextBox
    Private WithEvents ctlShared As BriveVo.ctlCheckbox
    Private WithEvents cmbReminder As ComboBox
    Private WithEvents btnRecurrence As ToolBarButton
    Private WithEvents tbrAppointment As ToolBar
    Private WithEvents txtLocation As TextBox
    Private WithEvents txtText As TextBox
    Private WithEvents objRecurrence As ElleNor.Recurrence
    Private WithEvents dteEndDate As DateTimePicker
    Private WithEvents chkReminder As BriveVo.ctlCheckbox
    Private WithEvents chkAllDayEvent As CheckBox
    Private WithEvents cmbEndTime As ComboBox
    Private WithEvents dteStartDate As DateTimePicker
    Private WithEvents cmbStartTime As ComboBox
#End Region
#Region " Private Properties - "
    Private objContainer As EvmeDor.clsContainer
    Private objfrmAppointment As ElleNor.frmScheduleAppoitment
    ''' <summary>
    ''' The appointment being edited. DoSave writes into this same object, so the caller sees the
    ''' changes through the reference it passed in.
    ''' </summary>
    Private m_objAppoitment As ElleNor.Calendar.Appointment
    Private m_CurrentMode As ElleNor.CalendarViewer.AppointmentMode
#End Region
#Region " Public Properties - "
    ''' <summary>
    ''' Setting this loads every field into the bound controls, so Init must have run first. Start
    ''' and end times map to half-hour slots at hour times two, so 09:00 is index 18.
    ''' </summary>
    Public Property CurrentAppointment() As ElleNor.Calendar.Appointment
        Get
            Return m_objAppoitment
        End Get
        Set(ByVal Value As ElleNor.Calendar.Appointment)
            m_objAppoitment = Value
            With m_objAppoitment
                chkAllDayEvent.Checked = .AllDay
                dteEndDate.Value = .DateEnd
                dteStartDate.Value = .DateBegin
                cmbEndTime.SelectedIndex = .DateEnd.Hour * 2

                ' Minutes 15 to 45 round to the half-hour slot, so 14:20 gives index 29
                ' (14:30). Minutes above 45 round up to the next hour, so 9:50 gives index 20
                ' (10:00), but past 23:45 it stays on the last slot (23:30). Exactly 45 matches
                ' this first branch.
                If .DateEnd.Minute >= 15 And .DateEnd.Minute <= 45 Then
                    cmbEndTime.SelectedIndex = cmbEndTime.SelectedIndex + 1
                ElseIf .DateEnd.Minute >= 45 Then
                    cmbEndTime.SelectedIndex = Math.Min(cmbEndTime.SelectedIndex + 2, cmbEndTime.Items.Count - 1)
                End If

                cmbStartTime.SelectedIndex = .DateBegin.Hour * 2

                If .DateBegin.Minute >= 15 And .DateBegin.Minute <= 45 Then
                    cmbStartTime.SelectedIndex = cmbStartTime.SelectedIndex + 1
                ElseIf .DateBegin.Minute >= 45 Then
                    cmbStartTime.SelectedIndex = Math.Min(cmbStartTime.SelectedIndex + 2, cmbStartTime.Items.Count - 1)
                End If

                ' An owner of "ALL" marks a shared appointment. DoSave writes the same marker
                ' back, or the Windows user name when Shared is unchecked.
                If .Owner = "ALL" Then
                    ctlShared.Checked = True
                Else
                    ctlShared.Checked = False
                End If

                txtLocation.Text = .Location
                txtSubject.Text = .Subject
                txtText.Text = .Text
                ctlColoredCombo.Text = .Type
                ' Reminder starts checked and is cleared only in the Case Else branch below.
                chkReminder.Checked = True

                ' The cases follow the order of the entries Init adds to objContainer, so index 0
                ' is 5 minutes and index 5 is 2 hours. Any other value, including the 0 that
                ' DoSave writes when the reminder is off, disables the list and presets the 15
                ' minute entry.
                Select Case .Reminder
                    Case 5
                        cmbReminder.SelectedIndex = 0
                    Case 10
                        cmbReminder.SelectedIndex = 1
                    Case 15
                        cmbReminder.SelectedIndex = 2
                    Case 30
                        cmbReminder.SelectedIndex = 3
                    Case 60
                        cmbReminder.SelectedIndex = 4
                    Case 120
                        cmbReminder.SelectedIndex = 5
                    Case Else
                        cmbReminder.Enabled = False
                        cmbReminder.SelectedIndex = 2
                        chkReminder.Checked = False
                End Select
            End With
        End Set
    End Property
    ''' <summary>
    ''' Editing a single occurrence locks its dates, times, all-day flag and the Recurrence button,
    ''' and any other mode unlocks them. Like CurrentAppointment, it needs Init to have run.
    ''' </summary>
    Public WriteOnly Property CurrentMode() As ElleNor.CalendarViewer.AppointmentMode
        Set(ByVal Value As ElleNor.CalendarViewer.AppointmentMode)
            m_CurrentMode = Value

            Select Case m_CurrentMode
                Case ElleNor.CalendarViewer.AppointmentMode.amEditOccurrence
                    dteEndDate.Enabled = False
                    dteStartDate.Enabled = False
                    cmbEndTime.Enabled = False
                    cmbStartTime.Enabled = False
                    btnRecurrence.Enabled = False
                    chkAllDayEvent.Enabled = False
                Case Else
                    dteEndDate.Enabled = True
                    dteStartDate.Enabled = True
                    cmbEndTime.Enabled = True
                    cmbStartTime.Enabled = True
                    btnRecurrence.Enabled = True
                    chkAllDayEvent.Enabled = True
            End Select
        End Set
    End Property
#End Region
#Region " Public Methods - "
    ''' <summary>
    ''' Assigning the new form's controls to the WithEvents fields is what attaches the handlers
    ''' below to them.
    ''' </summary>
    Public Sub Init()
        objfrmAppointment = New frmScheduleAppoitment
        With objfrmAppointment
            txtLocation = .txtLocation
            txtSubject = .txtSubject
            chkReminder = .chkReminder
            chkAllDayEvent = .chkAllDayEvent
            dteStartDate = .dteStartDate
            dteEndDate = .dteEndDate
            cmbStartTime = .cmbStartHour
            cmbEndTime = .cmbEndHour
            cmbReminder = .cmbReminder
            btnSave = .btnSave
            txtText = .txtText
            ctlShared = .ctlShared
            ctlColoredCombo = .ColoredComboBox1
            tbrAppointment = .ToolBar1
            btnRecurrence = .btnRecurrence

            ' Default slots 12 and 14 give a 06:00 to 07:00 appointment under the hour-times-two
            ' slot scheme, until CurrentAppointment overwrites them.
            cmbStartTime.SelectedIndex = 12
            cmbEndTime.SelectedIndex = 14
        End With

        ' Reminder choices keyed by minutes. DoSave looks up the selected reminder entry here to
        ' get the value it stores on the appointment.
        objContainer = New EvmeDor.clsContainer
        With objContainer
            .Add("5", "5 minutes")
            .Add("10", "10 minutes")
            .Add("15", "15 minutes")
            .Add("30", "30 minutes")
            .Add("60", "1 hour")
            .Add("120", "2 hours")
        End With
    End Sub
    Public Sub Show(ByVal owner As System.Windows.Forms.IWin32Window)
        objfrmAppointment.ShowDialog(owner)
        ' ShowDialog returns once the form closes. Disposing here removes the bound controls, so
        ' Init must run again before the properties are set or the form is shown.
        objfrmAppointment.Dispose()
    End Sub
#End Region
#Region " Private Methods - "
    ''' <summary>
    ''' Dates are compared without times first. On the same day the end slot must come strictly
    ''' after the start slot, so start 06:00 (index 12) with end 06:00 fails and end 06:30 (index
    ''' 13) passes. The subject must also be non-blank after trimming.
    ''' </summary>
    Private Function IsValid() As Boolean
        If dteEndDate.Value.Date < dteStartDate.Value.Date Then
            MsgBox("End Date cannot be before Start Date", MsgBoxStyle.Exclamation, CALENDAR)
            Return False
        ElseIf dteEndDate.Value.Date = dteStartDate.Value.Date AndAlso cmbEndTime.SelectedIndex <= cmbStartTime.SelectedIndex Then
            MsgBox("End Date cannot be before Start Date", MsgBoxStyle.Exclamation, CALENDAR)
            Return False
        ElseIf txtSubject.Text.Trim = "" Then
            MsgBox("You must enter a subject to the appointment", MsgBoxStyle.Exclamation, CALENDAR)
            Return False
        Else
            Return True
        End If
    End Function
    Private Function GetComboTime(ByVal cmb As ComboBox) As TimeSpan
        ' TimeValue parses the selected time text into a Date, and its TimeOfDay is added to the
        ' picker's date in DoSave, so 14:30 gives that day at 14:30.
        Return DateAndTime.TimeValue(cmb.SelectedItem).TimeOfDay
    End Function
    Private Sub DoSave()
        Try
            ' Invalid input shows a message and leaves the form open with the appointment
            ' unchanged.
            If IsValid() = False Then Exit Sub

            With m_objAppoitment
                .DateBegin = dteStartDate.Value.Date.Add(GetComboTime(cmbStartTime))
                .DateEnd = dteEndDate.Value.Date.Add(GetComboTime(cmbEndTime))
                .Text = txtText.Text.Trim
                ' A blank body is stored as a single space rather than an empty string.
                If txtText.Text.Trim = "" Then .Text = .Text.Trim + " "
                .Subject = txtSubject.Text
                .Location = txtLocation.Text
                .AllDay = chkAllDayEvent.Checked
                .BackColor = ctlColoredCombo.SelectedColor
                If chkReminder.Checked = True Then
                    ' The reminder value comes from the container built in Init, looked up by the
                    ' selected reminder entry.
                    .Reminder = objContainer.Item(cmbReminder.SelectedItem)
                Else
                    .Reminder = 0
                End If
                .Type = ctlColoredCombo.Text
                If ctlShared.Checked = True Then
                    .Owner = "ALL"
                Else
                    .Owner = System.Environment.UserName
                End If
            End With

            ' Handlers run before Close, while the form and appointment are still live, and any
            ' exception they throw is caught below.
            RaiseEvent OnBeforeClose()
            objfrmAppointment.Close()
        Catch ex As Exception
            ' On failure the form stays open because Close is not reached, and fields assigned
            ' before the failure stay set on the appointment.
            LogError(ex, CALENDAR, CLASS_NAME, "DoSave")
            ShowError("Could not save this appointment in the database", CALENDAR)
            Exit Sub
        End Try
    End Sub
#End Region
#Region " Private Methods - Control Declarations "
    Private Sub chkAllDayEvent_CheckedChanged(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles chkAllDayEvent.CheckedChanged
        ' This only hides the time lists; DoSave still adds their selected times to the dates.
        If chkAllDayEvent.Checked = True Then
            cmbEndTime.Visible = False
            cmbStartTime.Visible = False
        Else
            cmbEndTime.Visible = True
            cmbStartTime.Visible = True
        End If
    End Sub
    Private Sub chkReminder_CheckdChange(ByVal IsChecked As Boolean, ByVal Field As String) _
                                        Handles chkReminder.CheckdChange
        ' Re-enabling always resets the list to the 15 minute entry and discards any earlier
        ' choice.
        If IsChecked = True Then
            cmbReminder.Enabled = True
            cmbReminder.SelectedIndex = 2
        Else
            cmbReminder.Enabled = False
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles btnCancel.Click
        objfrmAppointment.Close()
    End Sub
    Private Sub tbrAppointment_ButtonClick(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
                                Handles tbrAppointment.ButtonClick
        ' Buttons are told apart by their lowercased, trimmed text, so changing a toolbar button's
        ' caption changes which branch it takes.
        Select Case e.Button.Text.ToLower.Trim
            Case "recurrence"
                ' A new dialog is made on each click, and assigning it to the WithEvents field is
                ' what hooks objRecurrence_OnClose to it. It starts from the start date picker and
                ' the appointment's current recurrence data.
                objRecurrence = New ElleNor.Recurrence
                objRecurrence.Init(dteStartDate.Value, m_objAppoitment.RecurrenceInfo)
                objRecurrence.ShowDialog(objfrmAppointment)
            Case "save"
                DoSave()
        End Select
    End Sub

    Private Sub objRecurrence_OnClose(ByVal Info As EvmeDor.clsContainer) Handles objRecurrence.OnClose
        ' The dialog's container replaces the appointment's recurrence data at once, before Save,
        ' so it stays on the appointment even if the editor is then closed without saving.
        m_objAppoitment.RecurrenceInfo = Info
    End Sub
#End Region
End Class
#End Region
#End Region
