' Lets a user pick fields in a fresh, non-modal frmFieldChooser and reports the choice through
' OnClose. Init disposes of any earlier form, wires the new form's chooser and buttons to this
' class, fills the two lists by position from the given containers, and shows the form. SetTitle
' needs Init first, because the form is created there.
Imports EvmeDor

Public Class clsFieldChooser
    Private WithEvents ctlChooser As BriveVo.ctlChooser
    Private WithEvents btnCancel As Button
    Private WithEvents btnSave As Button
    Public Event OnClose(ByVal WasSaved As Boolean, ByVal Selected As clsContainer)
    Private WithEvents objFieldChooser As frmFieldChooser
    Private objSelectedContainer As clsContainer
    Public ReadOnly Property SelectedItems() As clsContainer
        Get
            Return objSelectedContainer
        End Get
    End Property
    Public Sub Init(ByVal AvailibleContainer As clsContainer, ByVal SelectedContainer As clsContainer)
        Dim Count As Integer
        Try
            ' Reassigning this WithEvents field moves the Closed handler to the new form.
            If objFieldChooser IsNot Nothing Then objFieldChooser.Dispose()
            objFieldChooser = New frmFieldChooser
            With objFieldChooser
                Me.ctlChooser = .CtlChooser1
                Me.btnSave = .btnSave
                Me.btnCancel = .btnCancel
                ctlChooser.ClearAll()
                For Count = 0 To AvailibleContainer.Count - 1
                    Me.ctlChooser.AddToUnSelected(AvailibleContainer.Item(Count))
                Next
                For Count = 0 To SelectedContainer.Count - 1
                    Me.ctlChooser.AddToSelected(SelectedContainer.Item(Count))
                Next
                .Show()
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Me.objSelectedContainer = Me.ctlChooser.GetSelectedItems
            ' With nothing chosen, the form stays open and SelectedItems holds an empty container.
            If objSelectedContainer.Count = 0 Then
                MsgBox("You must select at least one field", MsgBoxStyle.Exclamation, "Field Chooser")
                Exit Sub
            End If
            RaiseEvent OnClose(True, objSelectedContainer)
            ' Hiding does not raise Closed, so OnClose fires only once here.
            objFieldChooser.Hide()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Public Sub SetTitle(ByVal Title As String)
        objFieldChooser.Text = Title
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent OnClose(False, Nothing)
        objFieldChooser.Hide()
    End Sub
    Private Sub objFieldChooser_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles objFieldChooser.Closed
        ' Closing the window counts as a cancel.
        RaiseEvent OnClose(False, Nothing)
    End Sub

End Class
