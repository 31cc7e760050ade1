' Wraps a modal form that asks whether to act on one occurrence of a recurring appointment or on
' the whole series, and reports the answer as a ReturnValue. Call Init first to create the form
' and hook up its controls. Optionally set CurrentMode to pick delete or open wording, then call
' Show and read DialogReturnValue. Show disposes the form once the dialog returns, so Init must
' run again before any later Show.
Imports CalendarViewer

Public Class RecurrenceChoises

    Public Enum ReturnValue
        rvOccurrence = 1
        rvSeries = 2
        rvCancel = 3
    End Enum

    ''' <summary>
    ''' Starts as rvCancel, so closing the form without pressing either button reports cancel.
    ''' </summary>
    Private m_rv As ReturnValue = ReturnValue.rvCancel

    Private WithEvents objfrmRecurrenceChoises As frmRecurrenceChoises
    Private WithEvents rbnOccurrence As System.Windows.Forms.RadioButton
    Private WithEvents btnOk As System.Windows.Forms.Button
    Private WithEvents rbnSeries As System.Windows.Forms.RadioButton
    Private WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents lblMessage As System.Windows.Forms.Label
    Private Const APPLICATION_NAME As String = "CalendarViewer"
    Private Const CLASS_NAME As String = "RecurrenceChoises"

    Public ReadOnly Property DialogReturnValue() As ReturnValue
        Get
            Return m_rv
        End Get
    End Property

    ''' <summary>
    ''' Needs Init to have run, because it writes to the form's controls; any mode other than
    ''' amDelete gets the open wording.
    ''' </summary>
    Public WriteOnly Property CurrentMode() As AppointmentMode
        Set(ByVal Value As AppointmentMode)
            If Value = AppointmentMode.amDelete Then
                objfrmRecurrenceChoises.Text = "Confirm Delete"
                rbnOccurrence.Text = "Delete this occurrence"
                rbnSeries.Text = "Delete the series"
            Else
                objfrmRecurrenceChoises.Text = "Open Recurrence Appointment"
                rbnOccurrence.Text = "Open this occurrence"
                rbnSeries.Text = "Open the series"
            End If
        End Set
    End Property

    Public Sub Init()
        Me.objfrmRecurrenceChoises = New frmRecurrenceChoises

        ' Assigning the form's controls to these WithEvents fields is what attaches the Handles
        ' clauses below to them.
        rbnOccurrence = objfrmRecurrenceChoises.rbnOccurrence
        rbnSeries = objfrmRecurrenceChoises.rbnSeries
        PictureBox1 = objfrmRecurrenceChoises.PictureBox1
        lblMessage = objfrmRecurrenceChoises.lblMessage
        btnOk = objfrmRecurrenceChoises.btnOk
        btnCancel = objfrmRecurrenceChoises.btnCancel

    End Sub

    Public Sub Show(ByVal owner As System.Windows.Forms.IWin32Window)

        objfrmRecurrenceChoises.ShowDialog(owner)
        objfrmRecurrenceChoises.Dispose()

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Const METHOD_NAME As String = "btnOk_Click"

        Try
            objfrmRecurrenceChoises.Close()
            ' Whenever the occurrence button is unchecked, the choice counts as the series.
            If rbnOccurrence.Checked = True Then
                m_rv = ReturnValue.rvOccurrence
            Else
                m_rv = ReturnValue.rvSeries
            End If

        Catch ex As Exception
            ' If Close throws, m_rv keeps its earlier value.
            CalvoRa.ExceptionHandler.LogError(ex, APPLICATION_NAME, CLASS_NAME, METHOD_NAME)
            CalvoRa.ExceptionHandler.ShowError(ex.Message, APPLICATION_NAME)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        objfrmRecurrenceChoises.Close()
        m_rv = ReturnValue.rvCancel

    End Sub

End Class
