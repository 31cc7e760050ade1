' A stand-in for the ComponentGo.Calendars calendar control so the program runs here: a plain control
' that shows a run of days, lays out their appointments and draws each through its Appointment.Paint.

Imports System.Collections.ObjectModel

''' <summary>
''' Shows Days days from StartDate as columns: a caption row, a band of all-day entries and a
''' scrolling grid of half-hour slots. A click selects the appointment under the mouse and a
''' double-click on one raises AppointmentDoubleClick.
''' </summary>
Public Class CalendarControl
    Inherits Control

    Private Const HEADER_HEIGHT As Integer = 20
    ''' <summary>The height of one all-day row and of one half-hour slot.</summary>
    Private Const ROW_HEIGHT As Integer = 20
    Private Const TIME_WIDTH As Integer = 44

    Public Event SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event AppointmentDoubleClick(ByVal Appointment As Appointment)

    Private ReadOnly m_colAppointments As AppointmentCollection
    Private WithEvents vsbTime As New VScrollBar
    Private m_dteStart As Date = Date.Today
    Private m_intDays As Integer = 7
    Private m_objSelected As Appointment
    Private m_objLayout As Dictionary(Of Appointment, Rectangle())
    Private m_intGridTop As Integer = HEADER_HEIGHT + ROW_HEIGHT

    Public Sub New()
        m_colAppointments = New AppointmentCollection(Me)
        DoubleBuffered = True
        BackColor = Color.White
        vsbTime.Maximum = 48 * ROW_HEIGHT
        vsbTime.SmallChange = ROW_HEIGHT
        Controls.Add(vsbTime)
        ' Opens on 08:00.
        vsbTime.Value = 16 * ROW_HEIGHT
    End Sub

    Public ReadOnly Property Appointments() As AppointmentCollection
        Get
            Return m_colAppointments
        End Get
    End Property

    ''' <summary>The first day shown (its time of day is dropped).</summary>
    Public Property StartDate() As Date
        Get
            Return m_dteStart
        End Get
        Set(ByVal Value As Date)
            m_dteStart = Value.Date
            Changed()
        End Set
    End Property

    Public Property Days() As Integer
        Get
            Return m_intDays
        End Get
        Set(ByVal Value As Integer)
            m_intDays = Math.Max(1, Value)
            Changed()
        End Set
    End Property

    Public Property SelectedAppointment() As Appointment
        Get
            Return m_objSelected
        End Get
        Set(ByVal Value As Appointment)
            If Value Is m_objSelected Then Exit Property
            If Not m_objSelected Is Nothing Then m_objSelected.Selected = False
            m_objSelected = Value
            If Not Value Is Nothing Then Value.Selected = True
            Invalidate()
            RaiseEvent SelectionChanged(Me, EventArgs.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The pieces the appointment takes on screen, one per day for a timed entry, one for an all-day
    ''' run; none when it is not shown.
    ''' </summary>
    Public Function GetAppointmentRectangle(ByVal Appointment As Appointment) As Rectangle()
        Dim objRects() As Rectangle = Nothing
        If GetLayout().TryGetValue(Appointment, objRects) Then Return objRects
        Return New Rectangle() {}
    End Function

    ''' <summary>The topmost appointment drawn at the point, or Nothing.</summary>
    Public Function HitTest(ByVal pt As Point) As Appointment
        Dim objFound As Appointment = Nothing
        For Each objPair As KeyValuePair(Of Appointment, Rectangle()) In GetLayout()
            ' Timed pieces scrolled under the all-day band are hidden there.
            If objPair.Key.AllDay = (pt.Y < m_intGridTop) Then
                For Each rct As Rectangle In objPair.Value
                    If rct.Contains(pt) Then objFound = objPair.Key
                Next
            End If
        Next
        Return objFound
    End Function

    ''' <summary>Scrolls the time grid so the given time of day is at its top.</summary>
    Public Sub ScrollToTime(ByVal Time As TimeSpan)
        vsbTime.Value = Math.Max(0, Math.Min(CInt(Time.TotalMinutes * ROW_HEIGHT / 30), vsbTime.Maximum - vsbTime.LargeChange + 1))
    End Sub

    Friend Sub Changed()
        m_objLayout = Nothing
        If Not m_objSelected Is Nothing AndAlso Not m_colAppointments.Contains(m_objSelected) Then SelectedAppointment = Nothing
        Invalidate()
    End Sub

    Private Function ColumnWidth() As Integer
        Return Math.Max(1, (ClientSize.Width - TIME_WIDTH - vsbTime.Width) \ m_intDays)
    End Function

    Private Function GetLayout() As Dictionary(Of Appointment, Rectangle())
        If Not m_objLayout Is Nothing Then Return m_objLayout
        Dim objLayout As New Dictionary(Of Appointment, List(Of Rectangle))
        Dim intWidth As Integer = ColumnWidth()
        Dim dteEnd As Date = m_dteStart.AddDays(m_intDays)
        Dim colOrdered As List(Of Appointment) = m_colAppointments.OrderBy(Function(a) a.DateBegin).ToList()
        Dim colLaneEnds As New List(Of Date)

        ' All-day entries: one piece over the days they cover, in the first row free on its first day.
        For Each objApp As Appointment In colOrdered.Where(Function(a) a.AllDay)
            Dim dteFrom As Date = If(objApp.DateBegin.Date > m_dteStart, objApp.DateBegin.Date, m_dteStart)
            Dim dteTo As Date = If(objApp.DateEnd.Date < dteEnd, objApp.DateEnd.Date, dteEnd.AddDays(-1))
            If dteTo < dteFrom Then Continue For
            Dim intLane As Integer = colLaneEnds.FindIndex(Function(d) d < dteFrom)
            If intLane = -1 Then
                intLane = colLaneEnds.Count
                colLaneEnds.Add(dteTo)
            Else
                colLaneEnds(intLane) = dteTo
            End If
            objLayout(objApp) = New List(Of Rectangle) From {New Rectangle(TIME_WIDTH + (dteFrom - m_dteStart).Days * intWidth, _
                HEADER_HEIGHT + intLane * ROW_HEIGHT, ((dteTo - dteFrom).Days + 1) * intWidth, ROW_HEIGHT)}
        Next
        m_intGridTop = HEADER_HEIGHT + Math.Max(1, colLaneEnds.Count) * ROW_HEIGHT
        vsbTime.SetBounds(ClientSize.Width - vsbTime.Width, m_intGridTop, vsbTime.Width, Math.Max(0, ClientSize.Height - m_intGridTop))
        vsbTime.LargeChange = Math.Max(1, ClientSize.Height - m_intGridTop)

        ' Timed entries: a piece on each day they touch; overlapping pieces share the day's width.
        For intDay As Integer = 0 To m_intDays - 1
            Dim dteDay As Date = m_dteStart.AddDays(intDay)
            Dim colPieces As New List(Of Tuple(Of Appointment, Date, Date))
            For Each objApp As Appointment In colOrdered.Where(Function(a) Not a.AllDay)
                Dim dteAppEnd As Date = If(objApp.DateEnd > objApp.DateBegin, objApp.DateEnd, objApp.DateBegin.AddMinutes(30))
                Dim dteFrom As Date = If(objApp.DateBegin > dteDay, objApp.DateBegin, dteDay)
                Dim dteTo As Date = If(dteAppEnd < dteDay.AddDays(1), dteAppEnd, dteDay.AddDays(1))
                If dteTo > dteFrom Then colPieces.Add(Tuple.Create(objApp, dteFrom, dteTo))
            Next
            Dim colLanes As New List(Of Date)
            Dim arrLane(colPieces.Count - 1) As Integer
            For i As Integer = 0 To colPieces.Count - 1
                Dim dteFrom As Date = colPieces(i).Item2
                arrLane(i) = colLanes.FindIndex(Function(d) d <= dteFrom)
                If arrLane(i) = -1 Then
                    arrLane(i) = colLanes.Count
                    colLanes.Add(colPieces(i).Item3)
                Else
                    colLanes(arrLane(i)) = colPieces(i).Item3
                End If
            Next
            For i As Integer = 0 To colPieces.Count - 1
                Dim intLaneWidth As Integer = intWidth \ colLanes.Count
                Dim intTop As Integer = m_intGridTop - vsbTime.Value + CInt((colPieces(i).Item2 - dteDay).TotalMinutes * ROW_HEIGHT / 30)
                Dim intHeight As Integer = Math.Max(ROW_HEIGHT, CInt((colPieces(i).Item3 - colPieces(i).Item2).TotalMinutes * ROW_HEIGHT / 30))
                If Not objLayout.ContainsKey(colPieces(i).Item1) Then objLayout(colPieces(i).Item1) = New List(Of Rectangle)
                objLayout(colPieces(i).Item1).Add(New Rectangle(TIME_WIDTH + intDay * intWidth + arrLane(i) * intLaneWidth, intTop, intLaneWidth, intHeight))
            Next
        Next

        m_objLayout = objLayout.ToDictionary(Function(p) p.Key, Function(p) p.Value.ToArray())
        Return m_objLayout
    End Function

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim intWidth As Integer = ColumnWidth()
        Dim colLayout As Dictionary(Of Appointment, Rectangle()) = GetLayout()
        Dim rctGrid As New Rectangle(0, m_intGridTop, ClientSize.Width - vsbTime.Width, ClientSize.Height - m_intGridTop)

        For intDay As Integer = 0 To m_intDays - 1
            Dim rctDay As New Rectangle(TIME_WIDTH + intDay * intWidth, 0, intWidth, HEADER_HEIGHT)
            g.FillRectangle(If(m_dteStart.AddDays(intDay) = Date.Today, Brushes.LightSteelBlue, Brushes.Gainsboro), rctDay)
            g.DrawRectangle(Pens.Gray, rctDay)
            g.DrawString(m_dteStart.AddDays(intDay).ToString("ddd d MMM"), Font, Brushes.Black, rctDay.X + 2, 3)
            g.DrawLine(Pens.Gray, rctDay.X, 0, rctDay.X, ClientSize.Height)
        Next
        g.SetClip(rctGrid)
        For intSlot As Integer = 0 To 47
            Dim intY As Integer = m_intGridTop - vsbTime.Value + intSlot * ROW_HEIGHT
            g.DrawLine(If(intSlot Mod 2 = 0, Pens.Gray, Pens.Gainsboro), TIME_WIDTH, intY, rctGrid.Right, intY)
            If intSlot Mod 2 = 0 Then g.DrawString((intSlot \ 2).ToString("00") & ":00", Font, Brushes.Black, 2, intY + 2)
        Next
        g.ResetClip()

        For Each objApp As Appointment In colLayout.Keys
            If objApp.AllDay Then
                g.SetClip(New Rectangle(0, HEADER_HEIGHT, rctGrid.Width, m_intGridTop - HEADER_HEIGHT))
            Else
                g.SetClip(rctGrid)
            End If
            objApp.Paint(g)
        Next
        g.ResetClip()
        MyBase.OnPaint(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        SelectedAppointment = HitTest(e.Location)
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
        Dim objApp As Appointment = HitTest(e.Location)
        If Not objApp Is Nothing Then RaiseEvent AppointmentDoubleClick(objApp)
        MyBase.OnMouseDoubleClick(e)
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        ScrollToTime(TimeSpan.FromMinutes((vsbTime.Value - e.Delta \ 120 * ROW_HEIGHT * 2) * 30 / ROW_HEIGHT))
        MyBase.OnMouseWheel(e)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        Changed()
        MyBase.OnResize(e)
    End Sub

    Private Sub vsbTime_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles vsbTime.ValueChanged
        Changed()
    End Sub
End Class

''' <summary>
''' The appointments of a CalendarControl: each one added is bound to the control and redrawn.
''' </summary>
Public Class AppointmentCollection
    Inherits Collection(Of Appointment)

    Private ReadOnly m_objOwner As CalendarControl

    Friend Sub New(ByVal Owner As CalendarControl)
        m_objOwner = Owner
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Appointment)
        item.Calendar = m_objOwner
        MyBase.InsertItem(index, item)
        m_objOwner.Changed()
    End Sub

    Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As Appointment)
        Me(index).Calendar = Nothing
        item.Calendar = m_objOwner
        MyBase.SetItem(index, item)
        m_objOwner.Changed()
    End Sub

    Protected Overrides Sub RemoveItem(ByVal index As Integer)
        Me(index).Calendar = Nothing
        MyBase.RemoveItem(index)
        m_objOwner.Changed()
    End Sub

    Protected Overrides Sub ClearItems()
        For Each objApp As Appointment In Me
            objApp.Calendar = Nothing
        Next
        MyBase.ClearItems()
        m_objOwner.Changed()
    End Sub
End Class
