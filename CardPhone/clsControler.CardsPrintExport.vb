' Runs the card menu, printing, CSV export, form resizing and the custom fields window for the
' contacts form, as part of the controller class. Adding a card collects field captions and IDs
' into two containers for objCards, and its OnAfterCardCreated event stores a default view in the
' Views table and the database, then refreshes through GetView, GetData and BindGrid. All printing
' goes through PrintDocument1: each entry point sets DocumentName first, and the PrintPage handler
' picks a layout by that name. PrintContacts keeps its next row in a Static variable across pages.
' Several methods change the shared Fields DefaultView.RowFilter, so each sets its own filter
' before it reads rows.
Option Explicit On 

Imports LorveTia.clsRegistryManager
Imports SelvaNix
Imports EvmeDor.clsGeneralFunctions
Imports VelvoZa.clsSecurity
Imports CalvoRa
Imports CalvoRa.ExceptionHandler
Imports System.text
Imports DBConnector.clsGeneral

Partial Public Class clsControler

#Region " Members "

#End Region 'Members()

#Region "Controls"

#End Region 'Controls()

#Region "Forms"

#End Region 'Forms()

#Region "Classes"

#End Region 'Classes

#Region "GBLforms"



#End Region

#Region "Sub Routines"
    ''' <summary>
    ''' Builds two caption-to-ID containers for objCards.AddCard: the shown fields are looked up by
    ''' ID, the available fields by FieldName. If a lookup matches no row, DefaultView(0) throws,
    ''' and the Catch reports the failure.
    ''' </summary>
    Private Sub mnuCards_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCards_Add.Click
        Dim conAvailFields As New EvmeDor.clsContainer
        Dim conviewFields As New EvmeDor.clsContainer
        Dim intIndex As Integer
        Try
            Dim dtFields As DataTable = dsContacts.Tables("Fields")
            For intIndex = 0 To objFieldsViewContainer.Count - 1
                ' Clearing the filter first means each lookup sees only the new expression, not
                ' one left over from an earlier pass.
                dtFields.DefaultView.RowFilter = ""
                dtFields.DefaultView.RowFilter = "ID = " & objFieldsViewContainer.Item(intIndex)
                conviewFields.Add(dtFields.DefaultView(0).Row("FieldCaption"), CStr(dtFields.DefaultView(0).Row("ID")))
            Next
            For intIndex = 0 To objFieldsAvailContainer.Count - 1
                dtFields.DefaultView.RowFilter = ""
                dtFields.DefaultView.RowFilter = "FieldName = '" & objFieldsAvailContainer.Item(intIndex) & "'"
                conAvailFields.Add(dtFields.DefaultView(0).Row("FieldCaption"), CStr(dtFields.DefaultView(0).Row("ID")))
            Next
            dtFields = Nothing
            ' The new view is stored later, in objCards_OnAfterCardCreated, which AddCard's event
            ' drives.
            objCards.AddCard(conAvailFields, conviewFields)
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "mnuCards_Add_Click")
            ShowError("Failed to add the card, please reopen the application.", "CardPhone")
        End Try
    End Sub


    ''' <summary>
    ''' SelectedFields holds captions. Each caption is mapped back to its field ID to build the
    ''' comma-separated ViewFields string of a default view owned by "ALL". The view is inserted
    ''' into the database, given its database ID, and made the active view.
    ''' </summary>
    Private Sub objCards_OnAfterCardCreated(ByVal CardID As Integer, ByVal SelectedFields As EvmeDor.clsContainer) Handles objCards.OnAfterCardCreated
        Dim dtViews As DataTable
        Dim drView As DataRow
        Dim drvFields As DataView
        Dim intIndex As Integer
        Dim oleDbDataReader As OleDb.OleDbDataReader
        Dim strSql As New System.Text.StringBuilder
        Try
            dtViews = dsContacts.Tables("Views")

            'Add new record to views table
            dtViews.Rows.Add(dtViews.NewRow)
            ' The row just added is the last one, so it is fetched by index to fill its columns.
            drView = dtViews.Rows(dtViews.Rows.Count - 1)

            ''Add fields to the view
            drView("ViewFields") = ""
            drvFields = dsContacts.Tables("Fields").DefaultView
            With SelectedFields
                For intIndex = 0 To .Count - 1
                    drvFields.RowFilter = ""
                    ' Single quotes are doubled so that a caption such as O'Neil stays valid
                    ' inside the filter's quoted literal.
                    drvFields.RowFilter = "FieldCaption = '" & Replace(.Item(intIndex), "'", "''") & "'"

                    ' Each ID gets a trailing comma. For captions with IDs 3 and 7 the value
                    ' becomes "3,7,", and the Substring below trims it to "3,7".
                    drView("ViewFields") = drView("ViewFields") & _
                        drvFields(0).Row("ID") & ","
                Next
            End With
            drvFields.RowFilter = ""
            With drView
                'Cut of the last comma
                .Item("ViewFields") = CStr(.Item("ViewFields")).Substring(0, CStr(.Item("ViewFields")).Length - 1)
                .Item("ViewOwner") = "ALL"
                .Item("CardID") = CardID
                ' For card 5 the view name is "ALL_DEFAULT5".
                .Item("ViewName") = "ALL_DEFAULT" & CardID
            End With
            'Insert view to data base
            With strSql
                .Append("Insert Into Views (ViewFields,ViewOwner,CardID,ViewName) values(")
                .Append("'" & drView.Item("ViewFields") & "',")
                .Append("'" & drView.Item("ViewOwner") & "',")
                .Append(drView.Item("CardID") & ",")
                .Append("'" & drView.Item("ViewName") & "')")
            End With
            objConn.ExecuteStatement(strSql.ToString, False)
            'Set View ID
            oleDbDataReader = objConn.ExecuteQueryStatement("Select max(id) from views", False)
            oleDbDataReader.Read()
            drView("ID") = oleDbDataReader.GetValue(0)
            oleDbDataReader.Close()
            ' AcceptChanges marks the row Unchanged, because the insert above has already stored
            ' it.
            dtViews.AcceptChanges()

            'Set view to the active view
            GetView(CardID)

            GetData(ViewType.vtAll)
            BindGrid(True)
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "objCards_OnAfterCardCreated")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected card together with its views and contacts, both in memory and in the
    ''' database. The last remaining card is never deleted.
    ''' </summary>
    Private Sub mnuCards_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCards_Delete.Click
        Dim dtViews As DataTable
        Try
            If objCards.CardsCount = 1 Then
                MsgBox("This is the only card left, therefore this card could not be deleted", MsgBoxStyle.Exclamation, "CardPhone")
                Exit Sub
            End If
            'Request confirmation
            If MessageBox.Show("Are you sure you want to delete this card?", "Delete Card", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            dtViews = dsContacts.Tables("Views")
            'Delete All Views Related to this Card
            dtViews.DefaultView.RowFilter = "CardID = " & objCards.selectedCardID

            If dtViews.DefaultView.Count <> 0 Then
                Do While dtViews.DefaultView.Count <> 0
                    ' Removing a row also drops it from the filtered view, so item 0 is always the
                    ' next matching row until the view is empty.
                    dtViews.Rows.Remove(dtViews.DefaultView.Item(0).Row)
                Loop
                ' The database views are deleted only when local views for the card were found.
                objConn.ExecuteStatement("Delete from Views where CardID = " & objCards.selectedCardID, False)
            End If
            ' The filter is cleared so that later readers of the Views default view see every row.
            dtViews.DefaultView.RowFilter = ""
            dtViews = Nothing

            objConn.ExecuteStatement("Delete from Contacts where CardID = " & objCards.selectedCardID, False)

            objCards.DeleteCard()
            ' Reloads data for whichever card objCards reports as selected after DeleteCard.
            GetView(objCards.selectedCardID)
            GetData(ViewType.vtAll)
            BindGrid(True)
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "mnuCards_Delete_Click")
            ShowError("Failed to delete the card, please reopen the application.", "CardPhone")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the print dialog for PrintDocument1 and, when the user accepts, prints through the
    ''' PrintPage handler. Errors are logged and rethrown to the menu handler that called it.
    ''' </summary>
    Private Sub ActivatePrinter()
        Try
            PrintDialog1.Document = PrintDocument1
            PrintDialog1.PrinterSettings = PrintDocument1.PrinterSettings
            ' Page ranges and selection are disabled, so the whole document is always printed.
            PrintDialog1.AllowSomePages = False
            PrintDialog1.AllowSelection = False
            If PrintDialog1.ShowDialog() = DialogResult.OK Then
                ' The printer the user picked is copied back, because the document prints with its
                ' own settings.
                PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
                ' A preview leaves its own controller on the document (Mono): the pages go to the printer.
                PrintDocument1.PrintController = New Printing.StandardPrintController
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "ActivatePrinter")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the layout from DocumentName: "CardPhone - Contacts List" gives the grid table,
    ''' "Calendar" gives the calendar, and any other name, such as "CardPhone - Contact Full Info",
    ''' gives the single-contact sheet.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            If PrintDocument1.DocumentName = "CardPhone - Contacts List" Then
                PrintContacts(e)
            ElseIf PrintDocument1.DocumentName = "Calendar" Then
                PrintCalendar(e)
            Else
                PrintContactFullInfo(e)
            End If
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "PrintDocument1_PrintPage")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes a CSV file with a header line of column names and one line per grid row. On the
    ''' calendar panel the writer is passed to the calendar control instead.
    ''' </summary>
    Private Sub mnuToolsExport_Contacts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsExport_Contacts.Click
        Dim dtGrid As DataTable
        Dim intCol As Integer
        Dim intRow As Integer
        Dim fs As System.IO.Stream
        Dim sw As System.IO.StreamWriter
        Dim strLine As String

        Try
            SaveFileDialog1.Filter = "CSV(*.csv)|*.csv"
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                ' OpenFile can return Nothing, and in that case nothing is written and no message
                ' is shown.
                fs = SaveFileDialog1.OpenFile()

                If Not fs Is Nothing Then
                    frmContacts.Cursor = Cursors.WaitCursor

                    dtGrid = DirectCast(grdContacts.DataSource, DataTable)
                    sw = New IO.StreamWriter(fs)
                    If enmCurrentPanel = CurrentPanel.cpCalendar Then
                        ctlCalendar.ExportToFile(sw, False)
                    Else
                        For intCol = 0 To dtGrid.Columns.Count - 1
                            ' strLine starts as Nothing, and &= treats that as an empty string.
                            ' Every value is followed by a comma, and the Substring below cuts off
                            ' the last one.
                            strLine &= CsvValue(dtGrid.Columns(intCol).ColumnName) & ","
                        Next
                        strLine = strLine.Substring(0, strLine.Length - 1)
                        sw.WriteLine(strLine)
                        For intRow = 0 To dtGrid.Rows.Count - 1
                            strLine = ""
                            For intCol = 0 To dtGrid.Columns.Count - 1
                                ' Appending "" turns the cell into a string before CsvValue quotes
                                ' it.
                                strLine &= CsvValue(dtGrid.Rows(intRow).Item(intCol) & "") & ","
                            Next
                            strLine = strLine.Substring(0, strLine.Length - 1)
                            sw.WriteLine(strLine)
                        Next
                    End If
                    frmContacts.Cursor = Cursors.Default
                    ' Closing the writer flushes it and closes the underlying file stream as well.
                    sw.Close()

                    MsgBox("Export Completed", MsgBoxStyle.Information, "CardPhone")
                End If
            End If
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "mnuToolsExport_Contacts_Click")
            ShowError("Could not preform export operation, please check that your enough premition to create a new file in the directory you chose.", "CardPhone")
        End Try
    End Sub

    ''' <summary>
    ''' Exports the current record as a two-line CSV file: the field captions, then their values. On
    ''' the calendar panel it exports the selected appointment and refuses when none is selected.
    ''' </summary>
    Private Sub mnuToolsExport_CFI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolsExport_CFI.Click
        Dim intCol As Integer
        Dim fs As System.IO.Stream
        Dim sw As System.IO.StreamWriter
        Dim strLine As String

        Try
            If enmCurrentPanel = CurrentPanel.cpCalendar AndAlso Not ctlCalendar.IsAppointmentSelected Then
                MessageBox.Show("You must select an appointment first", "CardPhone", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            SaveFileDialog1.Filter = "CSV(*.csv)|*.csv"
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                fs = SaveFileDialog1.OpenFile()


                If Not fs Is Nothing Then
                    frmContacts.Cursor = Cursors.WaitCursor
                    sw = New IO.StreamWriter(fs)
                    If enmCurrentPanel = CurrentPanel.cpCalendar Then
                        ' The True argument, unlike the False in the contacts export, asks the
                        ' calendar control for the selected item only.
                        ctlCalendar.ExportToFile(sw, True)
                    Else
                        'Get The Header
                        For intCol = 0 To CtlDataEntry1.Fields.Count - 1
                            strLine &= CsvValue(CtlDataEntry1.Fields(intCol).Caption) & ","
                        Next
                        'Write the header
                        strLine = strLine.Substring(0, strLine.Length - 1)
                        sw.WriteLine(strLine)
                        'Get Fields Values
                        strLine = ""

                        For intCol = 0 To CtlDataEntry1.Fields.Count - 1
                            strLine &= CsvValue(CtlDataEntry1.Fields(intCol).Text) & ","
                        Next
                        'Write the values
                        strLine = strLine.Substring(0, strLine.Length - 1)
                        sw.WriteLine(strLine)
                    End If
                    sw.Close()
                    frmContacts.Cursor = Cursors.Default

                    MsgBox("Export Completed", MsgBoxStyle.Information, "Export")
                End If
            End If
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "mnuToolsExport_Contacts_Click")
            ShowError("Could not preform export operation, please check that your enough premition to create a new file in the directory you chose.", "CardPhone")
        End Try
    End Sub

    ''' <summary>
    ''' A value with a comma, a quote or a line break goes in quotes, each quote doubled, so that it
    ''' stays one CSV column: Rome, "Italy" becomes "Rome, ""Italy""".
    ''' </summary>
    Private Function CsvValue(ByVal Value As String) As String
        ' IndexOfAny returns -1 when none of the four characters is present, so a value like Rome
        ' is returned unchanged.
        If Value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) = -1 Then Return Value
        Return """" & Value.Replace("""", """""") & """"
    End Function

    ''' <summary>
    ''' Draws a two-column sheet, captions on the left and values on the right, one 40-unit row per
    ''' field. HasMorePages is never set, so the sheet is always a single page.
    ''' </summary>
    Private Sub PrintContactFullInfo(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Static Index As Integer = -1
        Dim lngWidth As Long
        Dim lngHeight As Long
        Dim lngRowHeigth As Long
        Dim lngRemainWid As Long
        Dim g As System.Drawing.Graphics


        Try
            ' Width and height are measured from the margin start to the far page edge. For
            ' example, an 850-wide page with a left margin of 100 gives 750.
            lngRemainWid = e.PageSettings.Bounds.Width - e.MarginBounds.X
            'Heigth 
            lngHeight = e.PageSettings.Bounds.Height - e.MarginBounds.Y
            g = e.Graphics
            'Every row is 40 pixel heigth
            lngRowHeigth = (CtlDataEntry1.Fields.Count + 1) * 40
            'Take into considiration the top line
            If lngRowHeigth > lngHeight - 80 Then lngRowHeigth = lngHeight - 80
            'Width 
            lngWidth = CLng(((lngRemainWid) - 40 * 2) / 2)
            'Draw the Borders
            g.DrawRectangle(New Pen(Color.Black), New Rectangle(40, 40, CInt(lngWidth * 2), CInt(lngRowHeigth)))
            'Draw the top line
            g.DrawLine(New Pen(Color.Black), CSng(40), CSng(80), CSng(lngRemainWid - 80), CSng(80))

            ' The title is centred roughly on the page: with 750 available, x = (750 - 40) / 2 -
            ' 10 = 345.
            g.DrawString("Contact Full Info", New Font(grdContacts.Font.FontFamily, CSng(14), FontStyle.Bold), New SolidBrush(Color.Black), CSng((lngRemainWid - 40) / 2 - 10), CSng(59))

            ' Index is Static but is reset by this loop each time, so no state carries over to the
            ' next page.
            For Index = 0 To CtlDataEntry1.Fields.Count - 1
                ' Field i's separator line sits at y = 40 * (i + 1) + 40, and its text is drawn 19
                ' units below that line.
                g.DrawLine(New Pen(Color.Black), 40, 40 * (Index + 1) + 40, lngRemainWid - 40, 40 * (Index + 1) + 40)
                g.DrawString(CtlDataEntry1.Fields(Index).Caption, grdContacts.Font, New SolidBrush(Color.Black), 41, (Index + 1) * 40 + 59)
                g.DrawString(CtlDataEntry1.Fields(Index).Text, grdContacts.Font, New SolidBrush(Color.Black), lngWidth + 40 + 1, (Index + 1) * 40 + 59)
            Next
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "PrintContactFullInfo")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Prints the grid as a table over as many pages as needed. The Static Index holds the first
    ''' row of the current page between PrintPage calls and goes back to 0 when the last page is
    ''' done.
    ''' </summary>
    Private Sub PrintContacts(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Static Index As Long = 0
        Dim intIndex As Integer
        Dim lngRowIndex As Long
        Dim lngWid As Long
        Dim lngHeight As Long
        Dim lngRowHeigth As Long
        Dim lngRemainWid As Long
        Dim g As System.Drawing.Graphics
        Dim dtGrid As DataTable
        Dim objGeneral As DBConnector.clsGeneral


        Try
            objGeneral = New DBConnector.clsGeneral

            lngRemainWid = e.PageSettings.Bounds.Width - e.MarginBounds.X
            'Heigth 
            lngHeight = e.PageSettings.Bounds.Height - e.MarginBounds.Y


            g = e.Graphics

            dtGrid = DirectCast(grdContacts.DataSource, DataTable)

            ' Box height is one 40-unit row per data row plus the header, capped at the page
            ' height less 70.
            lngRowHeigth = (dtGrid.Rows.Count + 1) * 40
            'Check the Height
            If lngRowHeigth > lngHeight - 70 Then lngRowHeigth = lngHeight - 70
            'Width 
            lngWid = CLng(((lngRemainWid) - 70) / dtGrid.Columns.Count)

            'Draw the Borders
            g.DrawRectangle(New Pen(Color.Black), New Rectangle(35, 35, (CInt(lngWid * dtGrid.Columns.Count)), CInt(lngRowHeigth)))
            g.DrawLine(New Pen(Color.Black), CSng(35), CSng(75), CSng(lngRemainWid - 70), CSng(75))
            For intIndex = 0 To dtGrid.Columns.Count - 1
                g.DrawLine(New Pen(Color.Black), 35 + (intIndex + 1) * lngWid, 35, 35 + (intIndex + 1) * lngWid, lngRowHeigth + 35)
                ' Column names are drawn in a 14-point bold face on the header band, just right of
                ' each column's left edge.
                g.DrawString(dtGrid.Columns(intIndex).ColumnName, New Font(grdContacts.Font.FontFamily, CSng(14), FontStyle.Bold), New SolidBrush(Color.Black), intIndex * lngWid + 35 + 1, 54)
            Next

            e.HasMorePages = False
            ' Row n of this page sits at y = 40 * (n + 1) + 54 and ends 40 * (n + 2) below the
            ' box's top, 14 less than y. With a 1100 high page and a top margin of 100, lngHeight
            ' is 1000 and the cap is 930, so row 22 (y = 974) is the first that does not fit.
            For lngRowIndex = Index To dtGrid.Rows.Count - 1
                ' Row positions are measured from the page's first row (lngRowIndex - Index), not
                ' from the table's start, so each page begins at the top.
                lngHeight = CLng(40 * (lngRowIndex + 1 - Index) + 54)
                'Draw the Rows Lines
                g.DrawLine(New Pen(Color.Black), CSng(35), CSng(40 * (lngRowIndex + 1 - Index) + 35), CSng(lngRemainWid - 35), CSng(40 * (lngRowIndex + 1 - Index) + 35))

                'Check if heigth is remain
                If lngHeight - 14 > lngRowHeigth Then
                    ' The row that does not fit gets its line but no text; it is printed again as
                    ' the first row of the next page.
                    e.HasMorePages = True
                    Exit For
                End If
                'Print Columns Data
                For intIndex = 0 To dtGrid.Columns.Count - 1
                    ' DBValueToStr turns each cell into text before it is drawn.
                    g.DrawString(objGeneral.DBValueToStr(dtGrid.Rows(CInt(lngRowIndex)).Item(intIndex)), grdContacts.Font, New SolidBrush(Color.Black), intIndex * lngWid + 35 + 1, lngHeight)
                Next
            Next
            ' After Exit For, lngRowIndex is the row that did not fit. After a full loop it equals
            ' Rows.Count, and the next line resets it.
            Index = lngRowIndex
            'Start the next print job from the first row
            If Not e.HasMorePages Then Index = 0

        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "PrintContacts")
            ShowError(ex.Message, "CardPhone")
            Throw ex
        End Try
    End Sub

    Private Sub mnuFile_Print_Contacts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Print_Contacts.Click
        Try
            ' The name set here is what makes PrintPage choose PrintContacts.
            PrintDocument1.DocumentName = "CardPhone - Contacts List"
            ActivatePrinter()
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "mnuFile_Print_Contacts_Click")
            ShowError("Please check that your priner works properly.", "CardPhone")
        End Try
    End Sub

    Private Sub mnuFile_Print_CFI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile_Print_CFI.Click
        Try
            ' Any name other than the list or calendar names makes PrintPage choose
            ' PrintContactFullInfo.
            PrintDocument1.DocumentName = "CardPhone - Contact Full Info"
            ActivatePrinter()
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "mnuFile_Print_CFI_Click")
            ShowError("Please check that your priner works properly.", "CardPhone")
        End Try
    End Sub

    ''' <summary>
    ''' Opens a new preview dialog on the shared PrintDocument1 and renames it "Calendar", so the
    ''' preview renders through PrintPage. The print menu handlers set their own name again before
    ''' each print.
    ''' </summary>
    Private Sub PrintCalendar()
        PrintPreviewDialog1 = New PrintPreviewDialog
        With PrintPreviewDialog1
            .Document = PrintDocument1
            .Document.DocumentName = "Calendar"
        End With
        PrintPreviewDialog1.ShowDialog(frmContacts)

    End Sub

    ''' <summary>
    ''' On the contacts panel this prints the current contact's full info; on any other panel it
    ''' opens the calendar preview.
    ''' </summary>
    Private Sub btnPrintContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintContact.Click
        Try
            If enmCurrentPanel = CurrentPanel.cpContacts Then
                mnuFile_Print_CFI_Click(sender, e)
            Else
                PrintCalendar()
            End If
        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "btnPrintContact_Click")
            ShowError("Could not print", "CardPhone")
        End Try

    End Sub

    Private Sub frmContacts_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles frmContacts.Resize
        Try
            ' The grid takes the form height less the toolbar and 70 units of frame, and the form
            ' width less the fields panel and 10.
            pnlGrid.Height = frmContacts.Height - pnlToolBar.Height - 70

            pnlGrid.Width = frmContacts.Width - pnlFields.Width - 10

            tbrAlpha.Height = pnlGrid.Height
            ' The letter panel is kept 12 units shorter than the letter toolbar, which matches the
            ' grid height.
            pnlAlpha.Height = tbrAlpha.Height - 12
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Opens the custom fields window. The window is created and initialised only once, from the
    ''' Fields rows whose FieldName starts with "CustomField".
    ''' </summary>
    Private Sub mnuTools_Fields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTools_Fields.Click
        Try

            If objCustomFields Is Nothing Then
                objCustomFields = New EvviTo.clsCustomFields

                ' The filter is set before Init so that Init receives only the custom field rows.
                dsContacts.Tables("Fields").DefaultView.RowFilter = "FieldName like 'CustomField%'"

                If Not objCustomFields.Initialized Then _
                    objCustomFields.Init(dsContacts.Tables("Fields").DefaultView)
            Else
                ' The filter is applied again on later opens because other handlers here change
                ' the same Fields default view's RowFilter.
                dsContacts.Tables("Fields").DefaultView.RowFilter = "FieldName like 'CustomField%'"
            End If

            objCustomFields.Show(frmContacts, True)


        Catch ex As Exception
            ExceptionHandler.LogError(ex, "CardPhone", CLASS_NAME, "mnuTools_Fields_Click")
            ShowError("Could not load the custom fields window, please reopen the application.", "CardPhone")
        End Try
    End Sub

#End Region

End Class
