Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>J8 to J11: cards, contact fields, settings and print, from the main window's menus.</summary>
Public Class CardJobsTests
    ''' <summary>
    ''' Instance members of any visibility, so the helpers below can reach the forms' private
    ''' controls and protected methods such as OnTick and OnClick.
    ''' </summary>
    Private Const ANY As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' Runs the SQL through the application's shared connection and flattens each row of the first
    ''' result table into its column values joined by "|", so a whole row can be compared as one
    ''' string; a Cards row reads like "2|Suppliers|ALL|True". A query with no rows gives an empty
    ''' array.
    ''' </summary>
    Friend Shared Function Db(ByVal sql As String) As String()
        Return CardPhone.mdlCardPhone.objConn.GetData(sql).Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
    End Function

    ''' <summary>
    ''' Tries a property of that name first and falls back to a field. If neither exists, GetField
    ''' returns Nothing and the call fails with an exception rather than returning Nothing.
    ''' </summary>
    Private Shared Function Member(ByVal o As Object, ByVal name As String) As Object
        Dim p As PropertyInfo = o.GetType().GetProperty(name, ANY)
        Return If(p IsNot Nothing, p.GetValue(o), o.GetType().GetField(name, ANY).GetValue(o))
    End Function

    ''' <summary>The card wizard that shows.</summary>
    Private Shared Function Shown() As CardPhone.frmCard
        ' Closed or hidden wizards can still be in OpenForms, so only visible ones count, and the
        ' last of them in OpenForms order is taken. Last throws when no wizard is visible.
        Return Application.OpenForms.OfType(Of CardPhone.frmCard)().Last(Function(f) f.Visible)
    End Function

    ''' <summary>Fills the visible card wizard and presses Finish.</summary>
    Private Shared Function Wizard(ByVal name As String, ByVal isShared As Boolean, ByVal field As String, Optional ByVal removeAll As Boolean = False) As CardPhone.frmCard
        ' Page one takes the name and the shared box, and Next moves to the field chooser.
        Dim w As CardPhone.frmCard = Shown()
        w.ctlFieldName.Text = name
        w.ctlShared.Checked = isShared
        w.btnNext.PerformClick()
        ' Remove All clears the chooser's selected list first, so Finish can be tried with no
        ' fields at all.
        If removeAll Then CType(Member(w.CtlChooser1, "btnRemoveAll"), Button).PerformClick()
        If field IsNot Nothing Then
            ' The field is chosen by its text in the unselected list and moved across with Add.
            CType(Member(w.CtlChooser1, "lstUnSelected"), ListBox).SelectedItem = field
            CType(Member(w.CtlChooser1, "btnAdd"), Button).PerformClick()
        End If
        ' Finish may be refused with a message box, leaving the wizard open. The wizard is
        ' returned so a caller can then cancel it.
        w.btnFinish.PerformClick()
        Return w
    End Function

    ''' <summary>The auto-sync timer falls due.</summary>
    Private Shared Sub Tick(ByVal b As Behind)
        ' OnTick is protected on Timer. Invoking it raises Tick at once, without waiting for the
        ' interval and whether or not the timer is enabled.
        GetType(Timer).GetMethod("OnTick", ANY).Invoke(b.Cards.CardTimer, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Sets the tab and then raises Click on the tab control, as a user's click would do both.
    ''' </summary>
    Private Shared Sub ClickTab(ByVal b As Behind, ByVal index As Integer)
        b.Form.ctlCards.SelectedIndex = index
        GetType(Control).GetMethod("OnClick", ANY).Invoke(b.Form.ctlCards, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub J8_AddSyncSwitchEditAndDeleteACard()
        ' Card 1 starts with one contact, Ann. Every message box is answered OK and its text
        ' recorded.
        Using b As New Behind("INSERT INTO Contacts (Owner, CardID, FirstName) VALUES ('ALL', 1, 'Ann')"), d As New Dialogs(DialogResult.OK)
            b.Click("mnuCards_Add")
            ' The new shared card becomes card 2 with Company as its chosen field.
            Wizard("Suppliers", True, "Company")
            Assert.Equal("Suppliers", b.Form.ctlCards.SelectedTab.Text)
            ' Company follows the four default fields, so it is the fifth field on the entry
            ' panel.
            Assert.Equal("Company", b.Form.CtlDataEntry1.Fields(4).Caption)
            Assert.Equal({"2|Suppliers|ALL|True"}, Db("SELECT * FROM Cards WHERE ID > 1"))
            ' The new card's view lists field IDs in the order shown, with the added Company field
            ' last after the four defaults.
            Assert.Equal({"1,2,5,9,3"}, Db("SELECT ViewFields FROM Views WHERE CardID = 2"))

            ' Another user adds a contact to the shared card; the auto-sync tick shows it.
            CardPhone.mdlCardPhone.objConn.ExecuteStatement("INSERT INTO Contacts (Owner, CardID, FirstName) VALUES ('ALL', 2, 'Bob')")
            ' Bob went straight into the database, so only the tick's refresh can bring him into
            ' the grid of the selected card 2.
            Tick(b)
            Assert.Equal({"Bob|||"}, b.GridRows())

            ClickTab(b, 0)
            Assert.Equal({"Ann|||"}, b.GridRows())
            ' Card 1 is not auto-synced, so selecting it leaves the timer off.
            Assert.False(b.Cards.CardTimer.Enabled)
            ClickTab(b, 1)
            Assert.Equal({"Bob|||"}, b.GridRows())

            b.Click("mnuCards_Edit")
            Wizard("Vendors", False, "City")
            Assert.Equal("Vendors", b.Form.ctlCards.SelectedTab.Text)
            ' Unchecking shared makes the owner the current Windows user, and the last column goes
            ' from True to False.
            Assert.Equal({"2|Vendors|" & Environment.UserName & "|False"}, Db("SELECT * FROM Cards WHERE ID = 2"))
            ' City is appended to the view's existing list rather than replacing it.
            Assert.Equal({"1,2,5,9,3,13"}, Db("SELECT ViewFields FROM Views WHERE CardID = 2"))

            b.Click("mnuCards_Delete")
            ' The confirmation is the only message shown. Answering OK goes on with the delete.
            Assert.Equal({"Are you sure you want to delete this card?"}, d.Texts)
            Assert.Equal(1, b.Cards.CardsCount)
            Assert.Equal({"Ann|||"}, b.GridRows())
            ' UNION ALL joins the three lookups, so the result is empty only if the card, its view
            ' and its contacts are all gone.
            Assert.Empty(Db("SELECT ID FROM Cards WHERE ID = 2 UNION ALL SELECT ID FROM Views WHERE CardID = 2 UNION ALL SELECT ID FROM Contacts WHERE CardID = 2"))
        End Using
    End Sub

    <Fact>
    Public Sub J8_ACardWithoutAViewStartsWithNoColumnsAndCanBeDeleted()
        ' Dialogs is created before Behind so that a message raised while the form starts up is
        ' captured. Moving the only view to card 2 leaves card 1 without one.
        Using d As New Dialogs(DialogResult.OK), b As New Behind("INSERT INTO Cards (CardCaption, Owner, AutoSync) VALUES ('Suppliers', 'ALL', 0)", "UPDATE Views SET CardID = 2", "INSERT INTO Contacts (Owner, CardID, FirstName) VALUES ('ALL', 1, 'Ann'), ('ALL', 2, 'Bob')")
            Assert.Equal("Please delete this card. This card does not have any view associated.", d.Texts(0))
            ' With no view, the grid's table has no columns at all.
            Assert.Empty(CType(b.Form.grdContacts.DataSource, DataTable).Columns)
            b.Click("mnuCards_Delete")
            ' After the delete, card 2 is shown with its contact Bob.
            Assert.Equal({"Bob|||"}, b.GridRows())
        End Using
    End Sub

    <Fact>
    Public Sub J8_AutoSyncKeepsTheSelectedRowAndLeavesAnOpenContactWindowAlone()
        Using b As New Behind(True, "UPDATE Cards SET AutoSync = 1", "INSERT INTO Contacts (Owner, CardID, FirstName) VALUES ('ALL', 1, 'Ann'), ('ALL', 1, 'Bob')")
            ' Next moves the selection from Ann to Bob, row 1.
            b.Click("btnNext")
            Tick(b)
            ' The tick's refresh keeps both the grid's current row and the panel on Bob.
            Assert.Equal(1, b.Form.grdContacts.CurrentRowIndex)
            Assert.Equal("Bob", b.Form.CtlDataEntry1.Fields(0).Text)
            ' Sorted Z to A by a header click, the list keeps its order and the panel its row.
            ContactJobsTests.ClickHeader(b, 0)
            ' The second click on the same header is what gives the Z to A order.
            ContactJobsTests.ClickHeader(b, 0)
            ' In descending order, row 1 is now Ann.
            b.Click("btnNext")
            Tick(b)
            Assert.Equal({"Bob|||", "Ann|||"}, b.GridRows())
            Assert.Equal(1, b.Form.grdContacts.CurrentRowIndex)
            Assert.Equal("Ann", b.Form.CtlDataEntry1.Fields(0).Text)
            ' Only the contact window is handled here, and any other box is answered OK. A tick
            ' fires while the window is still open with unsaved text, and then Save is pressed.
            Using d As New Dialogs(Function(f As Form, t As String) As DialogResult
                                       If Not TypeOf f Is CardPhone.frmContact Then Return DialogResult.OK
                                       CType(f, CardPhone.frmContact).CtlDataEntry1.Fields(0).Text = "Cy"
                                       Tick(b)
                                       CType(f, CardPhone.frmContact).btnSave.PerformClick()
                                       ' Closed by the save, else by Cancel.
                                       Return If(f.DialogResult = DialogResult.None, DialogResult.Cancel, DialogResult.None)
                                   End Function)
                ' Only the contact window's caption is recorded, so the tick raised no message of
                ' its own.
                b.Click("mnuContact_Add")
                Assert.Equal({"Contact"}, d.Texts)
            End Using
            ' Cy is stored exactly once, after Ann and Bob, so the tick during the edit neither
            ' lost nor doubled the new contact.
            Assert.Equal({"Ann", "Bob", "Cy"}, Db("SELECT FirstName FROM Contacts ORDER BY ID"))
        End Using
    End Sub

    <Fact>
    Public Sub J8_WizardNeedsFieldsAndNameAndTheLastCardStays()
        Using b As New Behind, d As New Dialogs(DialogResult.OK)
            b.Click("mnuCards_Add")
            ' With every field removed, Finish is refused with the first message and the wizard
            ' stays open.
            Wizard("No fields", True, Nothing, True)
            ' The same wizard, now with a blank name, is refused again and then cancelled from its
            ' second page.
            Wizard("", True, "City").btnCancel2.PerformClick()
            b.Click("mnuCards_Delete")
            ' The third message is the refusal to delete card 1 as the last card left.
            Assert.Equal({"You must select at least one field", "You must fill in the Field Name value",
                          "This is the only card left, therefore this card could not be deleted"}, d.Texts)
            ' None of the refused steps wrote anything, and card 1 is unchanged.
            Assert.Equal({"1|Contacts|ALL|False"}, Db("SELECT * FROM Cards"))
        End Using
    End Sub

    <Fact>
    Public Sub J8_AWizardClosedOrCancelledLeavesTheNextOneWhole()
        Using b As New Behind, d As New Dialogs(DialogResult.OK)
            b.Click("mnuCards_Add")
            ' Closing with the window's own close box must not spoil the next wizard.
            Shown().Close()
            b.Click("mnuCards_Add")
            Wizard("Suppliers", True, "Company")
            b.Click("mnuCards_Add")
            ' Cancel on the first page adds nothing.
            Shown().btnCancel1.PerformClick()
            ClickTab(b, 0)
            b.Click("mnuCards_Edit")
            ' Card 1 was stored with AutoSync off, and the edit wizard shows that.
            Assert.False(Shown().ctlchkAutoSync.Checked)
            Shown().ctlFieldName.Text = "Renamed"
            ' A rename that is then cancelled must not change what the next edit shows.
            Shown().btnCancel1.PerformClick()
            b.Click("mnuCards_Edit")
            Assert.Equal("Contacts", Shown().ctlFieldName.Text)
            ' Only the name and fields are set here. The auto-sync box stays unchecked, which is
            ' why card 1 keeps False below.
            Wizard("People", True, "City")
            b.Click("mnuCards_Add")
            Wizard("Vendors", True, Nothing)
            ' A cancel after a saved edit or add keeps what was saved.
            For Each intTab As Integer In {0, 2}
                ClickTab(b, intTab)
                b.Click("mnuCards_Edit")
                Shown().btnCancel1.PerformClick()
                b.Click("mnuCards_Edit")
                ' The wizard's own current name is saved back, so nothing should change.
                Wizard(Shown().ctlFieldName.Text, True, Nothing)
            Next
            ' No step in this sequence raised a message.
            Assert.Empty(d.Texts)
            Assert.Equal({"1|People|ALL|False", "2|Suppliers|ALL|True", "3|Vendors|ALL|True"}, Db("SELECT * FROM Cards"))
            ' City was added to card 1's view once, by the People edit; the later unchanged edits
            ' left the list as it was.
            Assert.Equal({"1,2,5,9,13"}, Db("SELECT ViewFields FROM Views WHERE CardID = 1"))
        End Using
    End Sub

    <Fact>
    Public Sub J8_EditAfterADeleteEditsTheSelectedCard()
        Using b As New Behind, d As New Dialogs(DialogResult.OK)
            ' A becomes card 2 and B becomes card 3.
            For Each strName As String In {"A", "B"}
                b.Click("mnuCards_Add")
                Wizard(strName, True, Nothing)
            Next
            ClickTab(b, 1)
            ' Tab 1 is A, so deleting it leaves B on tab 1.
            b.Click("mnuCards_Delete")
            ClickTab(b, 1)
            b.Click("mnuCards_Edit")
            ' The edit wizard loads the card now selected, B, not the deleted one.
            Assert.Equal("B", Shown().ctlFieldName.Text)
            Wizard("C", True, Nothing)
            ' The rename keeps B's ID of 3.
            Assert.Equal({"1|Contacts|ALL|False", "3|C|ALL|True"}, Db("SELECT * FROM Cards"))
        End Using
    End Sub

    <Fact>
    Public Sub J9_RenameACustomFieldsCaption()
        Using b As New Behind(True)
            ' Inside the Contact Fields window, the second custom field gets a new caption and is
            ' saved. Returning None leaves closing to the window itself.
            Using d As New Dialogs(Function(f As Form, t As String) As DialogResult
                                       CType(Member(f, "lstFields"), ListBox).SelectedItem = "CustomField2"
                                       CType(f, EvviTo.frmCustomFields).CtlField.Text = "Birthday"
                                       CType(Member(f, "btnSave"), Button).PerformClick()
                                       Return DialogResult.None
                                   End Function)
                b.Click("mnuTools_Fields")
                Assert.Equal({"Contact Fields"}, d.Texts)
            End Using
            ' The main window is enabled again once the dialog has ended.
            Assert.True(b.Form.Enabled)
            ' Only the chosen custom field's caption changed; the other three keep their defaults.
            Assert.Equal({"Custom Field 1", "Birthday", "Custom Field 3", "Custom Field 4"}, Db("SELECT FieldCaption FROM Fields WHERE FieldName LIKE 'CustomField%' ORDER BY ID"))
        End Using
    End Sub

    <Fact>
    Public Sub J10_SettingsAreSavedToTheIniAndApplied()
        Using b As New Behind(True)
            Using d As New Dialogs(Function(f As Form, t As String) As DialogResult
                                       ' The settings window is looked up once it is open. Any
                                       ' other dialog reaching this handler is the color picker
                                       ' opened from inside it, and it is given Red and answered
                                       ' OK.
                                       Dim frm As CardPhone.frmSettings = Application.OpenForms.OfType(Of CardPhone.frmSettings)().Single()
                                       If f IsNot frm Then
                                           frm.ColorDialog1.Color = Color.Red
                                           Return DialogResult.OK
                                       End If
                                       ' The row color button opens the color picker, which the
                                       ' branch above answers.
                                       frm.btnGrdiRowColor.PerformClick()
                                       frm.ctlEmail.Text = "me@example.com"
                                       frm.ctlSMTP.Text = "mail.example.com:25"
                                       frm.rbnYahooMaps.Checked = True
                                       frm.ctlReminderSound.Text = "ding.wav"
                                       frm.btnSave.PerformClick()
                                       Return DialogResult.None
                                   End Function)
                b.Click("mnuTools_Settings")
            End Using
            Assert.True(b.Form.Enabled)
            Dim astrIni() As String = File.ReadAllLines(Path.Combine(b.Folder, "settings.ini"))
            ' Yahoo Maps is stored as MapType=1, and the color as its ARGB integer.
            For Each strLine As String In {"GridRowColor=" & Color.Red.ToArgb, "DefaultMail=me@example.com", "SMTPServer=mail.example.com:25", "MapType=1", "ReminderSound=ding.wav"}
                Assert.Contains(strLine, astrIni)
            Next
            ' Saving also applies the chosen row color to the grid straight away.
            Assert.Equal(Color.Red.ToArgb, b.Form.grdContacts.BackColor.ToArgb)
            Assert.Equal(CardPhone.clsSettings.MapType.mtYahooMaps, b.Settings.CurrentMapType)
        End Using
    End Sub

    <Fact>
    Public Sub J10_CancelKeepsTheSavedSettings()
        Using b As New Behind(True)
            ' The first pass changes the values and then cancels. The second saves with nothing
            ' changed, so the defaults must hold after both.
            For Each blnCancel As Boolean In {True, False}
                Dim frm As CardPhone.frmSettings = Nothing
                Using d As New Dialogs(Function(f As Form, t As String) As DialogResult
                                           If Not TypeOf f Is CardPhone.frmSettings Then
                                               ' The color picker opens from within the settings
                                               ' handler below, so frm is already set by the time
                                               ' this branch runs.
                                               frm.ColorDialog1.Color = Color.Red
                                               Return DialogResult.OK
                                           End If
                                           ' The form is kept so that the color picker branch can
                                           ' reach its ColorDialog.
                                           frm = f
                                           If blnCancel Then
                                               frm.btnGrdiRowColor.PerformClick()
                                               frm.ctlEmail.Text = "me@example.com"
                                               frm.rbnYahooMaps.Checked = True
                                               frm.btnCancel.PerformClick()
                                           Else
                                               frm.btnSave.PerformClick()
                                           End If
                                           Return DialogResult.None
                                       End Function)
                    b.Click("mnuTools_Settings")
                End Using
                ' MapQuest, a row color of -1 and an empty sender address are the values that must
                ' survive the cancel.
                Assert.Equal(CardPhone.clsSettings.MapType.mtMapQuest, b.Settings.CurrentMapType)
                Assert.Equal(-1, b.Settings.GridRowColor)
                Assert.Equal("", b.Settings.FromAddress)
            Next
            Dim astrIni() As String = File.ReadAllLines(Path.Combine(b.Folder, "settings.ini"))
            ' The saved file keeps the defaults: -1 for the row color, an empty mail address and
            ' MapType=2 for MapQuest.
            For Each strLine As String In {"GridRowColor=-1", "DefaultMail=", "MapType=2"}
                Assert.Contains(strLine, astrIni)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub J10_AnUnreadableIniIsWrittenBackFromTheGrid()
        Using b As New Behind
            Dim strIni As String = Path.Combine(b.Folder, "settings.ini")
            ' A value that is not a number is put in place of the row color.
            File.WriteAllText(strIni, File.ReadAllText(strIni).Replace("GridRowColor=-1", "GridRowColor=blue"))
            b.Settings.LoadSetting(strIni)
            ' Runs the after-save handler on the main form as if a save had just happened.
            b.Run("objSettings_OnAfterSave")
            ' The unreadable value is replaced by the grid's current back color as an ARGB
            ' integer.
            Assert.Contains("GridRowColor=" & b.Form.grdContacts.BackColor.ToArgb, File.ReadAllLines(strIni))
            ' The settings file still counts as accessible after the bad value.
            Assert.True(b.Settings.IsAccesible)
        End Using
    End Sub

    <Fact>
    Public Sub J11_SupplierPrintRunnerPreviewsTheChosenFields()
        ' One contact with a first name, last name and business phone.
        Using b As New Behind("INSERT INTO Contacts (Owner, CardID, FirstName, LastName, BusinessPhone) VALUES ('ALL', 1, 'Ann', 'Lee', '555')")
            Dim strText As String = Nothing, sngZoom As Single, objError As Exception = Nothing, objController As Printing.PrintController = Nothing
            ' Every field is added, the text and preview tabs are read, and printing is tried.
            ' Anything it throws is kept for the asserts. Cancel ends the window.
            Using d As New Dialogs(Function(f As Form, t As String) As DialogResult
                                       If Not TypeOf f Is CardPhone.frmFieldsPrintPreview Then Return DialogResult.OK
                                       Dim frm As CardPhone.frmFieldsPrintPreview = f
                                       CType(Member(frm.CtlChooser1, "btnAddAll"), Button).PerformClick()
                                       frm.TabControl1.SelectedIndex = 1
                                       strText = frm.txtData.Text
                                       frm.TabControl1.SelectedIndex = 2
                                       sngZoom = frm.PrintPreviewControl1.Zoom
                                       frm.PrintPreviewControl1.Refresh()   ' the preview draws the document first
                                       Try
                                           frm.btnPrint.PerformClick()
                                       Catch ex As Exception
                                           objError = ex
                                       End Try
                                       ' The print controller is read after the print attempt,
                                       ' whatever that attempt threw.
                                       objController = frm.PrintPreviewControl1.Document.PrintController
                                       Return DialogResult.Cancel
                                   End Function)
                b.Click("mnuFile_Print_CSI")
                Assert.Equal("Print Contact Selected Info", d.Texts(0))
            End Using
            ' The first and last name share a line, and the phone number follows on the next.
            Assert.Equal("Ann Lee" & vbCrLf & "555", strText)
            ' The preview opens at half size.
            Assert.Equal(0.5F, sngZoom)
            Assert.IsType(Of Printing.InvalidPrinterException)(objError)
            Assert.IsType(Of Printing.StandardPrintController)(objController)
        End Using
    End Sub

    <Fact>
    Public Sub J11_SupplierTextRunsOnToASecondPageAtItsFontsLineHeight()
        ' Runs the class's page handler on its own, without any window, by reflection on the
        ' private text box and the private handler.
        Dim objPrint As New CardPhone.clsPrintCSI
        objPrint.Init(New EvmeDor.clsContainer)
        Dim txt As TextBox = Member(objPrint, "txtData")
        ' At 72 points, ten lines are too tall for the 900-pixel-high margin area, so the text
        ' must run onto a second page.
        txt.Font = New Font(txt.Font.FontFamily, 72)
        txt.Text = String.Join(vbCrLf, Enumerable.Range(1, 10))
        Dim ps As New Printing.PageSettings With {.PaperSize = New Printing.PaperSize("Letter", 850, 1100)}
        Using bmp As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(bmp)
            ' Prints one page; True when more pages follow.
            Dim MorePages = Function() As Boolean
                                Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), ps)
                                GetType(CardPhone.clsPrintCSI).GetMethod("objPrintDocument_PrintPage", ANY).Invoke(objPrint, {Nothing, e})
                                Return e.HasMorePages
                            End Function
            ' Page one reports more to come and page two ends the job. A third call shows that the
            ' next job starts again from the top.
            Assert.Equal({True, False, True}, {MorePages(), MorePages(), MorePages()})
        End Using
    End Sub

    <Fact>
    Public Sub J11_PrintRunnersOpenThePrintDialogForTheirDocument()
        Using b As New Behind
            ' Print Calendar's preview draws PrintDocument1 first; the prints still reach the printer.
            b.Click("mnuView_Panel")
            Using d As New Dialogs(Function(f As Form, t As String) As DialogResult
                                       ' Refreshing the preview makes it draw PrintDocument1
                                       ' before the print goes ahead.
                                       If TypeOf f Is PrintPreviewDialog Then f.Controls.OfType(Of PrintPreviewControl)().Single().Refresh()
                                       Return DialogResult.OK
                                   End Function)
                b.Click("mnuFile_PrintCalendar")
            End Using
            b.Click("mnuView_Panel")
            ' Each case pairs a menu item or button with the document name it must set before its
            ' print dialog opens.
            For Each astrCase As String() In {({"mnuFile_Print_Contacts", "CardPhone - Contacts List"}), ({"mnuFile_Print_CFI", "CardPhone - Contact Full Info"}), ({"btnPrintContact", "CardPhone - Contact Full Info"})}
                Dim strDocument As String = Nothing
                Using d As New Dialogs(Function(f As Form, t As String) As DialogResult
                                           ' The name is read while the print dialog titled
                                           ' "Print" is open, which is before the print is sent.
                                           If t = "Print" Then strDocument = b.Form.PrintDocument1.DocumentName
                                           Return DialogResult.OK
                                       End Function)
                    b.Click(astrCase(0))
                    ' OK in the print dialog leads to the print, and its failure is reported with
                    ' this exact message.
                    Assert.Equal({"Print", "Error: Please check that your priner works properly."}, d.Texts)
                    ' After the preview in the first case, the document is left with a standard
                    ' print controller.
                    Assert.IsType(Of Printing.StandardPrintController)(b.Form.PrintDocument1.PrintController)
                End Using
                Assert.Equal(astrCase(1), strDocument)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub J11_ContactsListFitsOnePageOrRunsOnToASecondAndTheNextJobStartsAtTheTop()
        ' Builds one multi-row insert of contacts named N plus each number from intFrom to intTo
        ' inclusive, so (4, 25) adds 22 rows, N4 to N25.
        Dim Contacts = Function(intFrom As Integer, intTo As Integer) "INSERT INTO Contacts (Owner, CardID, FirstName) VALUES " & String.Join(",", Enumerable.Range(intFrom, intTo - intFrom + 1).Select(Function(i) "('ALL', 1, 'N" & i & "')"))
        Using b As New Behind(Contacts(1, 3))
            Dim ps As New Printing.PageSettings With {.PaperSize = New Printing.PaperSize("Letter", 850, 1100)}
            ' The page handler's layout depends on the document name, so the contacts list's name
            ' is set by hand.
            b.Form.PrintDocument1.DocumentName = "CardPhone - Contacts List"
            Using bmp As New Bitmap(850, 1100), g As Graphics = Graphics.FromImage(bmp)
                ' Prints one page; True when more pages follow.
                Dim MorePages = Function() As Boolean
                                    Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), ps)
                                    b.Run("PrintDocument1_PrintPage", b.Form.PrintDocument1, e)
                                    Return e.HasMorePages
                                End Function
                ' Three contacts fit on a single page.
                Assert.False(MorePages())
                CardPhone.mdlCardPhone.objConn.ExecuteStatement(Contacts(4, 25))
                ' The sync brings the 22 new rows into the grid, making 25 to print.
                b.Click("mnuFile_Sync")
                ' With 25 contacts the list runs onto a second page and stops there. The third
                ' call starting over shows that the next job begins at the top.
                Assert.Equal({True, False, True}, {MorePages(), MorePages(), MorePages()})
            End Using
        End Using
    End Sub
End Class
