Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports ElleNor
Imports Xunit

''' <summary>
''' The calendar panel (ElleNor.CalendarViewer) on copies of the calendar database made from the
''' shipped schema, driven through its dialogs as a user drives them.
''' </summary>
Public Class CalendarTests
    Implements IDisposable

    ''' <summary>
    ''' The folder the tests run from, which holds the shipped calendar folder that NewCalendar
    ''' copies from.
    ''' </summary>
    Private ReadOnly strProgramDir As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' A new folder under the temp path for each instance. xUnit makes one instance per test, so
    ''' every test works on its own copies and Dispose removes them all.
    ''' </summary>
    Private ReadOnly strDir As String = Path.Combine(Path.GetTempPath(), "CardPhoneCalendar" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Every viewer a test opens is kept here, so Dispose can release each one before the folder
    ''' under it is deleted.
    ''' </summary>
    Private ReadOnly colViewers As New List(Of CalendarViewer)
    ''' <summary>
    ''' The Config.dbcon of the main copy. Insert always writes through it, and OpenViewer uses it
    ''' when given no other file.
    ''' </summary>
    Private ReadOnly strConfig As String
    ''' <summary>A day ahead, so no fixture is due for a reminder.</summary>
    Private ReadOnly dteDay As Date = Date.Today.AddDays(3)

    Public Sub New()
        ' Each test starts with a fresh copy of the shipped calendar, named main.
        strConfig = NewCalendar("main")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Viewers are disposed before the delete. The recursive Delete removes every copy made,
        ' including the second calendar of the export test.
        colViewers.ForEach(Sub(v) v.Dispose())
        Directory.Delete(strDir, True)
    End Sub

#Region " Helpers "

    ''' <summary>A copy of the built calendar.cpds with the shipped Config.dbcon pointing at it.</summary>
    Private Function NewCalendar(ByVal Name As String) As String
        ' Each copy gets its own subfolder, so a second calendar (copy, in the export test) lies
        ' beside main without sharing its file.
        Dim strFolder As String = Path.Combine(strDir, Name)
        Dim xmlDoc As New Xml.XmlDocument
        Directory.CreateDirectory(strFolder)
        ' File.Copy throws if the target exists, so each Name can be used only once per test.
        File.Copy(Path.Combine(strProgramDir, "calendar", "calendar.cpds"), Path.Combine(strFolder, "calendar.cpds"))
        xmlDoc.Load(Path.Combine(strProgramDir, "calendar", "Config.dbcon"))
        ' The data source is rewritten as a rooted path. Path.Combine in
        ' OleDbConnection.ConnectionString returns a rooted path unchanged, so the copy is opened
        ' rather than the shipped file.
        xmlDoc.SelectSingleNode("Connections/connection/DataSource").InnerText = Path.Combine(strFolder, "calendar.cpds")
        xmlDoc.Save(Path.Combine(strFolder, "Config.dbcon"))
        Return Path.Combine(strFolder, "Config.dbcon")
    End Function

    Private Function OpenViewer(Optional ByVal Config As String = Nothing) As CalendarViewer
        ' A fresh viewer reads the database again, so a check made through it sees what was
        ' stored, not what an earlier viewer holds in memory.
        Dim objViewer As New CalendarViewer
        colViewers.Add(objViewer)
        objViewer.LoadCalendar(If(Config, strConfig))
        Return objViewer
    End Function

    Private Sub Insert(ByVal Subject As String, ByVal DateBegin As Date, ByVal Owner As String, Optional ByVal Text As String = "")
        ' Writes straight to the database, apart from any viewer. A viewer opened before this call
        ' sees the row only after ReloadAppointments, which Find calls.
        Dim objConn As New DBConnector.clsDbConnector(strConfig)
        objConn.Connect()
        ' The seven ? marks take the values below in order. The @p names match nothing in the
        ' text, so OleDbCommand's BindByPosition clears them and binds by position.
        Dim objCmd As New OleDbCommand("INSERT INTO appointments (Subject, Location, Text, DateBegin, DateEnd, BackColor, Owner) VALUES (?, ?, ?, ?, ?, ?, ?)", objConn.Connection)
        ' The end is always one hour after the begin: a 9:00 call ends at 10:00, which the time
        ' check test relies on.
        Dim arrValues() As Object = {Subject, "Room 1", Text, DateBegin, DateBegin.AddHours(1), Color.Salmon.ToArgb, Owner}
        For i As Integer = 0 To arrValues.Length - 1
            objCmd.Parameters.Add(New OleDbParameter("@p" & i, arrValues(i)))
        Next
        objCmd.ExecuteNonQuery()
        objConn.CloseConnection()
    End Sub

    ''' <summary>The appointment FindAppointment selects after a reload, or Nothing on "no match".</summary>
    Private Function Find(ByVal objViewer As CalendarViewer, ByVal Filter As String) As ElleNor.Calendar.Appointment
        ' Reloading first makes rows written since the viewer loaded, by Insert or by another
        ' viewer, visible to FindAppointment.
        objViewer.ReloadAppointments()
        Using New Dialogs(DialogResult.OK)
            ' FindAppointment selects the match, so the result is read from SelectedAppointment.
            ' The tests call Find before DoEditAppointment and DoDeleteAppointment so that those
            ' act on this selection.
            objViewer.FindAppointment(Filter)
        End Using
        Return objViewer.SelectedAppointment
    End Function

    ''' <summary>A date as the Find window's date fields write it.</summary>
    Private Shared Function Stamp(ByVal Value As Date) As String
        ' The date part follows the current culture's short date format: under en-US, 15 May 2024
        ' becomes 5/15/2024 00:00:00 AM.
        Return Value.ToShortDateString() & " 00:00:00 AM"
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal Name As String) As T
        ' Searches nested containers too and takes the first control with that name. No match
        ' throws IndexOutOfRangeException; a control of another type throws InvalidCastException.
        Return DirectCast(f.Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>Clicks the appointment window's toolbar button with that caption.</summary>
    Private Shared Sub ClickTool(ByVal f As Form, ByVal Caption As String)
        Dim tbr As ToolBar = Ctl(Of ToolBar)(f, "ToolBar1")
        ' First throws if no button has that caption, so a renamed button fails here rather than
        ' silently doing nothing.
        Dim btn As ToolBarButton = tbr.Buttons.Cast(Of ToolBarButton)().First(Function(b) b.Text = Caption)
        ' Raises the toolbar's ButtonClick through its protected OnButtonClick, found by
        ' reflection, with the button in the event arguments, as a click on it does.
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tbr, New Object() {New ToolBarButtonClickEventArgs(btn)})
    End Sub

    ''' <summary>Fills the appointment window's subject and times (half-hour slots).</summary>
    Private Shared Sub FillAppointment(ByVal f As Form, ByVal Subject As String, ByVal DateBegin As Date, ByVal DateEnd As Date)
        Ctl(Of TextBox)(f, "txtSubject").Text = Subject
        Ctl(Of DateTimePicker)(f, "dteStartDate").Value = DateBegin.Date
        ' There are two slots per hour, so the index is the hour times two, plus one for a time at
        ' or after the half hour. For example, 9:30 gives 19, and 9:15 gives 18 because minutes
        ' below 30 are dropped.
        Ctl(Of ComboBox)(f, "cmbStartHour").SelectedIndex = DateBegin.Hour * 2 + DateBegin.Minute \ 30
        Ctl(Of DateTimePicker)(f, "dteEndDate").Value = DateEnd.Date
        Ctl(Of ComboBox)(f, "cmbEndHour").SelectedIndex = DateEnd.Hour * 2 + DateEnd.Minute \ 30
    End Sub

    Private Shared Function Export(ByVal objViewer As CalendarViewer) As String
        Using ms As New MemoryStream, sw As New StreamWriter(ms)
            objViewer.ExportToFile(sw, False)
            ' The writer buffers, so without Flush the stream could still be empty or short when
            ' ToArray reads it.
            sw.Flush()
            ' StreamWriter on a stream writes UTF-8 without a byte order mark, so the decoded text
            ' has no leading mark and compares equal to another export.
            Return Encoding.UTF8.GetString(ms.ToArray())
        End Using
    End Function

#End Region

    ''' <summary>
    ''' Loads the shipped calendar folder itself, not a copy, and through a folder path rather than
    ''' a Config.dbcon file.
    ''' </summary>
    <Fact>
    Public Sub ShowCalendarLoadsTheShippedCalendarFolder()
        ' As btnShowCalendar_Click passes it: the program's folder & "\calendar".
        Dim objViewer As New CalendarViewer
        colViewers.Add(objViewer)
        objViewer.LoadCalendar(strProgramDir & "\calendar")
        Assert.True(objViewer.WasLoaded)
        ' The path is reported as stored, relative and with a backslash, whatever the platform.
        Assert.Equal("calendar\calendar.cpds", objViewer.DBCONFilePath)
    End Sub

    ''' <summary>
    ''' Each change is checked through a newly opened viewer, so it must have reached the database,
    ''' not just the viewer that made it.
    ''' </summary>
    <Fact>
    Public Sub AppointmentAddedEditedAndDeletedIsStoredAndReloaded()
        Dim objViewer As CalendarViewer = OpenViewer()
        Dim dteBegin As Date = dteDay.AddHours(9)
        Dim strLocationShown As String = ""

        Using New Dialogs(Function(f, t)
                              FillAppointment(f, "Dentist", dteBegin, dteBegin.AddMinutes(30))
                              Ctl(Of TextBox)(f, "txtLocation").Text = "Main St"
                              ' Checking Shared is what stores the appointment with the owner ALL,
                              ' which is asserted below.
                              CType(f.Controls.Find("ctlShared", True)(0), BriveVo.ctlCheckbox).Checked = True
                              ClickTool(f, "Save")
                              Return DialogResult.None
                          End Function)
            objViewer.DoAddAppointment()
        End Using
        With Find(OpenViewer(), "Subject = 'Dentist'")
            Assert.Equal(dteBegin, .DateBegin)
            Assert.Equal(dteBegin.AddMinutes(30), .DateEnd)
            Assert.Equal("Main St", .Location)
            Assert.Equal("ALL", .Owner)
        End With

        ' Selecting it first is what makes DoEditAppointment open this appointment.
        Find(objViewer, "Subject = 'Dentist'")
        Using New Dialogs(Function(f, t)
                              strLocationShown = Ctl(Of TextBox)(f, "txtLocation").Text
                              Ctl(Of TextBox)(f, "txtSubject").Text = "Dentist visit"
                              ClickTool(f, "Save")
                              Return DialogResult.None
                          End Function)
            objViewer.DoEditAppointment()
        End Using
        ' The edit window opened with the stored location, so the edit starts from the saved row.
        Assert.Equal("Main St", strLocationShown)
        ' Renaming replaced the old subject rather than adding a second row, and it left the start
        ' time as it was.
        Assert.Null(Find(OpenViewer(), "Subject = 'Dentist'"))
        Assert.Equal(dteBegin, Find(OpenViewer(), "Subject = 'Dentist visit'").DateBegin)

        Find(objViewer, "Subject = 'Dentist visit'")
        ' With the dialogs answered Yes the delete goes ahead. The search below, on a new viewer,
        ' shows the row is gone.
        Using New Dialogs(DialogResult.Yes)
            objViewer.DoDeleteAppointment()
        End Using
        Assert.Null(Find(OpenViewer(), "Subject = 'Dentist visit'"))
    End Sub

    <Fact>
    Public Sub SeriesYieldsItsOccurrencesAndOneCanBeChangedAlone()
        Dim objViewer As CalendarViewer = OpenViewer()
        Dim dteBegin As Date = dteDay.AddHours(9)
        Dim blnDatesLocked As Boolean
        Dim objReloaded As CalendarViewer

        ' A daily series that ends after three occurrences.
        Using New Dialogs(Function(f, t)
                              ' Both windows come to this handler. The recurrence window is told
                              ' apart by its form name; every other window is the appointment
                              ' window.
                              If f.Name = "frmRecurrence" Then
                                  Ctl(Of RadioButton)(f, "rbnDaily").Checked = True
                                  ' Daily and ending after three times, so the occurrences fall at
                                  ' dteBegin, one day later and two days later.
                                  Ctl(Of TextBox)(f, "txtTimes").Text = "3"
                                  Ctl(Of Button)(f, "btnSave").PerformClick()
                              Else
                                  FillAppointment(f, "Standup", dteBegin, dteBegin.AddMinutes(30))
                                  ' Posted with BeginInvoke so the clicks run after this handler
                                  ' returns, from the appointment window's own message loop. The
                                  ' recurrence window they open then reaches this handler as
                                  ' frmRecurrence.
                                  f.BeginInvoke(New MethodInvoker(Sub()
                                                                      ClickTool(f, "Recurrence")
                                                                      ClickTool(f, "Save")
                                                                  End Sub))
                              End If
                              Return DialogResult.None
                          End Function)
            objViewer.DoAddAppointment()
        End Using
        ' From two days ahead, the first match is the third occurrence, two days after the first.
        Assert.Equal(dteBegin.AddDays(2), Find(objViewer, "Subject = 'Standup' AND DateBegin >= '" & Stamp(dteDay.AddDays(2)) & "'").DateBegin)
        ' From three days ahead nothing matches, so the series really stopped after three.
        Assert.Null(Find(objViewer, "Subject = 'Standup' AND DateBegin >= '" & Stamp(dteDay.AddDays(3)) & "'"))

        ' The second occurrence alone gets a new subject; its dates stay locked.
        Find(objViewer, "Subject = 'Standup' AND DateBegin >= '" & Stamp(dteDay.AddDays(1)) & "'")
        ' The selection made above, from one day ahead, is the second occurrence.
        Using New Dialogs(Function(f, t)
                              If f.Name = "frmRecurrenceChoises" Then
                                  ' Chooses the single occurrence rather than the whole series.
                                  Ctl(Of RadioButton)(f, "rbnOccurrence").Checked = True
                                  Ctl(Of Button)(f, "btnOk").PerformClick()
                              Else
                                  ' Read before the edit: a disabled start date picker means the
                                  ' occurrence's dates cannot be changed here.
                                  blnDatesLocked = Not Ctl(Of DateTimePicker)(f, "dteStartDate").Enabled
                                  Ctl(Of TextBox)(f, "txtSubject").Text = "Standup moved"
                                  ClickTool(f, "Save")
                              End If
                              Return DialogResult.None
                          End Function)
            objViewer.DoEditAppointment()
        End Using
        Assert.True(blnDatesLocked)
        objReloaded = OpenViewer()
        ' The renamed occurrence kept its second-day start.
        Assert.Equal(dteBegin.AddDays(1), Find(objReloaded, "Subject = 'Standup moved'").DateBegin)
        ' The first occurrence kept the old subject and its start.
        Assert.Equal(dteBegin, Find(objReloaded, "Subject = 'Standup'").DateBegin)
        ' From one day ahead, the first Standup is now the third occurrence, since the second was
        ' renamed: two days after the first.
        Assert.Equal(dteBegin.AddDays(2), Find(objReloaded, "Subject = 'Standup' AND DateBegin >= '" & Stamp(dteDay.AddDays(1)) & "'").DateBegin)
    End Sub

    ''' <summary>
    ''' Three rows have the owners ALL, the current user and someone else. Each view mode is checked
    ''' by which subjects Find can still reach.
    ''' </summary>
    <Fact>
    Public Sub ViewsFilterByOwner()
        Dim objViewer As CalendarViewer
        Insert("Team lunch", dteDay.AddHours(12), "ALL")
        Insert("Gym", dteDay.AddHours(18), Environment.UserName)
        Insert("Their call", dteDay.AddHours(10), "someone else")
        objViewer = OpenViewer()

        For Each objCase As Tuple(Of CalendarViewer.ViewMode, String) In {
                Tuple.Create(CalendarViewer.ViewMode.vmAll, "Team lunch,Gym"),
                Tuple.Create(CalendarViewer.ViewMode.vmPrivate, "Gym"),
                Tuple.Create(CalendarViewer.ViewMode.vmShared, "Team lunch")}
            ' Find reloads without a mode, so these checks also require the mode set here to stay
            ' in effect across that reload.
            objViewer.ReloadAppointments(objCase.Item1)
            ' The subjects are joined in the fixed order of this list, so the expected text lists
            ' them in that order. The row owned by someone else shows in no mode.
            Assert.Equal(objCase.Item2, String.Join(",", {"Team lunch", "Gym", "Their call"}.Where(Function(s) Find(objViewer, "Subject = '" & s & "'") IsNot Nothing)))
        Next
    End Sub

    <Fact>
    Public Sub FindSelectsTheFirstMatchBySubjectAndDateRange()
        Insert("Budget review", dteDay.AddHours(10), "ALL")
        Insert("Budget review", dteDay.AddDays(7).AddHours(10), "ALL")
        Insert("Lunch", dteDay.AddDays(7).AddHours(12), "ALL")
        Dim objViewer As CalendarViewer = OpenViewer()

        ' Like with % matches by prefix. Of the two Budget review rows, the earlier one, at 10:00
        ' on dteDay, is selected.
        Assert.Equal(dteDay.AddHours(10), Find(objViewer, "Subject Like 'Bud%'").DateBegin)
        ' As the Find window writes a range: start on or after a day, end on or before another.
        Assert.Equal(dteDay.AddDays(7).AddHours(10), Find(objViewer, "DateBegin>='" & Stamp(dteDay.AddDays(1)) & "' AND DateEnd<='" & _
                     dteDay.AddDays(7).ToShortDateString() & "  11:59:59 PM' AND Subject Like 'Bud%'").DateBegin)
        ' Starting from eight days ahead leaves neither Budget review, since the later one is
        ' seven days ahead.
        Assert.Null(Find(objViewer, "DateBegin>='" & Stamp(dteDay.AddDays(8)) & "' AND Subject Like 'Bud%'"))
    End Sub

    <Fact>
    Public Sub ExportThenImportGivesTheSameAppointments()
        Dim objTarget As CalendarViewer
        Dim strExported As String
        ' A subject with a comma and quotes, and a text with a line break, exercise the export's
        ' quoting.
        Insert("Review, ""final""", dteDay.AddHours(9), Environment.UserName, "Line one" & vbCrLf & "line two")
        Insert("Call", dteDay.AddDays(1).AddHours(15), Environment.UserName)
        strExported = Export(OpenViewer())
        ' In the export the subject is wrapped in quotes with each inner quote doubled: Review,
        ' "final" appears as "Review, ""final""", which this VB literal spells with every quote
        ' doubled again.
        Assert.Contains("""Review, """"final""""""", strExported)

        ' Imports into a second, separate calendar copy.
        objTarget = OpenViewer(NewCalendar("copy"))
        objTarget.ImportFromFile(New StreamReader(New MemoryStream(Encoding.UTF8.GetBytes(strExported))))
        ' The import must match both in the viewer that imported it and, below, in a viewer
        ' reading the copy's database afresh.
        Assert.Equal(strExported, Export(objTarget))
        Assert.Equal(strExported, Export(OpenViewer(Path.Combine(strDir, "copy", "Config.dbcon"))))
    End Sub

    <Fact>
    Public Sub DueAppointmentRaisesItsReminderAndSnoozeRearmsIt()
        Dim objViewer As CalendarViewer = OpenViewer()
        ' The next half-hour slot more than two minutes ahead lies within a one-hour reminder.
        Dim dteBegin As Date = Date.Today.AddMinutes((CInt(Math.Floor((Now - Date.Today).TotalMinutes)) + 2) \ 30 * 30 + 30)
        Dim colShown As New List(Of String)
        Dim objApp As ElleNor.Calendar.Appointment
        Dim dtmWait As Date

        ' The sound cannot play here (no winmm.dll, no such file); the reminder shows all the same.
        objViewer.ReminderSoundFile = Path.Combine(strDir, "ding.wav")
        ' Reading Handle creates the viewer's window handle, which a control otherwise gets only
        ' once it is shown. The value itself is not used.
        Dim h As IntPtr = objViewer.Handle
        Using New Dialogs(Function(f, t)
                              If f.Name = "frmReminder" Then
                                  ' Each reminder shown is recorded by its subject. The first is
                                  ' snoozed and the second dismissed.
                                  colShown.Add(Ctl(Of Label)(f, "lblSubject").Text)
                                  ' Picks the first choice of the snooze list, which is read back
                                  ' below as 5 minutes.
                                  Ctl(Of ComboBox)(f, "cmbReminder").SelectedIndex = 0
                                  Ctl(Of Button)(f, If(colShown.Count = 1, "btnSnooze", "btnDismiss")).PerformClick()
                              Else
                                  ' With the start computed above: at 10:14, 614 minutes have
                                  ' passed, and (614 + 2) \ 30 * 30 + 30 = 630, so 10:30. At
                                  ' 10:28, (628 + 2) \ 30 * 30 + 30 = 660, so 11:00.
                                  FillAppointment(f, "Pay rent", dteBegin, dteBegin.AddMinutes(30))
                                  ' Switches the reminder on. The list choice below must give a
                                  ' lead time that already reaches the start, because the reminder
                                  ' is expected during the add itself.
                                  CType(f.Controls.Find("chkReminder", True)(0), BriveVo.ctlCheckbox).Checked = True
                                  Ctl(Of ComboBox)(f, "cmbReminder").SelectedIndex = 4
                                  ClickTool(f, "Save")
                              End If
                              Return DialogResult.None
                          End Function)
            objViewer.DoAddAppointment()
            ' The start lies within the reminder's lead, so the reminder has already been shown by
            ' the time DoAddAppointment returns.
            Assert.Equal({"Pay rent"}, colShown)

            ' Snoozed for 5 minutes: the reminder's timer runs again and shows it when it elapses.
            objApp = Find(objViewer, "Subject = 'Pay rent'")
            Assert.Equal(5, objApp.CurrentReminder)
            Assert.True(objApp.Timer.Enabled)
            ' Five minutes as a timer interval in milliseconds: 5 × 60000 = 300000.
            Assert.Equal(5 * 60000.0, objApp.Timer.Interval)
            ' Shortened to 100 ms so the test need not wait the five minutes.
            objApp.Timer.Interval = 100
            dtmWait = Now.AddSeconds(10)
            ' Pumps window messages with DoEvents while waiting for the second reminder, for at
            ' most ten seconds.
            Do While colShown.Count < 2 AndAlso Now < dtmWait
                Application.DoEvents()
            Loop
            ' Stopped so the shortened timer cannot show the reminder again after the test.
            objApp.Timer.Stop()
        End Using
        ' Shown exactly twice: once during the add and once when the snooze ran out.
        Assert.Equal({"Pay rent", "Pay rent"}, colShown)
        ' Shown and dismissed, it is stored as used: a new start does not show it again.
        Using objDialogs As New Dialogs(DialogResult.Cancel)
            ' A new viewer loading the stored row finds Reminder 0 and shows no reminder window
            ' while loading.
            Assert.Equal(0, Find(OpenViewer(), "Subject = 'Pay rent'").Reminder)
            Assert.DoesNotContain("Reminder", objDialogs.Texts)
        End Using
    End Sub

    ''' <summary>
    ''' The month is drawn onto an 850 by 1100 bitmap with 50-pixel margins on each side, so no
    ''' printer is needed. Fitting on one page means HasMorePages stays False.
    ''' </summary>
    <Fact>
    Public Sub PrintDrawsTheMonthOnOnePage()
        Insert("Dentist", Date.Today.AddHours(9), "ALL")
        Using bmp As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(bmp)
            Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(50, 50, 750, 1000), New Rectangle(0, 0, 850, 1100), Nothing)
            OpenViewer().PaintPrint(e)
            Assert.False(e.HasMorePages)
        End Using
    End Sub

    <Fact>
    Public Sub EditedTimesMustEndAfterTheStartAndLateTimesOpen()
        Dim objViewer As CalendarViewer = OpenViewer()
        Dim intEndShown As Integer = -1
        Insert("Call", dteDay.AddHours(9), "ALL")
        Insert("Late call", dteDay.AddHours(22).AddMinutes(50), "ALL")

        ' The same day, an end time before the start time is refused.
        Find(objViewer, "Subject = 'Call'")
        Using objDialogs As New Dialogs(Function(f, t)
                                            ' Only the appointment window is driven. Any other
                                            ' window the edit shows, such as the refusal message,
                                            ' is answered OK.
                                            If f.Name <> "frmScheduleAppoitment" Then Return DialogResult.OK
                                            ' Slot 16 is 8:00, before the 9:00 start on the same
                                            ' day.
                                            Ctl(Of ComboBox)(f, "cmbEndHour").SelectedIndex = 16
                                            ClickTool(f, "Save")
                                            ' Saving was refused, so the window is closed with
                                            ' Cancel and nothing is stored.
                                            Return DialogResult.Cancel
                                        End Function)
            objViewer.DoEditAppointment()
            Assert.Contains("End Date cannot be before Start Date", objDialogs.Texts)
        End Using
        ' The stored end is still Insert's one hour after 9:00.
        Assert.Equal(dteDay.AddHours(10), Find(OpenViewer(), "Subject = 'Call'").DateEnd)

        ' An end at 23:50 opens on the last half-hour slot.
        Find(objViewer, "Subject = 'Late call'")
        Using objDialogs As New Dialogs(Function(f, t)
                                            ' Records the end slot the window opened on, before
                                            ' closing it with Cancel.
                                            intEndShown = Ctl(Of ComboBox)(f, "cmbEndHour").SelectedIndex
                                            Return DialogResult.Cancel
                                        End Function)
            objViewer.DoEditAppointment()
            ' Only the appointment window appeared: opening a late time raises no message.
            Assert.Equal({"Appointment"}, objDialogs.Texts)
        End Using
        ' The end at 23:50 gives 23 * 2 + 50 \ 30 = 47, the last of the 48 half-hour slots.
        Assert.Equal(47, intEndShown)
    End Sub

    <Fact>
    Public Sub MonthlyRecurrenceReopensWithItsInterval()
        Dim objSaved As EvmeDor.clsContainer = Nothing
        ' Tests each of the two month types in turn. Type 2 is also checked for its week in month
        ' and weekday.
        For Each intType As Integer In {1, 2}
            Dim objInfo As New EvmeDor.clsContainer
            ' Each value is stored under the key at the same index of the list below: for instance
            ' 3L under EVERY_VALUE, 15L under DAY_IN_MONTH, and True under MONTHLY and DAY3.
            Dim arrValues() As Object = {False, False, True, 3L, "5", False, 2L, 15L, CLng(intType), 2L, False, False, False, True, False, False, False}
            For i As Integer = 0 To arrValues.Length - 1
                objInfo.Add(arrValues(i), {Recurrence.DAILY, Recurrence.WEEKLY, Recurrence.MONTHLY, Recurrence.EVERY_VALUE, Recurrence.END_VALUE, Recurrence.WEEK_DAY, Recurrence.WEEK_IN_MONTH, Recurrence.DAY_IN_MONTH,
                            Recurrence.MONTH_TYPE, Recurrence.END_TYPE, Recurrence.DAY0, Recurrence.DAY1, Recurrence.DAY2, Recurrence.DAY3, Recurrence.DAY4, Recurrence.DAY5, Recurrence.DAY6}(i))
            Next
            ' Opened on the stored pattern and saved as it is.
            Dim objRecurrence As New Recurrence
            ' OnClose hands back the container the window saved, which the checks below read.
            AddHandler objRecurrence.OnClose, Sub(Info) objSaved = Info
            objRecurrence.Init(Date.Today, objInfo)
            Using New Dialogs(Function(f, t)
                                  ' Saves at once without touching a control, so whatever is saved
                                  ' comes from what Init loaded.
                                  Ctl(Of Button)(f, "btnSave").PerformClick()
                                  Return DialogResult.None
                              End Function)
                objRecurrence.ShowDialog(Nothing)
            End Using
            ' Values are compared as boxed objects, so a Long 3 does not equal an Integer 3. Hence
            ' the Long expectations, and the CLng on the month type and, below, on the week in
            ' month.
            Assert.Equal({3L, CLng(intType), 15L}, {objSaved.Item(Recurrence.EVERY_VALUE), CLng(objSaved.Item(Recurrence.MONTH_TYPE)), objSaved.Item(Recurrence.DAY_IN_MONTH)})
            If intType = 2 Then Assert.Equal({2L, True}, {CLng(objSaved.Item(Recurrence.WEEK_IN_MONTH)), objSaved.Item(Recurrence.DAY3)})
        Next
    End Sub

    <Fact>
    Public Sub ReminderDaysAheadRunsItsTimerUntilItsPoint()
        ' Begins at 10:00 three days ahead with a 15-minute reminder, so the reminder point is
        ' 9:45 that day.
        Dim objApp As New ElleNor.Calendar.Appointment With {.DateBegin = Date.Today.AddDays(3).AddHours(10), .Reminder = 15}
        ' ActivateReminder counts whole minutes.
        Dim dblExpected As Double = (objApp.DateBegin.AddMinutes(-15) - Date.Today.AddMinutes(Math.Floor((Now - Date.Today).TotalMinutes))).TotalMilliseconds
        ' Example: at 14:20:40 the expectation counts from 14:20, leaving 2 days 19 h 25 min to
        ' the point, which is 242,700,000 ms.
        objApp.ActivateReminder()
        Try
            Assert.True(objApp.Timer.Enabled)
            ' The minute of slack below the expectation covers a minute boundary passing between
            ' computing it and ActivateReminder, which then counts from a later minute.
            Assert.InRange(objApp.Timer.Interval, dblExpected - 60000, dblExpected)
        Finally
            ' The timer is stopped even when an assertion fails, so it cannot fire during later
            ' tests.
            objApp.Timer.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub MonthCellsHoldTheirDaysAppointmentsInAnyCulture()
        ' The culture to restore after each pass.
        Dim objCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' May 2024 begins on a Wednesday: its cells run from Monday 29 April to Sunday 9 June.
        For Each strCulture As String In {objCulture.Name, "en-GB", "de-DE"}
            ' Runs under the current culture, then two whose date and time formats differ from
            ' en-US. The expected text below must hold in each.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(strCulture)
            Try
                Using objMonth As New OMMonthCalendar
                    ' A table built in memory, so the month is filled without a database.
                    objMonth.dtAppointments = New DataTable
                    With objMonth.dtAppointments
                        .Columns.Add("DateBegin", GetType(Date))
                        .Columns.Add("AllDay", GetType(Boolean))
                        .Columns.Add("Subject", GetType(String))
                        .Columns.Add("Location", GetType(String))
                        ' 28 April and 10 June fall just outside the 42 cells and must not appear,
                        ' while 29 April and 9 June are the first and last cells.
                        .Rows.Add(New Date(2024, 4, 28, 10, 0, 0), False, "Before", "A")
                        .Rows.Add(New Date(2024, 4, 29, 9, 0, 0), False, "First", "B")
                        .Rows.Add(New Date(2024, 5, 20, 14, 0, 0), True, "Mid", "C")
                        .Rows.Add(New Date(2024, 6, 9, 23, 0, 0), False, "Last", "D")
                        .Rows.Add(New Date(2024, 6, 10, 8, 0, 0), False, "After", "E")
                    End With
                    objMonth.StartDate = New Date(2024, 5, 15)
                    objMonth.LoadAppointments()
                    ' Cells are ordered by date and their list items flattened. An item reads
                    ' subject[location], then the time in 24-hour form or All Day, the same in
                    ' every culture tried.
                    Assert.Equal("04-29 First[B] 09:00:00, 05-20 Mid[C] All Day, 06-09 Last[D] 23:00:00", String.Join(", ",
                                 From d In objMonth.Controls.OfType(Of OMDayInMonth)() Order By d.DateOfDay
                                 From i In DirectCast(d.Controls.Find("lstAppointments", True)(0), ListView).Items.Cast(Of ListViewItem)()
                                 Select d.DateOfDay.ToString("MM-dd") & " " & i.Text & " " & i.SubItems(1).Text))
                End Using
            Finally
                ' Restored in Finally so a failing culture cannot leave the thread's culture
                ' changed for later tests.
                Threading.Thread.CurrentThread.CurrentCulture = objCulture
            End Try
        Next
    End Sub

End Class
