Imports BriveVo.GBLDataGrid
Imports EvmeDor
Imports EvmeDor.clsContainer
Imports CalvoRa.ExceptionHandler
Imports ElleNor.CalendarViewer
Imports CalleRa.clsMail
Imports OMControls.clsExchangeMailAddress
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Diagnostics.Process
Imports System.Windows.Forms.MessageBox
Imports System.Xml

Partial Public Class clsControler

    '** This contain will hold the EntryIDs of the fields in the grid

    '** This contain will hold the EntryIDs of the fields available

    '** This is the ID of the selected view, the value -1 is for new field.

    '** This variable will tell us if we have to create a clsContact class or not

    '** This variable used to set up the current grid row.

    '** When a program is opened it could be open on two different panels
    '** cpContacts or cpCalendar

    '** This DataTable should contain the distinct values in the contact table
    '** but since the database is too small to try this fundtion, the DataTable
    '** will contain all the values in the Contacts table that are show in the grid

    Private Sub mnuContact_Edit_Click(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) Handles mnuContact_Edit.Click
        Dim lngCount As Integer
        Dim astrFields() As String
        Dim astrCaption() As String

        If grdContacts.CurrentRowIndex = -1 Then
            MsgBox("you must select a Contact to edit")
            Exit Sub
        End If

        ' clsContact is built only once. It copies the field names and captions from the data
        ' entry control at the time of the first edit.
        If blnInitContact = True Then
            For lngCount = 0 To CtlDataEntry1.Fields.Count - 1
                ReDim Preserve astrFields(lngCount)
                astrFields(lngCount) = New String(CtlDataEntry1.Fields(lngCount).Field)

                ReDim Preserve astrCaption(lngCount)
                astrCaption(lngCount) = New String(CtlDataEntry1.Fields(lngCount).Caption)
            Next

            If objContact IsNot Nothing Then objContact.Form.Dispose()
            objContact = New clsContact

            objContact.Init(dsContacts, astrFields, astrCaption)
            objContact.HelpNamespace = ctlHlp.HelpNamespace

            blnInitContact = False

        End If

        objContact.CurrentMode = clsContact.Mode.mdEdit

        '** We need to get the value of the current row.
        objContact.CurrentRow = dtContacts.DefaultView.Item(grdContacts.CurrentRowIndex).Row
        objContact.Form.ShowDialog(Me.frmContacts)
    End Sub

    '** We need this routine since the CurrentRowIndex for Multy select will only
    '** return the first row selected.
    Private Function GridSelectedIndices() As Integer()
        ' Returns Nothing when no row is selected, so callers check CurrentRowIndex = -1 before
        ' reading Length. Indices are collected in ascending order.
        Dim i As Long
        Dim aintSelected() As Integer
        Dim intCount As Integer

        For i = 0 To dtContacts.Rows.Count - 1
            If grdContacts.IsSelected(i) Then
                ReDim Preserve aintSelected(intCount)
                aintSelected(intCount) = i
                intCount += 1
            End If
        Next

        GridSelectedIndices = aintSelected
    End Function

    '*******************************************************
    '** This function will get delete the contact.
    '*******************************************************
    Private Sub mnuContact_Delete_Click(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) Handles mnuContact_Delete.Click
        Dim i As Integer
        Dim astrID() As String
        Dim lngIdx As Long
        Dim aintSelected() As Integer

        Try
            '** We Need to check if there was a selecion in the grid.
            If grdContacts.CurrentRowIndex = -1 Then
                MsgBox("you must select a Contact to delete")
                Exit Sub
            End If
            aintSelected = GridSelectedIndices()
            If aintSelected.Length = 1 Then
                If MessageBox.Show("Are you sure you want to delete this contact?", _
                               "Delete Contact", MessageBoxButtons.OKCancel, _
                               MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub
            Else
                If MessageBox.Show("Are you sure you want to delete these contacts?", _
                "Delete Contact", MessageBoxButtons.OKCancel, _
                MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub

            End If


            If objNotes Is Nothing Then
                objNotes = New clsNotes
                objNotes.Init()
            End If

            ' Notes are deleted right away through the connection, before the contact rows are
            ' sent to the database. If the later update fails, the notes are already gone and the
            ' user is told to sync.
            objNotes.Connection = objConn

            If aintSelected.Length = 1 Then
                '** We need to get the current ID selected
                objNotes.Delete(dtContacts.DefaultView(aintSelected(0))("ID"))
                dtContacts.DefaultView(aintSelected(0)).Row.Delete()
            Else
                i = 0
                For lngIdx = aintSelected.Length - 1 To 0 Step -1
                    ReDim Preserve astrID(i)
                    ' Each ID is read before its row is deleted, because a DataRow marked Deleted
                    ' throws when its current values are read. A deleted row leaves the sorted
                    ' view, so the rows are taken from the last selected index down, and the
                    ' remaining indices in aintSelected still point at the same rows.
                    astrID(i) = dtContacts.DefaultView(aintSelected(lngIdx))("ID")
                    dtContacts.DefaultView(aintSelected(lngIdx)).Row.Delete()
                    i += 1
                Next

                objNotes.Delete(astrID)
            End If

            ' Sends the pending row deletions to the database. Until this call they exist only in
            ' the DataSet.
            objConn.UpdateDataSet(dsContacts, daContacts, "Contacts")

            BindGrid(True)

        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "mnuContact_Delete_Click")

            ShowError("An error occured while trying to delete this contact, please use the sync option in order to get updated", "CardPhone")
        End Try
    End Sub

    '************************************************************+
    '** This routine will try ontain all the data from the XML
    '** and update the database.
    '************************************************************+
    Private Sub mnuFile_Sync_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles mnuFile_Sync.Click
        Try
            '** We need to validate if we're on the Contact panel or the Calendar.
            If enmCurrentPanel = CurrentPanel.cpContacts Then
                ' vtSame reloads with the view type already in use, so a sync does not change the
                ' All, Private or Shared choice.
                GetData(ViewType.vtSame)

                BindGrid(True)
            Else
                ' The calendar is reloaded only when the call comes from a control. A direct call
                ' with a Nothing sender does nothing on the calendar panel.
                If Not sender Is Nothing Then
                    ctlCalendar.ReloadAppointments()
                End If
            End If

        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "mnuFile_Sync_Click")
            ShowError("Sync could not be made, please reopen the application", "CardPhone")
        End Try
    End Sub

    '*****************************************************
    '** This event will fire with the contact
    '** has been saved or not
    '*****************************************************
    Private Sub objContact_OnClose(ByVal HasChanged As Boolean) Handles objContact.OnClose
        Dim lngRow As Long

        If HasChanged = True Then
            If objContact.CurrentMode = clsContact.Mode.mdEdit Then
                ' In edit mode the same row index is reselected after the rebind. A new contact
                ' rebinds without keeping a position.
                lngRow = grdContacts.CurrentRowIndex
                BindGrid(False)
            Else
                BindGrid(True)
            End If

            If objContact.CurrentMode = clsContact.Mode.mdEdit Then
                grdContacts.Focus()
                grdContacts.UnSelect(grdContacts.CurrentRowIndex)
                grdContacts.CurrentRowIndex = lngRow
                grdContacts.Select(grdContacts.CurrentRowIndex)
            End If
        End If
    End Sub

    '****************************************************************
    '** The purpose if this event is to bring back all the contacts
    '** that the user has access to.
    '****************************************************************
    Private Sub mnuView_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuView_All.Click
        Try
            mnuView_Shared.Checked = False
            mnuView_All.Checked = True
            mnuView_Private.Checked = False

            '** We need to validate if we're on the Contact panel or the Calendar.
            If enmCurrentPanel = CurrentPanel.cpContacts Then
                GetData(ViewType.vtAll)

                BindGrid(True)
            Else
                '** Get the calendar using the correct optiong
                ctlCalendar.ReloadAppointments(ViewMode.vmAll)
            End If

        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "mnuView_All_Click")
            ShowError("Could not show this view, please reopen the application", "CardPhone")
        End Try
    End Sub

    '****************************************************************
    '** The purpose if this event is to bring back only the private
    '** contacts of the user.
    '****************************************************************
    Private Sub mnuView_Private_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuView_Private.Click
        Try

            mnuView_All.Checked = False
            mnuView_Shared.Checked = False
            mnuView_Private.Checked = True

            '** We need to validate if we're on the Contact panel or the Calendar.
            If enmCurrentPanel = CurrentPanel.cpContacts Then
                GetData(ViewType.vtPrivate)

                BindGrid(True)
            Else
                '** Get the calendar using the correct optiong
                ctlCalendar.ReloadAppointments(ViewMode.vmPrivate)
            End If

        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "mnuView_All_Click")
            ShowError("Could not show this view, please reopen the application", "CardPhone")
        End Try
    End Sub

    '****************************************************************
    '** The purpose if this event is to bring back only the shared
    '** contacts.
    '****************************************************************
    Private Sub mnuView_Shared_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuView_Shared.Click
        Try

            mnuView_Private.Checked = False
            mnuView_Shared.Checked = True
            mnuView_All.Checked = False

            '** We need to validate if we're on the Contact panel or the Calendar.
            If enmCurrentPanel = CurrentPanel.cpContacts Then
                GetData(ViewType.vtShared)

                BindGrid(True)
            Else
                ctlCalendar.ReloadAppointments(ViewMode.vmShared)
            End If

        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "mnuView_All_Click")
            ShowError("Could not show this view, please reopen the application", "CardPhone")
        End Try
    End Sub

    '*****************************************************************
    '** The purpose of this class will be to validate if the E-Mail
    '** is open and if so enter all of the E-Mails in that window.
    '*****************************************************************
    Private Sub mnuContact_Email_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContact_Email.Click
        Dim aintSelected() As Integer
        Dim objGeneral As DBConnector.clsGeneral
        Dim strEmail As String
        Dim strMailTo As String
        Dim intIndex As Integer
        Dim strContactEmail As String
        Try
            If enmCurrentPanel = CurrentPanel.cpContacts Then

                '** We need to get the EMaiol associated with this contact.
                If grdContacts.CurrentRowIndex = -1 Then
                    MsgBox("you must select a contact.", _
                           MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, _
                           "CardPhone")
                    Exit Sub
                End If

                objGeneral = New DBConnector.clsGeneral

                aintSelected = GridSelectedIndices()

                If aintSelected.Length = 1 Then
                    strEmail = objGeneral.DBValueToStr(dtContacts.DefaultView(grdContacts.CurrentRowIndex)("EMail"))

                    If strEmail = "" Then
                        MessageBox.Show("This contact does not have E-Mail associated", "CardPhone", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                Else
                    For intIndex = 0 To aintSelected.Length - 1
                        strContactEmail = objGeneral.DBValueToStr(dtContacts.DefaultView(aintSelected(intIndex))("EMail"))
                        If strContactEmail <> "" Then strEmail = strEmail & strContactEmail & ";"
                    Next

                    If strEmail = "" Then
                        MessageBox.Show("These contacts does not have E-Mail associated", "CardPhone", MessageBoxButtons.OK)
                        Exit Sub
                    End If
                End If

                strMailTo = "mailto:" & strEmail

                ' Process.Start opens the mailto link with whatever program the system has
                ' registered for it. It raises Win32Exception when none can be started, which the
                ' first Catch handles.
                Start(strMailTo)
            Else
                If ctlCalendar.SelectedAppointment Is Nothing Then
                    MsgBox("you must select an appointment.", _
                           MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, _
                           "CardPhone")
                    Exit Sub
                End If

                ' On the calendar panel a new clsMail is created for each send and mails through
                ' the configured SMTP server and sender address.
                objEMail = New clsMail

                objEMail.Init(objConn)

                objEMail.SendMail(objSettings.SMTPServer, objSettings.FromAddress)

            End If
        Catch ex As Win32Exception
            ShowError("Could not open the E-Mail, please validate it.", "CardPhone")

        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "mnuContact_Email_Click")
            ShowError("An error occured while trying to open the mail session", "CardPhone")
        End Try
    End Sub

    Private Sub mnuHelp_About_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp_About.Click
        Dim objAbout As frmAbout

        objAbout = New frmAbout

        objAbout.ShowDialog(frmContacts)
        objAbout.Dispose()
    End Sub

    Private Sub objFieldsChooser_OnClose(ByVal WasSaved As Boolean, _
                                         ByVal Selected As EvmeDor.clsContainer) Handles objFieldsChooser.OnClose
        Dim objData As DataTable
        Dim objView As DataView
        Dim i As Integer
        Dim astrSplit() As String
        Dim astrSplitBy() As Char = New Char() {","}

        Try

            If WasSaved = True Then

                objData = dsContacts.Tables("Views")

                ' The selected view must exist in Views; if the filter matches no row,
                ' DefaultView(0) throws.
                objData.DefaultView.RowFilter = "ID = " & lngSelectedViewID

                '** Delete all chanegs if there was any
                objData.DefaultView(0).Row("ViewFields") = ""

                objView = dsContacts.Tables("Fields").DefaultView

                With Selected
                    For i = 0 To .Count - 1

                        objView.RowFilter = ""

                        objView.RowFilter = "FieldCaption = '" & Replace(.Item(i), "'", "''") & "'"

                        ' Builds a comma list of Field IDs from the chosen captions. Each caption
                        ' must match a row in Fields, otherwise objView(0) throws.
                        objData.DefaultView(0).Row("ViewFields") = objData.DefaultView(0).Row("ViewFields") & objView(0).Row("ID") & ","

                    Next
                End With

                ' Same trailing-comma trim as the card path: "3,7," becomes "3,7". An empty
                ' selection leaves "" here and Substring(0, -1) throws.
                objData.DefaultView(0).Row("ViewFields") = CType(objData.DefaultView(0).Row("ViewFields"), String).Substring(0, CType(objData.DefaultView(0).Row("ViewFields"), String).Length - 1)

                objConn.UpdateDataSet(dsContacts, daViews, "Views")

                astrSplit = CType(objData.DefaultView(0).Row("ViewFields"), String).Split(astrSplitBy)

                objFieldsViewContainer = New EvmeDor.clsContainer

                For i = 0 To astrSplit.Length - 1
                    ' The view container holds Field IDs as both key and value, in the order they
                    ' were chosen. That order decides the order of the data entry fields.
                    objFieldsViewContainer.Add(astrSplit(i), astrSplit(i))
                Next

                GetData(ViewType.vtAll)

                BindGrid(True)

                ' Clears the filter so other code sees every view again. If an exception is thrown
                ' first, the filter stays on the single view.
                objData.DefaultView.RowFilter = ""

            End If

        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "objFieldsChooser_OnClose")
            Throw ex
        End Try
    End Sub

    '***********************************************************************
    '** This routine will be called once the user cloess the Custome
    '** fields screen.
    '***********************************************************************
    Private Sub objCustomFields_OnClose(ByVal WasSaved As Boolean) Handles objCustomFields.OnClose
        If WasSaved Then
            ' The Fields table is saved before the view's field list is read back and the grid is
            ' rebound.
            objConn.UpdateDataSet(dsContacts, daFields, "Fields")

            GetFieldsInView()

            BindGrid(True)
        End If
    End Sub

    '**********************************************************************
    '** This event will be called in order to update the Conatct Panel./
    '**
    '**********************************************************************
    Private Sub grdContacts_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdContacts.CurrentCellChanged
        Dim lngCount As Integer
        Dim objField As BriveVo.ctlField
        Dim objGeneral As New DBConnector.clsGeneral

        Try
            ' The data entry panel is refilled only when the row changes; moving between cells of
            ' the same row skips the reload.
            If intCurrentGridRow <> grdContacts.CurrentRowIndex Then
                intCurrentGridRow = grdContacts.CurrentRowIndex

                '** Clean up the DataEntry
                For lngCount = 0 To objFieldsViewContainer.Count - 1
                    objField = CType(CtlDataEntry1.Fields.Item(lngCount), BriveVo.ctlField)

                    objField.Text = objGeneral.DBValueToStr( _
                        dtContacts.DefaultView.Item(grdContacts.CurrentRowIndex).Row.Item( _
                        GetFieldNameFromID(CType(objFieldsViewContainer.Item(lngCount), String))))
                Next

                updateRecordsLabel()

            End If

            ' Keeps the whole current row highlighted after any cell change.
            grdContacts.Select(grdContacts.CurrentRowIndex)

        Catch ex As Exception

        End Try

    End Sub

    '*********************************************************************
    '** What we need to do in this funtion, is to use read the first 
    '** letter of the first row in order to assing the trackbar value.
    '*********************************************************************
    Private Sub UpdateTBRAlpha()
        Dim chrField As Char
        Dim strField As String
        Try
            strField = grdContacts.DataSource.DefaultView(grdContacts.CurrentRowIndex).Item(0)

            If strField.Length > 0 Then

                chrField = strField.Chars(0)

                If Char.ToUpper(chrField) Like "[A-Z]" Then
                    chrField = Char.ToUpper(chrField)
                    ' 'Z' is 90, so Z maps to 0 and A to 25. For example, "M" (77) gives 13. Only
                    ' the first character of column 0 is used, and rows whose text starts with
                    ' anything but A to Z (a digit, an accented letter) leave the trackbar unchanged.
                    tbrAlpha.Value = 90 - Asc(chrField)
                End If
            End If


            Exit Sub
        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "UpdateTBRAlpha")
            Throw ex
        End Try
    End Sub

    '********************************************************
    '** We need to get the view of the new tab selected
    '** and refresh the grid with the respective Contacts
    '********************************************************
    Private Sub objCards_OnTabChange(ByVal CardID As Integer) Handles objCards.OnTabChange
        Try
            '** We need to reset the Alphabet to start at the first
            '** letter possible
            tbrAlpha.Value = tbrAlpha.Maximum

            ' GetView switches the field set for the card. vtSame then keeps the current All,
            ' Private or Shared choice.
            GetView(CardID)
            '** We need to bring the contacts with the new view but 
            '** the same type of view part.
            GetData(ViewType.vtSame)

            BindGrid(True)
        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "objCards_OnTabChange")
            Throw ex
        End Try
    End Sub

    '********************************************************************
    '** We need to do some house cleaning here and modify a Card.
    '** The way we do this, is by passing all of the fields to the
    '** clsCards, we will then pass 2 clsContainers the first will
    '** contain all the other available fields while the second will
    '** contain all the fields in the view and the selected ones.
    '********************************************************************
    Private Sub mnuCards_Edit_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles mnuCards_Edit.Click
        Dim lngCount As Integer
        Dim objAvailable As New clsContainer
        Dim objSelected As New clsContainer
        Dim objData As DataTable
        Try
            objData = dsContacts.Tables("Fields")

            For lngCount = 0 To objFieldsViewContainer.Count - 1
                objData.DefaultView.RowFilter = ""
                objData.DefaultView.RowFilter = "ID = " & objFieldsViewContainer.Item(lngCount)

                ' Both containers pass the caption as the item and the Field ID as the key to
                ' clsCards.
                objSelected.Add(objData.DefaultView(0).Row.Item("FieldCaption"), CStr(objData.DefaultView(0).Row.Item("ID")))
            Next

            '** Loop through all of the fields in the database.
            For lngCount = 0 To objFieldsAvailContainer.Count - 1
                objData.DefaultView.RowFilter = ""

                ' The available container holds field names, not IDs, so it is matched on
                ' FieldName. The view container, above, is matched on ID.
                objData.DefaultView.RowFilter = "FieldName = '" & objFieldsAvailContainer.Item(lngCount) & "'"

                objAvailable.Add(objData.DefaultView(0).Row.Item("FieldCaption"), CStr(objData.DefaultView(0).Row.Item("ID")))
            Next

            objData = Nothing

            objCards.ModifyCard(objAvailable, objSelected)

        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "objCards_OnTabChange")
            ShowError("Failed to edit the card, please reopen the application.", "CardPhone")
        End Try
    End Sub

    '****************************************************************************
    '** Once the card is modified in the database we need to update in here
    '** the database, and update as required.
    '****************************************************************************
    Private Sub objCards_OnAfterCardModified(ByVal CardID As Integer, _
                                                ByVal SelectedFields As EvmeDor.clsContainer) Handles objCards.OnAfterCardModified
        Dim objData As DataTable
        Dim objView As DataView
        Dim i As Integer
        Dim astrSplit() As String
        Dim astrSplitBy() As Char = New Char() {","}
        Dim objRow As DataRow
        Try

            objData = dsContacts.Tables("Views")

            objData.DefaultView.RowFilter = "ID = " & lngSelectedViewID

            objRow = objData.DefaultView.Item(0).Row

            '** Delete all chanegs if there was any
            objRow.Item("ViewFields") = ""

            objView = dsContacts.Tables("Fields").DefaultView

            With SelectedFields
                For i = 0 To .Count - 1

                    objView.RowFilter = ""

                    ' Fields are matched by caption, so two fields with the same caption would
                    ' both resolve to the first match.
                    objView.RowFilter = "FieldCaption = '" & Replace(.Item(i), "'", "''") & "'"

                    objRow.Item("ViewFields") = objRow.Item("ViewFields") & objView(0).Row("ID") & ","

                Next
            End With

            ' Drops the trailing comma, for example "3,7,12," becomes "3,7,12". At least one field
            ' must be selected; with none the string is empty, the length passed is -1 and
            ' Substring throws ArgumentOutOfRangeException.
            objRow.Item("ViewFields") = CType(objRow.Item("ViewFields"), String).Substring(0, CType(objRow.Item("ViewFields"), String).Length - 1)

            With objRow
                ' The row is written with its own UPDATE statement rather than through a data
                ' adapter. Each single quote is doubled so a value such as O'Neil stays inside one
                ' SQL literal.
                objConn.ExecuteStatement("UPDATE Views SET ViewName ='" & Replace(.Item("ViewName") & "", "'", "''") & _
                                         "', ViewFields = '" & Replace(.Item("ViewFields") & "", "'", "''") & _
                                         "' , ViewOwner = '" & Replace(.Item("ViewOwner") & "", "'", "''") & _
                                         "' , CardID = " & .Item("CardID") & _
                                         " WHERE ID = " & CType(.Item("ID"), String))
            End With

            ' The UPDATE above already stored the row, so its changes are marked as committed.
            ' Without this, a later UpdateDataSet on Views would send the edit again. It also
            ' commits any other pending edits in the Views table.
            objData.AcceptChanges()

            astrSplit = CType(objRow.Item("ViewFields"), String).Split(astrSplitBy)

            objFieldsViewContainer = New EvmeDor.clsContainer

            For i = 0 To astrSplit.Length - 1
                objFieldsViewContainer.Add(astrSplit(i), astrSplit(i))
            Next

            GetData(ViewType.vtAll)

            BindGrid(True)

            objData.DefaultView.RowFilter = ""

        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "objCards_OnAfterCardModified")
            Throw ex
        End Try
    End Sub
End Class
