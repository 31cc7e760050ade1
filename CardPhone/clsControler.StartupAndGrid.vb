' Connects the main form's toolbar and menus to the calendar or contacts panel, checks the
' program's registration at startup, and loads the selected card's contacts into a grid and a
' data-entry control. Init drives startup in order: registration, database connection, cards and
' add-ins, alpha index, then GetFields, GetViews, settings, GetData and BindGrid, each later step
' reading tables the earlier ones put into dsContacts. dsContacts holds the Fields, Views and
' Contacts tables. objFieldsViewContainer holds the field IDs of the current card's view, which
' GetFieldsInView, BindGrid and BindDataEntry all read. Grid column names switch between field
' captions, which are shown, and field names, which sorting needs.
Imports EvmeDor.clsGeneral
Imports GBLINI.CIniFile
Imports EvviTo
Imports VelvoZa.Secure
Imports CalvoRa.ExceptionHandler
Imports CalvoRa.WarningHandler
Imports OMAddin
Imports EvsaRex.RegistrationDetails
Imports LorveTia.ClsRegistry
Imports ElleNor.GBLFieldsOrganizor
Partial Public Class clsControler
#Region " Syntax "
#End Region

#Region " Controller Class "
#Region " PROPERTIES "
#End Region
#Region " Objects "
#End Region
#Region " Constants "

#End Region

#Region " Contacts Variables "
#End Region

#Region " Calendar Methods "
    ''' <summary>
    ''' The three appointment handlers only forward to the calendar control; the toolbar buttons
    ''' below also call them directly.
    ''' </summary>
    Private Sub mnuAddAppointments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddAppointments.Click
        ctlCalendar.DoAddAppointment()
    End Sub

    Private Sub mnuEditAppointments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditAppointments.Click
        ctlCalendar.DoEditAppointment()
    End Sub

    Private Sub mnuDeleteAppointments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteAppointments.Click
        ctlCalendar.DoDeleteAppointment()
    End Sub

#End Region

#End Region

#Region " Form1 Menu Routines "

    ''' <summary>
    ''' Each toolbar button picks its action from enmCurrentPanel: the calendar panel gets the
    ''' appointment handler, any other panel the contact handler, with the same sender and arguments
    ''' passed on.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If enmCurrentPanel = CurrentPanel.cpCalendar Then
            mnuAddAppointments_Click(sender, e)
        Else
            mnuContact_Add_Click(sender, e)
        End If

    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If enmCurrentPanel = CurrentPanel.cpCalendar Then
            mnuEditAppointments_Click(sender, e)
        Else
            mnuContact_Edit_Click(sender, e)
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If enmCurrentPanel = CurrentPanel.cpCalendar Then
            mnuDeleteAppointments_Click(sender, e)
        Else
            mnuContact_Delete_Click(sender, e)
        End If
    End Sub

#End Region

#Region " Find Routines "

    ''' <summary>
    ''' A failed calendar search is logged and shown to the user, not passed to the caller.
    ''' </summary>
    Private Sub FindAppointment(ByVal FindString As String, ByVal Fields() As String)
        Try
            ctlCalendar.FindAppointment(FindString)
        Catch Ex As Exception
            LogError(Ex, "CardPhone", CLASS_NAME, "FindAppointment")
            ShowError(Ex.Message, "CardPhone")
        End Try
    End Sub
#End Region

#Region " Registration "
    ''' <summary>
    ''' Attached to RegDetails.OnRegisterComplete in ValidateRegistration; the flag it sets is what
    ''' lets the user past the exit checks there.
    ''' </summary>
    Private Sub OnRegisterComplete()
        blnRegistered = True
    End Sub

    ''' <summary>
    ''' Reads value "1" under the program's HKLM key, decrypts it and tests it. A temporary
    ''' registration goes on to a usage counter in value "5", a permanent one passes with no
    ''' message, and anything else asks the user to register and exits unless registration
    ''' completes. Any exception, such as a counter text that CLng cannot convert, ends in a warning
    ''' and an exit.
    ''' </summary>
    Private Sub ValidateRegistration()
        Dim objReg As New LorveTia.ClsRegistry
        Dim RegDetails As New EvsaRex.RegistrationDetails
        Dim objVelvoZa As New VelvoZa.Secure
        Try
            ' The handler is attached before any form is shown, so blnRegistered is already True
            ' when the checks after ShowForm run, if the user did register.
            AddHandler RegDetails.OnRegisterComplete, AddressOf OnRegisterComplete
            Dim strRegistryKey As String
            strRegistryKey = objReg.GetKey("SOFTWARE\JaldeNex\CardPhone", LorveTia.ClsRegistry.MainKey.HKLM, "1")
            'The value stored in the registry is encrypted
            strRegistryKey = objVelvoZa.Decrypt(strRegistryKey, "YOUR_ENCRYPTION_KEY", 1911)
            If RegDetails.IsTempRegistration(strRegistryKey) Then
                strRegistryKey = objReg.GetKey("SOFTWARE\JaldeNex\CardPhone", LorveTia.ClsRegistry.MainKey.HKLM, "5")
                strRegistryKey = objVelvoZa.Decrypt(strRegistryKey, "YOUR_ENCRYPTION_KEY", 1911)
                ' An empty counter is handled like a used-up one, in the Else branch below.
                If strRegistryKey <> "" Then
                    ' The stored counter carries an offset of 46. strRegistryKey is a String, so
                    ' each Long result is turned back into text here and at each later step.
                    strRegistryKey = CLng(strRegistryKey) - 46
                    ' Example: a stored 47 gives 1, which is not below 1, so the user is told of 0
                    ' more uses and 46 is written back; on the next start that gives 0, and the
                    ' user must register or the program exits.
                    If CLng(strRegistryKey) < 1 Then
                        If MsgBox("You must register if you want to continue using this software, do you want to register now?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "CardPhone") = MsgBoxResult.Yes Then
                            RegDetails.ShowForm()
                        End If
                        ' mnuFile_Exit_Click closes the forms and calls Application.Exit, so
                        ' declining or cancelling registration ends the program.
                        If Not blnRegistered Then
                            mnuFile_Exit_Click(Me, Nothing)
                        End If
                    Else
                        strRegistryKey = CLng(strRegistryKey) - 1
                        If MsgBox("You have " & strRegistryKey & " more time(s) to use this software. Do you want to register now?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "CardPhone") = MsgBoxResult.Yes Then
                            RegDetails.ShowForm()
                        End If

                        ' The page open has its own Try so a failure here does not reach the outer
                        ' Catch, which would exit the program.
                        Try
                            Me.frmContacts.AxInet1.OpenURL("http://www.activation.example/admin/MailActivationPage.aspx?type=3")
                        Catch ex As Exception
                            'very likely to happen if internet is not set or network is not installed
                        End Try
                        ' The lowered count gets its offset back and is encrypted again, so each
                        ' start through this branch uses up one run, even when the user registers
                        ' in the form.
                        strRegistryKey = CLng(strRegistryKey) + 46
                        objReg.WriteKey("SOFTWARE\JaldeNex\CardPhone", LorveTia.ClsRegistry.MainKey.HKLM, "5", objVelvoZa.Encrypt(strRegistryKey, "YOUR_ENCRYPTION_KEY", 1911))
                    End If
                Else
                    If MsgBox("You must register if you want to continue using this software, do you want to register now?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "CardPhone") = MsgBoxResult.Yes Then
                        RegDetails.ShowForm()
                    End If
                    If Not blnRegistered Then
                        mnuFile_Exit_Click(Me, Nothing)
                    End If
                End If
            ElseIf Not RegDetails.IsPermanentRegistration(strRegistryKey) Then
                If MsgBox("You must register if you want to continue using this software, do you want to register now?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "CardPhone") = MsgBoxResult.Yes Then
                    RegDetails.ShowForm()
                End If
                If Not blnRegistered Then
                    mnuFile_Exit_Click(Me, Nothing)
                End If
            End If
        Catch Ex As Exception
            ' Any failure while reading, decrypting or converting the values ends the program
            ' after this warning.
            ShowWarning("This software could not be registered, please advice with your software supplier.", "CardPhone")
            mnuFile_Exit_Click(Me, Nothing)
        End Try

    End Sub
#End Region

#Region " Contacts Routines "

#Region " Alpha Index Routines "

    ''' <summary>
    ''' Builds one LinkLabel per letter from A, one for each tbrAlpha step from 0 to its Maximum,
    ''' spaced evenly down pnlAlpha. Errors are swallowed, leaving the panel partly filled.
    ''' </summary>
    Private Sub AddAlphaLettersToPanel()
        Try
            ' The panel's top is set 6 pixels below tbrAlpha's top.
            pnlAlpha.Top = tbrAlpha.Top + 6
            Dim lblAlpha As LinkLabel
            Dim intIndex As Integer
            For intIndex = 0 To tbrAlpha.Maximum
                lblAlpha = New System.Windows.Forms.LinkLabel
                With lblAlpha
                    .BringToFront()
                    .Height = 13
                    .AutoSize = True
                    ' Example: Maximum 25 and a panel 260 high give a spacing of 260 / 26 = 10, so
                    ' A sits at 0 and Z at 250.
                    .Top = pnlAlpha.Height / (tbrAlpha.Maximum + 1) * intIndex
                    .Text = Chr(65 + intIndex)
                    .Font = New System.Drawing.Font(.Font, System.Drawing.FontStyle.Bold)
                    .ForeColor = Color.Navy
                    pnlAlpha.Controls.Add(lblAlpha)
                    ' The label just added is the last control in the panel, so its Click is
                    ' hooked to AlphaLabel_Clicked through that index.
                    AddHandler pnlAlpha.Controls.Item(pnlAlpha.Controls.Count - 1).Click, AddressOf AlphaLabel_Clicked
                End With
            Next

            pnlAlpha.Update()
        Catch Ex As Exception

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Renames the given columns to the data-entry field names by position, so column i must match
    ''' CtlDataEntry1.Fields(i); a column with no matching field fails on the index.
    ''' </summary>
    Private Sub CastGridColumns(ByVal Columns As DataColumnCollection)
        Dim intIndex As Integer
        For intIndex = 0 To Columns.Count - 1
            Columns.Item(intIndex).ColumnName = CtlDataEntry1.Fields(intIndex).Field
        Next
    End Sub

    ''' <summary>
    ''' Undoes CastGridColumns on the table bound to the grid, putting the captions back with the
    ''' same positional match.
    ''' </summary>
    Private Sub UnCastGridColumns()
        Dim intIndex As Integer
        With grdContacts.DataSource
            For intIndex = 0 To .Columns.count - 1
                .Columns(intIndex).ColumnName = CtlDataEntry1.Fields(intIndex).Caption
            Next
        End With
    End Sub

    ''' <summary>
    ''' The four lookups below filter the shared DefaultView of the Fields table, take the first
    ''' match and clear the filter so other readers of that view see all rows again. With no match,
    ''' reading row 0 throws. Text values have their quotes doubled to stay inside the filter
    ''' literal.
    ''' </summary>
    Private Function GetFieldNameFromCaption(ByVal Caption As String)
        Dim dtFields As DataTable = dsContacts.Tables("Fields")
        Dim strField As String
        dtFields.DefaultView.RowFilter = "FieldCaption = '" & Replace(Caption, "'", "''") & "'"
        strField = dtFields.DefaultView(0).Row.Item("FieldName")
        dtFields.DefaultView.RowFilter = ""
        dtFields = Nothing
        Return strField
    End Function

    Private Function GetFieldCaptionFromName(ByVal FieldName As String)
        Dim dtFields As DataTable = dsContacts.Tables("Fields")
        Dim strCaption As String
        dtFields.DefaultView.RowFilter = "FieldName = '" & Replace(FieldName, "'", "''") & "'"
        strCaption = dtFields.DefaultView(0).Row.Item("FieldCaption")
        dtFields.DefaultView.RowFilter = ""
        dtFields = Nothing
        Return strCaption
    End Function

    Private Function GetFieldCaptionFromID(ByVal ID As String)
        Dim dtFields As DataTable = dsContacts.Tables("Fields")
        Dim strCaption As String
        ' ID goes into the filter unquoted, so it must be the text of a number.
        dtFields.DefaultView.RowFilter = "ID = " & ID
        strCaption = dtFields.DefaultView(0).Row.Item("FieldCaption")
        dtFields.DefaultView.RowFilter = ""
        dtFields = Nothing
        Return strCaption
    End Function

    Private Function GetFieldNameFromID(ByVal ID As String)
        Dim dtFields As DataTable = dsContacts.Tables("Fields")
        Dim strField As String
        dtFields.DefaultView.RowFilter = "ID = " & ID
        strField = dtFields.DefaultView(0).Row.Item("FieldName")
        dtFields.DefaultView.RowFilter = ""
        dtFields = Nothing
        Return strField
    End Function

    ''' <summary>
    ''' Rebuilds the data-entry fields from the view: existing fields are removed from the end, then
    ''' one field per view entry is added in view order. The first four fields get their own colours
    ''' and later ones keep the default. Errors are logged and rethrown.
    ''' </summary>
    Private Sub BindDataEntry()
        Try
            Do While CtlDataEntry1.Fields.Count > 0
                CtlDataEntry1.Fields.Remove(CtlDataEntry1.Fields.Count - 1)
            Loop
            Dim ctlCurrentField As BriveVo.ctlField
            Dim intIndex As Integer
            For intIndex = 0 To objFieldsViewContainer.Count - 1
                ctlCurrentField = New BriveVo.ctlField
                ctlCurrentField.Caption = GetFieldCaptionFromID(objFieldsViewContainer.Item(intIndex))
                ' The name is found through the caption just read, so two fields sharing a caption
                ' both resolve to the first match.
                ctlCurrentField.Field = GetFieldNameFromCaption(ctlCurrentField.Caption)
                Select Case intIndex
                    Case 0
                        ctlCurrentField.ForeColor = Color.DarkBlue
                    Case 1
                        ctlCurrentField.ForeColor = Color.Blue
                    Case 2
                        ctlCurrentField.ForeColor = Color.BlueViolet
                    Case 3
                        ctlCurrentField.ForeColor = Color.Red
                End Select
                CtlDataEntry1.Fields.Add(ctlCurrentField, intIndex)
            Next
            CtlDataEntry1.BackColor = Color.LemonChiffon
        Catch Ex As Exception
            LogError(Ex, "CardPhone", CLASS_NAME, "BindDataEntry")
            Throw Ex
        End Try
    End Sub
    ''' <summary>
    ''' Shows the current row as a 1-based number against the bound table's row count; for example,
    ''' index 4 of 20 rows reads "Record # 5 out of 20".
    ''' </summary>
    Private Sub updateRecordsLabel()
        grdContacts.CaptionText = "Record # " & grdContacts.CurrentRowIndex + 1 & " out of " & CType(grdContacts.DataSource, DataTable).Rows.Count
    End Sub
    ''' <summary>
    ''' Works on a copy of Contacts, so removing and renaming columns here leaves dtContacts
    ''' unchanged for new rows and edits.
    ''' </summary>
    Private Sub BindGrid(Optional ByVal DoBindDataEntry As Boolean = True)
        Try
            Dim dt As DataTable = dsContacts.Tables("Contacts").Copy()
            Dim dtFields As DataTable = dsContacts.Tables("Fields")
            With dt
                Dim intIndex As Integer
                Dim strIDCurrentColum As String
                ' Once these three are removed, the copy has one column per Fields row. The loop
                ' bound is fixed when the loop starts, so every Fields row is visited. Columns are
                ' found by name, so removals inside the loop do not shift the lookups.
                .Columns.Remove("CardID")
                .Columns.Remove("ID")
                .Columns.Remove("Owner")
                For intIndex = 0 To .Columns.Count - 1
                    strIDCurrentColum = dtFields.Rows(intIndex).Item("ID")
                    ' A field whose ID is not in the view container is dropped; a field in the
                    ' view is renamed to its caption.
                    If (objFieldsViewContainer.Item(strIDCurrentColum) Is Nothing) Then
                        .Columns.Remove(dtFields.Rows(intIndex).Item("FieldName"))
                    Else
                        .Columns(dtFields.Rows(intIndex).Item("FieldName")).ColumnName = dtFields.Rows(intIndex).Item("FieldCaption")
                    End If
                Next
                ' At most four columns stay. GetFieldsInView put the view's fields first, in view
                ' order, so these are the view's first four.
                Do While .Columns.Count > 4
                    .Columns.Remove(.Columns.Item(4))
                Loop

                If grdContacts.Width > 50 AndAlso .Columns.Count > 0 Then
                    ' Example: a grid 615 wide with 4 columns gives (615 / 4) - 15 = 138. The
                    ' width check skips this while the grid is barely laid out, the count check
                    ' when the card has no view and so no column.
                    grdContacts.PreferredColumnWidth = (grdContacts.Width / .Columns.Count) - 15
                End If

                grdContacts.SuspendLayout()
                grdContacts.DataSource = dt
                ' Mono's grid keeps the old rows' selection: the new rows start unselected.
                For intIndex = 0 To .Rows.Count - 1
                    grdContacts.UnSelect(intIndex)
                Next
                grdContacts.ResumeLayout(True)
                ' BindDataEntry runs before the sort block because CastGridColumns reads
                ' CtlDataEntry1.Fields.
                If DoBindDataEntry Then
                    BindDataEntry()
                End If
                ' The copy is sorted like dtContacts, whose DefaultView the grid's row indexes
                ' are read from; its sort names fields, so the columns are cast meanwhile.
                If dtContacts.DefaultView.Sort <> "" Then
                    CastGridColumns(.Columns)
                    .DefaultView.Sort = dtContacts.DefaultView.Sort
                    UnCastGridColumns()
                End If
            End With
            ' The remembered row is reset and the cell-change handler is called directly, so it
            ' runs for the new data even though no cell changed.
            intCurrentGridRow = -1
            updateRecordsLabel()
            grdContacts_CurrentCellChanged(Nothing, Nothing)
        Catch Ex As Exception
            LogError(Ex, "CardPhone", CLASS_NAME, "BindGrid")
            Throw Ex
        End Try
    End Sub


    ''' <summary>
    ''' GetFields must come before the other loads because it creates dsContacts, which GetViews
    ''' adds to and GetData and BindGrid read. An OleDbException shows its own message; any other
    ''' error shows a generic one; both are logged. The add-in load and the splitter restore each
    ''' have their own Try, so their failures do not stop startup.
    ''' </summary>
    Private Sub Init()
        Try
            ValidateRegistration()
            objConn = New DBConnector.clsDbConnector(strCurrentDir)
            objConn.Connect()
            ' An existing objCards is kept, but its Init runs on every call.
            If objCards Is Nothing Then
                objCards = New clsCards
            End If
            objCards.Init(frmContacts)
            objCards.HelpNamespace = ctlHlp.HelpNamespace

            Try
                If objAddin Is Nothing Then
                    objAddin = New OMAddin.clsAddin
                    With objAddin
                        .LoadAddIns(strCurrentDir & "/addin", mnuContacts)
                        .Cards = objCards
                        .Connection = objConn.Connection
                    End With
                End If
            Catch ex As Exception
                'AddInn don't need to be consider to critical failure
                'We gona let the program contine without this
            End Try
            ' The letter positions depend on pnlAlpha's height and tbrAlpha's top, which are read
            ' only after this resize handler has run.
            frmContacts_Resize(frmContacts, Nothing)
            AddAlphaLettersToPanel()

            GetFields()
            GetViews()

            objSettings = New clsSettings
            objSettings.LoadSetting(strCurrentDir & "\settings.ini")
            ' The after-save handler is called directly once the settings file is loaded, before
            ' any contacts are fetched.
            objSettings_OnAfterSave()
            GetData()



            BindGrid()
            Try
                If objSettings.IsAccesible Then
                    ' The saved split position becomes the splitter event's X, with the splitter's
                    ' current location filling the other values.
                    sptContacts_SplitterMoved(Me, New SplitterEventArgs(objSettings.ScreenSplit, sptContacts.Location.Y, sptContacts.Location.X, sptContacts.Location.Y))
                End If
            Catch ex As Exception
                'Ignore error, just don't split the screen
            End Try
        Catch Ex As System.Data.OleDb.OleDbException
            LogError(Ex, "CardPhone", CLASS_NAME, "Init")
            ShowError(Ex.Message, "CardPhone")
        Catch Ex As Exception
            LogError(Ex, "CardPhone", CLASS_NAME, "Init")
            ShowError("Unexpected Error", "CardPhone")
        End Try


    End Sub

    ''' <summary>
    ''' Builds the column list for the Contacts query: the three key columns, then the view's fields
    ''' in view order, then every other field in Fields order. Field names are stored under their
    ''' IDs, and view fields are removed as they are used. Example: fields with IDs 1 to 4 and a
    ''' view of 3,1 give the key columns followed by the names of fields 3, 1, 2 and 4.
    ''' </summary>
    Private Function GetFieldsInView() As String
        Try
            Dim mbuFieldsinView As New System.Text.StringBuilder
            objFieldsAvailContainer = New EvmeDor.clsContainer
            Dim intIndex As Integer
            Dim drFields As DataRowCollection
            drFields = dsContacts.Tables("Fields").Rows
            For intIndex = 0 To drFields.Count - 1
                objFieldsAvailContainer.Add(drFields(intIndex).Item("FieldName"), drFields(intIndex).Item("ID"))
            Next


            With objFieldsViewContainer
                For intIndex = 0 To .Count - 1
                    mbuFieldsinView.Append(objFieldsAvailContainer.Item(.Item(intIndex)) & ",")
                    objFieldsAvailContainer.Remove(.Item(intIndex))
                Next
            End With
            For intIndex = 0 To objFieldsAvailContainer.Count - 1
                mbuFieldsinView.Append(objFieldsAvailContainer.Item(intIndex) & ",")
            Next
            Dim strFieldsinView As String = mbuFieldsinView.ToString()
            ' The trailing comma is cut; with no fields at all the builder is empty and Substring
            ' throws.
            strFieldsinView = strFieldsinView.Substring(0, strFieldsinView.Length - 1)
            Return "ID,Owner,CardID," & strFieldsinView
        Catch Ex As Exception
            LogError(Ex, "CardPhone", CLASS_NAME, "GetFieldsInView")
            Throw Ex
        End Try
    End Function


    ''' <summary>
    ''' Replaces dsContacts with a new DataSet holding only Fields, ordered by ID, so any earlier
    ''' Views and Contacts tables are gone; the adapter that filled it is kept in daFields.
    ''' </summary>
    Private Sub GetFields()
        Try
            dsContacts = objConn.GetData("select * from Fields Order By ID")
            daFields = objConn.LastDataAdapter
            dsContacts.Tables(0).TableName = "Fields"
        Catch Ex As Exception
            LogError(Ex, "CardPhone", CLASS_NAME, "GetFields")
            Throw Ex
        End Try
    End Sub

    ''' <summary>
    ''' Loads the first view row of the card into objFieldsViewContainer, one entry per
    ''' comma-separated field ID, each keyed by its own text. A card with no view gets a message and
    ''' leaves the container and lngSelectedViewID as they were; after GetViews, the container is
    ''' empty.
    ''' </summary>
    Private Sub GetView(ByVal CardID As Integer)
        Dim dtViews As DataTable = dsContacts.Tables("Views")
        Dim delemiter() As Char = {","c}

        dtViews.DefaultView.RowFilter = "CardID = " & CardID
        If dtViews.DefaultView.Count = 0 Then
            MsgBox("Please delete this card. This card does not have any view associated.", MsgBoxStyle.Exclamation, "CardPhone")
            Exit Sub
        Else
            lngSelectedViewID = dtViews.DefaultView(0).Row.Item("ID")
        End If
        Dim strFields() As String = CStr(dtViews.DefaultView(0).Row.Item("ViewFields")).Split(delemiter)
        Dim intIndex As Integer
        objFieldsViewContainer = New EvmeDor.clsContainer

        For intIndex = 0 To strFields.Length - 1
            objFieldsViewContainer.Add(strFields(intIndex), strFields(intIndex))
        Next
        dtViews.DefaultView.RowFilter = ""
        dtViews = Nothing
    End Sub

    Private Sub GetViews()
        Try
            objFieldsViewContainer = New EvmeDor.clsContainer
            ' Only views owned by 'ALL' are loaded.
            Dim ds As DataSet = objConn.GetData("select * from Views where ViewOwner='ALL' ")
            daViews = objConn.LastDataAdapter
            With ds.Tables(0)
                .TableName = "Views"
                ' The result is copied into dsContacts as Views, so GetFields must have run first.
                dsContacts.Tables.Add(.Copy())
            End With
            GetView(objCards.selectedCardID)
        Catch Ex As Exception
            LogError(Ex, "CardPhone", CLASS_NAME, "GetViews")
            Throw Ex
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the selected card's contacts with the columns from GetFieldsInView, filtered by
    ''' owner. vtCurrent is Static, so it persists across calls: vtSame, the default, reuses the
    ''' last filter, which starts as vtAll. Example: GetData(vtShared) followed by GetData() loads
    ''' only rows owned by 'ALL' both times.
    ''' </summary>
    Private Sub GetData(Optional ByVal vtType As ViewType = ViewType.vtSame)
        Static vtCurrent As ViewType = ViewType.vtAll
        Dim ds As DataSet
        Try

            Dim strView As String = "select " & GetFieldsInView() & " from Contacts where CardID = " & objCards.selectedCardID

            If vtType <> ViewType.vtSame Then
                vtCurrent = vtType
            End If

            Select Case vtCurrent
                Case ViewType.vtAll
                    ' The user name has its quotes doubled so it stays inside the SQL literal.
                    ds = objConn.GetData(strView & " AND (Owner='ALL' OR Owner='" & Replace(GetLoggedOnUser(), "'", "''") & "')")
                Case ViewType.vtShared
                    ds = objConn.GetData(strView & " AND Owner='ALL'")
                Case ViewType.vtPrivate
                    ds = objConn.GetData(strView & " AND Owner='" & Replace(GetLoggedOnUser(), "'", "''") & "'")
            End Select
            daContacts = objConn.LastDataAdapter
            With dsContacts.Tables
                If Not dsContacts.Tables("Contacts") Is Nothing Then
                    ' The old Contacts table is removed before the new one is added and renamed,
                    ' so the name is never held twice.
                    dsContacts.Tables.Remove("Contacts")
                End If
                .Add(ds.Tables(0).Copy)
                ' The copy just added is the last table, so it is renamed through that index;
                ' dtContacts is then pointed at it.
                .Item(dsContacts.Tables.Count - 1).TableName = "Contacts"
                dtContacts = .Item("Contacts")
            End With


            ' Tells the next contact add to rebuild its form from the new data.
            blnInitContact = True
            ds = Nothing
            ' The timer is restarted only when it was already running.
            If objCards.CardTimer.Enabled Then
                objCards.CardTimer.Stop()
                objCards.CardTimer.Start()
            End If
        Catch Ex As Exception
            LogError(Ex, "CardPhone", CLASS_NAME, "GetData")
            Throw Ex
        End Try
    End Sub


#Region " Menu Routines "
    ''' <summary>
    ''' Hides and disposes the form and calendar, ignoring any failure there, and calls
    ''' Application.Exit in Finally whatever happens.
    ''' </summary>
    Private Sub mnuFile_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Exit.Click

        Try
            frmContacts.Hide()
            ctlCalendar.Dispose()
            frmContacts.Dispose()
        Catch Ex As Exception

        Finally
            Application.Exit()

        End Try
    End Sub
#End Region


#Region " Contact Menu Routines "
    ''' <summary>
    ''' When blnInitContact is set, the contact form is rebuilt from the data-entry control's
    ''' current fields and captions and the old form is disposed. Later adds reuse that form until
    ''' GetData sets the flag again. Each add then gets a new dtContacts row tied to the selected
    ''' card and shows the form modally over frmContacts.
    ''' </summary>
    Private Sub mnuContact_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContact_Add.Click
        If blnInitContact Then
            Dim strFields() As String
            Dim strCaptions() As String
            Dim intIndex As Integer

            For intIndex = 0 To CtlDataEntry1.Fields.Count - 1
                ' The arrays grow one slot per field; with no fields they stay Nothing when passed
                ' to Init.
                ReDim Preserve strFields(intIndex)
                strFields(intIndex) = CtlDataEntry1.Fields(intIndex).Field
                ReDim Preserve strCaptions(intIndex)
                strCaptions(intIndex) = CtlDataEntry1.Fields(intIndex).Caption
            Next
            If objContact IsNot Nothing Then objContact.Form.Dispose()
            objContact = New clsContact
            objContact.Init(dsContacts, strFields, strCaptions)
            objContact.HelpNamespace = ctlHlp.HelpNamespace
            blnInitContact = False
        End If
        objContact.CurrentMode = clsContact.Mode.mdNew
        objContact.CurrentRow = dtContacts.NewRow
        objContact.CurrentRow.Item("CardID") = objCards.selectedCardID
        objContact.Form.ShowDialog(frmContacts)
    End Sub


#End Region

#End Region

End Class
