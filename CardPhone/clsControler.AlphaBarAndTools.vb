' Handles the contacts window's alphabet bar, toolbar and menu commands, and the event hooks for
' settings, mail, the add-in and the calendar. The alphabet bar turns a trackbar value into a
' letter, sorts dtContacts by the grid's current column and moves the grid to the first row that
' starts with that letter. Mouse clicks and letter labels both set the value and then run the same
' scroll handler. Edits made in CtlDataEntry1 are written to the current row of dtContacts, saved
' through objConn, and the grid is rebound at the same position. enmCurrentPanel picks between the
' contacts data and the calendar data for backup and panel switching.
Imports EvviTo
Imports EvmeDor.clsGeneral
Imports CalvoRa.ExceptionHandler
Imports DBConnector.clsDbConnector
Imports System.IO
Partial Public Class clsControler

    Private Enum ViewType
        vtAll = 1
        vtPrivate = 2
        vtShared = 3
        vtSame = 4
    End Enum
    ''' <summary>
    ''' Backup copies the contacts data source for cpContacts and the calendar's file otherwise, and
    ''' the View panel command switches to the panel not showing.
    ''' </summary>
    Private Enum CurrentPanel
        cpContacts = 1
        cpCalendar = 2
    End Enum

    'Menu -> Folder -> Back Up DataSource;

#Region "Controls Data"

#Region "Wondows Controls"
#End Region

#End Region

#Region " Menu Handling "
    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        With Me.grdContacts
            If .DataSource.Rows.Count > 0 Then
                ' Unselecting first keeps only one row highlighted; with no rows nothing moves.
                .UnSelect(.CurrentRowIndex)
                .CurrentRowIndex = .DataSource.Rows.Count - 1
                .Select(.CurrentRowIndex)
            End If
        End With
    End Sub

    'Alpha Handler
    Private Sub tbrAlpha_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbrAlpha.Scroll
        Dim intCurrentRow As Integer = 0
        Dim strFieldName, strSearchFieldValue As String
        Try
            ' Without a current cell there is no column to sort by.
            If grdContacts.CurrentRowIndex = -1 Then
                Exit Sub
            End If
            With dtContacts
            'Determining the name of the field we want to sort by
                CastGridColumns(grdContacts.DataSource.Columns)
                ' Grid column numbers are offset by FIELDS_TO_SKIP from the dtContacts columns, so
                ' grid column 0 is table column FIELDS_TO_SKIP.
                strFieldName = .Columns(FIELDS_TO_SKIP + grdContacts.CurrentCell.ColumnNumber).ColumnName
                .DefaultView.Sort = strFieldName
                ' The grid's source gets the same sort, so an index found in
                ' dtContacts.DefaultView is the same row index in the grid.
                grdContacts.DataSource.DefaultView.sort = .DefaultView.Sort 'Keeping the datatable order
                intCurrentGridRow = -1
                grdContacts_CurrentCellChanged(Nothing, Nothing)
            'We look for the matching row
                .DefaultView.RowFilter = strFieldName & " LIKE '" & Chr(Asc("Z") - tbrAlpha.Value) & "%'"
                ' When nothing matches, the filter is cleared and the column cast is undone, as on
                ' every exit after CastGridColumns, the error path included.
                If .DefaultView.Count = 0 Then
                    .DefaultView.RowFilter = ""
                    UnCastGridColumns()
                    Exit Sub
                End If
                'The term we want to search
                strSearchFieldValue = .DefaultView(0).Row(strFieldName)
                .DefaultView.RowFilter = ""
                'Its position in the grid
                intCurrentRow = .DefaultView.Find(strSearchFieldValue)
                UnCastGridColumns()
                If intCurrentRow > -1 Then
                    'Moving to the row
                    grdContacts.Focus()
                    grdContacts.UnSelect(grdContacts.CurrentRowIndex)
                    grdContacts.CurrentRowIndex = intCurrentRow
                    grdContacts.Select(intCurrentRow)
                End If
            End With
        Catch ex As Exception
            UnCastGridColumns()
            LogError(ex, "CardPhone", CLASS_NAME, "tbrAlpha_Scroll")
        End Try
    End Sub
    Private Sub tbrAlpha_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tbrAlpha.MouseDown
        Dim intJump As Integer
        Dim dblScrollValue As Double

        With tbrAlpha
            ' Pixels per value step, leaving 12 pixels of the bar's height out. Example: Height
            ' 262 and Maximum 25 give 10; a click at Y 47 gives 4.7, converted to 5, so Value
            ' becomes 20 and the letter searched is "F".
            dblScrollValue = (.Height - 12) / .Maximum
            intJump = e.Y / dblScrollValue
            ' The last few pixels round up past the bottom step, which is Maximum.
            If intJump > .Maximum Then intJump = .Maximum
            ' Inverted because the top of the bar is the highest value; with Maximum 25 the top
            ' gives "A" and the bottom gives "Z".
            .Value = .Maximum - intJump
        End With

        ' Setting Value in code raises ValueChanged, not Scroll, so the search is run directly.
        tbrAlpha_Scroll(sender, e)
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so it runs only for labels attached with AddHandler. The first
    ''' character of the label text sets the value: "C" gives 90 - 67 = 23, which the scroll handler
    ''' turns back into "C".
    ''' </summary>
    Private Sub AlphaLabel_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
        With tbrAlpha
            .Value = Asc("Z") - Asc(sender.text)
        End With
        tbrAlpha_Scroll(sender, e)
    End Sub


    Private Sub mnuTools_Backup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTools_Backup.Click
        'We copy the datasources to the program's files folder
        Dim strSourceFile As String
        Try
            If enmCurrentPanel = CurrentPanel.cpContacts Then
                ' The default data source name is relative, so it is prefixed with strCurrentDir;
                ' any other value is used as it stands. The comparison ignores case.
                If objConn.DataSource.ToLower = "cardphone.cpds" Then
                    strSourceFile = strCurrentDir & "\" & objConn.DataSource
                Else
                    strSourceFile = objConn.DataSource
                End If
            Else
                If ctlCalendar.DBCONFilePath.ToLower = "calendar\calendar.cpds" Then
                    strSourceFile = strCurrentDir & "\" & ctlCalendar.DBCONFilePath
                Else
                    strSourceFile = ctlCalendar.DBCONFilePath
                End If
            End If

            With SaveFileDialog1
                ' The dialog opens on the current file's path, and File.Copy overwrites an
                ' existing target; a cancelled dialog copies nothing and any copy failure is shown
                ' to the user.
                .FileName = strSourceFile
                .Filter = "CardPhone DataSource(*.cpds)|*.cpds"
                If .ShowDialog = DialogResult.OK Then
                    File.Copy(strSourceFile, .FileName, True)
                End If
            End With
        Catch ex As Exception
            ShowError(ex.Message, "CardPhone")
        End Try
    End Sub

    Private Sub CtlDataEntry1_FieldLostFocus(ByVal Text As String, ByVal Field As String, ByVal FieldHasChanged As Boolean) Handles CtlDataEntry1.FieldLostFocus
        'We cannot access to Text without Field parameter passed through the event
        'But we need Text to update table without the need of refilling fields, so we do it here
        Dim intCurrentRow As Long
        Dim drRow As DataRow
        Try
            ' Unchanged fields cause no write.
            If Not FieldHasChanged Then Exit Sub
            intCurrentRow = grdContacts.CurrentRowIndex
            If intCurrentRow = -1 Then Exit Sub
            ' The grid row index is used as a position in dtContacts.DefaultView, which holds
            ' while both share the same sort.
            drRow = dtContacts.DefaultView(intCurrentRow).Row

            drRow(Field) = Text
            ' Saves through daContacts before AcceptChanges; accepting first would leave the
            ' adapter no changed rows to send.
            objConn.UpdateDataSet(dsContacts, daContacts, "Contacts")
            dtContacts.AcceptChanges()
            With grdContacts
                ' BindGrid replaces the grid's data and sorts it like dtContacts again.
                BindGrid(False)
                .UnSelect(.CurrentRowIndex)
                ' Restores the selection to the index held before rebinding.
                .CurrentRowIndex = intCurrentRow
                .Select(.CurrentRowIndex)
            End With
        Catch ex As Exception
            ShowError(ex.Message, "CardPhone")
        End Try
    End Sub

    Private Sub sptContacts_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles sptContacts.SplitterMoved
        Try
            ' The fields panel takes the width right of the splitter at e.X and the grid takes the
            ' rest less 10 pixels; e.X is kept in objSettings.ScreenSplit.
            pnlFields.Width = Me.frmContacts.Width - e.X
            pnlGrid.Width = Me.frmContacts.Width - pnlFields.Width - 10
            objSettings.ScreenSplit = e.X
        Finally

        End Try
    End Sub

    Private Sub pnlFields_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFields.Resize
        'Resizing the Datasentry controls accordingly to the panel size.
        CtlDataEntry1.Width = Me.pnlFields.Width - pnlAlpha.Width - tbrAlpha.Width - 10
        CtlDataEntry1.Left = Me.pnlFields.Width - CtlDataEntry1.Width
    End Sub
    ''' <summary>
    ''' These context-menu entries only forward to the matching main-menu handlers.
    ''' </summary>
    Private Sub CMnu_OpenUrl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMnu_OpenUrl.Click
        mnuContact_URL_Click(sender, e)
    End Sub

    Private Sub CMnu_OpenMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMnu_OpenMail.Click
        mnuContact_Email_Click(sender, e)
    End Sub

    Private Sub CMnu_Notes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMnu_Notes.Click
        mnuContact_Notes_Click(sender, e)
    End Sub

    Private Sub CMnu_Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMnu_Find.Click
        mnuView_Find_Click(sender, e)
    End Sub

    Private Sub mnuTools_Restore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTools_Restore.Click
        mnuToolsImport_DateSource_Click(sender, e)
    End Sub

    Private Sub mnuView_Panel_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles mnuView_Panel.Click
        If enmCurrentPanel = CurrentPanel.cpCalendar Then
            btnShowContacts_Click(sender, e)
        Else
            btnShowCalendar_Click(sender, e)
        End If
    End Sub

    Private Sub frmContacts_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frmContacts.Paint
        ' Repaints the alphabet bar each time the form paints.
        Me.tbrAlpha.Refresh()
    End Sub
    Private Sub objSettings_OnAfterSave() Handles objSettings.OnAfterSave
        With grdContacts
            ' When IsAccesible is set, the saved colors are applied to the grid. Otherwise the
            ' grid's current colors and the splitter position are written back to objSettings and
            ' saved.
            If objSettings.IsAccesible Then
                .HeaderBackColor = Color.FromArgb(objSettings.GridHeaderColor)
                .AlternatingBackColor = Color.FromArgb(objSettings.GridAlternateRowColor)
                .BackColor = Color.FromArgb(objSettings.GridRowColor)
                .Update()
            Else
                objSettings.GridHeaderColor = .HeaderBackColor.ToArgb
                objSettings.GridAlternateRowColor = .AlternatingBackColor.ToArgb
                objSettings.GridRowColor = .BackColor.ToArgb
                objSettings.ScreenSplit = sptContacts.Left
                objSettings.SaveSettings()
            End If
        End With
    End Sub
    Private Sub mnuTools_Settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTools_Settings.Click
        objSettings.ShowDialog()
    End Sub
    ' Handles the events of Calendar
    Private Sub tmrCalendar_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrCalendar.Elapsed
        Try
        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "tmrCalendar_Elapsed")
            ShowError("Could not refresh data", "CardPhone")
        End Try
    End Sub
    Private Sub objEMail_OnBeforeShow(ByRef Body As String) Handles objEMail.OnBeforeShow
        ' Fills the template placeholders with the selected appointment's values. Body is ByRef,
        ' so the replaced text returns to the mail object that raised the event. DateBegin and
        ' Type are converted to text implicitly.
        With ctlCalendar.SelectedAppointment
            Body = Body.Replace("{?_Subject_?}", .Subject)
            Body = Body.Replace("{?_Location_?}", .Location)
            Body = Body.Replace("{?_Date_And_Time_?}", .DateBegin)
            Body = Body.Replace("{?_Message_Type_?}", .Type)
            Body = Body.Replace("{?_Text_?}", .Text)
            Body = Body.Replace("{?_Image_?}", strCurrentDir & "/AppointmentMessage.jpg")
        End With
    End Sub
    Private Sub objAddin_OnMenuClicked() Handles objAddin.OnMenuClicked
        Dim objFields As EvmeDor.clsContainer = New EvmeDor.clsContainer
        Dim ctlCurrent As BriveVo.ctlField

        ' Each field's text is added together with its field name, and then this container and
        ' objFieldsViewContainer are handed to objAddin.
        For i As Integer = 0 To Me.CtlDataEntry1.Fields.Count - 1
            ctlCurrent = CtlDataEntry1.Fields.Item(i)
            objFields.Add(ctlCurrent.Text, ctlCurrent.Field)
        Next i
        objAddin.CurrentProperties = objFields
        objAddin.CurrentFieldsInView = objFieldsViewContainer
    End Sub

    Private Sub mnuContactMapAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContactMapAddress.Click
        Dim i As Integer
        Dim strAddress As String = ""
        Dim strCity, strCountry, strState, strZipCode, strUrl, strZipCity As String
        Try
            With CtlDataEntry1.Fields()
                For i = 0 To .Count - 1
                    ' Address1 and Address2 are joined, each followed by a space. A field missing
                    ' from CtlDataEntry1 leaves its variable Nothing, which VB compares as equal
                    ' to "".
                    Select Case .Item(i).Field
                        Case "ZipCode" : strZipCode = .Item(i).Text
                        Case "Country" : strCountry = .Item(i).Text
                        Case "City" : strCity = .Item(i).Text
                        Case "Address1" : strAddress &= .Item(i).Text & " "
                        Case "Address2" : strAddress &= .Item(i).Text & " "
                        Case "State" : strState = .Item(i).Text
                    End Select
                Next i
            End With
            If strCountry = "" Then
                MessageBox.Show("You must fill in the country of that contact before finding his address on the map", "CardPhone", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The MapQuest branch passes each part as its own query parameter, while the Yahoo
            ' branch packs city, state and zip into one csz value.
            If objSettings.CurrentMapType = clsSettings.MapType.mtMapQuest Then
                strUrl = "http://www.mapquest.com/maps/map.adp?city=" & strCity & "&state=" & strState & "&address=" & strAddress & "&zip=" & strZipCode & "&country=" & strCountry & "&zoom=7"
            Else
                ' Example: City "Springfield", State "IL" and Zip "62701" build "Springfield, IL"
                ' and then " Springfield, IL+62701"; with no state, City "Paris" and Zip "75001"
                ' give " Paris 75001".
                strZipCity = strCity
                If strState <> "" Then
                    If strZipCity <> "" Then strZipCity &= ","
                    strZipCity &= " " & strState
                End If
                If strZipCode <> "" Then
                    If strState <> "" Then
                        strZipCity = " " & strZipCity & "+" & strZipCode
                    Else
                        strZipCity = " " & strZipCity & " " & strZipCode
                    End If
                End If
                If strZipCity.Trim = "" Then
                    MessageBox.Show("Insufficient information about the contact's address", "CardPhone", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                strUrl = "http://maps.yahoo.com/maps_result?csz=" & strZipCity & "&country=" & strCountry
            End If
            ' Opens the URL through the shell, normally in the default browser.
            System.Diagnostics.Process.Start(strUrl)
        Catch ex As Exception
            LogError(ex, "CardPhone", CLASS_NAME, "mnuContactMapAddress_Click")
            ShowError(ex.Message, "CardPhone")
        End Try
    End Sub

    Private Sub mnuFile_Print_CSI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Print_CSI.Click
        Dim objPrint As New clsPrintCSI
        Dim objFields As New EvmeDor.clsContainer

        For i As Integer = 0 To Me.CtlDataEntry1.Fields.Count - 1
            ' Blank fields are left out of the printout.
            If CtlDataEntry1.Fields(i).Text.Trim <> "" Then
                objFields.Add(CtlDataEntry1.Fields(i).Text, CtlDataEntry1.Fields(i).Field)
            End If
        Next
        objPrint.Init(objFields)
        ' The print dialog is modal and owned by the contacts form.
        objPrint.ShowDialog(Me.frmContacts)
    End Sub
#End Region

End Class
