''' <summary>
''' Recognises registration checksum totals and passes on the registration form's completion. The
''' Long and String overloads compare a value with one of two fixed totals. The String forms first
''' require IsNumeric, so "abc" gives False rather than an exception. ShowForm creates a new
''' frmRegistrationCode on each call and blocks in ShowDialog; that form's onRegisterSoftware event
''' is re-raised as OnRegisterComplete. The string constants name the registry values the form
''' writes.
''' </summary>
Public Class RegistrationDetails

    Public Event OnRegisterComplete()

    Private WithEvents objRegisterForm As frmRegistrationCode

    Private Const TEMP_REGISTRATION As Long = 437
    Private Const PERMANENT_REGISTRATION As Long = 427

    Public Const REGISTRATION_KEY As String = "1"
    Public Const FIRST_PART_REGISTRATION As String = "2"
    Public Const SECOND_PART_REGISTRATION As String = "3"
    Public Const DATE_KEY As String = "4"
    Public Const TIMES_KEY As String = "5"

    Public Function IsTempRegistration(ByVal value As Long) As Boolean
        Return value = TEMP_REGISTRATION
    End Function

    Public Function IsPermanentRegistration(ByVal value As Long) As Boolean
        Return value = PERMANENT_REGISTRATION
    End Function

    Public Function IsTempRegistration(ByVal value As String) As Boolean
        Return IsNumeric(value) AndAlso CDbl(value) = TEMP_REGISTRATION
    End Function

    Public Function IsPermanentRegistration(ByVal value As String) As Boolean
        Return IsNumeric(value) AndAlso CDbl(value) = PERMANENT_REGISTRATION
    End Function

    Public Sub ShowForm()
        objRegisterForm = New frmRegistrationCode
        objRegisterForm.ShowDialog()
    End Sub

    Private Sub objRegisterForm_onRegisterSoftware() Handles objRegisterForm.onRegisterSoftware
        RaiseEvent OnRegisterComplete()
    End Sub

End Class
