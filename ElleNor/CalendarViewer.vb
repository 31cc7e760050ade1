Imports System.IO
Imports System.Data.OleDb
Imports CalvoRa.ExceptionHandler

''' <summary>
''' The calendar panel: a week of appointments, chosen by a date above it, read from the calendar
''' database (calendar/Config.dbcon). Appointments are added and edited through AppointmentSchedular;
''' a stored series (Recurrence) shows as its occurrences, and the reminders due within a day are
''' armed.
''' </summary>
Public Class CalendarViewer

    Public Enum ViewMode
        vmAll = 1
        vmPrivate = 2
        vmShared = 3
    End Enum

    Public Enum AppointmentMode
        amAdd = 1
        amEdit = 2
        amEditOccurrence = 3
        amDelete = 4
    End Enum

#Region " Constants "
    Private Const APPLICATION_NAME As String = "CalendarViewer"
    Private Const CLASS_NAME As String = "CalendarViewer"
    Private Const CALENDAR_CAPTION As String = "Calendar"
    ''' <summary>The Owner of a shared appointment; a private one holds its user's name.</summary>
    Private Const SHARED_OWNER As String = "ALL"

    Private Shared ReadOnly arrAppointmentFields() As String = {"Subject", "Location", "Text", "DateBegin", "DateEnd", "AllDay", "BackColor", "Reminder", "Type", "Owner", "RecurrenceID"}
    ''' <summary>Sunday to Saturday, as DayOfWeek counts them.</summary>
    Private Shared ReadOnly arrDayKeys() As String = {Recurrence.DAY0, Recurrence.DAY1, Recurrence.DAY2, Recurrence.DAY3, Recurrence.DAY4, Recurrence.DAY5, Recurrence.DAY6}
    ''' <summary>The columns of the recurrence table, named by the keys Recurrence writes.</summary>
    Private Shared ReadOnly arrRecurrenceKeys() As String = New String() {Recurrence.DAILY, Recurrence.WEEKLY, Recurrence.MONTHLY, Recurrence.EVERY_VALUE, Recurrence.END_VALUE, Recurrence.WEEK_DAY, Recurrence.WEEK_IN_MONTH, Recurrence.DAY_IN_MONTH, Recurrence.MONTH_TYPE, Recurrence.END_TYPE}.Concat(arrDayKeys).ToArray()
#End Region

#Region " Private Properties "
    Private objConn As DBConnector.clsDbConnector
    Private objGeneral As New DBConnector.clsGeneral
    Private m_blnWasLoaded As Boolean
    Private m_strFolder As String = ""
    Private m_strSoundFile As String = ""
    Private m_enmView As ViewMode = ViewMode.vmAll
    ''' <summary>One appointment per stored row of the current view; a series is its first occurrence.</summary>
    Private m_colStored As New List(Of Calendar.Appointment)
    ''' <summary>The occurrences changed alone or deleted, by OccurrenceKey.</summary>
    Private m_colExceptions As New HashSet(Of String)
    ''' <summary>The appointments whose reminder is armed, by ItemKey; they stand for their rows while shown.</summary>
    Private m_colArmed As New Dictionary(Of String, Calendar.Appointment)
    Private WithEvents objSchedular As AppointmentSchedular
    Private m_objEditing As Calendar.Appointment
    Private m_enmEditMode As AppointmentMode
    Private m_dteOccurrence As Date
    Private m_blnSaved As Boolean
    Private objMonth As OMMonthCalendar
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ShowDate(Date.Today)
    End Sub

#Region " Public Properties "

    ' Outside calendar parts a form may link to the viewer; the viewer draws with its own control.
    Public Property CalendarAuditTrail As System.ComponentModel.Component
    Public Property CalendarControl As System.ComponentModel.Component
    Public Property CalendarDisplay As System.ComponentModel.Component
    Public Property CalendarFind As System.ComponentModel.Component
    Public Property CalendarNavigator As System.ComponentModel.Component
    Public Property CalendarReminders As System.ComponentModel.Component

    Public ReadOnly Property WasLoaded() As Boolean
        Get
            Return m_blnWasLoaded
        End Get
    End Property

    ''' <summary>
    ''' The DataSource of the calendar's Config.dbcon, as written there (by default
    ''' calendar\calendar.cpds).
    ''' </summary>
    Public ReadOnly Property DBCONFilePath() As String
        Get
            Return objConn.DataSource
        End Get
    End Property

    Public WriteOnly Property ReminderSoundFile() As String
        Set(ByVal Value As String)
            m_strSoundFile = Value
            For Each objApp As Calendar.Appointment In m_colStored.Concat(m_colArmed.Values)
                objApp.SoundFile = Value
            Next
        End Set
    End Property

    Public ReadOnly Property SelectedAppointment() As Calendar.Appointment
        Get
            Return CType(ctlCalendar.SelectedAppointment, Calendar.Appointment)
        End Get
    End Property

    Public ReadOnly Property IsAppointmentSelected() As Boolean
        Get
            Return Not ctlCalendar.SelectedAppointment Is Nothing
        End Get
    End Property

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Opens the calendar database named by Config.dbcon: Path is that file or its folder.
    ''' </summary>
    Public Sub LoadCalendar(ByVal Path As String)
        Try
            If Not objConn Is Nothing Then objConn.CloseConnection()
            objConn = New DBConnector.clsDbConnector(Path)
            objConn.Connect()
            ' The icons the appointments draw lie beside Config.dbcon.
            If Path.IndexOf("Config.dbcon") > 0 Then
                m_strFolder = IO.Path.GetDirectoryName(Path)
            Else
                m_strFolder = Path
            End If
            ReloadAppointments()
            m_blnWasLoaded = True
            tmrReminders.Start()
        Catch ex As Exception
            LogError(ex, APPLICATION_NAME, CLASS_NAME, "LoadCalendar")
            Throw
        End Try
    End Sub

    Public Sub ReloadAppointments()
        ReloadAppointments(m_enmView)
    End Sub

    ''' <summary>
    ''' Reads the appointments of the view again: vmAll gives the shared ones and the user's own,
    ''' vmPrivate the user's own, vmShared the shared ones.
    ''' </summary>
    Public Sub ReloadAppointments(ByVal Mode As ViewMode)
        Dim dtRows As DataTable
        Dim dtRecurrence As DataTable

        m_enmView = Mode
        Select Case Mode
            Case ViewMode.vmPrivate
                dtRows = GetTable("SELECT * FROM appointments WHERE Owner = ?", Environment.UserName)
            Case ViewMode.vmShared
                dtRows = GetTable("SELECT * FROM appointments WHERE Owner = ?", SHARED_OWNER)
            Case Else
                dtRows = GetTable("SELECT * FROM appointments WHERE Owner = ? OR Owner = ?", SHARED_OWNER, Environment.UserName)
        End Select
        dtRecurrence = GetTable("SELECT * FROM recurrence")

        m_colExceptions.Clear()
        For Each drException As DataRow In GetTable("SELECT RecurrenceID, DateBegin FROM recurrenceexceptions").Rows
            m_colExceptions.Add(OccurrenceKey(objGeneral.DBValueToLong(drException("RecurrenceID")), objGeneral.DBValueToDate(drException("DateBegin"))))
        Next

        m_colStored.Clear()
        For Each drRow As DataRow In dtRows.Rows
            Dim objApp As New Calendar.Appointment
            With objApp
                .AppointmentID = objGeneral.DBValueToLong(drRow("AppointmentID"))
                .Subject = objGeneral.DBValueToStr(drRow("Subject"))
                .Location = objGeneral.DBValueToStr(drRow("Location"))
                .Text = objGeneral.DBValueToStr(drRow("Text"))
                .DateBegin = objGeneral.DBValueToDate(drRow("DateBegin"))
                .DateEnd = objGeneral.DBValueToDate(drRow("DateEnd"))
                .AllDay = objGeneral.DBValueToBool(drRow("AllDay"))
                .BackColor = Color.FromArgb(CInt(objGeneral.DBValueToLong(drRow("BackColor"))))
                .Reminder = CInt(objGeneral.DBValueToLong(drRow("Reminder")))
                .Type = objGeneral.DBValueToStr(drRow("Type"))
                .Owner = objGeneral.DBValueToStr(drRow("Owner"))
                .RecurrenceID = objGeneral.DBValueToLong(drRow("RecurrenceID"))
                .RecurrenceInfo = GetRecurrenceInfo(dtRecurrence, .RecurrenceID)
                .DBCONPath = m_strFolder
                .SoundFile = m_strSoundFile
            End With
            AddHandler objApp.OnSetReminder, AddressOf Appointment_OnSetReminder
            m_colStored.Add(objApp)
        Next

        ArmReminders()
        ShowAppointments()
    End Sub

    Public Sub DoAddAppointment()
        Dim objApp As New Calendar.Appointment
        Try
            With objApp
                ' The day chosen above the calendar, at the next whole hour.
                .DateBegin = dtpDate.Value.Date.AddHours(Now.Hour + 1)
                .DateEnd = .DateBegin.AddHours(1)
                .Owner = Environment.UserName
                .DBCONPath = m_strFolder
                .SoundFile = m_strSoundFile
            End With
            OpenSchedular(objApp, AppointmentMode.amAdd)
        Catch ex As Exception
            LogError(ex, APPLICATION_NAME, CLASS_NAME, "DoAddAppointment")
            ShowError("Could not add an appointment", CALENDAR_CAPTION)
        End Try
    End Sub

    Public Sub DoEditAppointment()
        EditAppointment()
    End Sub

    ''' <summary>
    ''' Opens the selected appointment; for one of a series, asks first whether to change this
    ''' occurrence alone or the whole series.
    ''' </summary>
    Public Sub EditAppointment()
        Dim objApp As Calendar.Appointment = SelectedAppointment
        Try
            If objApp Is Nothing Then
                MsgBox("You must select an appointment first", MsgBoxStyle.Exclamation, CALENDAR_CAPTION)
                Exit Sub
            End If
            If objApp.RecurrenceInfo Is Nothing Then
                OpenSchedular(objApp.Clone(), AppointmentMode.amEdit)
            Else
                Select Case AskOccurrenceOrSeries(AppointmentMode.amEdit)
                    Case RecurrenceChoises.ReturnValue.rvOccurrence
                        m_dteOccurrence = objApp.DateBegin
                        OpenSchedular(objApp.Clone(), AppointmentMode.amEditOccurrence)
                    Case RecurrenceChoises.ReturnValue.rvSeries
                        OpenSchedular(m_colStored.Find(Function(a) a.AppointmentID = objApp.AppointmentID).Clone(), AppointmentMode.amEdit)
                End Select
            End If
        Catch ex As Exception
            LogError(ex, APPLICATION_NAME, CLASS_NAME, "EditAppointment")
            ShowError("Could not open this appointment", CALENDAR_CAPTION)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected appointment after asking; for one of a series, this occurrence alone
    ''' or the whole series.
    ''' </summary>
    Public Sub DoDeleteAppointment()
        Dim objApp As Calendar.Appointment = SelectedAppointment
        Try
            If objApp Is Nothing Then
                MsgBox("You must select an appointment first", MsgBoxStyle.Exclamation, CALENDAR_CAPTION)
                Exit Sub
            End If
            If objApp.RecurrenceInfo Is Nothing Then
                If MsgBox("Delete the appointment '" & objApp.Subject & "'?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, CALENDAR_CAPTION) <> MsgBoxResult.Yes Then Exit Sub
                DeleteRows(objApp)
            Else
                Select Case AskOccurrenceOrSeries(AppointmentMode.amDelete)
                    Case RecurrenceChoises.ReturnValue.rvOccurrence
                        Execute("INSERT INTO recurrenceexceptions (RecurrenceID, DateBegin) VALUES (?, ?)", objApp.RecurrenceID, objApp.DateBegin)
                    Case RecurrenceChoises.ReturnValue.rvSeries
                        DeleteRows(objApp)
                    Case Else
                        Exit Sub
                End Select
            End If
            Disarm(objApp.AppointmentID)
            ReloadAppointments()
        Catch ex As Exception
            LogError(ex, APPLICATION_NAME, CLASS_NAME, "DoDeleteAppointment")
            ShowError("Could not delete this appointment", CALENDAR_CAPTION)
        End Try
    End Sub

    ''' <summary>
    ''' Shows and selects the earliest appointment or occurrence that matches Filter, a row filter
    ''' on DateBegin, DateEnd, Subject, Location, Text, Type and Owner. Occurrences are searched up
    ''' to a year past the last stored date or today.
    ''' </summary>
    Public Sub FindAppointment(ByVal Filter As String)
        Dim colApps As New List(Of Calendar.Appointment)
        Dim dvFind As DataView

        If m_colStored.Count > 0 Then
            colApps = GetAppointmentsBetween(m_colStored.Min(Function(a) a.DateBegin).Date, _
                                             New Date() {m_colStored.Max(Function(a) a.DateEnd), Now}.Max().Date.AddYears(1))
        End If
        dvFind = ToTable(colApps).DefaultView
        dvFind.RowFilter = Filter
        dvFind.Sort = "DateBegin"
        If dvFind.Count = 0 Then
            MsgBox("No match appointment was found", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Find")
            Exit Sub
        End If

        Dim strKey As String = ItemKey(colApps(CInt(dvFind(0)("Index"))))
        ShowDate(colApps(CInt(dvFind(0)("Index"))).DateBegin)
        With ctlCalendar
            .SelectedAppointment = .Appointments.Cast(Of Calendar.Appointment)().FirstOrDefault(Function(a) ItemKey(a) = strKey)
            .ScrollToTime(.SelectedAppointment.DateBegin.TimeOfDay)
        End With
    End Sub

    ''' <summary>
    ''' Writes a header and one line per appointment of the view (or the selected one alone), the
    ''' fields in Appointment.ToArray's order, each quoted.
    ''' </summary>
    Public Sub ExportToFile(ByVal Writer As StreamWriter, ByVal SelectedOnly As Boolean)
        Dim colApps As IEnumerable(Of Calendar.Appointment) = m_colStored
        If SelectedOnly Then colApps = New Calendar.Appointment() {SelectedAppointment}

        Writer.WriteLine("AllDay,BackColor,DateBegin,DateEnd,Location,Reminder,Subject,Text,Type")
        For Each objApp As Calendar.Appointment In colApps
            Writer.WriteLine(String.Join(",", objApp.ToArray().Select(Function(o) """" & CStr(o).Replace("""", """""") & """")))
        Next
    End Sub

    ''' <summary>
    ''' Adds the appointments of a file ExportToFile wrote, as the user's own.
    ''' </summary>
    Public Sub ImportFromFile(ByVal Reader As StreamReader)
        Dim arrFields() As String

        Using objParser As New FileIO.TextFieldParser(Reader)
            objParser.SetDelimiters(",")
            objParser.HasFieldsEnclosedInQuotes = True
            ' The header line.
            objParser.ReadFields()
            Do While Not objParser.EndOfData
                arrFields = objParser.ReadFields()
                Dim objApp As New Calendar.Appointment
                With objApp
                    .AllDay = CBool(arrFields(0))
                    .BackColor = ParseColor(arrFields(1))
                    .DateBegin = CDate(arrFields(2))
                    .DateEnd = CDate(arrFields(3))
                    .Location = arrFields(4)
                    .Reminder = CInt(arrFields(5))
                    .Subject = arrFields(6)
                    .Text = arrFields(7)
                    .Type = arrFields(8)
                    .Owner = Environment.UserName
                End With
                InsertAppointment(objApp)
            Loop
        End Using
        ReloadAppointments()
    End Sub

    ''' <summary>
    ''' Prints the month of the chosen day, with its appointments, as a month calendar.
    ''' </summary>
    Public Sub PaintPrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim dteMonth As Date = dtpDate.Value.Date
        ' The month calendar's 42 cells start on the Monday on or before the 1st.
        Dim dteFirst As Date = dteMonth.AddDays(1 - dteMonth.Day)
        dteFirst = dteFirst.AddDays(-((dteFirst.DayOfWeek + 6) Mod 7))

        ' One month calendar serves every page of a print job, since it carries the job's state.
        If objMonth Is Nothing Then objMonth = New OMMonthCalendar
        With objMonth
            ' Print measures a column's right edge (margin included) against the margin width, so
            ' this width keeps the month on one page.
            .Width = e.MarginBounds.Width - e.MarginBounds.X
            .dtAppointments = ToTable(GetAppointmentsBetween(dteFirst, dteFirst.AddDays(42)).FindAll(Function(a) a.DateBegin >= dteFirst))
            .StartDate = dteMonth
            .LoadAppointments()
            .Print(e)
        End With
    End Sub

#End Region

#Region " Private Methods - Data "

    ''' <summary>The values bind to the statement's ? marks in their order.</summary>
    Private Sub AddParameters(ByVal objCmd As OleDbCommand, ByVal Values() As Object)
        For i As Integer = 0 To Values.Length - 1
            objCmd.Parameters.Add(New OleDbParameter("@p" & i, Values(i)))
        Next
    End Sub

    Private Function GetTable(ByVal SQL As String, ByVal ParamArray Values() As Object) As DataTable
        Dim dtTable As New DataTable
        Dim objAdapter As New OleDbDataAdapter(SQL, objConn.Connection)
        AddParameters(objAdapter.SelectCommand, Values)
        objAdapter.Fill(dtTable)
        Return dtTable
    End Function

    Private Sub Execute(ByVal SQL As String, ByVal ParamArray Values() As Object)
        Dim objCmd As New OleDbCommand(SQL, objConn.Connection)
        AddParameters(objCmd, Values)
        objCmd.ExecuteNonQuery()
    End Sub

    Private Function AppointmentValues(ByVal objApp As Calendar.Appointment) As Object()
        With objApp
            Return New Object() {.Subject, .Location, .Text, .DateBegin, .DateEnd, .AllDay, .BackColor.ToArgb, .Reminder, .Type, .Owner, .RecurrenceID}
        End With
    End Function

    Private Sub InsertAppointment(ByVal objApp As Calendar.Appointment)
        Execute("INSERT INTO appointments (" & String.Join(", ", arrAppointmentFields) & ") VALUES (" & _
                String.Join(", ", arrAppointmentFields.Select(Function(f) "?")) & ")", AppointmentValues(objApp))
        objApp.AppointmentID = objGeneral.DBValueToLong(GetTable("SELECT MAX(AppointmentID) FROM appointments").Rows(0)(0))
    End Sub

    ''' <summary>
    ''' Stores the appointment's recurrence, if it has one: a new row, or its own row again.
    ''' </summary>
    Private Sub SaveRecurrence(ByVal objApp As Calendar.Appointment)
        If objApp.RecurrenceInfo Is Nothing Then Exit Sub
        Dim arrValues() As Object = arrRecurrenceKeys.Select(Function(k) objApp.RecurrenceInfo.Item(k)).ToArray()
        If objApp.RecurrenceID > 0 Then
            Execute("UPDATE recurrence SET " & String.Join(" = ?, ", arrRecurrenceKeys) & " = ? WHERE RecurrenceID = ?", _
                    arrValues.Concat(New Object() {objApp.RecurrenceID}).ToArray())
        Else
            Execute("INSERT INTO recurrence (" & String.Join(", ", arrRecurrenceKeys) & ") VALUES (" & _
                    String.Join(", ", arrRecurrenceKeys.Select(Function(k) "?")) & ")", arrValues)
            objApp.RecurrenceID = objGeneral.DBValueToLong(GetTable("SELECT MAX(RecurrenceID) FROM recurrence").Rows(0)(0))
        End If
    End Sub

    ''' <summary>
    ''' Stores the appointment AppointmentSchedular has just written back, by the mode it was
    ''' opened in. An occurrence changed alone leaves its series and is stored as an appointment of
    ''' its own.
    ''' </summary>
    Private Sub SaveAppointment()
        Dim objApp As Calendar.Appointment = m_objEditing
        Disarm(objApp.AppointmentID)
        Select Case m_enmEditMode
            Case AppointmentMode.amEditOccurrence
                Execute("INSERT INTO recurrenceexceptions (RecurrenceID, DateBegin) VALUES (?, ?)", objApp.RecurrenceID, m_dteOccurrence)
                objApp.RecurrenceID = 0
                objApp.RecurrenceInfo = Nothing
                InsertAppointment(objApp)
            Case AppointmentMode.amAdd
                SaveRecurrence(objApp)
                InsertAppointment(objApp)
            Case Else
                SaveRecurrence(objApp)
                Execute("UPDATE appointments SET " & String.Join(" = ?, ", arrAppointmentFields) & " = ? WHERE AppointmentID = ?", _
                        AppointmentValues(objApp).Concat(New Object() {objApp.AppointmentID}).ToArray())
        End Select
    End Sub

    Private Sub DeleteRows(ByVal objApp As Calendar.Appointment)
        Execute("DELETE FROM appointments WHERE AppointmentID = ?", objApp.AppointmentID)
        If objApp.RecurrenceID > 0 Then
            Execute("DELETE FROM recurrence WHERE RecurrenceID = ?", objApp.RecurrenceID)
            Execute("DELETE FROM recurrenceexceptions WHERE RecurrenceID = ?", objApp.RecurrenceID)
        End If
    End Sub

    ''' <summary>
    ''' The recurrence row as Recurrence reads it: True/False flags, whole numbers and the end
    ''' value as text; Nothing when the appointment has none.
    ''' </summary>
    Private Function GetRecurrenceInfo(ByVal dtRecurrence As DataTable, ByVal RecurrenceID As Long) As EvmeDor.clsContainer
        Dim objInfo As EvmeDor.clsContainer
        Dim drRow As DataRow = dtRecurrence.Rows.Cast(Of DataRow)().FirstOrDefault(Function(r) objGeneral.DBValueToLong(r("RecurrenceID")) = RecurrenceID)
        If RecurrenceID = 0 OrElse drRow Is Nothing Then Return Nothing

        objInfo = New EvmeDor.clsContainer
        For Each strKey As String In arrRecurrenceKeys
            Select Case strKey
                Case Recurrence.END_VALUE
                    objInfo.Add(objGeneral.DBValueToStr(drRow(strKey)), strKey)
                Case Recurrence.EVERY_VALUE, Recurrence.WEEK_IN_MONTH, Recurrence.DAY_IN_MONTH, Recurrence.MONTH_TYPE, Recurrence.END_TYPE
                    objInfo.Add(objGeneral.DBValueToLong(drRow(strKey)), strKey)
                Case Else
                    objInfo.Add(objGeneral.DBValueToBool(drRow(strKey)), strKey)
            End Select
        Next
        Return objInfo
    End Function

    ''' <summary>
    ''' BackColor is exported as Color.ToString gives it: "Color [Name]" or "Color [A=a, R=r, G=g, B=b]".
    ''' </summary>
    Private Function ParseColor(ByVal Text As String) As Color
        Dim strInner As String = Text.Replace("Color [", "").TrimEnd("]"c)
        If strInner.Contains("=") Then
            Dim arrParts() As Integer = strInner.Split(","c).Select(Function(p) CInt(p.Split("="c)(1))).ToArray()
            Return Color.FromArgb(arrParts(0), arrParts(1), arrParts(2), arrParts(3))
        End If
        Return Color.FromName(strInner)
    End Function

#End Region

#Region " Private Methods - Occurrences "

    Private Function ItemKey(ByVal objApp As Calendar.Appointment) As String
        Return objApp.AppointmentID & "|" & objApp.DateBegin.Ticks
    End Function

    Private Function OccurrenceKey(ByVal RecurrenceID As Long, ByVal DateBegin As Date) As String
        Return RecurrenceID & "|" & DateBegin.Ticks
    End Function

    ''' <summary>
    ''' The appointments and occurrences that begin before dteTo and end on or after dteFrom; an
    ''' armed one stands for its row.
    ''' </summary>
    Private Function GetAppointmentsBetween(ByVal dteFrom As Date, ByVal dteTo As Date) As List(Of Calendar.Appointment)
        Dim colApps As New List(Of Calendar.Appointment)
        For Each objApp As Calendar.Appointment In m_colStored
            If Not objApp.RecurrenceInfo Is Nothing Then
                colApps.AddRange(GetOccurrences(objApp, dteFrom, dteTo))
            ElseIf objApp.DateBegin < dteTo AndAlso objApp.DateEnd >= dteFrom Then
                colApps.Add(objApp)
            End If
        Next
        Return colApps.Select(Function(a) If(m_colArmed.ContainsKey(ItemKey(a)), m_colArmed(ItemKey(a)), a)).ToList()
    End Function

    ''' <summary>
    ''' The series' occurrences within dteFrom..dteTo, each a copy with its own dates. Occurrences
    ''' changed alone or deleted are left out, but still count towards an "End After" number.
    ''' </summary>
    Private Function GetOccurrences(ByVal objSeries As Calendar.Appointment, ByVal dteFrom As Date, ByVal dteTo As Date) As List(Of Calendar.Appointment)
        Dim colApps As New List(Of Calendar.Appointment)
        Dim objInfo As EvmeDor.clsContainer = objSeries.RecurrenceInfo
        Dim tsLength As TimeSpan = objSeries.DateEnd - objSeries.DateBegin
        Dim dteDay As Date = objSeries.DateBegin.Date
        Dim dteLast As Date = Date.MaxValue.Date
        Dim lngCount As Long = Long.MaxValue
        Dim lngFound As Long

        ' END_TYPE 1 ends by a date, any other after a number of occurrences.
        If CLng(objInfo.Item(Recurrence.END_TYPE)) = 1 Then
            dteLast = Date.Parse(CStr(objInfo.Item(Recurrence.END_VALUE))).Date
        Else
            lngCount = CLng(objInfo.Item(Recurrence.END_VALUE))
        End If

        Do While dteDay <= dteLast AndAlso lngFound < lngCount AndAlso dteDay < dteTo
            If IsOccurrenceDay(objInfo, objSeries.DateBegin.Date, dteDay) Then
                lngFound += 1
                Dim dteBegin As Date = dteDay.Add(objSeries.DateBegin.TimeOfDay)
                If dteBegin.Add(tsLength) >= dteFrom AndAlso Not m_colExceptions.Contains(OccurrenceKey(objSeries.RecurrenceID, dteBegin)) Then
                    Dim objApp As Calendar.Appointment = objSeries.Clone()
                    objApp.DateBegin = dteBegin
                    objApp.DateEnd = dteBegin.Add(tsLength)
                    colApps.Add(objApp)
                End If
            End If
            dteDay = dteDay.AddDays(1)
        Loop
        Return colApps
    End Function

    ''' <summary>
    ''' Whether a series begun on dteStart falls on dteDay: daily every n days or on weekdays;
    ''' weekly every n weeks (from Sunday) on the flagged days; monthly every n months on a day of the
    ''' month (the last day where the month is shorter) or on the flagged day of a week (First to
    ''' Fourth, or Last).
    ''' </summary>
    Private Function IsOccurrenceDay(ByVal objInfo As EvmeDor.clsContainer, ByVal dteStart As Date, ByVal dteDay As Date) As Boolean
        Dim lngEvery As Long = Math.Max(1L, CLng(objInfo.Item(Recurrence.EVERY_VALUE)))
        Dim blnDayFlag As Boolean = CBool(objInfo.Item(arrDayKeys(dteDay.DayOfWeek)))
        Dim intWeek As Integer

        If CBool(objInfo.Item(Recurrence.DAILY)) Then
            If CBool(objInfo.Item(Recurrence.WEEK_DAY)) Then Return dteDay.DayOfWeek <> DayOfWeek.Saturday AndAlso dteDay.DayOfWeek <> DayOfWeek.Sunday
            Return (dteDay - dteStart).Days Mod lngEvery = 0
        ElseIf CBool(objInfo.Item(Recurrence.WEEKLY)) Then
            Return blnDayFlag AndAlso ((dteDay - dteStart.AddDays(-dteStart.DayOfWeek)).Days \ 7) Mod lngEvery = 0
        End If

        If ((dteDay.Year - dteStart.Year) * 12 + dteDay.Month - dteStart.Month) Mod lngEvery <> 0 Then Return False
        If CLng(objInfo.Item(Recurrence.MONTH_TYPE)) = 1 Then
            Return dteDay.Day = Math.Min(CInt(objInfo.Item(Recurrence.DAY_IN_MONTH)), Date.DaysInMonth(dteDay.Year, dteDay.Month))
        End If
        intWeek = Math.Max(0, CInt(objInfo.Item(Recurrence.WEEK_IN_MONTH)))
        If intWeek = 4 Then Return blnDayFlag AndAlso dteDay.AddDays(7).Month <> dteDay.Month
        Return blnDayFlag AndAlso (dteDay.Day - 1) \ 7 = intWeek
    End Function

    ''' <summary>
    ''' The appointments as rows (DateBegin, DateEnd, AllDay, Subject, Location, Text, Type, Owner),
    ''' each with its Index in the list.
    ''' </summary>
    Private Function ToTable(ByVal colApps As List(Of Calendar.Appointment)) As DataTable
        Dim dtApps As New DataTable("appointments")
        With dtApps.Columns
            .Add("Index", GetType(Integer))
            .Add("DateBegin", GetType(Date))
            .Add("DateEnd", GetType(Date))
            .Add("AllDay", GetType(Boolean))
            .Add("Subject", GetType(String))
            .Add("Location", GetType(String))
            .Add("Text", GetType(String))
            .Add("Type", GetType(String))
            .Add("Owner", GetType(String))
        End With
        For i As Integer = 0 To colApps.Count - 1
            With colApps(i)
                dtApps.Rows.Add(i, .DateBegin, .DateEnd, .AllDay, .Subject, .Location, .Text, .Type, .Owner)
            End With
        Next
        Return dtApps
    End Function

#End Region

#Region " Private Methods - Display and Reminders "

    ''' <summary>
    ''' Shows the week (from Monday) holding the date.
    ''' </summary>
    Private Sub ShowDate(ByVal Value As Date)
        If dtpDate.Value.Date <> Value.Date Then dtpDate.Value = Value.Date
        ctlCalendar.StartDate = Value.Date.AddDays(-((Value.DayOfWeek + 6) Mod 7))
        ShowAppointments()
    End Sub

    Private Sub ShowAppointments()
        With ctlCalendar
            .Appointments.Clear()
            For Each objApp As Calendar.Appointment In GetAppointmentsBetween(.StartDate, .StartDate.AddDays(.Days))
                .Appointments.Add(objApp)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Arms the reminders of the appointments that begin within a day; tmrReminders arms the later
    ''' ones as they come near. A past occurrence of a series is not reminded.
    ''' </summary>
    Private Sub ArmReminders()
        For Each objApp As Calendar.Appointment In GetAppointmentsBetween(Date.Today, Now.AddDays(1))
            If objApp.Reminder > 0 AndAlso objApp.DateBegin >= Date.Today AndAlso objApp.DateBegin < Now.AddDays(1) _
               AndAlso (objApp.RecurrenceInfo Is Nothing OrElse objApp.DateBegin > Now) AndAlso Not m_colArmed.ContainsKey(ItemKey(objApp)) Then
                m_colArmed.Add(ItemKey(objApp), objApp)
                objApp.ActivateReminder()
                If Not objApp.Timer Is Nothing Then
                    ' Elapsed (and a snooze's) then runs on this control's thread.
                    objApp.Timer.SynchronizingObject = Me
                    ' A reminder shown at once has used its lead time (Reminder is 0 then).
                    If objApp.Reminder > 0 Then objApp.Timer.Start()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stops the armed reminders of a stored appointment, so that its stored state is armed anew.
    ''' </summary>
    Private Sub Disarm(ByVal AppointmentID As Long)
        For Each objPair As KeyValuePair(Of String, Calendar.Appointment) In m_colArmed.Where(Function(p) p.Value.AppointmentID = AppointmentID).ToList()
            If Not objPair.Value.Timer Is Nothing Then objPair.Value.Timer.Stop()
            m_colArmed.Remove(objPair.Key)
        Next
    End Sub

    Private Function AskOccurrenceOrSeries(ByVal Mode As AppointmentMode) As RecurrenceChoises.ReturnValue
        Dim objChoises As New RecurrenceChoises
        objChoises.Init()
        objChoises.CurrentMode = Mode
        objChoises.Show(FindForm())
        Return objChoises.DialogReturnValue
    End Function

    Private Sub OpenSchedular(ByVal objApp As Calendar.Appointment, ByVal Mode As AppointmentMode)
        m_objEditing = objApp
        m_enmEditMode = Mode
        m_blnSaved = False
        objSchedular = New AppointmentSchedular
        With objSchedular
            .Init()
            .CurrentAppointment = objApp
            .CurrentMode = Mode
            .Show(FindForm())
        End With
        If m_blnSaved Then ReloadAppointments()
    End Sub

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Raised inside AppointmentSchedular's save; an error here is reported there and keeps the
    ''' dialog open.
    ''' </summary>
    Private Sub objSchedular_OnBeforeClose() Handles objSchedular.OnBeforeClose
        SaveAppointment()
        m_blnSaved = True
    End Sub

    ''' <summary>
    ''' A reminder shown, dismissed or snoozed is stored for an appointment of its own row; an
    ''' occurrence shares its series' row and keeps the change in memory.
    ''' </summary>
    Private Sub Appointment_OnSetReminder(ByVal Appointment As Calendar.Appointment)
        Try
            If Appointment.RecurrenceInfo Is Nothing AndAlso Appointment.AppointmentID > 0 Then
                Execute("UPDATE appointments SET Reminder = ? WHERE AppointmentID = ?", Appointment.Reminder, Appointment.AppointmentID)
            End If
            ctlCalendar.Invalidate()
        Catch ex As Exception
            LogError(ex, APPLICATION_NAME, CLASS_NAME, "Appointment_OnSetReminder")
        End Try
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpDate.ValueChanged
        ShowDate(dtpDate.Value)
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrevious.Click
        ShowDate(dtpDate.Value.AddDays(-7))
    End Sub

    Private Sub btnToday_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnToday.Click
        ShowDate(Date.Today)
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        ShowDate(dtpDate.Value.AddDays(7))
    End Sub

    Private Sub ctlCalendar_AppointmentDoubleClick(ByVal Appointment As ComponentGo.Calendars.Appointment) Handles ctlCalendar.AppointmentDoubleClick
        EditAppointment()
    End Sub

    Private Sub tmrReminders_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrReminders.Tick
        Try
            ArmReminders()
        Catch ex As Exception
            LogError(ex, APPLICATION_NAME, CLASS_NAME, "tmrReminders_Tick")
        End Try
    End Sub

#End Region

End Class
