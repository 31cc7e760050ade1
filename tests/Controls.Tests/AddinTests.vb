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
        ' The program runs in its own folder, where the INI's Name (the add-in file) is found.
        Try
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
            objAddin.LoadAddIns(IO.Path.Combine(Environment.CurrentDirectory, "addin"), mnuContacts)
        Finally
            Environment.CurrentDirectory = strDir
        End Try

        Dim mnuItem As MenuItem = mnuContacts.MenuItems(5).MenuItems.Cast(Of MenuItem)().Single()
        Assert.Equal("Show Contact Fields", mnuItem.Text)
        Using d As New Dialogs(DialogResult.OK)
            mnuItem.PerformClick()
            Assert.Equal({"Ann" & Environment.NewLine & "Paris" & Environment.NewLine}, d.Texts)
        End Using
    End Sub

End Class
