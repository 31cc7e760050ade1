' Handles the contact window's find dialog, data-source switching, CSV contact import, URL
' opening, notes, contact reports, header-click sorting, card sync and row navigation. Most
' handlers branch on enmCurrentPanel: contact code works on grdContacts and dtContacts, and
' calendar code passes the work to the calendar controls. The grid's table names its columns by
' caption, while dtContacts uses field names. Both default views are kept in the same sort order
' so that a grid row index reads the same contact from dtContacts. After the current row moves,
' the code sets intCurrentGridRow to -1 and then calls grdContacts_CurrentCellChanged. Find runs
' in two steps: the menu or button opens a clsFind dialog, and that dialog's OnClose event calls
' FindContact or FindAppointment.
Imports System.Xml
Imports CardPhone.mdlCardPhone
Imports SelvaNix
Imports CalvoRa
Imports System.IO
Imports System.Data.OleDb
Imports ElleNor
Imports GBLINI
Imports System.Windows.Forms.Help
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Partial Public Class clsControler

#Region " Member Variables "

#End Region

#Region " Methods "

#Region " Helper "

#Region " Find "

    ''' <summary>
    ''' Builds a fresh clsFind for each use and gives it the fields the user may search, keyed "0",
    ''' "1" and so on in add order. The result does not come back here; it arrives later through
    ''' objFind_OnClose.
    ''' </summary>
    Private Sub mnuView_Find_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuView_Find.Click
        Try
            Dim objFieldItem As BriveVo.ctlField
            objFind = New clsFind()

            With objFind
                .Init()

                If enmCurrentPanel = CurrentPanel.cpContacts Then
                    ' Grid column i is paired with data entry field i by position, so the field
                    ' and caption lists must be in the same order as the grid's columns, and there
                    ' must be at least as many fields as columns.
                    For i As Integer = 0 To CType(grdContacts.DataSource.Columns.Count() - 1, Integer)
                        objFieldItem = New BriveVo.ctlField
                        objFieldItem.Field = CtlDataEntry1.Fields().Item(i).Field
                        objFieldItem.Caption = CtlDataEntry1.Fields().Item(i).Caption
                        .Fields.Add(objFieldItem, CStr(i))
                    Next
                Else
                    'Start and End date 
                    'Subject
                    'Location

                    objFieldItem = New BriveVo.ctlDate
                    ' The calendar search has four fixed fields: two date bounds and two text
                    ' fields.
                    objFieldItem.Field = "DateBegin"
                    objFieldItem.Caption = "Start Date [at or after]"
                    ' Sign holds the comparison for this field. A start date matches appointments
                    ' that begin at or after it, and the end date below uses <= for the opposite
                    ' bound.
                    objFieldItem.Sign = ">="
                    .Fields.Add(objFieldItem, CStr(0))

                    objFieldItem = New BriveVo.ctlDate
                    objFieldItem.Field = "DateEnd"
                    objFieldItem.Caption = "End Date [at or before]"
                    objFieldItem.Sign = "<="
                    ' The end bound's Hour is set to the last second of the day, so the end date
                    ' covers that whole day and not only its midnight.
                    CType(objFieldItem, BriveVo.ctlDate).Hour = " 11:59:59 PM"
                    .Fields.Add(objFieldItem, CStr(1))

                    objFieldItem = New BriveVo.ctlField
                    objFieldItem.Field = "Subject"
                    objFieldItem.Caption = "Subject"
                    .Fields.Add(objFieldItem, CStr(2))

                    objFieldItem = New BriveVo.ctlField
                    objFieldItem.Field = "Location"
                    objFieldItem.Caption = "Location"
                    .Fields.Add(objFieldItem, CStr(3))

                End If
                ' Shows the dialog over the contact form. Closing it raises OnClose with the
                ' filter text and the chosen field names.
                .Show(frmContacts)
            End With
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "mnuTools_Fields_Click")
            ExceptionHandler.ShowError("Could not find the requested contact due to an error.", "CardPhone")
        End Try
    End Sub

    ''' <summary>
    ''' Moves the grid to the first contact, in sort order by Fields, that passes the filter.
    ''' FindString is a DataView row filter expression, and Fields holds the column names it uses.
    ''' </summary>
    Private Sub FindContact(ByVal FindString As String, ByVal Fields() As String)
        Dim intCount As Integer = 0
        Dim intRowIndex As Integer
        Dim objFindString() As String
        Dim dtContact As DataTable
        Dim strSort As String

        dtContact = CType(grdContacts.DataSource, DataTable)
        CastGridColumns(dtContact.Columns)
        ' Fields {"LastName","City"} gives the sort "LastName,City". The same names later form the
        ' key passed to Find, so the sort and the key must match column for column.
        strSort = Join(Fields, ",")
        dtContact.DefaultView.sort = strSort
        dtContact.DefaultView.RowFilter = FindString
        ' With no match, the filter and both sorts are removed before the message, so the grid is
        ' left whole and unsorted.
        If dtContact.DefaultView.Count = 0 Then
            dtContact.DefaultView.RowFilter = ""
            dtContact.DefaultView.sort = ""
            dtContacts.DefaultView.sort = ""
            UnCastGridColumns()
            ' The grid is unsorted again: the panel shows its current contact.
            intCurrentGridRow = -1
            grdContacts_CurrentCellChanged(Nothing, Nothing)
            MsgBox("No match contact was found", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Find")
            Exit Sub
        End If

        ' The key is the first filtered row's values, read in the same order as the sort columns.
        ReDim objFindString(Fields.Length - 1)
        For intCount = 0 To Fields.Length - 1
            objFindString(intCount) = dtContact.DefaultView.Item(0).Row(Fields(intCount))
        Next
        ' The filter is cleared before Find because the grid shows unfiltered rows. Find's index
        ' must count over the whole sorted view, not over the matches.
        dtContact.DefaultView.RowFilter = ""
        dtContact.DefaultView.sort = strSort

        ' dtContacts takes the same sort so that the returned index also names this contact in
        ' dtContacts.
        dtContacts.DefaultView.sort = dtContact.DefaultView.sort
        ' Find gives the position of a row whose sort key equals the saved values, or -1 if there
        ' is none.
        intRowIndex = dtContact.DefaultView.Find(objFindString)
        UnCastGridColumns()
        If intRowIndex > -1 Then
            'select the record
            With grdContacts
                .Focus()

                ' The old row's highlight is removed first, so that only the found row stays
                ' selected.
                .UnSelect(.CurrentRowIndex)
                .CurrentRowIndex = intRowIndex
                .Select(intRowIndex)
            End With
            intCurrentGridRow = -1
            grdContacts_CurrentCellChanged(Nothing, Nothing)
        Else
            MsgBox("No match contact was found", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Find")
        End If
        dtContact = Nothing
    End Sub

    ''' <summary>
    ''' Nothing runs when the dialog was cancelled or when the filter text is empty.
    ''' </summary>
    Private Sub objFind_OnClose(ByVal RunFind As Boolean, ByVal FindString As String, ByVal Fields() As String) Handles objFind.OnClose
        If RunFind And FindString <> "" Then
            Try
                If enmCurrentPanel = CurrentPanel.cpContacts Then
                    FindContact(FindString, Fields)
                Else
                    FindAppointment(FindString, Fields)
                End If
            Catch Ex As Exception
                ' if find string does not match the field type (acosnt compare text field to integer field) this error occurs
                ExceptionHandler.LogError(Ex, "CardPhone", CLASS_NAME, "objFind_OnClose")
                ' The error is logged and then passed on to the code that raised OnClose. No
                ' message is shown here.
                Throw Ex
            End Try
        End If
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        mnuView_Find_Click(sender, e)
    End Sub

#End Region


    ''' <summary>
    ''' Points the current panel at another data source by writing the chosen file path into that
    ''' panel's Config.dbcon. The contact and calendar panels each have their own config file, and
    ''' each is reloaded after its file is saved.
    ''' </summary>
    Private Sub mnuToolsImport_DateSource_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsImport_DateSource.Click
        Try
            Dim strFile As String
            Dim xndItem As XmlNode
            Dim xmlDoc As XmlDocument
            ctlFileDialog.Filter = "CardPhone DataSource(*.cpds)|*.cpds"
            ' A cancelled dialog leaves the name empty, and an empty file name leaves both
            ' configuration files untouched.
            If ctlFileDialog.ShowDialog() = DialogResult.OK Then strFile = ctlFileDialog.FileName
            If strFile <> "" Then
                If enmCurrentPanel = CurrentPanel.cpContacts Then
                    xmlDoc = New XmlDocument()
                    xmlDoc.Load(strCurrentDir & "/Config.dbcon")
                    ' If the DataSource node is missing, SelectSingleNode returns Nothing and the
                    ' next line throws. That error lands in the general catch and shows
                    ' "Unexpected Error".
                    xndItem = xmlDoc.SelectSingleNode("Connections/connection/DataSource")
                    xndItem.InnerText = strFile
                    xmlDoc.Save(strCurrentDir & "/Config.dbcon")
                    ' Reloads the contact side so that it opens the newly written data source.
                    Init()
                Else
                    xmlDoc = New XmlDocument()
                    xmlDoc.Load(strCurrentDir & "/calendar/Config.dbcon")
                    xndItem = xmlDoc.SelectSingleNode("Connections/connection/DataSource")
                    xndItem.InnerText = strFile
                    xmlDoc.Save(strCurrentDir & "/calendar/Config.dbcon")
                    ctlCalendar.LoadCalendar(strCurrentDir & "/calendar/Config.dbcon")
                End If
            End If
        Catch Exio As IOException
            ' A missing or locked config file raises an IOException, and its own message is shown
            ' to the user.
            ExceptionHandler.LogError(Exio, "CardPhone", CLASS_NAME, "mnuToolsImport_DateSource_Click")
            ExceptionHandler.ShowError(Exio.Message, "CardPhone")
        Catch Ex As Exception
            ExceptionHandler.LogError(Ex, "CardPhone", CLASS_NAME, "mnuToolsImport_DateSource_Click")
            ExceptionHandler.ShowError("Unexpected Error", "CardPhone")
        End Try
    End Sub

    ''' <summary>
    ''' Imports contacts from a CSV file whose first line holds headers. Columns are matched to data
    ''' entry fields by caption, each data line becomes a new row in dtContacts, and all the rows
    ''' are saved in one update. Any error discards every row added so far.
    ''' </summary>
    Private Sub mnuToolsImport_File_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsImport_File.Click
        Dim objFile As Stream
        Dim objStreamReader As StreamReader
        Dim strLine As String
        Dim objName() As String
        Dim intTarget() As Integer
        Dim intSource() As Integer
        Dim intLastField As Integer
        Dim intCount As Integer
        Dim intItem As Integer
        Dim i As Integer
        Dim intMaxIndex As Integer = 0
        Dim lngNextID As Long
        Dim rdData As OleDbDataReader
        Dim drNew As DataRow
        Dim objGen As DBConnector.clsGeneral

        Try
            OpenFileDialog1.Filter = "CSV(*.csv)|*.csv"
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

                objFile = OpenFileDialog1.OpenFile()
                If Not objFile Is Nothing Then
                    objStreamReader = New StreamReader(objFile)

                    ' The calendar panel reads the whole stream itself, so the contact logic below
                    ' is skipped.
                    If enmCurrentPanel = CurrentPanel.cpCalendar Then
                        Me.frmContacts.Cursor = Cursors.WaitCursor
                        ctlCalendar.ImportFromFile(objStreamReader)
                        Me.frmContacts.Cursor = Cursors.Default
                        objStreamReader.Close()
                        Exit Sub
                    End If

                    strLine = objStreamReader.ReadLine()

                    ' A file with an empty first line has no headers, so nothing is imported.
                    If strLine = "" Then
                        objStreamReader.Close()
                        Exit Sub
                    End If

                    objGen = New DBConnector.clsGeneral()

                    ' New IDs continue from the table's highest ID and rise by one for each
                    ' imported line.
                    rdData = objConn.ExecuteQueryStatement("select max(ID) from Contacts", False)
                    rdData.Read()
                    lngNextID = objGen.DBValueToLong(rdData.GetValue(0)) + 1
                    rdData.Close()

                    objName = CsvFields(strLine)

                    'map import fields to CardPhone fields
                    'we are a gready fallih
                    'we only care about filling the cardphone fields

                    ' Every field is matched against every header column, whatever their counts.
                    intLastField = CtlDataEntry1.Fields().Count - 1

                    intCount = 0
                    Me.frmContacts.Cursor = Cursors.WaitCursor
                    ' Headers are compared trimmed and in lower case. With headers Name, " Phone
                    ' ", Email and fields captioned Email and Phone, the pairs are (Email field,
                    ' column 2) and (Phone field, column 1), and intMaxIndex becomes 2. If two
                    ' columns match one field, both pairs are kept, and the later column's value
                    ' wins on each line.
                    For i = 0 To intLastField

                        For intItem = 0 To objName.Length - 1
                            If CtlDataEntry1.Fields(i).Caption.Trim.ToLower = objName(intItem).Trim.ToLower Then
                                ReDim Preserve intSource(intCount)
                                ReDim Preserve intTarget(intCount)
                                intSource(intCount) = i
                                intTarget(intCount) = intItem
                                If intMaxIndex < intTarget(intCount) Then intMaxIndex = intTarget(intCount)
                                intCount += 1
                            End If
                        Next
                    Next
                    ' intSource stays Nothing when no header matched any field, and then nothing
                    ' is imported.
                    If intSource Is Nothing Then
                        Me.frmContacts.Cursor = Cursors.Default
                        objStreamReader.Close()
                        Exit Sub
                    End If

                    If intSource.Length = 0 Then
                        Me.frmContacts.Cursor = Cursors.Default
                        objStreamReader.Close()
                        Exit Sub
                    End If

                    intLastField = intSource.Length - 1

                    strLine = objStreamReader.ReadLine()
                    ' Reading stops at the end of the file or at the first empty line, so any
                    ' lines after a blank line are not imported.
                    While strLine <> ""

                        objName = CsvFields(strLine)
                        ' Each line is sized to intMaxIndex + 1 values. A short line is padded
                        ' with Nothing, which compares equal to "" below and is skipped. Values
                        ' past the last matched column are dropped.
                        ReDim Preserve objName(intMaxIndex)

                        drNew = dtContacts.NewRow()
                        drNew("ID") = lngNextID
                        lngNextID += 1
                        ' Every imported contact gets owner "ALL" and belongs to the card
                        ' currently selected.
                        drNew("Owner") = "ALL"
                        drNew("CardID") = objCards.selectedCardID
                        ' Columns from FIELDS_TO_SKIP onward start as empty strings, so unmatched
                        ' fields hold "" rather than DBNull.
                        For i = FIELDS_TO_SKIP To drNew.ItemArray().Length - 1
                            drNew(i) = ""
                        Next

                        For i = 0 To intLastField
                            If objName(intTarget(i)) <> "" Then
                                ' Values longer than 50 characters are cut to their first 50; a
                                ' 60-character address keeps characters 0 to 49.
                                If objName(intTarget(i)).Length > 50 Then
                                    drNew.Item(CtlDataEntry1.Fields().Item(intSource(i)).Field) = objName(intTarget(i)).Substring(0, 50) & ""
                                Else
                                    drNew.Item(CtlDataEntry1.Fields().Item(intSource(i)).Field) = objName(intTarget(i)) & ""
                                End If
                            End If
                        Next
                        dtContacts.Rows.Add(drNew)
                        strLine = objStreamReader.ReadLine()
                    End While

                    ' The new rows are written to the database only here, after the whole file has
                    ' been read. The contacts are then reloaded and the grid is rebound.
                    objConn.UpdateDataSet(dsContacts, daContacts, "Contacts", "", "", "", Nothing, Nothing)

                    GetData(ViewType.vtAll)
                    BindGrid(True)
                End If
            End If
        Catch Exio As IOException
            ' Removes the rows added before the failure, along with any other unsaved changes in
            ' dtContacts.
            dtContacts.RejectChanges()
            ExceptionHandler.LogError(Exio, "CardPhone", CLASS_NAME, "mnuToolsImport_File_Click")
            ExceptionHandler.ShowError(Exio.Message, "CardPhone")
        Catch Ex As Exception
            dtContacts.RejectChanges()
            ExceptionHandler.LogError(Ex, "CardPhone", CLASS_NAME, "mnuToolsImport_File_Click")
            ExceptionHandler.ShowError("Unexpected Error", "CardPhone")
        Finally
            Me.frmContacts.Cursor = Cursors.Default
            ' Runs on every path, including the early exits, so the cursor is always reset and the
            ' reader is closed.
            If Not objStreamReader Is Nothing Then
                objStreamReader.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Splits one CSV line at its commas. A value in quotes keeps its commas, and two quotes in it
    ''' stand for one, as the export writes them: "Rome, Italy",5 gives Rome, Italy and 5.
    ''' </summary>
    Private Function CsvFields(ByVal Line As String) As String()
        ' The parser reads just this one line. A quoted value cannot continue onto the next line,
        ' because the caller splits the file with ReadLine. An unclosed quote throws, and the
        ' import's general catch handles it.
        Dim objParser As New Microsoft.VisualBasic.FileIO.TextFieldParser(New StringReader(Line))
        objParser.SetDelimiters(",")
        ' Spaces around values are kept. Header matching trims them itself, while imported values
        ' are stored as read.
        objParser.TrimWhiteSpace = False
        CsvFields = objParser.ReadFields()
        ' The parser gives nothing for a blank line: it is one blank value.
        If CsvFields Is Nothing Then CsvFields = New String() {Line}
    End Function

    Private Sub mnuHelp_Open_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp_Open.Click
        ShowHelp(Me.frmContacts, Me.ctlHlp.HelpNamespace)
    End Sub

    Private Sub btnEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEmail.Click
        mnuContact_Email_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Opens the selected contact's URL column in the default handler, but only if it gives an http
    ''' or https address.
    ''' </summary>
    Private Sub mnuContact_URL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContact_URL.Click
        Try
            Dim strURL As String

            If grdContacts.CurrentRowIndex = -1 Then
                MsgBox("you must select a Contact.")
                Exit Sub
            End If

            Dim objGen As New DBConnector.clsGeneral()
            ' The row is read from dtContacts' view at the grid's index. This depends on the two
            ' views sharing one sort order.
            strURL = objGen.DBValueToStr(dtContacts.DefaultView.Item(grdContacts.CurrentRowIndex).Item("URL"))
            If strURL = "" Then
                MessageBox.Show("This Contact does not have URL associated", "CardPhone", MessageBoxButtons.OK)
            Else
                Dim uriAddress As Uri = GetWebAddress(strURL)
                If uriAddress Is Nothing Then
                    ExceptionHandler.ShowError("Could not open the URL, please validate it.", "CardPhone")
                Else
                    ' If no program can open the address, Process.Start throws a Win32Exception,
                    ' which the first catch turns into the same validation message.
                    Process.Start(uriAddress.AbsoluteUri)
                End If
            End If
        Catch WEx As System.ComponentModel.Win32Exception
            ' If IE is not installed...
            ExceptionHandler.ShowError("Could not open the URL, please validate it.", "CardPhone")
        Catch Ex As Exception
            ExceptionHandler.LogError(Ex, "CardPhone", CLASS_NAME, "mnuContact_URL_Click")
            ExceptionHandler.ShowError("An error occured while trying to open the URL", "CardPhone")
        End Try
    End Sub

    ''' <summary>
    ''' Returns an absolute http or https Uri built from the trimmed text, or Nothing.
    ''' </summary>
    Private Function GetWebAddress(ByVal strValue As String) As Uri
        Dim uriAddress As Uri = Nothing
        Dim strAddress As String = strValue.Trim()
        If Not Uri.TryCreate(strAddress, UriKind.Absolute, uriAddress) Then
            Uri.TryCreate("http://" & strAddress, UriKind.Absolute, uriAddress)
        End If
        If uriAddress Is Nothing Then Return Nothing
        ' Addresses that parse with any other scheme, such as mailto or ftp, are rejected.
        If uriAddress.Scheme = Uri.UriSchemeHttp OrElse uriAddress.Scheme = Uri.UriSchemeHttps Then
            Return uriAddress
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens the contact report as a modal dialog. The report gets the current grid columns both as
    ''' shown and as database field names, plus the selected card and the open connection. The form
    ''' is disposed once it closes.
    ''' </summary>
    Private Sub mnuToolsReports_Contacts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToolsReports_Contacts.Click

        Dim objDisplayHeader() As String
        Dim objDBHeader() As String
        Dim i As Integer
        Dim frmReport As frmContactsReport
        Dim dgcColumns As DataColumnCollection

        frmReport = New frmContactsReport()

        dgcColumns = CType(grdContacts.DataSource, DataTable).Columns
        For i = 0 To dgcColumns.Count - 1
            ReDim Preserve objDisplayHeader(i)
            ReDim Preserve objDBHeader(i)
            objDisplayHeader(i) = dgcColumns.Item(i).ColumnName
            ' The grid's columns are named by caption, so each one is turned into its field name
            ' for the database header.
            objDBHeader(i) = GetFieldNameFromCaption(dgcColumns.Item(i).ColumnName)
        Next
        dgcColumns = Nothing

        frmReport.Connection = objConn
        frmReport.Init(objCards.selectedCardID, objDisplayHeader, objDBHeader)
        frmReport.ShowDialog(Me.frmContacts)
        frmReport.Dispose()
    End Sub

    ''' <summary>
    ''' A header click sorts both views by that column, and a cell click only records the column's
    ''' field name in strCurrentGridColumn.
    ''' </summary>
    Private Sub grdContacts_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdContacts.MouseUp
        Try
            If grdContacts.HitTest(e.X, e.Y).Type = DataGrid.HitTestType.ColumnHeader Then
                strCurrentGridColumn = GetFieldNameFromCaption(grdContacts.DataSource.columns(grdContacts.HitTest(e.X, e.Y).Column).columnName)
                ' The sort's first word is the field that currently leads it. Clicking that
                ' field's header again flips the direction, so FirstName ASC becomes FirstName
                ' DESC and back. Clicking any other header starts at ASC.
                If dtContacts.DefaultView.sort.Split(New Char() {","c, " "c})(0) = strCurrentGridColumn Then
                    If dtContacts.DefaultView.sort.IndexOf("DESC") = -1 Then
                        dtContacts.DefaultView.sort = strCurrentGridColumn & " DESC "
                    Else
                        dtContacts.DefaultView.sort = strCurrentGridColumn & " ASC "
                    End If
                Else
                    dtContacts.DefaultView.sort = strCurrentGridColumn & " ASC "
                End If
                ' The grid's copy takes the same direction (Mono's grid sorts ascending only), and
                ' the entry panel shows the contact now on the current row.
                grdContacts.DataSource.DefaultView.Sort = "[" & grdContacts.DataSource.columns(grdContacts.HitTest(e.X, e.Y).Column).columnName & "]" & dtContacts.DefaultView.sort.Substring(strCurrentGridColumn.Length)
                intCurrentGridRow = -1
                grdContacts_CurrentCellChanged(Nothing, Nothing)
            ElseIf grdContacts.HitTest(e.X, e.Y).Type = DataGrid.HitTestType.Cell Then
                ' A cell click changes no sort. It only updates the current column's field name.
                strCurrentGridColumn = GetFieldNameFromCaption(grdContacts.DataSource().columns(grdContacts.HitTest(e.X, e.Y).Column).columnName)
            End If
        Catch Ex As Exception
            ExceptionHandler.ShowError(Ex.Message, "CardPhone")
        End Try
    End Sub

    ''' <summary>
    ''' The contact panel opens the notes window for the selected contact, and the calendar panel
    ''' edits the current appointment instead.
    ''' </summary>
    Private Sub mnuContact_Notes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContact_Notes.Click
        Try
            If enmCurrentPanel = CurrentPanel.cpContacts Then
                If grdContacts.CurrentRowIndex = -1 Then


                    MsgBox("you must select a Contact to edit")
                    Exit Sub
                End If
                ' One clsNotes is created on first use and kept. Later calls only point it at the
                ' current connection and contact.
                If Me.objNotes Is Nothing Then
                    Me.objNotes = New clsNotes()
                    Me.objNotes.Init()
                End If
                Me.objNotes.Connection = objConn
                ' The contact ID is read through dtContacts' view at the grid's row index, so the
                ' two sorts must agree.
                Me.objNotes.ContactID = CType(dtContacts.DefaultView().Item(grdContacts.CurrentRowIndex).Row("ID"), Long)
                Me.objNotes.Show()
            Else
                CalendarViewer2.EditAppointment()
            End If
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "mnuContact_Notes_Click")
            ExceptionHandler.ShowError("Could not open editor", "CardPhone")
        End Try
    End Sub

    Private Sub btnNotes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNotes.Click
        mnuContact_Notes_Click(sender, e)
    End Sub

    Private Sub btnURL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnURL.Click
        mnuContact_URL_Click(sender, e)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        mnuFile_Exit_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Syncs the cards while keeping the grid's sort and current row. The sort is restored on both
    ''' views afterwards, and the current row is put back if it still exists. Errors are only
    ''' logged, with no message.
    ''' </summary>
    Private Sub objCards_OnSyncRequest() Handles objCards.OnSyncRequest
        Dim lngCurrentRow As Long
        Dim strSort As String
        Dim dgcContact As BriveVo.GBLDataGrid

        Try
            ' No sync is done while the custom fields editor or the contact window is open.
            If objCustomFields IsNot Nothing AndAlso objCustomFields.IsOpen Then Exit Sub
            If objContact IsNot Nothing AndAlso objContact.Form.Visible Then Exit Sub

            dgcContact = grdContacts
            ' The row index and the grid's sort are saved before the sync, because the sync can
            ' reload the data and reset both.
            lngCurrentRow = dgcContact.CurrentRowIndex
            strSort = CType(dgcContact.DataSource, DataTable).DefaultView.sort
            'remove the bracket at the end of sorting
            'if no sort setting exists, do not do a thing

            mnuFile_Sync_Click(Nothing, Nothing)

            'give the focues the contact list
            dgcContact.Focus()

            ' The grid's own table gets back its bracketed caption sort unchanged.
            CType(dgcContact.DataSource, DataTable).DefaultView.sort = strSort

            ' The saved sort names a caption in brackets, with the direction after it, for
            ' example "[First Name] DESC" gives FirstName DESC.
            If strSort <> "" Then dtContacts.DefaultView.sort = CStr(GetFieldNameFromCaption(strSort.Substring(1, strSort.IndexOf("]") - 1))) & strSort.Substring(strSort.IndexOf("]") + 1)

            ' If the saved row is past the end, the first row is chosen: with 10 rows and saved
            ' index 12, 10 < 13 and row 0 is selected.
            If CType(dgcContact.DataSource, DataTable).Rows.Count < lngCurrentRow + 1 Then
                dgcContact.CurrentRowIndex = 0
                dgcContact.Select(0)
            Else
                dgcContact.CurrentRowIndex = CType(lngCurrentRow, Integer)
                dgcContact.Select(CType(lngCurrentRow, Integer))
            End If

            grdContacts_CurrentCellChanged(Nothing, Nothing)
            dgcContact = Nothing
        Catch Ex As Exception
            'if form has closed
            ExceptionHandler.LogError(Ex, "CardPhone", CLASS_NAME, "objCards_OnSyncRequest")
        End Try
    End Sub

#End Region

    Private Sub frmContacts_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles frmContacts.Closed
        mnuFile_Exit_Click(sender, e)
    End Sub

    Private Sub CMnu_AddContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMnu_AddContact.Click
        mnuContact_Add_Click(sender, e)
    End Sub

    Private Sub CMnu_EditContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMnu_EditContact.Click
        mnuContact_Edit_Click(sender, e)
    End Sub

    Private Sub CMnu_DeleteContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMnu_DeleteContact.Click
        mnuContact_Delete_Click(sender, e)
    End Sub

#Region " Navigator "

    ''' <summary>
    ''' Moves to the first row, or does nothing when the grid is empty. The previous row is
    ''' unselected first, so that only one row is highlighted.
    ''' </summary>
    Private Sub btnFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        With grdContacts
            If .DataSource.Rows.Count() > 0 Then
                .UnSelect(.CurrentRowIndex)
                .CurrentRowIndex = 0
                .Select(.CurrentRowIndex)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Steps up one row, but stays put on row 0.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        With grdContacts
            If .DataSource.Rows.Count() > 0 Then
                If .CurrentRowIndex > 0 Then
                    .UnSelect(.CurrentRowIndex)
                    .CurrentRowIndex = .CurrentRowIndex - 1
                    .Select(.CurrentRowIndex)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Steps down one row, but stays put on the table's last row.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        With grdContacts
            If .DataSource.Rows.Count() > 0 Then
                If .CurrentRowIndex() < .DataSource.Rows.Count() - 1 Then
                    .UnSelect(.CurrentRowIndex)
                    .CurrentRowIndex = .CurrentRowIndex + 1
                    .Select(.CurrentRowIndex)
                End If
            End If
        End With
    End Sub

#End Region

#End Region

End Class
