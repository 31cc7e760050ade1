''' <summary>
''' Drives frmContact for a new or an existing contact. Save writes the row to the Contacts table
''' and OnClose tells the caller whether it was saved.
''' </summary>
Public Class clsContact
    Private WithEvents objContact As frmContact
    Private WithEvents btnSave As System.Windows.Forms.Button
    Private WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents mnuSave As System.Windows.Forms.MenuItem
    Private WithEvents mnuExit As System.Windows.Forms.MenuItem
    Private WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Private ctlDataEntry As BriveVo.ctlDataEntry
    Private ctlShared As BriveVo.ctlCheckbox
    Public Event OnClose(ByVal HasChanged As Boolean)
    Enum Mode
        mdEdit = 1
        mdNew = 2
    End Enum

    Private ctlHelpProvider As HelpProvider
    Private dsData As DataSet
    Private mdMode As Mode
    Private drCurrent As DataRow

    Private Const CLASS_NAME As String = "clsContact"

#Region " Properties "
    Public WriteOnly Property HelpNamespace() As String
        Set(ByVal Value As String)
            ctlHelpProvider.HelpNamespace = Value
        End Set
    End Property
    Public Property CurrentMode() As Mode
        Get
            Return mdMode
        End Get
        Set(ByVal Value As Mode)
            mdMode = Value
        End Set
    End Property
    ''' <summary>
    ''' Set CurrentMode first. The fields show the row's values; the row itself changes only on
    ''' Save. A new row is owned by "ALL" (shared) until the box is cleared.
    ''' </summary>
    Public Property CurrentRow() As DataRow
        Set(ByVal Value As DataRow)
            Dim intIndex As Integer
            drCurrent = Value
            For intIndex = 0 To ctlDataEntry.Fields.Count - 1
                With ctlDataEntry.Fields(intIndex)
                    .Text = drCurrent(.Field).ToString
                End With
            Next
            If mdMode = Mode.mdEdit Then
                ctlShared.Checked = (drCurrent("Owner").ToString.ToLower = "all")
            Else
                ctlShared.Checked = True
            End If
        End Set
        Get
            Return drCurrent
        End Get
    End Property
    Public ReadOnly Property Form() As frmContact
        Get
            Return objContact
        End Get
    End Property
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Builds one entry field per contact field, in the order given; Captions must match Fields.
    ''' </summary>
    Public Sub Init(ByVal Data As DataSet, ByVal Fields() As String, ByVal Captions() As String)
        Dim ctlCurrentField As BriveVo.ctlField
        Dim intIndex As Integer
        Try
            dsData = Data
            If Not Fields Is Nothing Then
                For intIndex = 0 To Fields.Length - 1
                    ctlCurrentField = New BriveVo.ctlField
                    ctlCurrentField.Caption = Captions(intIndex)
                    ctlCurrentField.Field = Fields(intIndex)
                    ctlDataEntry.Fields.Add(ctlCurrentField, intIndex)
                Next
            End If
        Catch ex As Exception
            CalvoRa.ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "Init")
            Throw ex
        End Try
    End Sub
#End Region

#Region " Private Methods"
    Private Sub Save()
        Dim intIndex As Integer
        Try
            For intIndex = 0 To ctlDataEntry.Fields.Count - 1
                With ctlDataEntry.Fields(intIndex)
                    ' Empty fields of a new contact stay null.
                    If drCurrent(.Field).ToString <> .Text Then drCurrent(.Field) = .Text
                End With
            Next
            If ctlShared.Checked Then
                drCurrent("Owner") = "ALL"
            Else
                drCurrent("Owner") = EvmeDor.clsGeneral.GetLoggedOnUser
            End If
            If mdMode = Mode.mdNew Then
                dsData.Tables(CONTACTS_TABLE).Rows.Add(drCurrent)
            End If
            objConn.UpdateDataSet(dsData, daContacts, CONTACTS_TABLE)
            If mdMode = Mode.mdNew Then
                ' As for a new card, the new ID is taken as the highest ID in Contacts.
                Dim rdrReader As OleDb.OleDbDataReader = objConn.ExecuteQueryStatement("Select max(ID) from Contacts", False)
                If rdrReader.Read Then
                    drCurrent("ID") = rdrReader.GetValue(0)
                End If
                rdrReader.Close()
                drCurrent.AcceptChanges()
            End If
        Catch ex As Exception
            ' The table goes back to what the database holds; the typed values stay in the form.
            If mdMode = Mode.mdNew Then
                If drCurrent.RowState <> DataRowState.Detached Then drCurrent.Table.Rows.Remove(drCurrent)
            Else
                drCurrent.RejectChanges()
            End If
            CalvoRa.ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "Save")
            CalvoRa.ExceptionHandler.ShowError("The contact could not be saved", "CardPhone")
            Exit Sub
        End Try
        objContact.DialogResult = DialogResult.OK
        RaiseEvent OnClose(True)
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, mnuSave.Click
        Save()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, mnuExit.Click
        objContact.DialogResult = DialogResult.Cancel
        RaiseEvent OnClose(False)
    End Sub
    ''' <summary>
    ''' Closing the window counts as a cancel. A dialog is only hidden when closed, so it is
    ''' shown again next time.
    ''' </summary>
    Private Sub objContact_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles objContact.Closed
        RaiseEvent OnClose(False)
    End Sub

    ''' <summary>
    ''' The entry panel widens its fields only on a resize, so they are fitted to it here, after
    ''' the form has been scaled; the width is the one the panel's resize gives.
    ''' </summary>
    Private Sub objContact_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles objContact.Load
        Dim intIndex As Integer
        For intIndex = 0 To ctlDataEntry.Fields.Count - 1
            ctlDataEntry.Fields(intIndex).Width = ctlDataEntry.Width - 10
        Next
    End Sub

    Private Sub InitForm()
        Try
            ' Assigning the WithEvents fields moves every handler in this class onto the new
            ' form's controls.
            objContact = New frmContact()
            With objContact
                ctlDataEntry = .CtlDataEntry1
                ctlShared = .CtlCheckBox1
                btnSave = .btnSave
                btnCancel = .btnCancel
                mnuSave = .mnuFile_SAE
                mnuExit = .mnuFile_Exit
                mnuHelp = .mnuHelp_Open
                ctlHelpProvider = .HelpProvider
            End With
        Catch ex As Exception
            CalvoRa.ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "InitForm")
            Throw ex
        End Try
    End Sub
    Public Sub New()
        InitForm()
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Help.ShowHelp(objContact, ctlHelpProvider.HelpNamespace, HelpNavigator.KeywordIndex, "Contact")
    End Sub

#End Region

End Class
