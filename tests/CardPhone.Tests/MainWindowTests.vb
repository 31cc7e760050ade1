Imports System.IO
Imports Xunit

''' <summary>The main window's own jobs: start, links, help, exit and add-ins.</summary>
Public Class MainWindowTests

    <Fact>
    Public Sub J1_StartChecksTheLicenceFirstAndExitsUnregistered()
        If Not InOwnProcess(GetType(MainWindowTests), NameOf(J1_StartChecksTheLicenceFirstAndExitsUnregistered)) Then Return
        ' No answers the licence prompt, and declining it starts the exit.
        Using d As New Dialogs(DialogResult.No)
            ' Under Mono the window, disposed by the exit routine during its own Load, ends the
            ' start with a NullReferenceException from Mono's menu code.
            Assert.Throws(Of NullReferenceException)(Sub() CardPhone.frmContacts.Main())
            ' The licence prompt is the first window shown.
            Assert.Equal("You must register if you want to continue using this software, do you want to register now?", d.Texts(0))
        End Using
    End Sub

    <Fact>
    Public Sub J18_ExitMenuButtonAndClosingTheWindowEndTheProgram()
        If Not InOwnProcess(GetType(MainWindowTests), NameOf(J18_ExitMenuButtonAndClosingTheWindowEndTheProgram)) Then Return
        Using b As New Behind
            b.Click("mnuFile_Exit")
            ' After the exit the window is disposed, which these tests take as the end of the
            ' program.
            Assert.True(b.Form.IsDisposed)
        End Using
    End Sub
    Private Const ANN As String = "INSERT INTO Contacts (Owner, CardID, FirstName, LastName, EMail, URL, Address1, City, State, ZipCode, Country) VALUES ('ALL', 1, 'Ann', 'Lee', 'ann@example.org', 'www.example.org/home', '1 Main St', 'Boston', 'MA', '02110', 'USA')"
    ''' <summary>
    ''' This view is used by the e-mail and map tests, while the URL test runs with the card's
    ''' default view.
    ''' </summary>
    Private Const ADDRESS_VIEW As String = "UPDATE Views SET ViewFields = '1,2,9,10,11,12,13,14,15,16' WHERE CardID = 1"

    ''' <summary>
    ''' Mono runs no URL opener, but it does run a program named like the URL, looked up from the
    ''' current folder or the PATH: a script there notes that it was started.
    ''' </summary>
    Private Shared Function Opened(ByVal b As Behind, ByVal url As String, ByVal click As String) As Boolean
        Dim strScript As String = Path.Combine(b.Folder, url.Replace("//", "/"))
        Directory.CreateDirectory(Path.GetDirectoryName(strScript))
        ' The script only touches a marker file named "opened", and the return value checks for
        ' that file.
        File.WriteAllText(strScript, "#!/bin/sh" & vbLf & "touch '" & b.Folder & "/opened'" & vbLf)
        ' The wait ensures the script is executable before the click can start it.
        Process.Start("chmod", "+x """ & strScript & """").WaitForExit()
        Dim strOldPath As String = Environment.GetEnvironmentVariable("PATH")
        ' The test folder is put first on the PATH so that a lookup of the URL's name finds the
        ' script.
        Environment.SetEnvironmentVariable("PATH", b.Folder & ":" & strOldPath)
        b.Click(click)
        ' The started script runs on its own, so half a second passes before the marker is checked
        ' and the PATH is restored.
        Threading.Thread.Sleep(500)
        Environment.SetEnvironmentVariable("PATH", strOldPath)
        Return File.Exists(Path.Combine(b.Folder, "opened"))
    End Function

    <Fact>
    Public Sub J16_EmailUrlAndMapOpenTheContactsAddresses()
        Using b As New Behind(ANN, ADDRESS_VIEW)
            ' The e-mail item opens a mailto: address built from the contact's e-mail.
            Assert.True(Opened(b, "mailto:ann@example.org", "mnuContact_Email"))
        End Using
        Using b As New Behind(ANN)
            Assert.True(Opened(b, "http://www.example.org/home", "mnuContact_URL"))
        End Using
        Using b As New Behind(ANN, ADDRESS_VIEW)
            ' The map address is assembled from address, city, state, zip and country, with two
            ' spaces after the address as the code forms it.
            Assert.True(Opened(b, "http://www.mapquest.com/maps/map.adp?city=Boston&state=MA&address=1 Main St  &zip=02110&country=USA&zoom=7", "mnuContactMapAddress"))
        End Using
    End Sub

    <Fact>
    Public Sub J16_EmailAndUrlOfTheSortedListsFirstContact()
        Const ZED As String = "INSERT INTO Contacts (Owner, CardID, FirstName, EMail, URL) VALUES ('ALL', 1, 'Zed', 'zed@example.org', 'www.example.org/zed')"
        ' Another contact's address would open nothing here: the error shown is answered.
        Using b As New Behind(True, ZED, ANN), d As New Dialogs(DialogResult.OK)
            ' Ann is inserted second, but the sort on first name makes her the first row, so her
            ' addresses must be the ones used.
            ContactJobsTests.ClickHeader(b, 0)
            Assert.True(Opened(b, "mailto:ann@example.org", "mnuContact_Email"))
        End Using
        Using b As New Behind(True, ZED, ANN), d As New Dialogs(DialogResult.OK)
            ContactJobsTests.ClickHeader(b, 0)
            Assert.True(Opened(b, "http://www.example.org/home", "mnuContact_URL"))
        End Using
    End Sub

    <Fact>
    Public Sub J16_MapNeedsTheCountryAndUrlNeedsAnAddress()
        ' Bob has no country and no URL, so both items must refuse with a message instead of
        ' opening anything.
        Using b As New Behind("INSERT INTO Contacts (Owner, CardID, FirstName) VALUES ('ALL', 1, 'Bob')", ADDRESS_VIEW)
            Using d As New Dialogs(DialogResult.OK)
                b.Click("mnuContactMapAddress")
                b.Click("mnuContact_URL")
                Assert.Equal({"You must fill in the country of that contact before finding his address on the map", "This Contact does not have URL associated"}, d.Texts.ToArray())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub J17_HelpInfoShowsTheAboutWindow()
        Using b As New Behind
            Using d As New Dialogs(DialogResult.OK)
                b.Click("mnuHelp_About")
                b.Click("mnuHelp_Open_1")
                ' The first message is the About window.
                Assert.Equal("About", d.Texts(0))
                ' Help hands the program's help file to the help viewer, which Mono reports missing here.
                Assert.Contains("/Help/CardPhone.chm", d.Texts(1))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub J19_AddinMenuItemHandsTheAddinTheContactsFields()
        Using b As New Behind(ANN)
            ' The add-in's item is found by its text among the items of mnuAppointments.
            Dim item As MenuItem = b.Form.mnuAppointments.MenuItems.Cast(Of MenuItem)().Single(Function(m) m.Text = "Show Contact Fields")
            Using d As New Dialogs(DialogResult.OK)
                item.PerformClick()
                ' The single message is split into lines with the empty ones dropped, which leaves
                ' the contact's first name, last name and e-mail.
                Assert.Equal({"Ann", "Lee", "ann@example.org"}, d.Texts.Single().Trim().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries))
            End Using
        End Using
    End Sub
End Class
