''' <summary>
''' Wraps a frmCard wizard so that a card's caption, sharing and AutoSync settings can be edited in
''' a DataRow and its fields picked from a chooser. InitForm builds the form and points the
''' WithEvents fields at the form's controls, so the Handles clauses below fire for that form's
''' instance. Callers set CurrentMode first, then CurrentRow, then call Init, because both
''' CurrentRow and Init branch on the mode. Control changes are written straight into drCurrent as
''' they happen. Finish, Cancel or closing the window ends the session by raising OnClose.
''' </summary>
Public Class clsCard
    Private WithEvents btnCancel1 As System.Windows.Forms.Button
    Private WithEvents btnFinish As System.Windows.Forms.Button
    Private WithEvents btnCancel2 As System.Windows.Forms.Button
    Private WithEvents ctlAutoSync As BriveVo.ctlCheckbox
    Private WithEvents frmWizard As frmCard
    Private WithEvents ctlCard As System.Windows.Forms.TabControl
    Private WithEvents ctlShared As BriveVo.ctlCheckbox
    ''' <summary>
    ''' WasSaved is True only from Finish, and Selected then holds the chosen fields. Both cancel
    ''' buttons and closing the window raise False with Nothing.
    ''' </summary>
    Public Event OnClose(ByVal WasSaved As Boolean, ByVal Selected As EvmeDor.clsContainer)
    Private WithEvents ctlChooser As BriveVo.ctlChooser
    Private WithEvents btnNext As System.Windows.Forms.Button
    Private WithEvents ctlFieldName As BriveVo.ctlField
    Private WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Enum Mode
        mdEdit = 1
        mdNew = 2
    End Enum

    Private ctlHelpProvider As HelpProvider
    ''' <summary>
    ''' Defaults to 0, which is neither enum value. CurrentRow and Init treat any mode other than
    ''' mdEdit like mdNew.
    ''' </summary>
    Private mdMode As Mode
    Private drCurrent As DataRow

    Private Const CLASS_NAME As String = "clsCard"

#Region " Properties "
    Public WriteOnly Property HelpNamespace() As String
        Set(ByVal Value As String)
            ' ctlHelpProvider is only assigned in Init, so this property is set after Init has
            ' run.
            ctlHelpProvider.HelpNamespace = Value
        End Set
    End Property
    Public WriteOnly Property CurrentMode() As Mode
        Set(ByVal Value As Mode)
            mdMode = Value
        End Set
    End Property
    Public Property CurrentRow() As DataRow
        Set(ByVal Value As DataRow)

            ' If the form was closed (and so disposed) or fails validation, a new form is built
            ' before the row is loaded.
            If frmWizard.IsDisposed OrElse frmWizard.Validate = False Then
                InitForm()
            End If
            ' The row is stored before the controls are set, because the checkbox and text
            ' handlers write into drCurrent when the controls change.
            drCurrent = Value
            If (mdMode = Mode.mdEdit) Then
                ctlFieldName.Text = CStr(drCurrent("CardCaption"))
                ' Owner is compared case-insensitively, so "ALL" or "all" marks a shared card. Any
                ' other value is treated as a personal card.
                If CStr(drCurrent("Owner")).ToLower = "all" Then
                    ctlShared.Checked = True
                    ctlAutoSync.Enabled = True
                Else
                    ctlShared.Checked = False
                End If
                ctlAutoSync.Checked = CBool(drCurrent("AutoSync"))
            Else
                ctlShared.Checked = True
                ctlAutoSync.Checked = True
                ' The defaults are also written to the row directly, so a new row holds Owner
                ' "ALL" and AutoSync True whether or not the checkbox events fire.
                drCurrent("Owner") = "ALL"
                drCurrent("AutoSync") = True
                ctlFieldName.Text = ""
            End If
        End Set
        Get
            Return drCurrent
        End Get
    End Property
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Refills the chooser from both containers, so items from an earlier session don't carry over.
    ''' It then takes the help menu and provider from the current form and shows it.
    ''' </summary>
    Public Sub Init(ByVal AvailibleContainer As EvmeDor.clsContainer, ByVal SelectedContainer As EvmeDor.clsContainer)
        Try
            Dim i As Integer
            ctlChooser.ClearAll()
            If mdMode = Mode.mdNew Then
                ' The second page stays locked for new cards until btnNext_Click unlocks it.
                ctlCard.TabPages(1).Enabled = False
            Else
                ctlCard.TabPages(1).Enabled = True
            End If
            For i = 0 To AvailibleContainer.Count - 1
                ctlChooser.AddToUnSelected(AvailibleContainer.Item(i))
            Next
            For i = 0 To SelectedContainer.Count - 1
                ctlChooser.AddToSelected(SelectedContainer.Item(i))
            Next
            With frmWizard
                ' Assigning the WithEvents field hooks mnuHelp_Click to this form's menu item.
                Me.mnuHelp = .mnuHelp_Open
                Me.ctlHelpProvider = .HelpProvider
                .Show()
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region " Private Methods"
    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        Try
            ' The checks run in order. With no fields selected and an empty name, only the fields
            ' message appears.
            Dim objContainer As EvmeDor.clsContainer = ctlChooser.GetSelectedItems
            If objContainer.Count = 0 Then
                MsgBox("You must select at least one field", MsgBoxStyle.Exclamation, "Cards Fields")
                Exit Sub
            End If
            If ctlFieldName.Text = "" Then
                MsgBox("You must fill in the Field Name value", MsgBoxStyle.Exclamation, "Cards Name")
                Exit Sub
            End If
            ' The event is raised before the form hides. The tab reset makes the next Show start
            ' on the first page.
            RaiseEvent OnClose(True, objContainer)
            ctlCard.SelectedIndex = 0
            frmWizard.Hide()
        Catch ex As Exception
            CalvoRa.ExceptionHandler.ShowError(ex.Message, "CardPhone")
        End Try
    End Sub
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        If mdMode = Mode.mdNew Then
            ' New mode re-enables the page that Init disabled before moving to it.
            ctlCard.TabPages(1).Enabled = True
        End If
        ctlCard.SelectedIndex += 1
    End Sub
    Private Sub btnCancel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel1.Click
        RaiseEvent OnClose(False, Nothing)
        ctlCard.SelectedIndex = 0
        frmWizard.Hide()
    End Sub
    Private Sub btnCancel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel2.Click
        RaiseEvent OnClose(False, Nothing)

        ctlCard.SelectedIndex = 0

        frmWizard.Hide()
    End Sub
    ''' <summary>
    ''' Closing the window disposes the form, so the next CurrentRow assignment sees IsDisposed and
    ''' rebuilds it through InitForm.
    ''' </summary>
    Private Sub frmWizard_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles frmWizard.Closed
        RaiseEvent OnClose(False, Nothing)
        ctlCard.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Each rebuild reassigns the WithEvents fields, which moves every handler from the old form's
    ''' controls to the new one. mnuHelp and ctlHelpProvider are not rebound here; Init does that.
    ''' </summary>
    Private Sub InitForm()
        Try
            frmWizard = New frmCard()
            With frmWizard
                ctlChooser = .CtlChooser1
                btnFinish = .btnFinish
                btnCancel1 = .btnCancel1
                btnCancel2 = .btnCancel2
                btnNext = .btnNext
                ctlCard = .tcCard
                ctlFieldName = .ctlFieldName
                ctlShared = .ctlShared
                ctlAutoSync = .ctlchkAutoSync


            End With
        Catch ex As Exception
            CalvoRa.ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "InitForm")
            Throw ex
        End Try
    End Sub
    Public Sub New()
        InitForm()
    End Sub

    ''' <summary>
    ''' Edits go into the row as they happen; on a cancel clsCards rolls an edited row back.
    ''' </summary>
    Private Sub ctlFieldName_TextChange(ByVal Text As String, ByVal Field As String) Handles ctlFieldName.TextChange
        drCurrent("CardCaption") = Text
    End Sub

    ''' <summary>
    ''' Unsharing makes the logged-on user the owner and turns AutoSync off and locks it, so
    ''' AutoSync can only be on for shared cards.
    ''' </summary>
    Private Sub ctlShared_CheckdChange(ByVal IsChecked As Boolean, ByVal Field As String) Handles ctlShared.CheckdChange
        If IsChecked Then
            drCurrent("Owner") = "ALL"
            ctlAutoSync.Enabled = True
        Else
            drCurrent("Owner") = EvmeDor.clsGeneral.GetLoggedOnUser
            ctlAutoSync.Checked = False
            ctlAutoSync.Enabled = False
        End If

    End Sub

    Private Sub ctlAutoSync_CheckdChange(ByVal IsChecked As Boolean, ByVal Field As String) Handles ctlAutoSync.CheckdChange
        If IsChecked Then
            drCurrent("AutoSync") = True
        Else
            drCurrent("AutoSync") = False
        End If
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ' Opens the keyword index of the help file named by the provider's namespace, positioned
        ' at "Card".
        Help.ShowHelp(Me.ctlCard, ctlHelpProvider.HelpNamespace, HelpNavigator.KeywordIndex, "Card")
    End Sub

#End Region

End Class
