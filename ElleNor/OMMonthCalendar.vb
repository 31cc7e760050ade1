Imports System.Drawing.Printing

''' <summary>
''' Shows one month as 42 day cells in six weeks of seven. Saturday and Sunday share the sixth
''' column as two half-height cells.
''' </summary>
Public Class OMMonthCalendar

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        arrLabels(0) = lblDay1
        arrLabels(1) = lblDay2
        arrLabels(2) = lblDay3
        arrLabels(3) = lblDay4
        arrLabels(4) = lblDay5
        arrLabels(5) = lblDay6

        ' Cell index is week * 7 + day, with Monday at 0 and Sunday at 6. Print and Resize take
        ' the column from i Mod 7, so this order must hold.
        arrDaysContorls(0) = OmDayInMonth1
        arrDaysContorls(1) = OmDayInMonth2
        arrDaysContorls(2) = OmDayInMonth3
        arrDaysContorls(3) = OmDayInMonth4
        arrDaysContorls(4) = OmDayInMonth5
        arrDaysContorls(5) = OmDayInMonth6
        arrDaysContorls(6) = OmDayInMonth7
        arrDaysContorls(7) = OmDayInMonth8
        arrDaysContorls(8) = OmDayInMonth9
        arrDaysContorls(9) = OmDayInMonth10
        arrDaysContorls(10) = OmDayInMonth11
        arrDaysContorls(11) = OmDayInMonth12
        arrDaysContorls(12) = OmDayInMonth13
        arrDaysContorls(13) = OmDayInMonth14
        arrDaysContorls(14) = OmDayInMonth15
        arrDaysContorls(15) = OmDayInMonth16
        arrDaysContorls(16) = OmDayInMonth17
        arrDaysContorls(17) = OmDayInMonth18
        arrDaysContorls(18) = OmDayInMonth19
        arrDaysContorls(19) = OmDayInMonth20
        arrDaysContorls(20) = OmDayInMonth21
        arrDaysContorls(21) = OmDayInMonth22
        arrDaysContorls(22) = OmDayInMonth23
        arrDaysContorls(23) = OmDayInMonth24
        arrDaysContorls(24) = OmDayInMonth25
        arrDaysContorls(25) = OmDayInMonth26
        arrDaysContorls(26) = OmDayInMonth27
        arrDaysContorls(27) = OmDayInMonth28
        arrDaysContorls(28) = OmDayInMonth29
        arrDaysContorls(29) = OmDayInMonth30
        arrDaysContorls(30) = OmDayInMonth31
        arrDaysContorls(31) = OmDayInMonth32
        arrDaysContorls(32) = OmDayInMonth33
        arrDaysContorls(33) = OmDayInMonth34
        arrDaysContorls(34) = OmDayInMonth35
        arrDaysContorls(35) = OmDayInMonth36
        arrDaysContorls(36) = OmDayInMonth37
        arrDaysContorls(37) = OmDayInMonth38
        arrDaysContorls(38) = OmDayInMonth39
        arrDaysContorls(39) = OmDayInMonth40
        arrDaysContorls(40) = OmDayInMonth41
        arrDaysContorls(41) = OmDayInMonth42

    End Sub

    ''' <summary>
    ''' Six rows of seven cells hold any month, whatever weekday it starts on.
    ''' </summary>
    Private arrDaysContorls(41) As OMDayInMonth
    Private arrLabels(COLUMNS - 1) As Label
    Private m_dteStartDate As Date
    Private dteFirstDateInCalendar, dteLastDateInCalendar As Date
    Private Const COLUMNS As Integer = 6
    ''' <summary>
    ''' The appointments LoadAppointments places, with DateBegin, AllDay, Subject and Location.
    ''' </summary>
    Public dtAppointments As DataTable

    ''' <summary>The day's number in a week from Sunday (1) to Saturday (7).</summary>
    Private Function GetDayNumber(ByVal Day As DayOfWeek) As Integer
        Return Day + 1
    End Function

    Private Function DaysInMonth(ByVal Year As Integer, ByVal Month As Integer) As Integer
        Return Date.DaysInMonth(Year, Month)
    End Function

#Region " Print "

    ''' <summary>
    ''' Prints the Month Calendar
    ''' </summary>
    ''' <param name="e">PrintPageEventArgs</param>
    Public Sub Print(ByRef e As PrintPageEventArgs)
        Dim blnPrintDaysOfWeek As Boolean

        ' Static locals keep their values between PrintPage calls. They carry the columns that
        ' overflowed the first page into the next one, and must be cleared when the job ends.
        Static intNextDayNo As Long = 0
        Static ar_lngEndDayNo() As Long
        Dim arrColumnX() As Integer
        Dim g As Graphics
        Dim x As Integer
        Dim y As Integer
        Dim i As Integer
        Dim objPen As New Pen(Color.Black)
        Dim rect As Rectangle
        Dim objBrush As New SolidBrush(lblDay1.BackColor)
        Dim objBrushFront As New SolidBrush(lblDay1.ForeColor)

        g = e.Graphics
        y = 0

        Try
            'If printing is done in portrait mode then reset the first day that needs to be 
            'printed.
            If intNextDayNo > 0 Then blnPrintDaysOfWeek = True

            'Print the days of the week
            For i = intNextDayNo To arrLabels.Length - 1
                With arrLabels(i)
                    ' On the continuation page, labels are packed from the left margin. y is the
                    ' running offset, and arrColumnX records where each carried column
                    ' starts.
                    If blnPrintDaysOfWeek Then
                        rect = New Rectangle(e.MarginBounds.X + y, e.MarginBounds.Y + .Location.Y, .Width, .Height)
                        ReDim Preserve arrColumnX(i - intNextDayNo)
                        arrColumnX(i - intNextDayNo) = y
                    Else
                        rect = New Rectangle(e.MarginBounds.X + .Location.X, e.MarginBounds.Y + .Location.Y, .Width, .Height)
                        ' On the first page, y takes the on-screen X so the text drawn below lands
                        ' over its label.
                        y = .Location.X
                    End If
                    If rect.X + rect.Width > e.MarginBounds.Width Then
                        e.HasMorePages = True
                        intNextDayNo = i                'The day after which the day of the week will begin
                        Exit For
                    End If
                    g.DrawRectangle(objPen, rect)
                    ' Inset by one pixel so the fill leaves the border visible.
                    rect = New Rectangle(rect.X + 1, rect.Y + 1, rect.Width - 2, rect.Height - 2)
                    g.FillRectangle(objBrush, rect)
                    ' Centres the text. A 132-wide label with 60-wide text starts 36 in from its
                    ' left edge.
                    g.DrawString(.Text, .Font, objBrushFront, e.MarginBounds.X + y + (.Width - g.MeasureString(.Text, .Font).Width) / 2, e.MarginBounds.Y + .Location.Y)
                    If blnPrintDaysOfWeek Then y += .Width
                End With
            Next

            'Print the days in the calendar
            If ar_lngEndDayNo Is Nothing Then
                For i = 0 To arrDaysContorls.Length - 1
                    ' Cells ending past the margin width are not printed on this page. Their
                    ' indices are kept for the next page.
                    If arrDaysContorls(i).Location.X + arrDaysContorls(i).Width > e.MarginBounds.Width Then
                        e.HasMorePages = True
                        ReDim Preserve ar_lngEndDayNo(x)
                        ar_lngEndDayNo(x) = i
                        x += 1
                    Else
                        arrDaysContorls(i).Print(e, -1)
                    End If
                Next
            Else
                For i = 0 To ar_lngEndDayNo.Length - 1
                    ' Cells with i Mod 7 of 5 and 6 share the weekend column, so both map to
                    ' position COLUMNS - 1 - intNextDayNo. With intNextDayNo = 4, cell 11 goes to
                    ' carried column 0 and cell 13 to column 1.
                    If ((ar_lngEndDayNo(i) Mod 7) - 6) = 0 Then
                        y = COLUMNS - 1 - intNextDayNo
                    ElseIf ar_lngEndDayNo(i) = 6 Then
                        y = COLUMNS - 1 - intNextDayNo
                    Else
                        y = (ar_lngEndDayNo(i) Mod 7) - intNextDayNo
                    End If
                    arrDaysContorls(ar_lngEndDayNo(i)).Print(e, e.MarginBounds.X + arrColumnX(y Mod intNextDayNo))
                Next

                'Reset the class level variables
                ar_lngEndDayNo = Nothing
                ' With the line above, this returns Print to its first-page state. The
                ' continuation page always ends the job.
                intNextDayNo = 0
                e.HasMorePages = False
            End If
        Catch ex As Exception
            ' Any failure ends the job and clears the static state, so the next job starts from
            ' page one.
            ar_lngEndDayNo = Nothing
            intNextDayNo = 0
            e.HasMorePages = False
        End Try
        objPen.Dispose()
        objBrush.Dispose()
        objBrushFront.Dispose()

    End Sub

#End Region

#Region "Appointments"

    ''' <summary>
    ''' Load appointments for the current calendar date
    ''' </summary>
    Public Sub LoadAppointments()
        ' Cell dates and the filter range come from SetDaysProperties, so StartDate must be set
        ' first.
        Dim i As Integer
        Dim d As TimeSpan
        Dim datav As DataView

        Try

            'Reset the days objects
            For i = 0 To arrDaysContorls.Length - 1
                arrDaysContorls(i).RemoveAllAppointments()
            Next

            With dtAppointments
                datav = .DefaultView
                With datav
                    ' The filter reads #...# dates as month/day/year, whatever the culture.
                    .RowFilter = "DateBegin >= #" & dteFirstDateInCalendar.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# AND DateBegin < #" & dteLastDateInCalendar.AddDays(1).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
                    .Sort = "DateBegin"
                    ' Rows come sorted by DateBegin, so each cell receives its appointments in
                    ' start order.
                    For i = 0 To .Count - 1
                        If datav(i).Row("AllDay") = True Then
                            ' The cell index is the number of whole days from cell 0's date. If
                            ' cell 0 is 30 March, an appointment at 2 April 14:00 gives 3 days, so
                            ' it goes in cell 3.
                            d = CDate(datav(i).Row("DateBegin")).Date.Subtract(arrDaysContorls(0).DateOfDay)
                            arrDaysContorls(d.Days).AddAppointment(datav(i).Row("Subject") & "[" & datav(i).Row("Location") & "]", #1/1/1900#, True)
                        Else
                            d = CDate(datav(i).Row("DateBegin")).Date.Subtract(arrDaysContorls(0).DateOfDay)
                            arrDaysContorls(d.Days).AddAppointment(datav(i).Row("Subject") & "[" & datav(i).Row("Location") & "]", CDate(datav(i).Row("DateBegin")), False)
                        End If
                    Next
                    ' DefaultView belongs to the table, so the filter is cleared for its other
                    ' readers. The sort on DateBegin stays.
                    .RowFilter = ""
                End With
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region " Set Days Calendar Property "

    ''' <summary>
    ''' Sets the Days Properties
    ''' </summary>
    Private Sub SetDaysProperties()
        ' Dates all 42 cells: the previous month's last days, the current month, then the next
        ' month's first days. It also records the first and last dates for LoadAppointments.
        Dim dteDayCursor, dteEndDayScop As Date
        Dim index, intNumDaysInMonth, intDayNoInWeek As Integer
        Dim intLoopCounter As Integer = 1
        Dim dteEndDayOfprvMonth As Date

        Try
            ' AddMonths clamps the day, so 31 March gives 28 or 29 February. Only the year and
            ' month are used.
            dteEndDayOfprvMonth = m_dteStartDate.AddMonths(-1)
            m_dteStartDate = New Date(m_dteStartDate.Year, m_dteStartDate.Month, 1)

            'Get the day number (If sunday will be the 7th day, monday = 1, Tuesday = 2 .....)
            intDayNoInWeek = GetDayNumber(m_dteStartDate.DayOfWeek) - 1

            'Get the number of the days in the last month
            intNumDaysInMonth = DaysInMonth(dteEndDayOfprvMonth.Year, dteEndDayOfprvMonth.Month)

            'If the day number in the week is 0 then it is sunday and 
            'needs to be the 7th day
            If intDayNoInWeek = 0 Then intDayNoInWeek = 7

            'Calculate the last day of previous month
            index = intDayNoInWeek - 2

            'Set the days properties that appear in the calendar but are 
            'part of the last month
            dteEndDayScop = New Date(dteEndDayOfprvMonth.Year, dteEndDayOfprvMonth.Month, intNumDaysInMonth)
            dteEndDayOfprvMonth = dteEndDayScop
            ' After the adjustment, intDayNoInWeek is 1 to 7 and the 1st goes in cell
            ' intDayNoInWeek - 1. A value of 3 fills cells 1 and 0 with the previous month's last
            ' two days; a value of 1 skips this loop.
            Do While index >= 0
                arrDaysContorls(index).IsInMonthScope = False
                arrDaysContorls(index).DateOfDay = dteEndDayOfprvMonth
                dteDayCursor = dteEndDayOfprvMonth
                ' This steps back at most six times from day 28 or later, so Day - 1 never reaches
                ' zero.
                dteEndDayOfprvMonth = New Date(dteEndDayOfprvMonth.Year, dteEndDayOfprvMonth.Month, dteEndDayOfprvMonth.Day - 1)
                index -= 1
            Loop

            'Set the first date in calendar
            dteFirstDateInCalendar = Nothing
            ' dteDayCursor still holds the default Date only when the loop above did not run, that
            ' is, when the 1st is in cell 0.
            If dteDayCursor = dteFirstDateInCalendar Then
                dteFirstDateInCalendar = New Date(m_dteStartDate.Year, m_dteStartDate.Month, 1)
            Else
                dteFirstDateInCalendar = dteDayCursor
            End If

            'Move the index to the next day in the week (in the current month)
            index = intDayNoInWeek - 1

            'Get the number of the days in this month
            intNumDaysInMonth = DaysInMonth(m_dteStartDate.Year, m_dteStartDate.Month)

            'Set the days properties that appear in the current month
            Do While index <= intNumDaysInMonth + intDayNoInWeek - 2
                ' This loop fills exactly intNumDaysInMonth cells and ends at most at cell 31 + 7
                ' - 2 = 36. That leaves at least five cells for the next month.
                arrDaysContorls(index).IsInMonthScope = True
                arrDaysContorls(index).DateOfDay = New Date(m_dteStartDate.Year, m_dteStartDate.Month, _
                                intLoopCounter)
                intLoopCounter += 1
                index += 1
            Loop

            'Compute a date in the next month
            dteEndDayScop = m_dteStartDate.AddMonths(1)
            intLoopCounter = 1

            'Set the days properties that appear in the next month
            Do While index <= 41
                arrDaysContorls(index).IsInMonthScope = False
                dteDayCursor = New Date(dteEndDayScop.Year, dteEndDayScop.Month, intLoopCounter)
                arrDaysContorls(index).DateOfDay = dteDayCursor
                intLoopCounter += 1
                index += 1
            Loop

            'Set the last date in calendar
            dteLastDateInCalendar = dteDayCursor

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    Public Property StartDate() As Date
        Get
            Return m_dteStartDate
        End Get
        Set(ByVal Value As Date)

            'Set the day numbers only if the start date does not occure in this month
            If Value.Month <> m_dteStartDate.Month OrElse Value.Year <> m_dteStartDate.Year Then
                m_dteStartDate = Value
                ' SetDaysProperties resets m_dteStartDate to the 1st of its month, so the getter
                ' returns the 1st.
                SetDaysProperties()
            End If
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.RotateTransform(30.0F)
    End Sub

    Private Sub OMMonthCalendar_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Dim i As Integer
        Dim lngWidth As Long

        ' Five pixels are held back. At width 799, each column is 794 / 6 = 132.33, stored as 132.
        lngWidth = Width - 5
        ' Resize fires inside InitializeComponent when Size is set, before the constructor fills
        ' the arrays.
        If arrDaysContorls(0) Is Nothing Then Exit Sub
        Left = 0

        'Resize the width of all days
        For i = 0 To arrDaysContorls.Length - 1
            arrDaysContorls(i).Width = lngWidth / COLUMNS
        Next

        'Replost all calendar days
        For i = 0 To arrDaysContorls.Length - 1
            ' In each week row, cell 0 starts at Left (just forced to 0) and cells 1 to 5 follow
            ' their neighbour. The Sunday cell takes Saturday's Left so it sits beneath it.
            If i Mod 7 = 0 Then
                arrDaysContorls(i).Left = Left
            ElseIf (i Mod 7) - 6 = 0 Then
                arrDaysContorls(i).Left = arrDaysContorls(i - 1).Left
            ElseIf i = 6 Then
                arrDaysContorls(i).Left = arrDaysContorls(i - 1).Left
            Else
                arrDaysContorls(i).Left = arrDaysContorls(i - 1).Left + arrDaysContorls(i - 1).Width
            End If
        Next

        'resize the width of the labels
        For i = 0 To arrLabels.Length - 1
            arrLabels(i).Width = lngWidth / COLUMNS
        Next

        'Reposition all the labels
        lblDay1.Left = Left
        ' Labels get the same width as the cells, so each header stays above its column.
        lblDay2.Left = lblDay1.Left + lblDay1.Width
        lblDay3.Left = lblDay2.Left + lblDay2.Width
        lblDay4.Left = lblDay3.Left + lblDay3.Width
        lblDay5.Left = lblDay4.Left + lblDay4.Width
        lblDay6.Left = lblDay5.Left + lblDay5.Width
    End Sub
End Class
