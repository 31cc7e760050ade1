Imports System.IO
Imports Xunit

''' <summary>J12 to J15: report, export, import, backup and restore, from the main window's menus.</summary>
Public Class FileJobsTests
    ''' <summary>
    ''' Clicks a menu item and answers its file window as a user does (types the name, presses Open or
    ''' Save), the licence prompt with No, other windows with OK. The file windows start in the test's
    ''' folder: Mono's own start (~/Desktop) is missing here.
    ''' </summary>
    Private Shared Function ClickWithFile(ByVal b As Behind, ByVal menu As String, ByVal file As String) As List(Of String)
        Dim answer As Func(Of Form, String, DialogResult) = Dialogs.FileAs(file)
        ' The licence prompt is recognised by the start of its text and answered No. Every other
        ' window is handed to the file answer.
        Using d As New Dialogs(Function(f, t) If(t.StartsWith("You must register"), DialogResult.No, answer(f, t)))
            For Each dlg As FileDialog In {b.Form.SaveFileDialog1, b.Form.OpenFileDialog1, b.Form.ctlFileDialog}
                dlg.InitialDirectory = b.Folder
            Next
            b.Click(menu)
            ' The texts are read before the Dialogs is disposed, in the order the windows
            ' appeared.
            Return d.Texts
        End Using
    End Function

    Private Shared Function DataSource(ByVal b As Behind) As String
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.Load(Path.Combine(b.Folder, "Config.dbcon"))
        ' The config file's DataSource node holds the path of the database now in use, which the
        ' backup and restore tests compare.
        Return xmlDoc.SelectSingleNode("Connections/connection/DataSource").InnerText
    End Function

    <Fact>
    Public Sub J13_ExportTheContactsAndTheCurrentContactToCsv()
        ' The card's view has five fields: the grid shows four, the contact panel all five.
        Using b As New Behind("UPDATE Views SET ViewFields = '1,2,5,9,13'", "INSERT INTO Contacts (Owner, CardID, FirstName, LastName, BusinessPhone, EMail, City) VALUES ('ALL', 1, 'Ann', 'Lee', '555', 'ann@x', 'Rome'), ('ALL', 1, 'Bob', 'Day', NULL, NULL, 'Oslo')")
            Dim strFile As String = Path.Combine(b.Folder, "contacts.csv")
            Assert.Equal({"Save As", "Export Completed"}, ClickWithFile(b, "mnuToolsExport_Contacts", strFile))
            ' The list export uses the grid's four captions as its header and writes each null as
            ' an empty field, as in "Bob,Day,,".
            Assert.Equal({"First Name,Last Name,Business Phone,E-Mail", "Ann,Lee,555,ann@x", "Bob,Day,,"}, File.ReadAllLines(strFile))

            strFile = Path.Combine(b.Folder, "contact.csv")
            Assert.Equal({"Save As", "Export Completed"}, ClickWithFile(b, "mnuToolsExport_CFI", strFile))
            ' The current-contact export writes only the first contact, Ann, with all five fields
            ' of the view, including City.
            Assert.Equal({"First Name,Last Name,Business Phone,E-Mail,City", "Ann,Lee,555,ann@x,Rome"}, File.ReadAllLines(strFile))
        End Using
    End Sub

    <Fact>
    Public Sub J13_J14_ExportQuotesCommasAndQuotesAndTheImportReadsThemBack()
        ' In a VB string literal "" is one quote, so the phone stored is 5" 6 and the last name
        ' holds a comma.
        Using b As New Behind("INSERT INTO Contacts (Owner, CardID, FirstName, LastName, BusinessPhone) VALUES ('ALL', 1, 'Ann', 'Lee, Jr.', '5"" 6')")
            Dim strFile As String = Path.Combine(b.Folder, "contacts.csv")
            ClickWithFile(b, "mnuToolsExport_Contacts", strFile)
            ' A field with a comma or a quote is wrapped in quotes, and each inner quote is
            ' doubled, so 5" 6 becomes "5"" 6".
            Assert.Equal({"First Name,Last Name,Business Phone,E-Mail", "Ann,""Lee, Jr."",""5"""" 6"","}, File.ReadAllLines(strFile))
            ' An import shows only the Open window, with no message after it.
            Assert.Equal({"Open"}, ClickWithFile(b, "mnuToolsImport_File", strFile))
            ' A header of two columns that names the fourth field.
            File.WriteAllLines(strFile, {"E-Mail,Last Name", "bob@x,""Day, Bob"""})
            ClickWithFile(b, "mnuToolsImport_File", strFile)
            ' The first import added a second Ann. The second import maps its columns by header
            ' name in any order, leaves the fields it does not name empty, and reads the quoted
            ' "Day, Bob" as one field.
            Assert.Equal({"Ann|Lee, Jr.|5"" 6|", "Ann|Lee, Jr.|5"" 6|", "|Day, Bob||bob@x"}, b.GridRows())
        End Using
    End Sub

    <Fact>
    Public Sub J14_ImportContactsFromCsvThenSwitchToAnotherDataSource()
        If Not InOwnProcess(GetType(FileJobsTests), NameOf(J14_ImportContactsFromCsvThenSwitchToAnotherDataSource)) Then Return
        Using b As New Behind
            Dim strFile As String = Path.Combine(b.Folder, "in.csv")
            ' The header names a column in lower case ("first name") and has an unknown "Other"
            ' column. The e-mail is 60 characters long, and a blank line comes before the last
            ' row.
            File.WriteAllLines(strFile, {"Last Name,first name,E-Mail,Other", "Smith,Bob," & New String("x"c, 60) & ",zz", "Jones,Cy,,", "", "Never,Read,,"})
            Assert.Equal({"Open"}, ClickWithFile(b, "mnuToolsImport_File", strFile))
            ' The header is matched without regard to case, and Other is ignored. The e-mail is
            ' cut to 50 characters, and nothing after the blank line is imported.
            Assert.Equal({"Bob|Smith||" & New String("x"c, 50), "Cy|Jones||"}, b.GridRows())
            ' Imported contacts are shared (ALL) and go on card 1.
            Assert.Equal({"ALL|1|Bob", "ALL|1|Cy"}, CardJobsTests.Db("SELECT Owner, CardID, FirstName FROM Contacts ORDER BY ID"))

            strFile = Path.Combine(b.Folder, "other.cpds")
            ' A copy of the working database serves as the other data source.
            File.Copy(Path.Combine(b.Folder, "CardPhone.cpds"), strFile)
            ' The switch runs Init again, and with it the licence check: declined, the program closes.
            Assert.Equal({"Open", "You must register if you want to continue using this software, do you want to register now?"}, ClickWithFile(b, "mnuToolsImport_DateSource", strFile))
            ' The config is rewritten to the new file before the declined licence closes the
            ' program.
            Assert.Equal(strFile, DataSource(b))
            Assert.True(b.Form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub J15_BackupCopiesTheDatabaseAndRestoreSwitchesToTheCopy()
        If Not InOwnProcess(GetType(FileJobsTests), NameOf(J15_BackupCopiesTheDatabaseAndRestoreSwitchesToTheCopy)) Then Return
        Using b As New Behind("INSERT INTO Contacts (Owner, CardID, FirstName) VALUES ('ALL', 1, 'Ann')")
            Dim strFile As String = Path.Combine(b.Folder, "backup.cpds")
            Assert.Equal({"Save As"}, ClickWithFile(b, "mnuTools_Backup", strFile))
            ' The backup must be a byte-for-byte copy of the database in use.
            Assert.Equal(File.ReadAllBytes(DataSource(b)), File.ReadAllBytes(strFile))

            ClickWithFile(b, "mnuTools_Restore", strFile)
            ' The restore points the config at the backup file itself.
            Assert.Equal(strFile, DataSource(b))
        End Using
    End Sub

    <Fact>
    Public Sub J15_RestoreCancelledLeavesTheDataSourceAsItWas()
        If Not InOwnProcess(GetType(FileJobsTests), NameOf(J15_RestoreCancelledLeavesTheDataSourceAsItWas)) Then Return
        Using b As New Behind
            Dim strFile As String = Path.Combine(b.Folder, "calendar-copy.cpds")
            File.Copy(Path.Combine(b.Folder, "calendar/calendar.cpds"), strFile)
            ' The calendar is restored from a file first; then a restore on the contacts is cancelled.
            b.Click("mnuView_Panel")
            ClickWithFile(b, "mnuTools_Restore", strFile)
            b.Click("mnuView_Panel")
            ' The source is saved after the calendar's restore, so the cancelled restore on the
            ' contacts is judged against it.
            Dim strSource As String = DataSource(b)
            Using d As New Dialogs(DialogResult.Cancel)
                b.Click("mnuTools_Restore")
                ' Only the Open window appears, and answering Cancel ends the restore.
                Assert.Equal({"Open"}, d.Texts)
            End Using
            Assert.Equal(strSource, DataSource(b))
            Assert.False(b.Form.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub J12_ContactsReportOfTheSelectedCard()
        ' Bob is on card 2, so the report of card 1 must leave him out.
        Using b As New Behind("INSERT INTO Contacts (Owner, CardID, FirstName, LastName, BusinessPhone, EMail) VALUES ('ALL', 1, 'Ann', 'Lee', '555', 'ann@x'), ('ALL', 2, 'Bob', 'Day', '1', 'b@x')")
            Dim astrReport As New List(Of String)
            Using d As New Dialogs(Function(f As Form, t As String) As DialogResult
                                       ' Single throws unless the form holds exactly one report
                                       ' viewer, which holds exactly one ListView.
                                       Dim lvw As ListView = f.Controls.OfType(Of CrystalDecisions.Windows.Forms.CrystalReportViewer)().Single().Controls.OfType(Of ListView)().Single()
                                       astrReport.Add(String.Join("|", lvw.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text)))
                                       ' The report is read as one header line of column texts,
                                       ' followed by one line per item with its subitems joined by
                                       ' "|".
                                       astrReport.AddRange(lvw.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))))
                                       Return DialogResult.OK
                                   End Function)
                b.Click("mnuToolsReports_Contacts")
            End Using
            Assert.Equal({"First Name|Last Name|Business Phone|E-Mail", "Ann|Lee|555|ann@x"}, astrReport)
        End Using
    End Sub
End Class

