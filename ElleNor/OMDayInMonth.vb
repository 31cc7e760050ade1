Imports System.Drawing
Imports System.Drawing.Printing

''' <summary>
''' One day cell of a month view: a date strip above a two-column list of appointments (details,
''' then time or "All Day").
''' </summary>
Public Class OMDayInMonth

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub


#Region "Properties"

    ''' <summary>
    ''' Recieves the entire date of day.
    ''' </summary>
    ''' <value> Recieves a Date upon the day date. </value>
    ''' <returns>Returns the Date. </returns>
    Public Property DateOfDay() As Date
        Get
            'return the lblDate date
            Return CDate(lblDate.Text)
        End Get
        Set(ByVal Value As Date)
            'Set the lblDate date
            lblDate.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Changes the Backcolor of the lstAppointments to show that the day isn't in the current month scope
    ''' </summary>
    ''' <remarks></remarks>
    Public WriteOnly Property IsInMonthScope() As Boolean
        Set(ByVal Value As Boolean)
            ' In-month days use White, not the designer's WhiteSmoke. Print reads this colour, so
            ' grey days stay grey on paper.
            If Not Value Then
                'Day isn't in month, change backcolor
                lstAppointments.BackColor = Color.LightGray
            Else
                'Day is in month, back to normal
                lstAppointments.BackColor = Color.White
            End If
        End Set
    End Property

    ''' <summary>
    ''' Draws the cell onto the page at the margin origin plus the cell's location on its parent.
    ''' Passing XMargin of zero or more pins the left edge to that x instead. The default of -1
    ''' means no pinning.
    ''' </summary>
    Public Sub Print(ByRef e As PrintPageEventArgs, Optional ByVal XMargin As Long = -1)
        '----------------------------------------------------------------
        ' Purpose:      prints the control to the page.
        '----------------------------------------------------------------
        Dim g As Graphics = e.Graphics
        Dim lvi As ListViewItem, rc As Rectangle, col1XMargin As Integer

        ' PRINT BODY
        ' Draw Date
        Dim br As New SolidBrush(lblDate.BackColor)
        Dim br2 As New SolidBrush(lblDate.ForeColor)

        ' Only the label's visible width and height are kept; the position is replaced below.
        Dim gDate As Graphics = lblDate.CreateGraphics
        Dim bndPos As RectangleF = gDate.VisibleClipBounds
        gDate.Dispose()

        If XMargin > -1 Then
            bndPos = New RectangleF(XMargin, e.MarginBounds.Y + Me.Location.Y, bndPos.Width, bndPos.Height)
        Else
            bndPos = New RectangleF(e.MarginBounds.X + Me.Location.X, e.MarginBounds.Y + Me.Location.Y, bndPos.Width, bndPos.Height)
        End If

        g.FillRectangle(br, bndPos)
        g.DrawString(lblDate.Text, lblDate.Font, br2, bndPos)

        'Draw Panel
        Dim pen As New Pen(Color.Black)
        If XMargin > -1 Then
            g.DrawRectangle(pen, XMargin, e.MarginBounds.Y + Me.Location.Y + lstAppointments.Location.Y, _
                            lstAppointments.Width, lstAppointments.Height)
        Else
            g.DrawRectangle(pen, e.MarginBounds.X + Me.Location.X + lstAppointments.Location.X, _
                            e.MarginBounds.Y + Me.Location.Y + lstAppointments.Location.Y, _
                            lstAppointments.Width, lstAppointments.Height)
        End If
        pen.Dispose()

        'set the color of text and background
        br.Dispose()
        br2.Dispose()
        br = New SolidBrush(lstAppointments.BackColor)
        br2 = New SolidBrush(lstAppointments.ForeColor)

        'draw background
        If XMargin > -1 Then
            g.FillRectangle(br, XMargin, e.MarginBounds.Y + Me.Location.Y + lstAppointments.Location.Y + 2, _
                            lstAppointments.Width - 4, lstAppointments.Height - 4)
        Else
            g.FillRectangle(br, e.MarginBounds.X + Me.Location.X + lstAppointments.Location.X + 2, _
                            e.MarginBounds.Y + Me.Location.Y + lstAppointments.Location.Y + 2, _
                            lstAppointments.Width - 4, lstAppointments.Height - 4)
        End If

        ' Draw columns, show max of six items.
        Dim i As Integer
        i = 0
        ' Rows past the sixth are left off the page.
        While i < lstAppointments.Items.Count And i < 6
            ' For each item in the listview.
            lvi = lstAppointments.Items(i)

            ' col1XMargin will hold the amount needed for columns to start at either left or right side
            'of page, depending on layout selected.
            rc = lvi.Bounds

            ' Holds horizontally where the list will begin from inside the panel
            If XMargin > -1 Then
                rc = New Rectangle(XMargin, e.MarginBounds.Y + rc.Y + lstAppointments.Location.Y, _
                                    lstAppointments.Columns(0).Width - 4, rc.Height)

                col1XMargin = 0
            Else
                rc = New Rectangle(e.MarginBounds.X + rc.X + lstAppointments.Location.X + 2, _
                                    e.MarginBounds.Y + rc.Y + lstAppointments.Location.Y, _
                                    lstAppointments.Columns(0).Width - 4, rc.Height)

                ' In the default layout, rc leaves out the cell's x, so it is added at draw time.
                ' With XMargin, rc.X is already the final page x.
                col1XMargin = Me.Location.X
            End If

            ' The cell's y is also left out of rc and added only here.
            g.FillRectangle(br, rc.X + col1XMargin, rc.Y + Me.Location.Y, rc.Width, rc.Height)
            g.DrawString(lvi.SubItems(0).Text, lstAppointments.Font, br2, rc.X + col1XMargin, rc.Y + Me.Location.Y)

            ' The time column starts 2 past the printed details width. For a column width of 81,
            ' the text is 77 wide and the next x is x + 79.
            rc = New Rectangle(rc.X + rc.Width + 2, rc.Y, lstAppointments.Columns(1).Width - 4, rc.Height)
            g.FillRectangle(br, rc.X + col1XMargin, rc.Y + Me.Location.Y, rc.Width, rc.Height)
            g.DrawString(lvi.SubItems(1).Text, lstAppointments.Font, br2, rc.X + col1XMargin, rc.Y + Me.Location.Y)

            lvi = Nothing
            i += 1
        End While
        br.Dispose()
        br2.Dispose()
    End Sub

    ''' <summary>
    ''' Adds an appointment to the appointments
    ''' </summary>
    ''' <param name="Details"></param>
    ''' <param name="Time"></param>
    ''' <param name="isAllDayEvent"></param>
    ''' <remarks></remarks>
    Public Sub AddAppointment(ByVal Details As String, Optional ByVal Time As Date = #12/30/1899#, Optional ByVal isAllDayEvent As Boolean = False)
        Try
            Dim NewItem As New System.Windows.Forms.ListViewItem
            If isAllDayEvent Then
                ' This added subitem becomes SubItems(1), the Time column; Text sets SubItems(0).
                NewItem.SubItems.Add("All Day")
            Else
                ' TimeOfDay prints as hh:mm:ss, e.g. "14:30:00". The default Time prints
                ' "00:00:00".
                NewItem.SubItems.Add(Time.TimeOfDay.ToString)
            End If
            NewItem.Text = Details

            lstAppointments.Items.Add(NewItem)
            lstAppointments.Refresh()
        Catch Ex As Exception
            Throw Ex
        End Try
    End Sub

    ''' <summary>
    ''' Removes all appointments
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveAllAppointments()
        Try
            While lstAppointments.Items.Count > 0
                lstAppointments.Items.RemoveAt(0)
            End While
        Catch Ex As Exception
            Throw Ex
        End Try
    End Sub

    ''' <summary>
    ''' Resize all the components (on resize event)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OMDayInMonth_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        'update the components
        lstAppointments.Columns(0).Width = CInt(Math.Abs(Me.Width * 0.6))
        ' Columns split 60/40 of the cell width. At 144 wide that gives 86 and 58.
        lstAppointments.Columns(1).Width = CInt(Math.Abs(Me.Width * 0.4))
        lstAppointments.Refresh()
        lblDate.Width = Me.Width
    End Sub

#End Region


End Class
