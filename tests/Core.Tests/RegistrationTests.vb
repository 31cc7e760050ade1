Imports Xunit

''' <summary>J2 and J25: the registration dialogs check the 25-character code.</summary>
Public Class RegistrationTests

    ''' <summary>
    ''' This value is read before and after each test to show that a rejected code writes nothing to
    ''' the registry.
    ''' </summary>
    Private Const PRODUCT_KEY As String = "SOFTWARE\JaldeNex\CardPhone"

    ''' <summary>
    ''' Splits the code across five boxes: box i gets characters (i-1)*5+1 to i*5, so box 3 gets
    ''' characters 11 to 15. Mid past the end gives "", so "abc" fills only txt1 and leaves the rest
    ''' empty.
    ''' </summary>
    Private Shared Function EnterCode(ByVal f As Form, ByVal code As String) As String
        Dim i As Integer
        For i = 1 To 5
            f.Controls.Find("txt" & i, True)(0).Text = Mid(code, (i - 1) * 5 + 1, 5)
        Next
        CType(f.Controls.Find("btnEnter", True)(0), Button).PerformClick()
        Return code
    End Function

    <Fact>
    Public Sub EvsaRexDialogRejectsWrongAndEmptyCodesAndCancelAsks()
        Dim before As Object = New LorveTia.ClsRegistry().GetKey(PRODUCT_KEY, LorveTia.ClsRegistry.MainKey.HKLM, "1")
        Using d As New Dialogs(Function(f, text)
                                   ' Only the registration window is driven. Every other window
                                   ' (each message box and the closing question) is closed with
                                   ' No.
                                   If TypeOf f Is EvsaRex.frmRegistrationCode Then
                                       EnterCode(f, "")
                                       EnterCode(f, "zzzzzzzzzzzzzzzzzzzzzzzzz")
                                       CType(f.Controls.Find("btnCancel", True)(0), Button).PerformClick()
                                       Return DialogResult.Cancel
                                   End If
                                   Return DialogResult.No
                               End Function)
            Dim reg As New EvsaRex.RegistrationDetails
            reg.ShowForm()
            ' The texts arrive in order: the window caption, the message for the empty code, the
            ' message for the full-length wrong code, and the question raised by Cancel. A short
            ' or empty code gets the "correctly" wording and a 25-character wrong code gets
            ' "correct.".
            Assert.Equal(New String() {"Please Register", "Please verify that you have entered the registration code correctly", "Please verify that you have entered the registration code correct.", "Are you sure you don't want to register the software?"}, d.Texts.ToArray())
        End Using
        Assert.Equal(before, New LorveTia.ClsRegistry().GetKey(PRODUCT_KEY, LorveTia.ClsRegistry.MainKey.HKLM, "1"))
    End Sub

    <Fact>
    Public Sub DalnoDexToolRejectsWrongCode()
        Dim before As Object = New LorveTia.ClsRegistry().GetKey(PRODUCT_KEY, LorveTia.ClsRegistry.MainKey.CURRENT_USER, "1")
        Using d As New Dialogs(DialogResult.OK)
            ' Shown without being modal, so the test drives the form itself and Dialogs only
            ' answers the message boxes.
            Using f As New DalnoDex.frmRegistrationCode
                f.Show()
                EnterCode(f, "0000000000000000000000000")
                EnterCode(f, "abc")
            End Using
            ' The same split as above: a 25-character wrong code gets "correct." and the
            ' three-character "abc" gets "correctly".
            Assert.Equal(New String() {"Please verify that you have entered the registration code correct.", "Please verify that you have entered the registration code correctly"}, d.Texts.ToArray())
        End Using
        Assert.Equal(before, New LorveTia.ClsRegistry().GetKey(PRODUCT_KEY, LorveTia.ClsRegistry.MainKey.CURRENT_USER, "1"))
    End Sub

    <Fact>
    Public Sub RegistrationValuesAreTheTwoKnownTotals()
        Dim reg As New EvsaRex.RegistrationDetails
        Assert.True(reg.IsPermanentRegistration("427"))
        Assert.True(reg.IsTempRegistration(437L))
        Assert.False(reg.IsPermanentRegistration("abc"))
        ' A string or a Long is accepted, and a non-numeric or empty string gives False instead of
        ' an error.
        Assert.False(reg.IsTempRegistration(""))
    End Sub
End Class
