' A stand-in for ComponentGo.Calendars.Appointment so the program runs here: the appointment base
' that ElleNor.Calendar.Appointment inherits, drawn by CalendarControl.

''' <summary>
''' One entry of a CalendarControl. Paint draws it into the rectangles the control lays out for it.
''' </summary>
Public Class Appointment
    Private m_objCalendar As CalendarControl

    Public Property DateBegin As Date
    Public Property DateEnd As Date
    Public Property Subject As String = ""
    Public Property Location As String = ""
    Public Property Text As String = ""
    Public Property AllDay As Boolean
    Public Property BackColor As Color = Color.White
    Public Property BusyColor As Color = Color.SteelBlue
    Public Property Selected As Boolean
    Public Property Reminder As Integer
    Public Property Type As String = ""

    ''' <summary>
    ''' The control that holds this appointment, or Nothing while it is in none.
    ''' </summary>
    Public Property Calendar As CalendarControl
        Get
            Return m_objCalendar
        End Get
        Friend Set(ByVal Value As CalendarControl)
            m_objCalendar = Value
        End Set
    End Property

    ''' <summary>
    ''' A shallow copy of the same run-time type, so a derived class's fields come along.
    ''' </summary>
    Public Function Clone() As Appointment
        Return CType(MemberwiseClone(), Appointment)
    End Function

    ''' <summary>
    ''' Fills each piece with BackColor, a 6-pixel BusyColor bar on the left and the subject,
    ''' location and text; a selected timed entry gets 6-pixel grips at its top and bottom.
    ''' </summary>
    Public Overridable Sub Paint(ByVal grp As Graphics)
        If m_objCalendar Is Nothing Then Exit Sub
        Dim objRects() As Rectangle = m_objCalendar.GetAppointmentRectangle(Me)
        Dim strText As String = Subject
        If Location <> "" Then strText &= " (" & Location & ")"
        If Text.Trim <> "" Then strText &= " " & Text.Trim

        For i As Integer = 0 To objRects.Length - 1
            Dim rct As Rectangle = objRects(i)
            Using br As New SolidBrush(BackColor)
                grp.FillRectangle(br, rct)
            End Using
            Using br As New SolidBrush(BusyColor)
                grp.FillRectangle(br, rct.X, rct.Y, 6, rct.Height)
            End Using
            Dim rctText As New RectangleF(rct.X + 8, rct.Y + 1, rct.Width - 9, rct.Height - 2)
            If Selected AndAlso Not AllDay Then
                If i = 0 Then
                    grp.FillRectangle(Brushes.DimGray, rct.X, rct.Y, rct.Width, 6)
                    rctText.Y += 6 : rctText.Height -= 6
                End If
                If i = objRects.Length - 1 Then
                    grp.FillRectangle(Brushes.DimGray, rct.X, rct.Bottom - 6, rct.Width, 6)
                    rctText.Height -= 6
                End If
            End If
            grp.DrawRectangle(If(Selected, Pens.Black, Pens.Gray), rct.X, rct.Y, rct.Width - 1, rct.Height - 1)
            grp.DrawString(strText, m_objCalendar.Font, Brushes.Black, rctText)
        Next
    End Sub
End Class
