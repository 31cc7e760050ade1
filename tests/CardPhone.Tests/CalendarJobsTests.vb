Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>J20 to J23: the calendar panel as the main window's menus and toolbar reach it.</summary>
Public Class CalendarJobsTests
    ''' <summary>
    ''' Reaches protected and private instance members, which the toolbar's OnButtonClick and the
    ''' print document's OnPrintPage both are.
    ''' </summary>
    Private Const ANY As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    ''' <summary>
    ''' Accepts every window a click opens, for checks that only look at the texts the click shows.
    ''' </summary>
    Private Shared ReadOnly OK As Func(Of Form, String, DialogResult) = Function(f, t) DialogResult.OK
    ''' <summary>The windows Use answered.</summary>
    Private Shared ReadOnly Answered As New List(Of Form)

    ''' <summary>
    ''' Clicks a menu item or button of the main window, answering its windows (one the answer
    ''' fails on is cancelled); gives their texts.
    ''' </summary>
    Private Shared Function Use(b As Behind, Name As String, Answer As Func(Of Form, String, DialogResult)) As List(Of String)
        ' Each window handed to the answer is recorded in Answered before it is answered; an
        ' exception from the answer, such as Ctl finding no control of that name, cancels the
        ' window instead of escaping, so the click can still end and the asserts report what went
        ' wrong.
        Using d As New Dialogs(Function(f, t)
            Answered.Add(f)
            Try
                Return Answer(f, t)
            Catch ex As Exception
                Return DialogResult.Cancel
            End Try
        End Function)
            ' The click runs while the Dialogs object is still in force, so every window its
            ' handler opens is answered, and the texts are read before the Using disposes it.
            b.Click(Name)
            Return d.Texts
        End Using
    End Function

    ''' <summary>
    ''' Find with True searches the whole control tree, so controls nested in panels are found too;
    ''' the Object result is used late-bound to set Text, Value, Checked or SelectedIndex, and a
    ''' missing name throws on index 0 of the empty array.
    ''' </summary>
    Private Shared Function Ctl(f As Form, Name As String) As Object
        Return f.Controls.Find(Name, True)(0)
    End Function

    ''' <summary>Fills the appointment window, then clicks its toolbar buttons (Save).</summary>
    Private Shared Function Schedule(f As Form, Subject As String, DateBegin As Date, ParamArray Tools() As String) As DialogResult
        ' Read before the posted code below runs, so that code clicks this window's own toolbar.
        Dim tbr As ToolBar = Ctl(f, "ToolBar1")
        Ctl(f, "txtSubject").Text = Subject
        Ctl(f, "dteStartDate").Value = DateBegin.Date
        Ctl(f, "dteEndDate").Value = DateBegin.Date
        ' Both hour lists are indexed at twice the hour: for a begin at 9:00 the start index is 18
        ' and the end index 19, one entry later.
        Ctl(f, "cmbStartHour").SelectedIndex = DateBegin.Hour * 2
        Ctl(f, "cmbEndHour").SelectedIndex = DateBegin.Hour * 2 + 1
        ' Later, as Recurrence opens a window of its own.
        f.BeginInvoke(New MethodInvoker(Sub()
            ' With no tools named, Save alone is clicked; otherwise they are clicked in the given
            ' order, as "Recurrence" then "Save" in J21.
            For Each strTool As String In If(Tools.Length = 0, {"Save"}, Tools)
                ' Raises the toolbar's button-click event as a user's click would; First throws if
                ' no button carries that text.
                GetType(ToolBar).GetMethod("OnButtonClick", ANY).Invoke(tbr, {New ToolBarButtonClickEventArgs(tbr.Buttons.Cast(Of ToolBarButton)().First(Function(x) x.Text = strTool))})
            Next
            ' Not saved: closed all the same.
            If f.Visible Then f.DialogResult = DialogResult.Cancel
        End Sub))
        ' None leaves the window open, so the posted clicks decide how it ends.
        Return DialogResult.None
    End Function

    ''' <summary>Picks one of the occurrence-or-series choices.</summary>
    Private Shared Function Choose(f As Form, Choice As String) As DialogResult
        ' Choice names the radio button to tick, rbnSeries or rbnOccurrence.
        Ctl(f, Choice).Checked = True
        ' The window's own OK button handles the choice, so the answer itself gives None.
        Ctl(f, "btnOk").PerformClick()
        Return DialogResult.None
    End Function

    ''' <summary>
    ''' Opens a second connection on the calendar database of the copied folder for each call, so
    ''' the asserts read what the program stored, not what its views show.
    ''' </summary>
    Private Shared Function Rows(b As Behind, SQL As String, ParamArray Values() As Object) As DataTable
        Dim objConn As New DBConnector.clsDbConnector(Path.Combine(b.Folder, "calendar"))
        objConn.Connect()
        Dim objAdapter As New Data.OleDb.OleDbDataAdapter(SQL, objConn.Connection)
        For i As Integer = 0 To Values.Length - 1
            ' OleDb binds "?" placeholders by position, not by name, so Values must follow the
            ' order of the question marks.
            objAdapter.SelectCommand.Parameters.Add(New Data.OleDb.OleDbParameter("@p" & i, Values(i)))
        Next
        ' Also runs the INSERT of Insert below, which leaves the returned table empty.
        Rows = New DataTable
        objAdapter.Fill(Rows)
        objConn.CloseConnection()
    End Function

    ''' <summary>
    ''' The begin and end are 30 minutes apart, e.g. 10:00 to 10:30; Owner defaults to "ALL", the
    ''' value J21 reads back for a shared appointment.
    ''' </summary>
    Private Shared Sub Insert(b As Behind, Subject As String, DateBegin As Date, Optional Owner As String = "ALL", Optional Reminder As Integer = -1)
        Rows(b, "INSERT INTO appointments (Subject, Location, DateBegin, DateEnd, Owner, Reminder, Type) VALUES (?, 'Room 4', ?, ?, ?, ?, 'Business')", Subject, DateBegin, DateBegin.AddMinutes(30), Owner, Reminder)
    End Sub

    ''' <summary>The subjects of the week the calendar shows.</summary>
    Private Shared Function Shown(b As Behind) As String
        ' The week view is found by name inside CalendarViewer2; the subjects are sorted, so
        ' "Budget review,Gym" does not depend on the control's order.
        Dim ctlWeek As ComponentGo.Calendars.CalendarControl = b.Form.CalendarViewer2.Controls.Find("ctlCalendar", True)(0)
        Return String.Join(",", ctlWeek.Appointments.Cast(Of ComponentGo.Calendars.Appointment)().Select(Function(a) a.Subject).OrderBy(Function(s) s))
    End Function

    <Fact>
    Public Sub J20_ShowCalendarLoadsItsDatabaseAndTheMenusSwitchBothWays()
        Using b As New Behind
            Assert.False(b.Form.mnuAppointments.Visible Or b.Form.mnuFile_PrintCalendar.Visible)
            ' Empty: opening the calendar shows no window or message.
            Assert.Empty(Use(b, "btnShowCalendar", OK))
            ' Showing the calendar points it at the database in the calendar subfolder of the
            ' copied files.
            Assert.EndsWith("calendar\calendar.cpds", b.Form.CalendarViewer2.DBCONFilePath)
            Assert.True(b.Form.pnlCalendar.Dock = DockStyle.Fill And b.Form.mnuAppointments.Visible And b.Form.mnuFile_PrintCalendar.Visible)
            Assert.False(b.Form.mnuContact.Visible Or b.Form.mnuCards.Visible)
            Assert.Equal("All Appointments", b.Form.mnuView_All.Text)
            ' In calendar mode Add opens the appointment window, which is cancelled.
            Assert.Equal({"Appointment"}, Use(b, "btnAdd", Function(f, t) DialogResult.Cancel))

            ' The same menu item switches the panels both ways, as the asserts after each of the
            ' two clicks show.
            b.Click("mnuView_Panel")
            Assert.True(b.Form.pnlContacts.Dock = DockStyle.Fill And b.Form.mnuContact.Visible And b.Form.mnuCards.Visible)
            Assert.False(b.Form.mnuAppointments.Visible Or b.Form.mnuFile_PrintCalendar.Visible)
            Assert.Equal("All Contacts", b.Form.mnuView_All.Text)
            Assert.Equal({"Contact"}, Use(b, "btnAdd", Function(f, t) DialogResult.Cancel))

            b.Click("mnuView_Panel")
            Assert.True(b.Form.pnlCalendar.Dock = DockStyle.Fill And b.Form.mnuAppointments.Visible)
            ' The toolbar's contacts button goes back to the contacts panel as well.
            Use(b, "btnShowContacts", OK)
            Assert.True(b.Form.pnlContacts.Dock = DockStyle.Fill And b.Form.mnuContact.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub J21_AppointmentsMenuAndToolbarAddEditAndDeleteASharedColouredSeries()
        Using b As New Behind
            ' Answered is shared by all the tests, so it is emptied to hold only this one's
            ' windows.
            Answered.Clear()
            Dim dteBegin As Date = Date.Today.AddDays(3).AddHours(9)
            Dim drRow As DataRow
            ' One click from the contacts panel brings up the calendar.
            b.Click("mnuView_Panel")

            ' Shared, Business (its colour), a 30-minute reminder, daily three times.
            Use(b, "mnuAppointments_Add", Function(f, t)
                ' The same answer serves the appointment window and the recurrence window it
                ' opens, told apart by name.
                If f.Name = "frmRecurrence" Then
                    Ctl(f, "rbnDaily").Checked = True
                    Ctl(f, "txtTimes").Text = "3"
                    Ctl(f, "btnSave").PerformClick()
                    Return DialogResult.None
                End If
                Ctl(f, "ctlShared").Checked = True
                Ctl(f, "chkReminder").Checked = True
                ' Reminder entry 3 is stored as 30 minutes, as read back below.
                Ctl(f, "cmbReminder").SelectedIndex = 3
                Ctl(f, "ColoredComboBox1").Text = "Business"
                Return Schedule(f, "Standup", dteBegin, "Recurrence", "Save")
            End Function)
            ' Single: the three-day series is stored as one appointment row.
            drRow = Rows(b, "SELECT * FROM appointments").Rows.Cast(Of DataRow).Single()
            ' Business is stored with the ARGB value of LightSteelBlue as the row's BackColor.
            Assert.Equal({"Standup", "ALL", "Business", "30", CStr(Color.LightSteelBlue.ToArgb)}, {drRow("Subject"), drRow("Owner"), drRow("Type"), CStr(drRow("Reminder")), CStr(drRow("BackColor"))})
            Assert.Equal("3", Rows(b, "SELECT EndValue FROM recurrence WHERE RecurrenceID = ? AND Daily <> 0", drRow("RecurrenceID")).Rows(0)(0))

            ' Toolbar Edit of an occurrence, for the series.
            b.Form.CalendarViewer2.FindAppointment("Subject = 'Standup'")
            ' Edit first asks occurrence or series; for the series, Schedule renames it and clicks
            ' Save alone.
            Use(b, "btnEdit", Function(f, t) If(f.Name = "frmRecurrenceChoises", Choose(f, "rbnSeries"), Schedule(f, "Daily standup", dteBegin)))
            Assert.Equal("Daily standup", Rows(b, "SELECT Subject FROM appointments").Rows.Cast(Of DataRow).Single()(0))

            ' Menu Delete of the first occurrence alone.
            b.Form.CalendarViewer2.FindAppointment("Subject = 'Daily standup'")
            ' Deleting one occurrence only records an exception with that occurrence's begin, as
            ' the next two asserts show; the series row stays.
            Use(b, "mnuAppointments_Delete", Function(f, t) Choose(f, "rbnOccurrence"))
            Assert.Equal(dteBegin, CDate(Rows(b, "SELECT DateBegin FROM recurrenceexceptions WHERE RecurrenceID = ?", drRow("RecurrenceID")).Rows(0)(0)))
            Assert.Equal(1, Rows(b, "SELECT * FROM appointments").Rows.Count)

            ' Each window is disposed when done with, not left to the finalizer thread.
            Assert.Equal({"frmScheduleAppoitment", "frmRecurrence", "frmRecurrenceChoises", "frmScheduleAppoitment", "frmRecurrenceChoises"}, Answered.Select(Function(f) f.Name))
            Assert.True(Answered.All(Function(f) f.IsDisposed))
            ' After a forced collection and finalizer run, the following search must still find
            ' and select the renamed series.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            b.Form.CalendarViewer2.FindAppointment("Subject = 'Daily standup'")
            Assert.Equal("Daily standup", b.Form.CalendarViewer2.SelectedAppointment.Subject)
        End Using
    End Sub

    <Fact>
    Public Sub J22_DueAppointmentPopsItsReminderWithTheSettingsSoundWhenTheCalendarOpens()
        Using b As New Behind
            Answered.Clear()
            Dim strSound As String = Path.Combine(b.Folder, "ding.wav"), strIni As String = Path.Combine(b.Folder, "settings.ini")
            Dim strShown As String = Nothing, blnPlayed As Boolean
            ' Today's midnight plus whole elapsed minutes plus 10: at 14:07:40 the begin is
            ' 14:17:00; owned by the current user with a 15-minute reminder, it is due as soon as
            ' the calendar opens.
            Insert(b, "Pay rent", Date.Today.AddMinutes(Math.Floor((Now - Date.Today).TotalMinutes) + 10), Environment.UserName, 15)
            File.WriteAllText(strIni, File.ReadAllText(strIni).Replace("ReminderSound=", "ReminderSound=" & strSound))
            ' Reloaded so the controller's settings object holds the pipe's path as the reminder
            ' sound.
            b.Settings.LoadSetting(strIni)
            ' A pipe as the sound file: its writer ends once the sound is read.
            Process.Start("mkfifo", """" & strSound & """").WaitForExit()
            ' The writer blocks until something opens the pipe to read, so its exit shows the
            ' sound file was read.
            Using objWriter As Process = Process.Start("sh", "-c ""echo > '" & strSound & "'""")
                ' Opening the calendar panel pops the reminder, which the answer reads and
                ' dismisses.
                Use(b, "mnuView_Panel", Function(f, t)
                    strShown = Ctl(f, "lblSubject").Text
                    Ctl(f, "btnDismiss").PerformClick()
                    Return DialogResult.None
                End Function)
                ' Waits at most two seconds; a writer still blocked is killed so it does not
                ' outlive the test.
                blnPlayed = objWriter.WaitForExit(2000)
                If Not blnPlayed Then objWriter.Kill()
            End Using
            Assert.Equal("Pay rent", strShown)
            Assert.True(Answered.Single().IsDisposed)
            Assert.True(blnPlayed)
            ' Dismissing the reminder stores 0 as its Reminder.
            Assert.Equal(0, CInt(Rows(b, "SELECT Reminder FROM appointments").Rows(0)(0)))
        End Using
    End Sub

    <Fact>
    Public Sub J23_ViewMenuShowsAllPrivateOrSharedAppointmentsAndFindsOne()
        Using b As New Behind
            Dim strFind As String = "Budget"
            ' strFind is captured, not copied, so setting it to "Their" below changes the second
            ' search.
            Dim Answer As Func(Of Form, String, DialogResult) = Function(f, t)
                If f.Name <> "frmFind" Then Return DialogResult.OK
                Ctl(f, "CtlDataEntry1").Fields(2).Text = strFind
                Ctl(f, "btnRun").PerformClick()
                Return DialogResult.None
            End Function
            Insert(b, "Budget review", Date.Today.AddHours(12))
            Insert(b, "Gym", Date.Today.AddHours(18), Environment.UserName)
            ' An owner neither "ALL" nor the current user: the asserts below find it in none of
            ' the three views.
            Insert(b, "Their call", Date.Today.AddHours(10), "someone else")
            b.Click("mnuView_Panel")
            b.Click("mnuView_Private")
            Assert.Equal("Gym", Shown(b))
            b.Click("mnuView_Shared")
            Assert.Equal("Budget review", Shown(b))
            b.Click("mnuView_All")
            ' All shows the shared and the user's own appointments together.
            Assert.Equal("Budget review,Gym", Shown(b))

            Assert.Equal({"Find"}, Use(b, "mnuView_Find", Answer))
            Assert.Equal("Budget review", b.Form.CalendarViewer2.SelectedAppointment.Subject)
            strFind = "Their"
            ' "Their call" is not among the loaded appointments, so the search ends with the
            ' no-match message.
            Assert.Equal({"Find", "No match appointment was found"}, Use(b, "btnFind", Answer))
        End Using
    End Sub

    <Fact>
    Public Sub J23_ToolsMenusExportImportBackUpAndRestoreAppointments()
        Using b As New Behind
            Dim strAll As String = Path.Combine(b.Folder, "all.csv"), strOne As String = Path.Combine(b.Folder, "one.csv"), strBackup As String = Path.Combine(b.Folder, "backup.cpds")
            Insert(b, "Budget review", Date.Today.AddHours(10))
            Insert(b, "Lunch", Date.Today.AddHours(12))
            b.Click("mnuView_Panel")
            ' Exporting one appointment needs a selection; with none, only the message appears.
            Assert.Equal({"You must select an appointment first"}, Use(b, "mnuToolsExport_CFI", OK))

            Assert.Equal({"Save As", "Export Completed"}, Use(b, "mnuToolsExport_Contacts", Dialogs.FileAs(strAll)))
            ' Importing the full export adds a second copy of each appointment, hence each subject
            ' twice below.
            Use(b, "mnuToolsImport_File", Dialogs.FileAs(strAll))
            Assert.Equal("Budget review,Budget review,Lunch,Lunch", Shown(b))
            b.Form.CalendarViewer2.FindAppointment("Subject = 'Lunch'")
            Use(b, "mnuToolsExport_CFI", Dialogs.FileAs(strOne))
            ' Columns are alphabetical and every value is quoted; the dates are built with CStr,
            ' so the expected line follows the running culture as the export does.
            Assert.Equal({"AllDay,BackColor,DateBegin,DateEnd,Location,Reminder,Subject,Text,Type", String.Format("""False"",""Color [A=255, R=255, G=255, B=255]"",""{0}"",""{1}"",""Room 4"",""-1"",""Lunch"","""",""Business""", CStr(Date.Today.AddHours(12)), CStr(Date.Today.AddHours(12.5)))}, File.ReadAllLines(strOne))

            ' Backed up before "Call" is added, so the restore below brings back the four
            ' appointments without it and points the calendar at the backup file.
            Assert.Equal({"Save As"}, Use(b, "mnuTools_Backup", Dialogs.FileAs(strBackup)))
            Insert(b, "Call", Date.Today.AddHours(15))
            b.Click("mnuView_All")
            Assert.Equal({"Open"}, Use(b, "mnuTools_Restore", Dialogs.FileAs(strBackup)))
            Assert.Equal("Budget review,Budget review,Lunch,Lunch", Shown(b))
            Assert.Equal(strBackup, b.Form.CalendarViewer2.DBCONFilePath)
        End Using
    End Sub

    <Fact>
    Public Sub J23_PrintCalendarPreviewsTheMonthPrint()
        Using b As New Behind
            Dim objPreview As PrintPreviewDialog = Nothing
            ' Draws onto an 850 by 1100 bitmap with 50-pixel margins and returns its PNG bytes, so
            ' two drawings compare byte for byte.
            Dim Page = Function(Draw As Action(Of Printing.PrintPageEventArgs)) As Byte()
                Using bmp As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(bmp), ms As New MemoryStream
                    Draw(New Printing.PrintPageEventArgs(g, New Rectangle(50, 50, 750, 1000), New Rectangle(0, 0, 850, 1100), Nothing))
                    bmp.Save(ms, Imaging.ImageFormat.Png)
                    Return ms.ToArray()
                End Using
            End Function
            Insert(b, "Budget review", Date.Today.AddHours(10))
            b.Click("mnuView_Panel")
            Use(b, "mnuFile_PrintCalendar", Function(f, t)
                ' Keeps the preview dialog to reach the document it previews.
                If TypeOf f Is PrintPreviewDialog Then objPreview = f
                Return DialogResult.OK
            End Function)
            ' No printer here: the preview's page is drawn as the print system would draw it.
            Assert.Equal(Page(AddressOf b.Form.CalendarViewer2.PaintPrint), Page(Sub(e) GetType(Printing.PrintDocument).GetMethod("OnPrintPage", ANY).Invoke(objPreview.Document, {e})))
        End Using
    End Sub

    <Fact>
    Public Sub J23_MailOfTheSelectedAppointmentReachesTheSmtpServerFilledIn()
        Using b As New Behind
            Dim strMails As String = Path.Combine(b.Folder, "mails"), strMessage As String
            ' The server gets "0" and the folder it writes its .eml files to; its port is read
            ' from its first output line.
            Dim objStart As New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SmtpServer.exe"), "0 """ & strMails & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Insert(b, "Budget review", Date.Today.AddHours(10))
            b.Click("mnuView_Panel")
            Assert.Equal({"you must select an appointment."}, Use(b, "mnuContact_Email", OK))

            b.Form.CalendarViewer2.FindAppointment("Subject = 'Budget review'")
            Using objServer As Process = Process.Start(objStart)
                ' "Listening on 127.0.0.1:<port>, ..."
                b.Settings.SMTPServer = "127.0.0.1:" & objServer.StandardOutput.ReadLine().Split(":"c, ","c)(1)
                b.Settings.FromAddress = "calendar@example.org"
                Assert.Empty(Use(b, "mnuContact_Email", OK))
                ' The mail window is opened without a modal loop, so it is found among the open
                ' forms; Single fails if there is none or more than one.
                Dim objMailer As Form = Application.OpenForms.OfType(Of CalleRa.clsMailer)().Single()
                objMailer.Controls("txtTo").Text = "ann@example.org"
                ' Message boxes raised while sending are answered OK.
                Using New Dialogs(OK)
                    CType(objMailer.Controls("btnSend"), Button).PerformClick()
                End Using
                objServer.Kill()
            End Using
            strMessage = File.ReadAllText(Directory.GetFiles(strMails, "*.eml").Single())
            Assert.Contains("calendar@example.org", strMessage)
            ' The body lines are joined with CRLF, and the date uses the default Date-to-String
            ' conversion.
            Assert.Contains("Subject: Budget review" & vbCrLf & "Location: Room 4" & vbCrLf & "Date and time: " & Date.Today.AddHours(10) & vbCrLf & "Type: Business", strMessage)
        End Using
    End Sub
End Class
