Imports System.Reflection
Imports Xunit

''' <summary>J3 to J7: the contacts list, contact add/edit/delete, notes, find and views.</summary>
Public Class ContactJobsTests

    ''' <summary>
    ''' The shown main window with just the given contacts, each "First Last Phone [Owner Card]"
    ''' (shared, card 1 by default).
    ''' </summary>
    Private Shared Function Open(ByVal ParamArray contacts() As String) As Behind
        ' The text " ALL 1" is appended before splitting on single spaces, so a contact that gives
        ' only three parts gets the shared owner ALL and card 1, and String.Format uses only the
        ' first five parts. For example, "Zoe Adams 555" becomes Zoe, Adams, 555, ALL, 1. "Other
        ' Card 1 ALL 2" splits into seven parts, and the appended pair lands at indexes 5 and 6,
        ' which are ignored. No part can itself hold a space.
        Dim sql = contacts.Select(Function(c) String.Format("insert into Contacts (FirstName, LastName, BusinessPhone, Owner, CardID) values ('{0}', '{1}', '{2}', '{3}', {4})", (c & " ALL 1").Split(" "c)))
        ' The deletes come before the inserts in the concatenated list, so each test starts from
        ' only the contacts it names and with no notes.
        Return New Behind(True, {"delete from Contacts", "delete from Notes"}.Concat(sql).ToArray())
    End Function

    ''' <summary>The control a mouse click at the centre of c reaches: the deepest visible child there.</summary>
    Private Shared Function HitAtCentre(ByVal c As Control) As Control
        ' The centre is taken with integer division, in c's own coordinates, and then turned into
        ' a screen point so that it can be re-expressed in each ancestor's coordinates.
        Dim ptScreen As Point = c.PointToScreen(New Point(c.Width \ 2, c.Height \ 2))
        ' The walk starts at the form, not at c, so that a sibling or overlapping control lying
        ' over c is found instead of c.
        Dim at As Control = c.FindForm(), child As Control = at
        Do While child IsNot Nothing
            at = child
            ' The same screen point is converted into each level's client coordinates, and
            ' invisible children are skipped. The loop ends when no child contains the point,
            ' leaving at on the deepest visible control, which is c only when nothing covers its
            ' centre.
            child = at.GetChildAtPoint(at.PointToClient(ptScreen), GetChildAtPointSkip.Invisible)
        Loop
        Return at
    End Function

    Private Shared Function Db(ByVal sql As String) As String()
        ' The query runs through the program's shared connection. Each row of the first table is
        ' flattened to its values joined by "|", with a null becoming an empty part, so a row
        ' reads like "Zoe|Adams|555|ALL".
        Return CardPhone.mdlCardPhone.objConn.GetData(sql).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
    End Function

    ' The record label and the first two fields of the entry panel.
    Private Shared Function Panel(ByVal b As Behind) As String
        ' The caption holds the "Record # n out of m" text that the tests compare, so the result
        ' reads like "Record # 2 out of 3: amy Brown".
        Return b.Form.grdContacts.CaptionText & ": " & b.Form.CtlDataEntry1.Fields(0).Text & " " & b.Form.CtlDataEntry1.Fields(1).Text
    End Function

    Private Shared Function Names(ByVal b As Behind) As String
        ' Keeps only the first "|" part of each grid row, which is the first name in these tests,
        ' giving for example "amy,Mike,Zoe".
        Return String.Join(",", b.GridRows().Select(Function(r) r.Split("|"c)(0)))
    End Function

    ''' <summary>Clicks an item of the grid's context menu.</summary>
    Private Shared Sub ContextMenu(ByVal b As Behind, ByVal item As String)
        ' Single throws unless exactly one item has this text, and the text includes the "&"
        ' mnemonic marker, as in "D&elete Contact".
        b.Form.grdContacts.ContextMenu.MenuItems.Cast(Of MenuItem).Single(Function(m) m.Text = item).PerformClick()
    End Sub

    Private Shared Sub Raise(ByVal c As Control, ByVal method As String, ByVal e As EventArgs)
        ' Calls the control's protected On... method through reflection, so the event fires as if
        ' the control had seen real input. If the name is not found, GetMethod returns Nothing and
        ' the Invoke call throws a NullReferenceException.
        c.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {e})
    End Sub

    ''' <summary>A mouse click on the header of grid column i.</summary>
    Friend Shared Sub ClickHeader(ByVal b As Behind, ByVal i As Integer)
        Dim g As DataGrid = b.Form.grdContacts
        Application.DoEvents()   ' the grid lays out its new columns, as between two clicks
        ' Scans every x across the grid and the top 60 pixel rows, x first, for a point that
        ' HitTest places on the header of column i. First throws an InvalidOperationException if
        ' no such point exists, for example when the column lies outside the grid's width.
        Dim p As Point = (From x In Enumerable.Range(0, g.Width) From y In Enumerable.Range(0, 60)
                          Where g.HitTest(x, y).Type = DataGrid.HitTestType.ColumnHeader AndAlso g.HitTest(x, y).Column = i Select New Point(x, y)).First()
        ' A down followed by an up at the same point makes the grid see a complete header click.
        Raise(g, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
        Raise(g, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0))
    End Sub

    ''' <summary>A mouse click on row i of the grid, as a user picks a contact.</summary>
    Private Shared Sub ClickRow(ByVal b As Behind, ByVal i As Integer)
        ' Cell (i, 0) is the row's first column. Aiming 5 pixels inside its top-left corner puts
        ' the click in the cell rather than on its edge.
        Dim r As Rectangle = b.Form.grdContacts.GetCellBounds(i, 0)
        Raise(b.Form.grdContacts, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + 5, 0))
        Raise(b.Form.grdContacts, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + 5, 0))
    End Sub

    ''' <summary>Fills the contact window's first fields and its Shared box, then saves.</summary>
    Private Shared Function Fill(ByVal blnShared As Boolean, ByVal ParamArray values() As String) As Func(Of Form, String, DialogResult)
        Return Function(f, text)
                   ' Any window other than the contact window, such as a message, is answered OK.
                   If Not TypeOf f Is CardPhone.frmContact Then Return DialogResult.OK
                   Dim c As CardPhone.frmContact = f
                   ' The values fill the fields in order from index 0, so fewer values leave the
                   ' later fields as they were. This is how an edit can change the name and keep
                   ' the phone.
                   For i As Integer = 0 To values.Length - 1
                       c.CtlDataEntry1.Fields(i).Text = values(i)
                   Next
                   c.CtlCheckBox1.Checked = blnShared
                   c.btnSave.PerformClick()
                   ' The window is ended by its own Save click, so DialogResult.None is returned
                   ' here instead of OK.
                   Return DialogResult.None
               End Function
    End Function

    <Fact>
    Public Sub J3_ListShowsTheCardsContactsWithTheViewFieldsAndNavigates()
        ' The fourth contact is on card 2, so only the three card 1 contacts may show, in the
        ' order they were inserted.
        Using b As Behind = Open("Zoe Adams 555", "amy Brown 666", "Mike Cole 777", "Other Card 1 ALL 2")
            ' The grid's column names are the view's field captions, not the database column
            ' names.
            Assert.Equal({"First Name", "Last Name", "Business Phone", "E-Mail"}, CType(b.Form.grdContacts.DataSource, DataTable).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
            ' The empty E-Mail cell leaves a trailing "|" on each row.
            Assert.Equal({"Zoe|Adams|555|", "amy|Brown|666|", "Mike|Cole|777|"}, b.GridRows())
            Assert.Equal("Record # 1 out of 3: Zoe Adams", Panel(b))
            b.Click("btnLast")
            Assert.Equal("Record # 3 out of 3: Mike Cole", Panel(b))
            b.Click("btnPrev")
            Assert.Equal("Record # 2 out of 3: amy Brown", Panel(b))
            ' Going to the first record and then to the next lands on record 2.
            b.Click("btnFirst")
            b.Click("btnNext")
            Assert.Equal("Record # 2 out of 3: amy Brown", Panel(b))
        End Using
    End Sub

    <Fact>
    Public Sub J3_HeaderClickSortsAndTogglesTheListAndThePanelFollows()
        Using b As Behind = Open("Zoe Adams 555", "amy Brown 666", "Mike Cole 777")
            ' The first click sorts by first name in ascending order. Having "amy" before "Mike"
            ' shows that case is ignored in the sort, and the panel moves to the new first row.
            ClickHeader(b, 0)
            Assert.Equal("amy,Mike,Zoe", Names(b))
            Assert.Equal("Record # 1 out of 3: amy Brown", Panel(b))
            ' A second click on the same header reverses the order, and navigation then follows
            ' the sorted rows, so the last record becomes amy.
            ClickHeader(b, 0)
            Assert.Equal("Zoe,Mike,amy", Names(b))
            b.Click("btnLast")
            Assert.Equal("Record # 3 out of 3: amy Brown", Panel(b))
        End Using
    End Sub

    <Fact>
    Public Sub J3_ButtonsAndTheAToZBarShowAndTheLettersJumpToTheFirstContactOfTheLetter()
        Using b As Behind = Open("Zoe Adams 555", "amy Brown 666", "Mike Cole 777")
            ' The 26 links are in alphabetical order, so index 0 is "A", index 12 is "M" and index
            ' 23 is "X".
            Dim links = b.Form.pnlAlpha.Controls.OfType(Of LinkLabel).ToList()
            Assert.Equal("ABCDEFGHIJKLMNOPQRSTUVWXYZ", String.Concat(links.Select(Function(l) l.Text)))
            For Each c As Control In {b.Form.btnAdd, b.Form.btnEdit, b.Form.btnDelete, b.Form.btnPrintContact, b.Form.btnExit, b.Form.btnFirst, b.Form.btnPrev, b.Form.btnNext, b.Form.btnLast, b.Form.tbrAlpha, links(12)}
                ' Each button, the bar and the "M" link must be the topmost visible control at its
                ' own centre, so none of them is covered by another control.
                Assert.Same(c, HitAtCentre(c))
            Next
            ' "A" sorts the list with amy on the row that was current: the panel follows.
            Raise(links(0), "OnClick", EventArgs.Empty)
            Assert.Equal("Record # 1 out of 3: amy Brown", Panel(b))
            ' A press on the bar level with the top of "M".
            Dim intY As Integer = b.Form.tbrAlpha.PointToClient(links(12).PointToScreen(Point.Empty)).Y + 1
            Raise(b.Form.tbrAlpha, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, intY, 0))
            ' In the sorted list amy, Mike, Zoe, the first contact whose name starts with M is
            ' record 2.
            Assert.Equal("Record # 2 out of 3: Mike Cole", Panel(b))
            b.Click("btnFirst")
            Raise(links(12), "OnClick", EventArgs.Empty)
            Assert.Equal("Record # 2 out of 3: Mike Cole", Panel(b))
            ' No first name starts with X, so the current record and the sort stay as they were.
            Raise(links(23), "OnClick", EventArgs.Empty)
            Assert.Equal("Record # 2 out of 3: Mike Cole", Panel(b))
            Assert.Equal("amy,Mike,Zoe", Names(b))
            ' A press on the last pixel of the bar is its bottom step, "Z".
            Raise(b.Form.tbrAlpha, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, b.Form.tbrAlpha.Height - 1, 0))
            Assert.Equal("Record # 3 out of 3: Zoe Adams", Panel(b))
        End Using
    End Sub

    <Fact>
    Public Sub J4_AddEditDeleteAContactFromMenuToolbarAndContextMenu()
        Using b As Behind = Open("Zoe Adams 555")
            Dim frmFirst As Form = Nothing
            ' The variable is set on every window the handler sees during the add, so it ends up
            ' holding the last one.
            Using d As New Dialogs(Function(f, t)
                                       frmFirst = f
                                       ' Shared is left unchecked, so the new contact's owner
                                       ' becomes the logged-on user rather than ALL, as the next
                                       ' check of the database shows.
                                       Return Fill(False, "Ann", "Lee", "123")(f, t)
                                   End Function)
                b.Click("mnuContact_Add")
            End Using
            ' Once the contact window is gone, the main window must be usable again.
            Assert.True(b.Form.Enabled)
            Assert.Equal({"Zoe|Adams|555|ALL", "Ann|Lee|123|" & EvmeDor.clsGeneral.GetLoggedOnUser()}, Db("select FirstName, LastName, BusinessPhone, Owner from Contacts"))
            b.Click("mnuView_All")   ' a reload: the next contact window is a new one
            ' Ann, inserted second, is the last record.
            b.Click("btnLast")
            ' Only the first two fields are set, so the phone 123 stays. Shared is checked, which
            ' turns the owner into ALL.
            Using d As New Dialogs(Fill(True, "Ann", "Lee-Ray"))
                b.Click("btnEdit")
            End Using
            ' The contact window used for the add has been disposed by the reload, not kept for
            ' the edit.
            Assert.True(frmFirst.IsDisposed)
            Assert.Equal({"Zoe|Adams|555|ALL", "Ann|Lee-Ray|123|ALL"}, Db("select FirstName, LastName, BusinessPhone, Owner from Contacts"))
            Assert.Equal("Record # 2 out of 2: Ann Lee-Ray", Panel(b))
            Using d As New Dialogs(DialogResult.OK)
                ContextMenu(b, "D&elete Contact")
                ' A delete asks exactly one confirmation, and OK agrees to it.
                Assert.Equal({"Are you sure you want to delete this contact?"}, d.Texts)
            End Using
            Assert.Equal({"Zoe"}, Db("select FirstName from Contacts"))
            Assert.Equal("Zoe", Names(b))
        End Using
    End Sub

    <Fact>
    Public Sub J4_DeleteRightAfterADeleteRemovesOnlyTheCurrentContact()
        ' Six contacts are on card 1 and one is on card 2. Row 4 in insertion order is Carl,
        ' counting from Zoe at 0.
        Using b As Behind = Open("Zoe A 1", "Bob B 2", "Mia C 3", "Alan D 4", "Carl E 5", "Pam F 6", "Other Card 7 ALL 2")
            ClickRow(b, 4)
            Using d As New Dialogs(DialogResult.OK)
                ' The first delete removes Carl. The second removes Zoe, which shows that after a
                ' delete the current contact is the first row, and the card 2 contact is never
                ' touched.
                b.Click("btnDelete")
                b.Click("btnDelete")
                Assert.Equal({"Are you sure you want to delete this contact?", "Are you sure you want to delete this contact?"}, d.Texts)
            End Using
            Assert.Equal({"Bob", "Mia", "Alan", "Pam", "Other"}, Db("select FirstName from Contacts"))
        End Using
    End Sub

    <Fact>
    Public Sub J4_WithoutContactsEditDeleteAndNotesAskForOne()
        Using b As Behind = Open()
            ' With no rows the caption has no ": name" part and counts 0 of 0.
            Assert.Equal("Record # 0 out of 0", b.Form.grdContacts.CaptionText)
            Using d As New Dialogs(DialogResult.OK)
                b.Click("mnuContact_Edit")
                b.Click("mnuContact_Delete")
                b.Click("mnuContact_Notes")
                ' The Notes item reuses the edit message, so the third text reads "to edit".
                Assert.Equal({"you must select a Contact to edit", "you must select a Contact to delete", "you must select a Contact to edit"}, d.Texts)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub J4_PanelFieldSavesOnLosingFocusAndSortedListStaysInStep()
        Using b As Behind = Open("Zoe Adams 555", "amy Brown 666", "Mike Cole 777")
            ' The control's Count must agree with the number of field controls that it exposes.
            Assert.Equal(b.Form.CtlDataEntry1.Fields.Count, b.Form.CtlDataEntry1.Count)
            ClickHeader(b, 0)
            ' After the ascending sort the last record is Zoe.
            b.Click("btnLast")
            ' Field 2 is Business Phone. The search is recursive, because txtField is the text box
            ' nested inside that field control.
            Dim txt = b.Form.CtlDataEntry1.Fields(2).Controls.Find("txtField", True)(0)
            txt.Text = "999"
            Using d As New Dialogs(DialogResult.OK)
                ' The key down is raised before Validating, as typing does, and Validating is what
                ' losing focus raises. The change must be saved without any message.
                Raise(txt, "OnKeyDown", New KeyEventArgs(Keys.D9))
                Raise(txt, "OnValidating", New ComponentModel.CancelEventArgs())
                Assert.Empty(d.Texts)
            End Using
            Assert.Equal({"Zoe|999"}, Db("select FirstName, BusinessPhone from Contacts where BusinessPhone = '999'"))
            ' After the save the grid keeps its sort and shows Zoe's new phone.
            Assert.Equal({"amy|Brown|666|", "Mike|Cole|777|", "Zoe|Adams|999|"}, b.GridRows())
            ' A contact added while the list is sorted takes its sorted place, so Bob falls
            ' between amy and Mike.
            Using d As New Dialogs(Fill(True, "Bob", "Dane"))
                b.Click("btnAdd")
            End Using
            Assert.Equal("amy,Bob,Mike,Zoe", Names(b))
            Using d As New Dialogs(DialogResult.OK)
                ' The delete removes amy, and the panel moves to the new first row, Bob Dane.
                ContextMenu(b, "D&elete Contact")
            End Using
            Assert.Equal("Bob,Mike,Zoe", Names(b))
            Assert.Equal("Record # 1 out of 3: Bob Dane", Panel(b))
        End Using
    End Sub

    <Fact>
    Public Sub J5_NotesKeepTheirBoldTextPerContactAndGoWithTheContact()
        Using b As Behind = Open("Zoe Adams 555", "amy Brown 666", "Old Gone 1")
            Dim seen As New List(Of String)
            ' The notes window is answered through this handler each time it opens. Any other
            ' window gets OK.
            Dim notes As Func(Of Form, String, DialogResult) =
                Function(f, text)
                    If Not TypeOf f Is CardPhone.frmNotes Then Return DialogResult.OK
                    Dim n As CardPhone.frmNotes = f
                    ' Selecting the first character makes SelectionFont report that character's
                    ' font when the saved notes are read back.
                    n.txtNotes.Select(0, 1)
                    If n.txtNotes.Text = "" Then
                        seen.Add("")
                        n.txtNotes.Text = "Call back"
                        ' Only "Call" is selected before Bold is pressed through the toolbar's
                        ' click event, so the bold check on the first character can succeed later.
                        n.txtNotes.Select(0, 4)
                        Raise(n.tlbNotes, "OnButtonClick", New ToolBarButtonClickEventArgs(n.TlbBtnBold))
                    Else
                        ' Trailing white space is trimmed so that only the typed words, plus "
                        ' (bold)" when the first character is bold, are recorded.
                        seen.Add(n.txtNotes.Text.TrimEnd() & If(n.txtNotes.SelectionFont.Bold, " (bold)", ""))
                    End If
                    n.btnSave.PerformClick()
                    Return DialogResult.None
                End Function
            ' A delete first makes the notes editor, to delete the contact's notes.
            b.Click("btnLast")
            Using d As New Dialogs(DialogResult.OK)
                b.Click("mnuContact_Delete")
            End Using
            b.Click("btnFirst")
            Using d As New Dialogs(notes)   ' one Dialogs per opening: the notes window is reused
                b.Click("mnuContact_Notes")
            End Using
            Assert.True(b.Form.Enabled)
            ' The second contact also gets notes of its own, so notes are kept per contact.
            b.Click("btnNext")
            Using d As New Dialogs(notes)
                b.Click("btnNotes")
            End Using
            ' Back on the first contact, the window shows its saved text with the bold intact.
            b.Click("btnFirst")
            Using d As New Dialogs(notes)
                ContextMenu(b, "&Notes")
            End Using
            Assert.Equal({"", "", "Call back (bold)"}, seen)
            ' Two notes rows exist, one for each contact that saved notes.
            Assert.Equal(2, Db("select ContactID from Notes").Length)
            Using d As New Dialogs(DialogResult.OK)
                ' After btnFirst the current contact is Zoe. Deleting her takes her notes row with
                ' her and leaves the other one.
                b.Click("mnuContact_Delete")
            End Using
            Assert.Equal({"2"}, Db("select ContactID from Notes"))
        End Using
    End Sub

    ''' <summary>Fills field i of the Find window and runs the find.</summary>
    Private Shared Function Find(ByVal i As Integer, ByVal value As String) As Func(Of Form, String, DialogResult)
        Return Function(f, text)
                   ' The Find window is recognised by its text rather than its type, and every
                   ' other window gets OK.
                   If text <> "Find" Then Return DialogResult.OK
                   ' The controls are found by name, searching nested controls. Index (0) throws
                   ' if either name is missing.
                   CType(f.Controls.Find("CtlDataEntry1", True)(0), BriveVo.ctlDataEntry).Fields(i).Text = value
                   CType(f.Controls.Find("btnRun", True)(0), Button).PerformClick()
                   Return DialogResult.None
               End Function
    End Function

    <Fact>
    Public Sub J6_FindSelectsTheFirstMatchOrSaysNoneMatched()
        Using b As Behind = Open("Zoe Cole 555", "amy Brown 666", "Mike Adams 777")
            ' Found on the row that was current: the panel follows.
            Using d As New Dialogs(Find(0, "amy"))
                b.Click("mnuView_Find")
            End Using
            ' A find on the first name sorts the list by that field, and the first match, amy, is
            ' row 1.
            Assert.Equal("Record # 1 out of 3: amy Brown", Panel(b))
            Using d As New Dialogs(Find(1, "Br"))
                b.Click("mnuView_Find")
            End Using
            ' The last-name find matches the prefix "Br" and sorts by last name (Adams, Brown,
            ' Cole), so amy is record 2.
            Assert.Equal("Record # 2 out of 3: amy Brown", Panel(b))
            Assert.Equal("Mike,amy,Zoe", Names(b))
            Using d As New Dialogs(Find(0, "Xavier"))
                b.Click("btnFind")
                ' The Find window is answered first, and then the no-match message.
                Assert.Equal({"Find", "No match contact was found"}, d.Texts)
            End Using
            ' When nothing matches, the list goes back to insertion order and the first row
            ' becomes current.
            Assert.Equal("Zoe,amy,Mike", Names(b))
            Assert.Equal("Record # 1 out of 3: Zoe Cole", Panel(b))
            b.Click("btnLast")
            Assert.Equal("Record # 3 out of 3: Mike Adams", Panel(b))
        End Using
    End Sub

    <Fact>
    Public Sub J7_ViewsShowAllPrivateOrSharedContacts()
        ' Pat is owned by the logged-on user, and Sam is owned by another user. Both are on card
        ' 1.
        Using b As Behind = Open("Zoe Adams 555", "Pat Own 1 " & EvmeDor.clsGeneral.GetLoggedOnUser() & " 1", "Sam Hidden 2 someone 1")
            b.Click("mnuView_Private")
            ' Private shows only the logged-on user's own contacts, and the menu check moves to
            ' the chosen view.
            Assert.Equal("Pat", Names(b))
            Assert.True(b.Form.mnuView_Private.Checked AndAlso Not b.Form.mnuView_All.Checked)
            b.Click("mnuView_Shared")
            ' Shared shows only contacts owned by ALL.
            Assert.Equal("Zoe", Names(b))
            b.Click("mnuView_All")
            ' All shows shared contacts and the user's own, but not another user's private ones,
            ' so Sam never appears.
            Assert.Equal("Zoe,Pat", Names(b))
        End Using
    End Sub
End Class
