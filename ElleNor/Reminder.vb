' Wraps a reminder dialog for one appointment, turning its buttons into OnDismiss or OnSnooze
' events. Init must run first: it creates a fresh form, binds its controls to the WithEvents
' fields so the handlers below fire, and fills objContainer with the snooze choices. The
' Appointment setter then fills the labels and preselects a snooze time, and Show runs the dialog
' modally. blnIsClosing, shared by the handlers, makes sure closing the window any other way still
' raises OnDismiss.
Imports EvmeDor
Imports CalvoRa.clsMessaging
Public Class Reminder
    Private WithEvents objfrmReminder As frmReminder
    Private WithEvents cmbReminder As ComboBox
    Private WithEvents lblLocation As Label
    Private WithEvents btnSnooze As Button
    Private WithEvents imlPictures As ImageList

    Public Event OnDismiss()
    Private WithEvents btnDismiss As Button
    Public Event OnSnooze(ByVal Minutes As Integer)
    Private WithEvents lblMessage As Label
    Private WithEvents btnOpenItem As Button
    Private WithEvents lblSubject As Label
    Private WithEvents lblImage As Label
    Private WithEvents lblStartDate As Label
    Private objAppointment As Calendar.Appointment
    Private objContainer As clsContainer
    Dim blnIsClosing As Boolean = False


    Public WriteOnly Property Appointment() As Calendar.Appointment
        Set(ByVal Value As Calendar.Appointment)

            Try
                objAppointment = Value
                Dim intReminder As Integer
                With objAppointment
                    lblLocation.Text = .Location
                    lblStartDate.Text = .DateBegin.ToString

                    lblSubject.Text = .Subject
                    ' Truncate drops the fraction toward zero: a start 12.7 minutes away shows 12,
                    ' and one 3.4 minutes past shows -3.
                    lblMessage.Text = "Appointment Due Time in " & Math.Truncate(.DateBegin.Subtract(Now).TotalMinutes) & " minutes."
                    lblImage.Image = imlPictures.Images(0)
                    lblMessage.ForeColor = Color.Black


                    ' The reminder values 5, 10, 15, 30, 60 and 120 map to combo indices 0 to 5. A
                    ' negative value replaces the message with the red overdue text and second
                    ' image. Any other value leaves the combo selection unchanged.
                    intReminder = .CurrentReminder
                    If intReminder = 5 Then
                        cmbReminder.SelectedIndex = 0
                    ElseIf intReminder = 10 Then
                        cmbReminder.SelectedIndex = 1
                    ElseIf intReminder = 15 Then
                        cmbReminder.SelectedIndex = 2
                    ElseIf intReminder = 30 Then
                        cmbReminder.SelectedIndex = 3
                    ElseIf intReminder = 60 Then
                        cmbReminder.SelectedIndex = 4
                    ElseIf intReminder = 120 Then
                        cmbReminder.SelectedIndex = 5
                    ElseIf intReminder < 0 Then
                        lblMessage.Text = "Appointment Over Due Time"
                        lblMessage.ForeColor = Color.Red
                        lblImage.Image = imlPictures.Images(1)

                    End If
                End With

            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property
    Public Sub Show()
        ' ShowDialog blocks until the form closes. Disposing it afterwards means each Show needs a
        ' new Init.
        objfrmReminder.ShowDialog(Nothing)
        objfrmReminder.Dispose()
    End Sub
    Public Sub Init()
        objfrmReminder = New frmReminder
        objContainer = New clsContainer
        ' Resetting the flag here keeps a previous reminder's button press from suppressing this
        ' one's dismiss on close.
        blnIsClosing = False
        With objfrmReminder
            lblLocation = .lblLocation
            lblStartDate = .lblStartDate
            lblSubject = .lblSubject
            btnDismiss = .btnDismiss
            btnSnooze = .btnSnooze
            btnOpenItem = .btnOpenItem
            cmbReminder = .cmbReminder
            lblMessage = .lblMessage
            lblImage = .lblImage
            imlPictures = .ImageList1
        End With

        With objContainer
            .Add("5", "5 minutes")
            .Add("10", "10 minutes")
            .Add("15", "15 minutes")
            .Add("30", "30 minutes")
            .Add("60", "1 hour")
            .Add("120", "2 hours")
        End With
    End Sub

    Private Sub btnDismiss_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDismiss.Click
        blnIsClosing = True
        RaiseEvent OnDismiss()
        objfrmReminder.Close()
    End Sub

    Private Sub btnSnooze_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSnooze.Click
        ' An index of -1 means no time is chosen, so the dialog stays open.
        If cmbReminder.SelectedIndex = -1 Then
            System.Windows.Forms.MessageBox.Show("You must select a time first", "Reminder", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Set before Close so the Closed handler does not raise a second OnDismiss.
        blnIsClosing = True
        ' The selected combo item is the key looked up in objContainer for the minutes passed to
        ' OnSnooze.
        RaiseEvent OnSnooze(objContainer.Item(cmbReminder.SelectedItem))
        objfrmReminder.Close()
    End Sub

    ''' <summary>
    ''' Closed fires for every close, including the title-bar button, so the flag tells button
    ''' closes apart.
    ''' </summary>
    Private Sub objfrmReminder_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles objfrmReminder.Closed
        If blnIsClosing = False Then
            RaiseEvent OnDismiss()
        End If
    End Sub

End Class
