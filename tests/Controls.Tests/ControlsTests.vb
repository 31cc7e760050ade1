Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The chooser, Find, Contact Fields and settings file (jobs J6, J8, J9, J10, J11).
''' </summary>
Public Class ControlsTests

    ''' <summary>
    ''' Builds a container whose key for each item is the item itself. A name given twice reuses a
    ''' key, and Add rejects a reused key, as the container test in LibraryTests shows.
    ''' </summary>
    Private Shared Function Container(ByVal ParamArray Items() As String) As EvmeDor.clsContainer
        Dim c As New EvmeDor.clsContainer
        For Each s As String In Items
            c.Add(s, s)
        Next
        Return c
    End Function

    ''' <summary>
    ''' Searches the whole control tree (the True argument) and takes the first match. A name that
    ''' is not found gives an empty array, so the (0) index throws instead of returning Nothing.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        Return CType(Parent.Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>
    ''' Reads the container by position from 0 to Count - 1, so the items come back in stored order
    ''' and can be compared with a plain array.
    ''' </summary>
    Private Shared Function Values(ByVal c As EvmeDor.clsContainer) As String()
        Return Enumerable.Range(0, c.Count).Select(Function(i) CStr(c.Item(i))).ToArray()
    End Function

    ''' <summary>
    ''' Takes the last open form with that name, so the window just opened by Init is chosen over an
    ''' older one of the same name that is still open.
    ''' </summary>
    Private Shared Function OpenForm(ByVal Name As String) As Form
        Return Application.OpenForms.Cast(Of Form)().Last(Function(f) f.Name = Name)
    End Function

    <Fact>
    Public Sub ChooserMovesItemsAndFieldChooserSavesTheSelection()
        Dim objChooser As New EvviTo.clsFieldChooser
        Dim objSaved As EvmeDor.clsContainer = Nothing
        ' The handler copies the selection only when the chooser reports a save, so objSaved stays
        ' Nothing after any other close.
        AddHandler objChooser.OnClose, Sub(WasSaved, Selected) If WasSaved Then objSaved = Selected

        ' The first container fills the unselected list and the second fills the selected list, as
        ' the asserts below show.
        objChooser.Init(Container("First", "Last", "City"), Container("EMail"))
        Dim f As Form = OpenForm("frmFieldChooser")
        Dim lstUnSelected = Find(Of ListBox)(f, "lstUnSelected")
        lstUnSelected.SelectedItem = "Last"
        Find(Of Button)(f, "btnAdd").PerformClick()
        Assert.Equal({"First", "City"}, lstUnSelected.Items.Cast(Of String)().ToArray())
        Find(Of ListBox)(f, "lstSelected").SelectedItem = "EMail"
        Find(Of Button)(f, "btnRemove").PerformClick()
        ' The removed item is appended at the end of the unselected list; it does not go back to a
        ' sorted place.
        Assert.Equal({"First", "City", "EMail"}, lstUnSelected.Items.Cast(Of String)().ToArray())
        Find(Of Button)(f, "btnSave").PerformClick()
        ' Only what is in the selected list at save time is saved: "Last" was added and "EMail"
        ' was taken out, which leaves one value.
        Assert.Equal({"Last"}, Values(objSaved))
        ' Saving hides the window rather than closing it, so the test closes it itself.
        Assert.False(f.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub FieldChooserRefusesAnEmptySelection()
        Dim objChooser As New EvviTo.clsFieldChooser
        Dim blnClosed As Boolean
        AddHandler objChooser.OnClose, Sub(WasSaved, Selected) blnClosed = True

        ' The selected container is empty, so Save has nothing it may save.
        objChooser.Init(Container("First"), Container())
        Dim f As Form = OpenForm("frmFieldChooser")
        Using d As New Dialogs(DialogResult.OK)
            Find(Of Button)(f, "btnSave").PerformClick()
            Assert.Equal({"You must select at least one field"}, d.Texts)
        End Using
        ' A refused save raises no OnClose and leaves the window visible for another choice.
        Assert.False(blnClosed)
        Assert.True(f.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub FindBuildsTheFilterFromTheFilledFields()
        Dim objFind As New SelvaNix.clsFind
        Dim strFind As String = Nothing
        Dim strFields() As String = Nothing
        AddHandler objFind.OnClose, Sub(RunFind, FindString, Fields)
                                        strFind = FindString
                                        strFields = Fields
                                    End Sub
        objFind.Init()
        ' The three rows cover a text with a quote, a blank text and a sign other than Like.
        For Each a In {({"LastName", "Like", "O'Brien"}), ({"City", "Like", ""}), ({"Age", ">=", "30"})}
            Dim fld As New BriveVo.ctlField With {.Field = a(0), .Sign = a(1), .Text = a(2)}
            ' The current count is used as the key, giving "0", "1" and "2", so no Add reuses a
            ' key.
            objFind.Fields.Add(fld, CStr(objFind.Fields.Count))
        Next

        ' Show is modal, so the window is driven from the Dialogs handler: clicking Run closes it,
        ' and None keeps Dialogs from setting a result of its own.
        Using New Dialogs(Function(f, t)
                              Find(Of Button)(f, "btnRun").PerformClick()
                              Return DialogResult.None
                          End Function)
            ' The expected filter shows its form: a Like clause becomes Field Like 'text%', any
            ' other sign is written with no spaces, as Age>='30', clauses are joined by AND, and
            ' the string ends in a space.
            objFind.Show(Nothing)
        End Using
        ' Blank fields are left out; quotes in the text are doubled.
        Assert.Equal("LastName Like 'O''Brien%' AND Age>='30' ", strFind)
        ' Fields names only the filled fields, in the same order as their clauses.
        Assert.Equal({"LastName", "Age"}, strFields)
    End Sub

    <Fact>
    Public Sub CustomFieldsSaveKeepsAndCancelRevertsTheCaptions()
        ' The same steps run once saving and once cancelling, each time with a new table, so the
        ' cancel run does not see the caption saved by the save run.
        For Each strButton As String In {"btnSave", "btnCancel"}
            Dim dt As New DataTable("Fields")
            dt.Columns.Add("FieldName")
            dt.Columns.Add("FieldCaption")
            dt.Rows.Add("Custom1", "Custom 1")
            dt.Rows.Add("Custom2", "Custom 2")
            ' Marks both rows unchanged, so their captions are the starting values that Cancel
            ' must leave in place.
            dt.AcceptChanges()
            Dim objFields As New EvviTo.clsCustomFields
            ' Nullable, so if OnClose is never raised the value stays Nothing and fails the check
            ' below instead of passing as False.
            Dim blnSaved As Boolean? = Nothing
            AddHandler objFields.OnClose, Sub(WasSaved) blnSaved = WasSaved
            ' The form edits the view's rows, so dt shows what Save or Cancel left behind.
            objFields.Init(dt.DefaultView)
            objFields.Show(Nothing, False)
            Dim f As Form = OpenForm("frmCustomFields")
            ' Selecting the second row loads its caption into the field editor.
            Find(Of ListBox)(f, "lstFields").SelectedIndex = 1
            Assert.Equal("Custom 2", Find(Of BriveVo.ctlField)(f, "CtlField").Text)
            Find(Of BriveVo.ctlField)(f, "CtlField").Text = "Mobile"
            Find(Of Button)(f, strButton).PerformClick()
            ' Save reports True and Cancel reports False, and both close the window.
            Assert.Equal(strButton = "btnSave", blnSaved)
            Assert.False(objFields.IsOpen)
            Assert.Equal(If(strButton = "btnSave", "Mobile", "Custom 2"), dt.Rows(1)("FieldCaption"))
            f.Close()
        Next

        ' With no fields nothing is selected: a caption typed then changes no row.
        Dim objNone As New EvviTo.clsCustomFields
        ' This table has no columns as well as no rows; the test passes if typing into the field
        ' raises nothing.
        objNone.Init(New DataTable("Fields").DefaultView)
        objNone.Show(Nothing, False)
        Dim frmNone As Form = OpenForm("frmCustomFields")
        Find(Of BriveVo.ctlField)(frmNone, "CtlField").Text = "Mobile"
        frmNone.Close()
    End Sub

    <Fact>
    Public Sub IniValueWrittenIsReadBackAndMissingOneIsEmpty()
        ' A unique name in the temp folder keeps runs from sharing a file, and the Finally removes
        ' it.
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "controls-tests-" & Guid.NewGuid.ToString & ".ini")
        Dim objIni As New GBLINI.INIActivator
        Try
            objIni.Init(strFile)
            ' Reading before anything has been written gives an empty string, not an error.
            Assert.Equal("", objIni.GetSectionString("Grid", "GridRowColor"))
            objIni.WriteSectionString("Grid", "GridRowColor", "-1")
            objIni.WriteSectionString("Email", "DefaultMail", "me@example.org")
            objIni.WriteSectionString("Grid", "GridHeaderColor", "-256")
            ' Writing an existing key replaces its value in place, so GridRowColor keeps its first
            ' position in [Grid].
            objIni.WriteSectionString("Grid", "GridRowColor", "-16")

            ' A new reader sees the file; names match without regard to case.
            objIni = New GBLINI.INIActivator
            objIni.Init(strFile)
            Assert.Equal("-16", objIni.GetSectionString("Grid", "GridRowColor"))
            Assert.Equal("-256", objIni.GetSectionString("grid", "GRIDHEADERCOLOR"))
            Assert.Equal("me@example.org", objIni.GetSectionString("EMail", "DefaultMail"))
            ' A key that exists only in another section does not match, so lookups are made per
            ' section.
            Assert.Equal("", objIni.GetSectionString("Grid", "DefaultMail"))
            Assert.Equal("", objIni.GetSectionString("Maps", "MapType"))
            ' Sections and keys keep the order of their first write, with no blank lines between
            ' them.
            Assert.Equal({"[Grid]", "GridRowColor=-16", "GridHeaderColor=-256", "[Email]", "DefaultMail=me@example.org"}, IO.File.ReadAllLines(strFile))
        Finally
            IO.File.Delete(strFile)
        End Try
    End Sub

End Class
