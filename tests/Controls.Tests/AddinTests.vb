Imports Xunit

''' <summary>
''' Add-ins (job J19), with the sample add-in whose INI the build puts into addin\.
''' </summary>
Public Class AddinTests

    <Fact>
    Public Sub AddinGetsItsMenuItemAndRunsWithTheContactsFields()
        Dim mnuContacts As New MainMenu
        Dim objAddin As New OMAddin.clsAddin
        Dim strDir As String = Environment.CurrentDirectory

        For i As Integer = 0 To 5
            mnuContacts.MenuItems.Add("Menu " & i)
        Next
        ' As the controller does on OnMenuClicked: the contact's texts keyed by field name.
        AddHandler objAddin.OnMenuClicked, Sub()
                                               Dim objFields As New EvmeDor.clsContainer
                                               objFields.Add("Ann", "FirstName")
                                               objFields.Add("", "Phone")
                                               objFields.Add("Paris", "City")
                                               objAddin.CurrentProperties = objFields
                                               objAddin.CurrentFieldsInView = New EvmeDor.clsContainer
                                           End Sub
        ' The program runs in its own folder, where the INI's Name (the add-in file) is found. Files
        ' that are no add-in, listed before or after the INI, leave it loaded.
        Dim strAddins As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(strAddins)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "addin", "SampleAddin.ini"), IO.Path.Combine(strAddins, "SampleAddin.ini"))
        For Each strOther As String In {"readme.txt", "notes.txt", "old.bak"}
            IO.File.WriteAllText(IO.Path.Combine(strAddins, strOther), "not an add-in")
        Next
        Try
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
            objAddin.LoadAddIns(strAddins, mnuContacts)
        Finally
            Environment.CurrentDirectory = strDir
            IO.Directory.Delete(strAddins, True)
        End Try

        Dim mnuItem As MenuItem = mnuContacts.MenuItems(5).MenuItems.Cast(Of MenuItem)().Single()
        Assert.Equal("Show Contact Fields", mnuItem.Text)
        Using d As New Dialogs(DialogResult.OK)
            mnuItem.PerformClick()
            Assert.Equal({"Ann" & Environment.NewLine & "Paris" & Environment.NewLine}, d.Texts)
        End Using
    End Sub

End Class
