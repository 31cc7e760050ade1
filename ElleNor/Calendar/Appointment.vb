' Extends the calendar control's appointment with reminder scheduling, icon painting and a flat
' export of its fields. ActivateReminder turns the minutes-before value in Reminder into a
' Timers.Timer countdown to DateBegin, or shows the reminder at once when that moment has passed.
' The timer's Elapsed handler and direct calls both go through ShowReminder, which opens a
' Reminder window, plays the optional sound and raises OnSetReminder. The window's dismiss and
' snooze events then reset the counters or rearm the same timer, and Paint reads Owner,
' RecurrenceID and CurrentReminder to choose which icons, loaded from the DBCONPath folder, to
' draw.
Imports System.Runtime.InteropServices
Imports System.Timers
Imports System.Threading
Imports System.Drawing.Drawing2D
Namespace Calendar
    Public Class Appointment
        Inherits ComponentGo.Calendars.Appointment


        ''' <summary>
        ''' Bound to the ANSI entry point of the Windows multimedia library; ShowReminder passes it
        ''' a file path and flag bits.
        ''' </summary>
        <DllImport("winmm.dll", EntryPoint:="sndPlaySoundA", _
            ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
        Private Shared Function PlaySound( _
            ByVal lpszSoundName As String, _
            ByVal uFlags As Integer) As Integer
        End Function


        Private Const SND_SYNC As Integer = &H0 'play synchronously (default)
        Private Const SND_NODEFAULT As Integer = &H2 'don't play default sound
        ''' <summary>
        ''' Raised each time the reminder state changes (shown, dismissed or snoozed), always after
        ''' both counters have been updated.
        ''' </summary>
        Public Event OnSetReminder(ByVal Appointment As Appointment)
        Private WithEvents objReminder As Reminder
        Private WithEvents m_objTimer As Timers.Timer
        Private m_SelectedColor As Color = Color.White
        Private m_Type As String = "None"
        ''' <summary>
        ''' Minutes before DateBegin at which to remind: -1 means no reminder, and 0 marks one
        ''' already shown, dismissed or snoozed. ActivateReminder acts only on values above zero.
        ''' </summary>
        Private m_intReminder As Integer = -1
        ''' <summary>
        ''' Minutes shown to the user: time left to the start after ActivateReminder, the snooze
        ''' length after a snooze, 0 after dismissal, -1 when the start had passed. Paint draws the
        ''' reminder icon only while this is above zero.
        ''' </summary>
        Private m_intCurrentReminder As Integer = -1
        Private m_lngAppointmentID As Long
        Private m_strOwner As String
        Private m_RecurrenceInfo As EvmeDor.clsContainer
        Private m_lngRecurrenceID As Long
        ''' <summary>
        ''' Folder holding the KEY06, Shared and Reminder icon files that Paint loads on every draw;
        ''' it must be set through DBCONPath before those icons can appear.
        ''' </summary>
        Private m_strDBCONPath As String
        Private m_strSoundFile As String
        Private Const APPLICATION_NAME As String = "CalendarViewer"
        Private Const CLASS_NAME As String = "Appointment"
        ''' <summary>
        ''' Milliseconds per minute, the unit Timers.Timer.Interval expects.
        ''' </summary>
        Private Const TICKS_IN_MINUTE As Long = 60000
        Public WriteOnly Property SoundFile() As String

            Set(ByVal Value As String)
                m_strSoundFile = Value
            End Set
        End Property


        Public Overrides Sub Paint(ByVal grp As Graphics)
            MyBase.Paint(grp)
            Dim intRect As Integer
            Dim img As Icon
            Try
                ' Nothing extra is drawn unless the appointment is shared with everyone, recurs,
                ' or has a pending reminder.
                If Owner = "ALL" Or RecurrenceID > 0 Or CurrentReminder > 0 Then


                    ' An appointment spanning several days or columns comes back as several
                    ' rectangles, and each one gets its own icons.
                    Dim objRect() As Rectangle = calendar.GetAppointmentRectangle(Me)
                    For intRect = 0 To objRect.Length - 1
                        Dim strSize As SizeF
                        Dim rctIcon As Rectangle
                        Dim rct As Rectangle = objRect(intRect)
                        ' For a selected timed appointment, 6 pixels come off the top of the first
                        ' rectangle and the bottom of the last, so the icons sit inside that
                        ' trimmed area.
                        If Not AllDay AndAlso Selected Then
                            If intRect = 0 Then
                                rct.Y = rct.Y + 6
                                rct.Height = rct.Height - 6
                            End If
                            If intRect = objRect.Length - 1 Then
                                rct.Height = rct.Height - 6
                            End If

                        End If
                        rct.X = rct.X + 6
                        rct.Width = rct.Width - 6
                        rct.Inflate(-2, -2)
                        strSize = grp.MeasureString(Subject & Location & Text, calendar.Font)
                        ' Icons are drawn only when the text leaves more than 80 pixels free, so a
                        ' narrow rectangle shows text alone.
                        If strSize.Width + 80 < rct.Width Then
                            rctIcon = rct
                            rctIcon.Width = 20
                            ' Icons start 55 pixels left of the right edge and each present one
                            ' takes the next slot: with Right at 300, recurrence lands at 245,
                            ' shared at 265 and reminder at 287; absent icons leave no gap.
                            rctIcon.X = rct.Right - 55
                            If RecurrenceID > 0 Then
                                img = New Icon(m_strDBCONPath & "\KEY06.ICO")
                                grp.DrawIconUnstretched(New Icon(img, 15, 15), rctIcon)
                                rctIcon.X = rctIcon.X + 20
                            End If
                            If Owner = "ALL" Then
                                img = New Icon(m_strDBCONPath & "\Shared.ico")
                                grp.DrawIconUnstretched(New Icon(img, 15, 15), rctIcon)
                                rctIcon.X = rctIcon.X + 22
                            End If

                            If CurrentReminder > 0 Then
                                img = New Icon(m_strDBCONPath & "\Reminder.ico")
                                grp.DrawIconUnstretched(New Icon(img, 15, 15), rctIcon)

                            End If

                        End If
                    Next
                End If
            Catch ex As Exception
                ' Drawing errors are logged and swallowed, so one bad appointment does not stop
                ' the calendar from painting.
                CalvoRa.ExceptionHandler.LogError(ex, APPLICATION_NAME, CLASS_NAME, "Paint")
            End Try



        End Sub

        ''' <summary>
        ''' Copies the fields this class adds on top of the base clone; assigning Reminder also sets
        ''' the copy's CurrentReminder, and the sound path comes from the field because SoundFile is
        ''' write-only.
        ''' </summary>
        Public Shadows Function Clone() As Appointment
            Clone = MyBase.Clone()
            With Me
                Clone.BackColor = .BackColor
                Clone.BusyColor = .BusyColor
                Clone.Reminder = .Reminder
                Clone.RecurrenceID = .RecurrenceID
                Clone.RecurrenceInfo = .RecurrenceInfo
                Clone.Type = .Type
                Clone.SoundFile = m_strSoundFile
            End With

        End Function
        Public Sub ActivateReminder()
            Try
                If m_intReminder > 0 Then
                    Dim objDate As Date
                    Dim decTo As Double
                    Dim decFrom As Double
                    objDate = DateBegin
                    m_intCurrentReminder = m_intReminder
                    ' The running countdown is stopped before a new timer replaces it, so the old
                    ' one does not also fire.
                    If Not m_objTimer Is Nothing Then m_objTimer.Stop()
                    m_objTimer = New Timers.Timer
                    ' Both times are milliseconds from midnight built from hours and minutes only,
                    ' so seconds are ignored.
                    decFrom = (Now.Hour * TICKS_IN_MINUTE * 60) + (Now.Minute * TICKS_IN_MINUTE)
                    decTo = ((objDate.Hour * TICKS_IN_MINUTE * 60) + (objDate.Minute * TICKS_IN_MINUTE))
                    If objDate.Date.CompareTo(Now.Date) = 1 Then

                        ' Adds the whole days (86,400,000 ms each) when the start falls on a later
                        ' date.
                        decTo = decTo + objDate.Date.Subtract(Now.Date).TotalMilliseconds
                    End If

                    ' Example: now 9:00 and a start at 10:30 the same day give 32,400,000 and
                    ' 37,800,000, a gap of 5,400,000 ms, so CurrentReminder becomes 90. With
                    ' Reminder 15 the timer is set to 4,500,000 ms and fires at 10:15; with
                    ' Reminder 120 the remainder is negative and the reminder shows at once; a
                    ' remainder of exactly zero starts nothing.
                    decTo = decTo - decFrom
                    If decTo > 0 Then
                        m_intCurrentReminder = decTo / TICKS_IN_MINUTE
                        decTo = decTo - (m_intReminder * TICKS_IN_MINUTE)
                        If decTo < 0 Then
                            ShowReminder()
                        ElseIf decTo > 0 Then
                            m_objTimer.Interval = decTo
                            m_objTimer.Start()
                        End If
                    Else
                        ' A start at or before now clears both counters and shows the reminder
                        ' immediately; ShowReminder then leaves Reminder at 0.
                        m_intCurrentReminder = -1
                        m_intReminder = -1
                        ShowReminder()
                    End If

                End If
            Catch ex As Exception
                Throw ex
            End Try

        End Sub
        Public ReadOnly Property CurrentReminder() As Integer
            Get

                Return m_intCurrentReminder
            End Get
        End Property
        Public ReadOnly Property Timer() As System.Timers.Timer

            Get
                Return m_objTimer
            End Get

        End Property
        Friend WriteOnly Property DBCONPath() As String

            Set(ByVal Value As String)
                m_strDBCONPath = Value
            End Set
        End Property
        Public Property RecurrenceInfo() As EvmeDor.clsContainer
            Get

                Return m_RecurrenceInfo
            End Get
            Set(ByVal Value As EvmeDor.clsContainer)
                m_RecurrenceInfo = Value
            End Set
        End Property
        ''' <summary>
        ''' Shadows the base reminder; setting it also resets CurrentReminder, which
        ''' ActivateReminder later recomputes.
        ''' </summary>
        Public Shadows Property Reminder() As Integer
            Get

                Return m_intReminder
            End Get
            Set(ByVal Value As Integer)
                m_intReminder = Value
                m_intCurrentReminder = Value
            End Set
        End Property
        Public Property RecurrenceID() As Long
            Get
                Return m_lngRecurrenceID
            End Get
            Set(ByVal Value As Long)
                m_lngRecurrenceID = Value

            End Set
        End Property
        Public Property AppointmentID() As Long
            Get
                Return m_lngAppointmentID
            End Get
            Set(ByVal Value As Long)
                m_lngAppointmentID = Value
            End Set
        End Property
        Public Property SelectedColor() As Color
            Get
                Return m_SelectedColor
            End Get
            Set(ByVal Value As Color)
                m_SelectedColor = Value
            End Set
        End Property
        Public Shadows Property Type() As String
            Get
                Return m_Type
            End Get
            Set(ByVal Value As String)
                m_Type = Value
            End Set
        End Property
        Public Property Owner() As String
            Get
                Return m_strOwner
            End Get
            Set(ByVal Value As String)
                m_strOwner = Value
            End Set
        End Property

        Public Function ToArray() As Object()
            ' Nine values in a fixed order, so each slot's meaning comes only from its index and
            ' reordering changes what readers of the array get.
            Dim objFields(8) As Object
            objFields(0) = AllDay
            ' The colour is kept as Color.ToString text such as "Color [White]", not as a numeric
            ' value.
            objFields(1) = BackColor.ToString
            objFields(2) = DateBegin
            objFields(3) = DateEnd
            objFields(4) = Location
            objFields(5) = Reminder
            objFields(6) = Subject
            objFields(7) = Text
            objFields(8) = Type

            Return objFields

        End Function

        Public Sub ShowReminder()
            objReminder = New Reminder
            With objReminder
                .Init()
                .Appointment = Me
                ' Reminder drops to 0 before OnSetReminder fires, so listeners already see the
                ' reminder as consumed.
                m_intReminder = 0
                RaiseEvent OnSetReminder(Me)
                If m_strSoundFile <> "" Then

                    Try
                        ' Without the asynchronous flag the call blocks until the sound ends, so
                        ' the window appears only afterwards.
                        PlaySound(m_strSoundFile, SND_NODEFAULT)
                    Catch ex As DllNotFoundException
                        ' winmm.dll is Windows' own; elsewhere the sound plays through SoundPlayer.
                        Try
                            Call New Media.SoundPlayer(m_strSoundFile).PlaySync()
                        Catch exSound As Exception
                            ' As with SND_NODEFAULT, a sound that cannot play stays silent.
                        End Try
                    End Try

                End If
                .Show()
            End With
        End Sub

        Private Sub m_objTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles m_objTimer.Elapsed
            ' Disabled first because Timers.Timer repeats by default; this stops the reminder
            ' reopening every interval until a snooze rearms it.
            m_objTimer.Enabled = False
            m_objTimer.Stop()
            ShowReminder()

        End Sub
        Private Sub objReminder_OnDismiss() Handles objReminder.OnDismiss
            ' Dismissal zeroes both counters, which removes the reminder icon on the next paint.
            m_intReminder = 0
            m_intCurrentReminder = 0
            RaiseEvent OnSetReminder(Me)
        End Sub

        Private Sub objReminder_OnSnooze(ByVal Minutes As Integer) Handles objReminder.OnSnooze

            ' Reuses the countdown timer: a 5-minute snooze gives 300,000 ms, after which Elapsed
            ' calls ShowReminder again.
            m_objTimer.Interval = Minutes * TICKS_IN_MINUTE
            m_objTimer.Enabled = True
            m_objTimer.Start()
            ' CurrentReminder holds the snooze length so Paint keeps the reminder icon while
            ' Reminder stays 0.
            m_intCurrentReminder = Minutes
            m_intReminder = 0
            RaiseEvent OnSetReminder(Me)
        End Sub
    End Class


End Namespace
