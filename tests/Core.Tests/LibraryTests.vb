Imports Xunit

''' <summary>The rules under the registration and data jobs: encryption, registry, container, errors.</summary>
Public Class LibraryTests

    <Fact>
    Public Sub SecureDecryptsOnlyWithTheSameKey()
        Dim sec As New VelvoZa.Secure
        ' The output must differ from the plain text.
        Dim enc As String = sec.Encrypt("437", "PELLETEC", 1911)
        Assert.NotEqual("437", enc)
        Assert.Equal("437", sec.Decrypt(enc, "PELLETEC", 1911))
        ' The key and the number are the only inputs, and here only the key changes: a different
        ' key must not give back "437".
        Assert.NotEqual("437", sec.Decrypt(enc, "OTHERKEY", 1911))
    End Sub

    <Fact>
    Public Sub RegistryWritesAndReadsBackAndMissingIsNothing()
        Dim reg As New LorveTia.ClsRegistry
        ' A new GUID subkey under a key kept for tests, so a value left from an earlier run cannot
        ' be read back.
        Dim key As String = "SOFTWARE\CardPhoneTests\" & Guid.NewGuid().ToString("N")
        ' LocalMachine, HKLM and HKEY_LOCAL_MACHINE name the same hive: a value written through
        ' one is read back through another.
        Assert.Null(reg.GetKey(key, LorveTia.ClsRegistry.MainKey.LocalMachine, "1"))
        reg.WriteKey(key, LorveTia.ClsRegistry.MainKey.HKLM, "1", "value")
        Assert.Equal("value", reg.GetKey(key, LorveTia.ClsRegistry.MainKey.HKEY_LOCAL_MACHINE, "1"))
        Assert.Null(reg.GetKey(key, LorveTia.ClsRegistry.MainKey.LocalMachine, "2"))
        ' Deleting the parent key removes every GUID subkey this test created.
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\CardPhoneTests")
    End Sub

    <Fact>
    Public Sub ContainerRaisesEventsAndKeepsListAndKeysInStep()
        Dim c As New EvmeDor.clsContainer
        Dim log As New List(Of String)
        AddHandler c.BeforeAdd, Sub(k) log.Add("before " & k)
        AddHandler c.AfterAdd, Sub(k) log.Add("after " & k)
        AddHandler c.BeforeRemove, Sub(k) log.Add("remove " & k)
        c.Add("A", "1")
        c.Add("B", "2")
        Assert.Throws(Of ArgumentException)(Sub() c.Add("C", "1"))
        c.Remove("1")
        ' Each Add logs before and after. The refused Add of "C" under key "1" still logged
        ' "before 1" and no "after", so BeforeAdd fires before the duplicate check. Remove logs
        ' only "remove".
        Assert.Equal(New String() {"before 1", "after 1", "before 2", "after 2", "before 1", "remove 1"}, log.ToArray())
        Assert.Equal(1, c.Count)
        Assert.Equal("B", c.Item(0))
        ' An index out of range gives Nothing instead of throwing, and so does a removed key.
        Assert.Null(c.Item(5))
        Assert.Null(c.Item("1"))
    End Sub

    <Fact>
    Public Sub ShowErrorShowsTheMessageUnderTheProgramTitle()
        Dim shown As String = Nothing
        Using d As New Dialogs(Function(f, text)
                                   Dim lbl() As Control = f.Controls.Find("lblMessage", True)
                                   ' Uses the message label's text if the window has one,
                                   ' otherwise the text Dialogs passed; f.Text is the window
                                   ' caption.
                                   shown = f.Text & ": " & If(lbl.Length > 0, lbl(0).Text, text)
                                   Return DialogResult.OK
                               End Function)
            CalvoRa.ExceptionHandler.ShowError("Disk full", "CardPhone")
        End Using
        Assert.StartsWith("CardPhone: ", shown)
        Assert.Contains("Disk full", shown)
    End Sub
End Class
